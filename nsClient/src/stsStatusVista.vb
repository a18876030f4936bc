''' <summary>
''' The status bar of the list screens: lblConnesso shows the user and the server.
''' </summary>
Public Class stsStatusVista
    Inherits StatusStrip

    Public lblConnesso As New ToolStripStatusLabel

    Public Sub New()
        Items.Add(lblConnesso)
        If Not ns._Modulo.ndDesignMode AndAlso app IsNot Nothing AndAlso app.user IsNot Nothing Then
            lblConnesso.Text = "Utente: " & app.user.userName & " - Server: " & app.config("nomeServer")
        End If
    End Sub
End Class
