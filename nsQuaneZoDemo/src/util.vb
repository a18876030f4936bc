' Joins the address parts into one line of the form "street - cap town (province)".
Imports ns
Imports ns.nsBase
Imports ns.nsOffice

Public Module util
    Public Function fnCreaIndirizzo(indirizzo, cap, comune, provincia) As String
        Dim rValue As String = ""
        ' Returns "" only if all four parts are DBNull; otherwise each missing part becomes empty
        ' text.
        If Not IsDBNull(indirizzo) OrElse Not IsDBNull(cap) OrElse Not IsDBNull(comune) OrElse Not IsDBNull(provincia) Then
            rValue = _object.nvl(indirizzo, "") & " - " & _object.nvl(cap, "") & " " & _object.nvl(comune, "") & " (" & _object.nvl(provincia, "") & ")"

        End If
        Return rValue
    End Function

End Module
