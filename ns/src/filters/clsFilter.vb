Imports System.Data.SqlClient
Imports System.Globalization
Imports ns.ndEnum

''' <summary>
''' One condition on one column: ndColName compared with ndPar as ndType says.
''' </summary>
Public Class clsFilter
    Implements iFilter

    Private Shared nParametri As Integer

    Public Sub New(ByVal type As enFilterType, ByVal colName As String, ByVal par As Object)
        ndType = type
        ndColName = colName
        ndPar = par
    End Sub

    Public Property ndType As enFilterType
    Public Property ndPar As Object
    Public ReadOnly Property ndColName As String

    ''' <summary>
    ''' The comparison as operator and value; the value is already shifted to the day bound for the
    ''' data* types and wrapped in % for the "contains" types.
    ''' </summary>
    Private Sub fnOperatore(ByVal perDT As Boolean, ByRef op As String, ByRef valore As Object)
        ' valore starts as ndPar, and only the data* and contains types replace it with a shifted
        ' date or a pattern.
        valore = ndPar
        Select Case ndType
            Case enFilterType.uguale, enFilterType.Equal, enFilterType.equalTo, enFilterType.filEqual, enFilterType.fieldEquals, enFilterType.isFalse
                op = "="
            Case enFilterType.maggiore
                op = ">"
            Case enFilterType.maggioreUguale
                op = ">="
            Case enFilterType.minoreUguale
                op = "<="
            ' The data* types compare whole days by dropping the value's time and moving the bound
            ' to midnight. For example, a value at 14:30 on day D gives >= D+1 00:00 for
            ' dataMaggiore, which leaves out all of D.
            Case enFilterType.dataMaggiore
                op = ">=" : valore = CDate(ndPar).Date.AddDays(1)
            Case enFilterType.dataMaggioreUguale
                op = ">=" : valore = CDate(ndPar).Date
            Case enFilterType.dataMinore
                op = "<" : valore = CDate(ndPar).Date
            ' For example, a value at 14:30 on day D gives < D+1 00:00, so every time on D is
            ' kept.
            Case enFilterType.dataMinoreUguale
                op = "<" : valore = CDate(ndPar).Date.AddDays(1)
            Case enFilterType.testoFrase, enFilterType.fieldLike
                op = "LIKE" : valore = "%" & fnEscapeLike(CStr(ndPar), perDT) & "%"
            Case enFilterType.Like_
                op = "LIKE" : valore = CStr(ndPar)
        End Select
    End Sub

    ''' <summary>
    ''' Wildcard characters of the text matched literally: [x] in a DataColumn expression, \x in
    ''' T-SQL (with ESCAPE '\', which SQL Server and SQLite both read).
    ''' </summary>
    Private Shared Function fnEscapeLike(ByVal testo As String, ByVal perDT As Boolean) As String
        Dim sb As New System.Text.StringBuilder
        For Each c As Char In testo
            ' For example, the text 50% becomes 50[%] in a DataColumn expression and 50\% in
            ' T-SQL, so it matches only a literal percent sign.
            If perDT AndAlso "[]*%".IndexOf(c) >= 0 Then
                sb.Append("[").Append(c).Append("]")
            ElseIf Not perDT AndAlso "\%_[".IndexOf(c) >= 0 Then
                sb.Append("\").Append(c)
            Else
                sb.Append(c)
            End If
        Next
        Return sb.ToString
    End Function

    ''' <summary>The column; for isFalse, with null read as falso ("False" or "0").</summary>
    Private Function fnColonna(ByVal falso As String) As String
        Dim col As String = "[" & ndColName & "]"
        ' Null rows then compare as falso, which is False in the DataColumn form and 0 in the
        ' T-SQL form.
        If ndType = enFilterType.isFalse Then Return "ISNULL(" & col & ", " & falso & ")"
        Return col
    End Function

    Public Function ndToDT() As String Implements iFilter.ndToDT
        Dim op As String = Nothing, valore As Object = Nothing
        fnOperatore(True, op, valore)
        Dim col As String = fnColonna("False")
        ' An equality with no value becomes IS NULL, because = NULL matches no row.
        If op = "=" AndAlso (IsNothing(valore) OrElse IsDBNull(valore)) Then Return col & " IS NULL"
        Return col & " " & op & " " & fnValoreDT(valore)
    End Function

    Public Function ndToSQL() As clsFilterSQL Implements iFilter.ndToSQL
        Dim op As String = Nothing, valore As Object = Nothing
        fnOperatore(False, op, valore)
        Dim ris As New clsFilterSQL
        Dim col As String = fnColonna("0")
        If op = "=" AndAlso (IsNothing(valore) OrElse IsDBNull(valore)) Then
            ris.ndStrSql = col & " IS NULL"
        Else
            Dim nome As String = "@f" & Threading.Interlocked.Increment(nParametri)
            ris.ndStrSql = col & " " & op & " " & nome
            ' ESCAPE is added only for the types whose text went through fnEscapeLike, so a Like_
            ' pattern keeps its own wildcards.
            If ndType = enFilterType.testoFrase OrElse ndType = enFilterType.fieldLike Then ris.ndStrSql &= " ESCAPE '\'"
            ris.ndParameters.Add(New SqlParameter(nome, valore))
        End If
        Return ris
    End Function

    ''' <summary>A value as a constant of a DataColumn expression.</summary>
    Private Shared Function fnValoreDT(ByVal valore As Object) As String
        If TypeOf valore Is String Then
            Return "'" & CStr(valore).Replace("'", "''") & "'"
        ElseIf TypeOf valore Is Date Then
            ' DataColumn expressions read dates between # in month/day/year order, and the
            ' invariant culture keeps this text the same whatever the current culture is.
            Return "#" & CDate(valore).ToString("MM/dd/yyyy HH:mm:ss", CultureInfo.InvariantCulture) & "#"
        ElseIf TypeOf valore Is Boolean Then
            Return If(CBool(valore), "True", "False")
        ElseIf TypeOf valore Is IConvertible Then
            ' The invariant culture writes numbers with a dot, so 1,5 under an Italian culture
            ' becomes 1.5.
            Return Convert.ToString(valore, CultureInfo.InvariantCulture)
        Else
            Return "'" & valore.ToString.Replace("'", "''") & "'"
        End If
    End Function
End Class
