Module modFormat
    ''' <summary>
    ''' Returns a fixed company name; nothing here reads it from settings.
    ''' </summary>
    Public Function getDatiAzienda() As String
        Dim str As String = "Azienda Esempio Sas"
        Return str
    End Function
End Module
