Public Class frmMCaricoMagazzino

    Protected Overrides Sub fnInitialize()
        MyBase.fnInitialize()

        ' Any code may be typed; the list only suggests the codes of articoli.
        codice.setList(l.articoli, False, "codice", Nothing, Nothing, False)
    End Sub

    Protected Overrides Sub fnAssocia()
        MyBase.fnAssocia()
    End Sub

    Protected Overrides Sub fnAssociaEnd()
        MyBase.fnAssociaEnd()
    End Sub

    Public Overrides Function fnSalva() As clsSalvaRis
        Dim ris As clsSalvaRis

        ris = MyBase.fnSalva()

        Return ris
    End Function

    Private Sub codice_evIcoSfogliaClick(sender As Object, e As System.EventArgs) Handles codice.evIcoSfogliaClick
        Dim id As Long = app.frm.fnApriFormVista_Ricerca(GetType(frmVArticoli), Nothing, Me)
        ' The search returns the article's id, while the load stores its code.
        If id > 0 Then
            Dim cmd As New SqlClient.SqlCommand("Select top 1 codice from articoli where id=@id")
            cmd.Parameters.AddWithValue("@id", id)
            codice.setDataValue(db.fnExeScalar(cmd))
        End If
    End Sub
End Class
