Imports System.Runtime.CompilerServices

Public Module _string
    ''' <summary>A case-insensitive dictionary holding one pair: "k".ndToDictionary(v).</summary>
    <Extension()>
    Public Function ndToDictionary(ByVal key As String, ByVal value As Object) As Dictionary(Of String, Object)
        ' The comparer makes lookups ignore case, so d("ID") finds the pair added as "id".
        Dim d As New Dictionary(Of String, Object)(New ndGen.clsCaseInsensitiveEqualityComparer)
        d.Add(key, value)
        Return d
    End Function
End Module

Namespace nsGen
    Public Module _string
        ''' <summary>Equal names, ignoring case.</summary>
        Public Function fnEquals(ByVal a As String, ByVal b As String) As Boolean
            ' The comparison is ordinal, so the result does not depend on the current culture.
            Return String.Equals(a, b, StringComparison.OrdinalIgnoreCase)
        End Function
    End Module
End Namespace

Namespace ndGen
    ''' <summary>
    ''' Serializable, so a dictionary that uses this comparer can itself be serialized.
    ''' </summary>
    <Serializable()>
    Public Class clsCaseInsensitiveEqualityComparer
        Implements IEqualityComparer(Of String)

        Public Overloads Function Equals(ByVal x As String, ByVal y As String) As Boolean Implements IEqualityComparer(Of String).Equals
            Return String.Equals(x, y, StringComparison.OrdinalIgnoreCase)
        End Function

        Public Overloads Function GetHashCode(ByVal obj As String) As Integer Implements IEqualityComparer(Of String).GetHashCode
            ' Hashes with the same ordinal case-insensitive rule as Equals, so "ABC" and "abc"
            ' land on the same key, as a dictionary requires.
            Return StringComparer.OrdinalIgnoreCase.GetHashCode(obj)
        End Function
    End Class
End Namespace
