''' <summary>
''' Adds a linear, ordinal, case-insensitive lookup that returns the index of the first matching
''' entry, or -1.
''' </summary>
Public Class clsNdAutoCompleteStringCollection
    Inherits AutoCompleteStringCollection

    Public Function IndexOfCaseInsensitive(ByVal value As String) As Integer
        For i As Integer = 0 To Count - 1
            If Me(i).Equals(value, StringComparison.OrdinalIgnoreCase) Then
                Return i
            End If
        Next i

        Return -1
    End Function

End Class
