''' <summary>
''' Returns the company name text as a fixed string literal.
''' </summary>
Module modFormat
    Public Function getDatiAzienda() As String
        Return "Azienda Esempio Sas"
    End Function
End Module
