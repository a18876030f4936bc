''' <summary>
''' The server's tax-code object (remObjectFP): computes a person's tax code through the
''' tax-code web service of My.Settings.FP_webCF_CodiceFiscale.
''' </summary>
Public Class clsFP
    Inherits MarshalByRefObject

    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing
    End Function

    Public Function getCF(cognome As String, nome As String, sesso As String, luogoNascita As String, dataNascita As String) As String
        Using ws As New webCF.CodiceFiscale
            Return ws.CalcolaCodiceFiscale(nome, cognome, luogoNascita, dataNascita, sesso)
        End Using
    End Function

End Class
