''' <summary>Comparisons of values as they come from DataRows and controls.</summary>
Public Module _object

    Private Function fnIsNull(ByVal v As Object) As Boolean
        Return IsNothing(v) OrElse IsDBNull(v)
    End Function

    ''' <summary>value, or dflt when value is Nothing or DBNull.</summary>
    Public Function nvl(ByVal value As Object, ByVal dflt As Object) As Object
        If fnIsNull(value) Then Return dflt
        Return value
    End Function

    ''' <summary>
    ''' Equal values: Nothing and DBNull are one "no value"; numbers of any type by value; byte
    ''' arrays by content; strings ignoring case when ignoreCase is True.
    ''' </summary>
    Public Function ndIsEqual(ByVal v1 As Object, ByVal v2 As Object, ByVal ignoreCase As Boolean) As Boolean
        If fnIsNull(v1) OrElse fnIsNull(v2) Then Return fnIsNull(v1) AndAlso fnIsNull(v2)
        If TypeOf v1 Is Byte() AndAlso TypeOf v2 Is Byte() Then
            Return DirectCast(v1, Byte()).SequenceEqual(DirectCast(v2, Byte()))
        End If
        If TypeOf v1 Is String AndAlso TypeOf v2 Is String Then
            Return String.Equals(v1, v2, If(ignoreCase, StringComparison.OrdinalIgnoreCase, StringComparison.Ordinal))
        End If
        If fnIsNumber(v1) AndAlso fnIsNumber(v2) Then Return CDec(v1) = CDec(v2)
        Return v1.Equals(v2)
    End Function

    ''' <summary>
    ''' Order of two values for sorting: no value (Nothing, DBNull) first, numbers by value, strings
    ''' in the current culture (ignoring case when ignoreCase is True), other values of different
    ''' types by their text.
    ''' </summary>
    Public Function ndCompare(ByVal v1 As Object, ByVal v2 As Object, ByVal ignoreCase As Boolean) As Integer
        If fnIsNull(v1) OrElse fnIsNull(v2) Then Return If(fnIsNull(v1), 0, 1) - If(fnIsNull(v2), 0, 1)
        If fnIsNumber(v1) AndAlso fnIsNumber(v2) Then Return Decimal.Compare(CDec(v1), CDec(v2))
        If TypeOf v1 Is String OrElse v1.GetType IsNot v2.GetType OrElse Not TypeOf v1 Is IComparable Then
            Return String.Compare(v1.ToString, v2.ToString, ignoreCase)
        End If
        Return DirectCast(v1, IComparable).CompareTo(v2)
    End Function

    Private Function fnIsNumber(ByVal v As Object) As Boolean
        Select Case Type.GetTypeCode(v.GetType)
            Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                 TypeCode.Int64, TypeCode.UInt64, TypeCode.Decimal, TypeCode.Single, TypeCode.Double
                Return True
        End Select
        Return False
    End Function
End Module
