Imports nsClient, nsControls, ns
''' <summary>
''' Edits a record linking a rental vehicle, exit, expected-return and return stations and a driver.
''' Initialization adds print, close and undo-close buttons and binds the combos to cached lists.
''' Choosing a vehicle copies its km into the km field. Closing, undoing a close and setting those
''' two buttons after a record loads are all delegated to frmMPrenotazioni's shared helpers, with
''' the form passed in. Printing saves first, closes the form, then prints by the saved id.
''' </summary>
Public Class frmMTrasferimenti
    Private WithEvents btnStampa As New ndToolStripButton(enButton.Stampa)
    Private WithEvents btnChiusura As New ndToolStripButton(enButton.Chiusura)
    Private WithEvents btnAnnullaChiusura As New ndToolStripButton(enButton.AnnullaChiusura)

    Protected Overrides Sub fnInitialize()
        MyBase.fnInitialize()
        tlsMenu.Items.Add(btnStampa)
        tlsMenu.Items.Add(btnChiusura)
        tlsMenu.Items.Add(btnAnnullaChiusura)

        id_VeicoliNoleggio.setList(l.veicoliNoleggio, True, "value")
        id_StazioniNoleggio__Uscita.setList(l.stazioniNoleggio, True, "luogo")
        id_StazioniNoleggio__RientroPrevisto.setList(l.stazioniNoleggio, True, "luogo")
        id_StazioniNoleggio__Rientro.setList(l.stazioniNoleggio, True, "luogo")
        id_Clienti__Conducente.setList(l.clienti, True, "nome", Nothing, Nothing, False)
    End Sub

    Protected Overrides Sub fnAssociaEnd()
        MyBase.fnAssociaEnd()
        ' Runs after the base has associated the record, so the shared helper sees the loaded data
        ' when it sets the two buttons.
        frmMPrenotazioni.fnPulsantiChiusura(Me, btnChiusura, btnAnnullaChiusura)
    End Sub

    Public Overrides Sub fnDataSync()
        ' The vehicle list is emptied first, so the combo rereads vehicles and their km after a
        ' change.
        l.veicoliNoleggio.fnClear()
        MyBase.fnDataSync()
    End Sub

    ''' <summary>As for contracts, the exit km start from the vehicle's km.</summary>
    Private Sub id_VeicoliNoleggio_evDataValueChanged(sender As Object, e As EventArgs) Handles id_VeicoliNoleggio.evDataValueChanged
        ' A cleared vehicle leaves km as it is.
        If IsDBNull(id_VeicoliNoleggio.ndDataValue) Then Exit Sub
        Dim cmd As New SqlClient.SqlCommand("select km from veicoliNoleggio where id=@id")
        cmd.Parameters.AddWithValue("@id", CLng(id_VeicoliNoleggio.ndDataValue))
        ' With no matching vehicle, nvl turns the missing scalar into DBNull, so km is cleared.
        km.setDataValue(nvl(db.fnExeScalar(cmd), DBNull.Value))
    End Sub

    Private Sub btnChiusura_Click(sender As Object, e As EventArgs) Handles btnChiusura.Click
        frmMPrenotazioni.fnSalvaChiusura(Me, "chiusura")
    End Sub

    Private Sub btnAnnullaChiusura_Click(sender As Object, e As EventArgs) Handles btnAnnullaChiusura.Click
        frmMPrenotazioni.fnSalvaChiusura(Me, "annullaChiusura")
    End Sub

    Private Sub btnStampa_Click(sender As Object, e As EventArgs) Handles btnStampa.Click
        ' A failed save stops printing, so only a stored record is printed; the id is read after
        ' the form closes.
        If Not fnSalva().blnSalvato Then Exit Sub
        fnChiudiForm()
        frmVTrasferimenti.fnStampaTrasferimento(s.dati.id)
    End Sub

    Private Sub id_Clienti__Conducente_evIcoSfogliaClick(sender As Object, e As EventArgs) Handles id_Clienti__Conducente.evIcoSfogliaClick
        ' An id of zero or less means the search closed without a choice, and the driver stays
        ' unchanged.
        Dim id As Long = app.frm.fnApriFormVista_Ricerca(GetType(frmVClienti), Nothing, Me)
        If id > 0 Then id_Clienti__Conducente.setDataValue(id)
    End Sub
End Class
