Imports nsClient, nsControls, ns
Public Class frmMContratti
    ''' <summary>
    ''' The four extra buttons are created with the form and put on tlsMenu by fnInitialize. Which
    ''' closing button shows is set per record in fnAssociaEnd.
    ''' </summary>
    Private WithEvents btnStampa As New ndToolStripButton(enButton.Stampa)
    Private WithEvents btnChiusura As New ndToolStripButton(enButton.Chiusura)
    Private WithEvents btnAnnullaChiusura As New ndToolStripButton(enButton.AnnullaChiusura)
    Private WithEvents btnFattura As New ndToolStripButton(enButton.Fattura)

    Protected Overrides Sub fnInitialize()
        MyBase.fnInitialize()
        tlsMenu.Items.Add(btnStampa)
        tlsMenu.Items.Add(btnChiusura)
        tlsMenu.Items.Add(btnAnnullaChiusura)
        tlsMenu.Items.Add(btnFattura)

        ' The contract's cost grid gets the same columns, description filter and amount lookup as
        ' the booking's, from the shared setup in frmMPrenotazioni.
        frmMPrenotazioni.fnInizializzaCosti(contratti_costi)
        id_Prenotazioni.setList(l.prenotazioni, True, "numero")
        id_VeicoliNoleggio.setList(l.veicoliNoleggio, True, "value")
        id_StazioniNoleggio__Uscita.setList(l.stazioniNoleggio, True, "luogo")
        id_StazioniNoleggio__RientroPrevisto.setList(l.stazioniNoleggio, True, "luogo")
        id_StazioniNoleggio__Rientro.setList(l.stazioniNoleggio, True, "luogo")
        id_Pagamenti.setList(l.pagamenti, True, "pagamento")
        id_Pagamenti__Cauzione.setList(l.pagamenti, True, "pagamento")
        id_Clienti__Conducente1.setList(l.clienti, True, "nome", Nothing, Nothing, False)
        id_Clienti__Conducente2.setList(l.clienti, True, "nome", Nothing, Nothing, False)
        id_Clienti__Fatturazione.setList(l.clienti, True, "nome", Nothing, Nothing, False)
    End Sub

    Protected Overrides Sub fnAssociaEnd()
        MyBase.fnAssociaEnd()
        ' Runs after the record is bound, since it reads the record's chiuso flag to show either
        ' Chiusura or Annulla chiusura.
        frmMPrenotazioni.fnPulsantiChiusura(Me, btnChiusura, btnAnnullaChiusura)
    End Sub

    Public Overrides Sub fnDataSync()
        ' Opening or closing a contract changes which vehicles are free and, on closing, their km.
        l.contratti.fnClear()
        l.veicoliNoleggio.fnClear()
        MyBase.fnDataSync()
    End Sub

    ''' <summary>The exit km start from the vehicle's km, which closing sets to kmRientro.</summary>
    Private Sub id_VeicoliNoleggio_evDataValueChanged(sender As Object, e As EventArgs) Handles id_VeicoliNoleggio.evDataValueChanged
        ' Clearing the vehicle leaves the exit km as they were.
        If IsDBNull(id_VeicoliNoleggio.ndDataValue) Then Exit Sub
        Dim cmd As New SqlClient.SqlCommand("select km from veicoliNoleggio where id=@id")
        cmd.Parameters.AddWithValue("@id", CLng(id_VeicoliNoleggio.ndDataValue))
        ' A vehicle whose km are empty or not found empties the exit km field.
        km.setDataValue(nvl(db.fnExeScalar(cmd), DBNull.Value))
    End Sub

    ''' <summary>
    ''' Runs when either reading changes; the km driven stay empty until both are set.
    ''' </summary>
    Private Sub km_evDataValueChanged(sender As Object, e As EventArgs) Handles km.evDataValueChanged, kmRientro.evDataValueChanged
        If IsDBNull(km.ndDataValue) OrElse IsDBNull(kmRientro.ndDataValue) Then
            kmEffettuati.setDataValue(DBNull.Value)
        Else
            ' E.g. exit km 12000 and return km 12350 give 350 km driven.
            kmEffettuati.setDataValue(kmRientro.ndDataValue - km.ndDataValue)
        End If
    End Sub

    Private Sub btnChiusura_Click(sender As Object, e As EventArgs) Handles btnChiusura.Click
        ' Saves the contract with the chiusura key, which the server's rules act on; see
        ' fnSalvaChiusura.
        frmMPrenotazioni.fnSalvaChiusura(Me, "chiusura")
    End Sub

    Private Sub btnAnnullaChiusura_Click(sender As Object, e As EventArgs) Handles btnAnnullaChiusura.Click
        frmMPrenotazioni.fnSalvaChiusura(Me, "annullaChiusura")
    End Sub

    Private Sub btnStampa_Click(sender As Object, e As EventArgs) Handles btnStampa.Click
        ' Printing works on the stored contract, so a failed save stops here and the form stays
        ' open; the id is then taken from the form's data.
        If Not fnSalva().blnSalvato Then Exit Sub
        fnChiudiForm()
        frmVContratti.fnStampaContratto(s.dati.id)
    End Sub

    ''' <summary>The invoice is made from the saved contract, which must be closed.</summary>
    Private Sub btnFattura_Click(sender As Object, e As EventArgs) Handles btnFattura.Click
        If Not fnSalva().blnSalvato Then Exit Sub
        fnChiudiForm()
        frmMFattureNoleggio.fnCreaFattura(s.dati.id)
    End Sub

    ''' <summary>
    ''' One handler serves the three driver and billing fields: the sender is the field whose browse
    ''' icon was clicked, and it receives the chosen customer's id.
    ''' </summary>
    Private Sub id_Clienti_evIcoSfogliaClick(sender As Object, e As EventArgs) Handles id_Clienti__Conducente1.evIcoSfogliaClick, id_Clienti__Conducente2.evIcoSfogliaClick, id_Clienti__Fatturazione.evIcoSfogliaClick
        Dim id As Long = app.frm.fnApriFormVista_Ricerca(GetType(frmVClienti), Nothing, Me)
        If id > 0 Then CType(sender, ndTextBox).setDataValue(id)
    End Sub
End Class
