' Query outcome passed as event data: an enEsito status plus a message text.
Imports ns

Public Class clsEsitoQry
    Inherits System.EventArgs

    Public esito As enEsito
    Public msg As String

    Public Sub New(ByVal esito As enEsito, ByVal msg As String)
        Me.esito = esito
        Me.msg = msg
    End Sub
End Class
