Imports System.Data.SqlClient

''' <summary>
''' The login dialog: the user name and the password are checked against _users (the password is
''' kept as text and compared exactly). OK only with a valid pair; drUtente is then the user's row.
''' </summary>
Public Class frmLogin

    Public drUtente As DataRow

    ''' <summary>The _users row of userName when password is its password, else Nothing.</summary>
    Public Shared Function fnVerifica(ByVal userName As String, ByVal password As String) As DataRow
        Dim cmd As New SqlCommand("select * from _users where userName=@userName")
        cmd.Parameters.AddWithValue("@userName", userName)
        Dim dr As DataRow = db.fnExeDR(cmd)
        If dr Is Nothing OrElse CStr(dr("password")) <> password Then Return Nothing
        Return dr
    End Function

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        drUtente = fnVerifica(txtUtente.Text.Trim, txtPassword.Text)
        If drUtente Is Nothing Then
            lblErrore.Text = "Nome utente o password non validi."
            txtPassword.SelectAll()
            txtPassword.Focus()
        Else
            Me.DialogResult = DialogResult.OK
        End If
    End Sub
End Class
