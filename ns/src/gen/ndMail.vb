Namespace ndMail
    ''' <summary>A mail the client asks the server to send (iRemObject.fnSendMail); it crosses remoting.</summary>
    <Serializable()>
    Public Class clsMail
        Public destinatari As String
        Public oggetto As String
        Public testo As String
    End Class
End Namespace
