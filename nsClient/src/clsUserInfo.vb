''' <summary>
''' The logged-in user: its _users row is read on first use.
''' </summary>
<Serializable()> _
Public Class clsUserInfo
    Inherits nsControls.clsUserInfo

    Public Overrides Sub ndCaricaDr()
        Dim cmd As New SqlClient.SqlCommand("select * from _users where id=@id")
        cmd.Parameters.AddWithValue("@id", Me.id)
        Me.dr = db.fnExeDR(cmd)
    End Sub
End Class
