Namespace nd
Public Class frmInserisciParametri
    Inherits Form

    Public nomeFile As String
    ''' <summary>
    ''' The layout is built in code with fixed coordinates, so moving a control means editing these
    ''' numbers.
    ''' </summary>
    Private txtNomeServer As New TextBox With {.Left = 160, .Top = 12, .Width = 200, .Name = "txtNomeServer"}
    Private txtPortaServer As New TextBox With {.Left = 160, .Top = 42, .Width = 80, .Name = "txtPortaServer"}
    Private chkContinua As New CheckBox With {.Left = 12, .Top = 72, .Width = 350, .Name = "chkContinua", .Text = "Avvia l'applicazione se il server non risponde"}
    Private WithEvents btnOk As New Button With {.Left = 285, .Top = 105, .Text = "OK", .Name = "btnOk"}

    ''' <summary>
    ''' nomeFile is the path the parameters are written to when OK succeeds.
    ''' </summary>
    Public Sub New(nomeFile As String)
        Me.nomeFile = nomeFile
        Text = "Parametri di connessione"
        ClientSize = New Size(372, 140)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        Controls.Add(New Label With {.Left = 12, .Top = 15, .Width = 140, .Text = "Nome server"})
        Controls.Add(New Label With {.Left = 12, .Top = 45, .Width = 140, .Text = "Porta server"})
        Controls.AddRange({txtNomeServer, txtPortaServer, chkContinua, btnOk})
        ' Enter runs the same checks as clicking OK.
        AcceptButton = btnOk
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Dim porta As Integer
        If txtNomeServer.Text.Trim = "" Then
            MsgBox("Inserire il nome del server.", MsgBoxStyle.Exclamation)
            Return
        End If
        ' The port is written as the parsed number, so " 8080 " is saved as 8080.
        If Not Integer.TryParse(txtPortaServer.Text.Trim, porta) Then
            MsgBox("La porta del server deve essere un numero.", MsgBoxStyle.Exclamation)
            Return
        End If
        ' The file is overwritten with three key=value lines. The check box is written as True or
        ' False.
        Using sw As New IO.StreamWriter(nomeFile)
            sw.WriteLine("nomeServer=" & txtNomeServer.Text.Trim)
            sw.WriteLine("portaServer=" & porta)
            sw.WriteLine("continueIfServerNotFound=" & chkContinua.Checked)
        End Using
        ' Reached only after both checks pass. Closing any other way leaves no OK result, so the
        ' caller can tell whether the file was saved.
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
End Namespace
