Imports System.Data.SqlClient

''' <summary>
''' The user idUser changes the password: the current one must match, the new one be typed twice.
''' The server then reloads its list of users.
''' </summary>
Public Class frmMChangePassword

    Private _idUser As Long

    Public Sub New(ByVal idUser As Long)
        InitializeComponent()
        _idUser = idUser
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Dim cmd As New SqlCommand("select password from _users where id=@id")
        cmd.Parameters.AddWithValue("@id", _idUser)
        If CStr(ns._object.nvl(db.fnExeScalar(cmd), "")) <> txtAttuale.Text Then
            lblErrore.Text = "La password attuale non è corretta."
        ElseIf txtNuova.Text = "" OrElse txtNuova.Text <> txtConferma.Text Then
            lblErrore.Text = "La nuova password è vuota o non coincide con la conferma."
        Else
            cmd = New SqlCommand("update _users set password=@password where id=@id")
            cmd.Parameters.AddWithValue("@password", txtNuova.Text)
            cmd.Parameters.AddWithValue("@id", _idUser)
            db.fnExeNonQuery(cmd)
            RO.fnAggiornaListaUtenti()
            Me.DialogResult = DialogResult.OK
        End If
    End Sub
End Class
