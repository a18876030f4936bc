Imports nsClient, nsControls, ns
''' <summary>
''' Booking form whose shared members also set up contract forms: the cost grid, the closing buttons
''' and the closing save.
''' </summary>
Public Class frmMPrenotazioni
    ''' <summary>
    ''' The buttons are put on tlsMenu in fnInitialize; the closing ones are shown or hidden per
    ''' record.
    ''' </summary>
    Private WithEvents btnStampa As New ndToolStripButton(enButton.Stampa)
    Private WithEvents btnChiusura As New ndToolStripButton(enButton.Chiusura)
    Private WithEvents btnAnnullaChiusura As New ndToolStripButton(enButton.AnnullaChiusura)

    Protected Overrides Sub fnInitialize()
        MyBase.fnInitialize()
        tlsMenu.Items.Add(btnStampa)
        tlsMenu.Items.Add(btnChiusura)
        tlsMenu.Items.Add(btnAnnullaChiusura)

        ' Configures this form's cost grid with the shared setup that frmMContratti uses as well.
        fnInizializzaCosti(prenotazioni_costi)
        id_VeicoliNoleggio.setList(l.veicoliNoleggio, True, "value")
        id_StazioniNoleggio__Uscita.setList(l.stazioniNoleggio, True, "luogo")
        id_StazioniNoleggio__Rientro.setList(l.stazioniNoleggio, True, "luogo")
        id_Pagamenti__Cauzione.setList(l.pagamenti, True, "pagamento")
        id_Clienti__Conducente1.setList(l.clienti, True, "nome", Nothing, Nothing, False)
        id_Clienti__Conducente2.setList(l.clienti, True, "nome", Nothing, Nothing, False)
        id_Clienti__Fatturazione.setList(l.clienti, True, "nome", Nothing, Nothing, False)
    End Sub

    Protected Overrides Sub fnAssociaEnd()
        MyBase.fnAssociaEnd()
        ' Runs once the record is bound, since the buttons depend on its chiuso flag.
        fnPulsantiChiusura(Me, btnChiusura, btnAnnullaChiusura)
    End Sub

    Public Overrides Sub fnDataSync()
        ' Clears the cached booking list before the base sync, so lists that show bookings read it
        ' again.
        l.prenotazioni.fnClear()
        MyBase.fnDataSync()
    End Sub

    ''' <summary>
    ''' The cost rows of bookings and contracts: as in frmMFattureNoleggio, the descriptions offered
    ''' are the details of the row's item, and choosing one sets the row's amount from the detail.
    ''' </summary>
    Friend Shared Sub fnInizializzaCosti(ByVal g As ndGrigliaMolti)
        ' The item is stored as an id and the description as the detail's nome, which the amount
        ' lookup matches by name.
        g.fnAddColumnCombo("id_costiVociNoleggio__C", l.costiVociNoleggio, True, "nome", "Voce di noleggio")
        g.fnAddColumnCombo("descrizione__C", l.costiDettaglioVociNoleggio, False, "nome", "Descrizione")
        g.fnAddColumn("importo__C", "Importo")
        g.fnAddColumn("giornateNoleggio__C", "Giornate di noleggio")
        g.fnAddColumn("esente__C", "E")
        ' The handlers are shared and take the grid from e.me, so one pair serves every grid
        ' passed here.
        AddHandler g.evEditingControlShowing, AddressOf costi_evEditingControlShowing
        AddHandler g.evCellValuePushed, AddressOf costi_evCellValuePushed
    End Sub

    Private Shared Sub costi_evEditingControlShowing(ByVal e As clsEditingControlShowingEventArgs)
        ' Only an existing row's description editor is filtered; the new row is left as it is.
        If e.colName.Equals("descrizione__C", StringComparison.OrdinalIgnoreCase) AndAlso e.rowIndex <> e.me.NewRowIndex Then
            ' With no item chosen the filter uses id 0.
            Dim id_costiVociNoleggio As Long = nvl(e.me.getValue(e.rowIndex, "id_costiVociNoleggio__C"), 0)
            CType(e.control, ndComboEditingControl2).setListFilter(New clsFilter(enFilterType.uguale, "id_costiVociNoleggio", id_costiVociNoleggio))
        End If
    End Sub

    Private Shared Sub costi_evCellValuePushed(ByVal e As clsCellValuePushedEventArgs)
        ' Acts only on a non-empty description; the amount is looked up by the row's item and the
        ' chosen name, and is 0 when no detail matches.
        If e.colName.Equals("descrizione__C", StringComparison.OrdinalIgnoreCase) AndAlso nvl(e.value, "") <> "" Then
            Dim cmd As New SqlClient.SqlCommand("Select importo from costiDettaglioVociNoleggio where id_costiVociNoleggio=@id_costiVociNoleggio and nome=@nome")
            cmd.Parameters.Add("id_costiVociNoleggio", SqlDbType.BigInt).Value = nvl(e.me.getValue(e.rowIndex, "id_costiVociNoleggio__C"), 0)
            cmd.Parameters.Add("nome", SqlDbType.VarChar).Value = e.value
            ' E.g. a detail priced 50 under the row's item sets importo__C to 50, replacing any
            ' amount typed before.
            e.me.setValue(e.rowIndex, "importo__C", nvl(db.fnExeScalar(cmd), 0), True)
        End If
    End Sub

    ''' <summary>Closing is offered on an open record, reopening on a closed one.</summary>
    Friend Shared Sub fnPulsantiChiusura(ByVal frm As frmModelloMod, ByVal btnChiusura As ToolStripItem, ByVal btnAnnullaChiusura As ToolStripItem)
        ' An empty chiuso flag counts as open.
        Dim chiuso As Boolean = nvl(frm.s.dati.record("chiuso"), False)
        btnChiusura.Visible = Not chiuso
        btnAnnullaChiusura.Visible = chiuso
    End Sub

    ''' <summary>
    ''' Saves with lstPar(chiave)=True, the key (chiusura or annullaChiusura) by which the table's
    ''' rules on the server close or reopen the record; the key is dropped after the save.
    ''' </summary>
    Friend Shared Function fnSalvaChiusura(ByVal frm As frmModelloMod, ByVal chiave As String) As frmModelloMod.clsSalvaRis
        ' A form opened without parameters gets a case-insensitive dictionary, so the key can be
        ' added.
        If IsNothing(frm.s.lstPar) Then frm.s.lstPar = New Dictionary(Of String, Object)(New ns.ndGen.clsCaseInsensitiveEqualityComparer)
        frm.s.lstPar(chiave) = True
        ' Finally removes the key even when the save throws, so a later ordinary save does not
        ' close or reopen the record again.
        Try
            Return frm.fnSalva()
        Finally
            frm.s.lstPar.Remove(chiave)
        End Try
    End Function

    Private Sub btnChiusura_Click(sender As Object, e As EventArgs) Handles btnChiusura.Click
        fnSalvaChiusura(Me, "chiusura")
    End Sub

    Private Sub btnAnnullaChiusura_Click(sender As Object, e As EventArgs) Handles btnAnnullaChiusura.Click
        fnSalvaChiusura(Me, "annullaChiusura")
    End Sub

    Private Sub btnStampa_Click(sender As Object, e As EventArgs) Handles btnStampa.Click
        ' Printing works from the stored booking, so a failed save stops here and the form stays
        ' open.
        If Not fnSalva().blnSalvato Then Exit Sub
        fnChiudiForm()
        frmVPrenotazioni.fnStampaPrenotazione(s.dati.id)
    End Sub

    ''' <summary>
    ''' One handler serves the three driver and billing fields; the field clicked receives the
    ''' chosen customer's id.
    ''' </summary>
    Private Sub id_Clienti_evIcoSfogliaClick(sender As Object, e As EventArgs) Handles id_Clienti__Conducente1.evIcoSfogliaClick, id_Clienti__Conducente2.evIcoSfogliaClick, id_Clienti__Fatturazione.evIcoSfogliaClick
        Dim id As Long = app.frm.fnApriFormVista_Ricerca(GetType(frmVClienti), Nothing, Me)
        If id > 0 Then CType(sender, ndTextBox).setDataValue(id)
    End Sub
End Class
