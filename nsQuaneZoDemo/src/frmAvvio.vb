' Serves as the main MDI window once the user has logged in. Each startup override calls its base
' implementation before adding its own step. The steps register the local user-info, document and
' app classes for injection, take over the shared `app` object from `nsClient.modAvvio`, and build
' the menus, panels and navigation bar for the logged-in user. The `flgNoleggio` and
' `flgNoNoleggio` flags read from `_users` decide which sections are hidden, and `isAdmin` and
' `isPrg` gate the admin and import tools. After that, menu buttons and navigation items open list
' forms through `app.frm.fnApriFormVista`, or open report and import dialogs modally.
Imports ZENLEVIO
Imports Microsoft.Practices.Unity
Imports ns
Imports nsClient

Public Class frmAvvio

    ''' <summary>
    ''' Keeps the base registrations, then maps the `nsControls` and `nsClient` variants of
    ''' `clsUserInfo` and `clsDocGest`, and the `nsClient` `clsApp`, to the local classes of the
    ''' same name. Each mapping has a container-controlled lifetime, so repeated resolves of one
    ''' registration return the same instance instead of building a new one.
    ''' </summary>
    Protected Overrides Sub fnRegisterType()
        MyBase.fnRegisterType()

        _Modulo.ui.RegisterType(Of nsControls.clsUserInfo, clsUserInfo)(New ContainerControlledLifetimeManager)
        _Modulo.ui.RegisterType(Of nsClient.clsUserInfo, clsUserInfo)(New ContainerControlledLifetimeManager)

        _Modulo.ui.RegisterType(Of nsControls.clsDocGest, clsDocGest)(New ContainerControlledLifetimeManager)
        _Modulo.ui.RegisterType(Of nsClient.clsDocGest, clsDocGest)(New ContainerControlledLifetimeManager)

        _Modulo.ui.RegisterType(Of nsClient.clsApp, clsApp)(New ContainerControlledLifetimeManager)


    End Sub
    ''' <summary>
    ''' Runs the base configuration read first, then points this project's `modAvvio.app` at the
    ''' object held by `nsClient.modAvvio.app`. From then on the `app` used for user flags, config
    ''' values and form opening in this class is that shared object.
    ''' </summary>
    Protected Overrides Sub fnInitializeApplicationReadConfig()

        MyBase.fnInitializeApplicationReadConfig()

        modAvvio.app = nsClient.modAvvio.app

    End Sub
    ''' <summary>
    ''' Adds nothing to the base connection step and exists only as an override point.
    ''' </summary>
    Protected Overrides Sub fnInitializeApplicationConnect()
        MyBase.fnInitializeApplicationConnect()

    End Sub
    Protected Overrides Function fnLogin() As Boolean
        Dim bRes As Boolean
        ' The child window is created and attached to this MDI parent before the login check, but
        ' it is shown only at the end, after every panel's visibility has been set.
        Dim frm As New frmAvvio_1
        Dim btnItem As ndOutlookBar.clsOutlookBarButton
        Dim drU As DataRow

        frm.MdiParent = Me

        ' When the base login fails, the application is asked to exit and the method returns at
        ' once. None of the user row, remoting proxy or menu setup below runs.
        If Not MyBase.fnLogin Then
            Application.Exit()
            Exit Function
        End If

        ' The rental flags are not taken from the base user object but read again from the
        ' `_users` row whose id is the logged-in user's. They are stored on `app.user` so every
        ' later visibility test can use them.
        drU = db.fnExeDR("select * from _users where id=" & app.user.id)
        app.user.flgNoleggio = drU("flgNoleggio")
        app.user.flgNoNoleggio = drU("flgNoNoleggio")

        ROFP = Runtime.Remoting.RemotingServices.Connect(GetType(clsFP), "tcp://" & app.config("nomeServer") & ":" & app.config("portaServer") & "/remObjectFP")

        ' The import tools and the space-trimming button appear only for users with `isPrg` set.
        ' Every other user has them hidden explicitly, whatever the designer default is.
        If app.user.isPrg Then
            btnImportaClientiOfficinaSoccorso.Visible = True
            btnImportaClientiNoleggio.Visible = True
            btnImportaClientiDeposito.Visible = True
            btnImportaArticoli.Visible = True
            btnEliminaSpaziDopoImportazione.Visible = True
        Else
            btnImportaClientiOfficinaSoccorso.Visible = False
            btnImportaClientiNoleggio.Visible = False
            btnImportaClientiDeposito.Visible = False
            btnImportaArticoli.Visible = False
            btnEliminaSpaziDopoImportazione.Visible = False
        End If

        'menu
        If app.user.isAdmin Then
            ' The administration menu follows `isAdmin` alone and is not affected by the rental
            ' flags below.
            mnuAmministrazione.Visible = True
        Else
            mnuAmministrazione.Visible = False
        End If
        ' All three sections and both accounting buttons are first made visible, and the flag
        ' checks below then only hide them. Because of this order the flags are applied the same
        ' way whatever the designer defaults are.
        mnuOfficina.Visible = True
        mnuDeposito.Visible = True
        mnuNoleggio.Visible = True

        frm.pnOfficina.Visible = True
        frm.pnDeposito.Visible = True
        frm.pnNoleggio.Visible = True

        btnPrimaNota.Visible = True
        btnCorrispettivi.Visible = True


        ' A rental-only user loses the workshop and deposit menus and panels and the two
        ' accounting buttons. The rental section stays unless `flgNoNoleggio` is also set, in
        ' which case all three sections end up hidden.
        If app.user.flgNoleggio Then
            mnuOfficina.Visible = False
            mnuDeposito.Visible = False

            frm.pnOfficina.Visible = False
            frm.pnDeposito.Visible = False

            btnPrimaNota.Visible = False
            btnCorrispettivi.Visible = False
        End If
        If app.user.flgNoNoleggio Then
            mnuNoleggio.Visible = False
            frm.pnNoleggio.Visible = False
        End If

        'nav
        If Not app.user.flgNoleggio Then
            ' Each `fnAddItem` takes an item name and a caption. The item name is the string
            ' `nav_evItemClick` later receives, so it must match one of its cases or a `frmV` form
            ' name, ignoring case. For example, "veicoli" opens `frmVVeicoli`.
            btnItem = nav.fnAddMnuButton("Officina", "Officina")
            btnItem.fnAddItem("articoli", "Articoli")
            btnItem.fnAddItem("veicoli", "Veicoli")
            btnItem.fnAddItem("schede", "Schede")
            btnItem.fnAddItem("fattureOfficina", "Fatture")
            btnItem.fnAddItem("solleciti", "Solleciti")
            btnItem.fnAddItem("caricoMagazzino", "Carico magazzino")
            btnItem.fnAddItem("magazzino", "Magazzino")
            btnItem.fnAddItem("inventario", "Inventario")
        End If
        ' The deposit/recovery group uses the same condition as the workshop group, so rental-only
        ' users get neither.
        If Not app.user.flgNoleggio Then
            btnItem = nav.fnAddMnuButton("Deposito", "Deposito / soccorso")
            btnItem.fnAddItem("carristi", "Carristi")
            btnItem.fnAddItem("luoghiDeposito", "Luoghi di deposito")
            btnItem.fnAddItem("mezziPrelievo", "Mezzi di prelievo")
            btnItem.fnAddItem("motiviDeposito", "Motivi di deposito")
            btnItem.fnAddItem("ordinantiDeposito", "Ordinanti deposito")

            btnItem.fnAddItem("costiVociSoccorso", "Voci di soccorso")
            btnItem.fnAddItem("costiDettaglioVociSoccorso", "Dettaglio voci di soccorso")

            btnItem.fnAddItem("depositi", "Depositi / Soccorsi")
            btnItem.fnAddItem("interventi", "Interventi")
            btnItem.fnAddItem("fattureDepositi", "Fatture")
        End If
        ' The rental group is left out only for users with `flgNoNoleggio` set. Its invoice item
        ' "fattureNoleggio" is handled by its own case in `nav_evItemClick`.
        If Not app.user.flgNoNoleggio Then
            btnItem = nav.fnAddMnuButton("Noleggio", "Noleggio")
            btnItem.fnAddItem("veicoliNoleggio", "Veicoli")
            btnItem.fnAddItem("costiVociNoleggio", "Voci di noleggio")
            btnItem.fnAddItem("costiDettaglioVociNoleggio", "Dettaglio voci di noleggio")
            btnItem.fnAddItem("stazioniNoleggio", "Stazioni di noleggio")
            btnItem.fnAddItem("prenotazioni", "Prenotazioni")
            btnItem.fnAddItem("contratti", "Contratti")
            btnItem.fnAddItem("fattureNoleggio", "Fatture")
            btnItem.fnAddItem("trasferimenti", "Trasferimenti")
        End If

        ' The accounting group is always added. Only its two general entries depend on
        ' `flgNoleggio`, while the rental journal entry is added for every user.
        btnItem = nav.fnAddMnuButton("Contabilita", "Contabilità")
        If Not app.user.flgNoleggio Then
            btnItem.fnAddItem("primaNota", "Prima nota")
            btnItem.fnAddItem("corrispettivi", "Corrispettivi")
        End If
        btnItem.fnAddItem("primaNotaNoleggio", "Prima nota (noleggio)")

        ' The "Altre tabelle" group is added for all users. Apart from "marche", its items resolve
        ' by name to `frmV` forms.
        btnItem = nav.fnAddMnuButton("Altre tabelle", "Altre tabelle")
        btnItem.fnAddItem("clienti", "Clienti")
        btnItem.fnAddItem("pagamenti", "Modalità di pagamento")
        btnItem.fnAddItem("marche", "Marche")
        btnItem.fnAddItem("unitaMisura", "Unità di misura")

        ' Every statistics item has an explicit case in `nav_evItemClick` that opens a report
        ' dialog rather than a list form.
        If Not app.user.flgNoleggio Then
            btnItem = nav.fnAddMnuButton("Statistiche", "Statistiche")
            btnItem.fnAddItem("statFatturato", "Fatturato")
            btnItem.fnAddItem("statOreLavoroMerce", "Ore lavoro / merce")
            btnItem.fnAddItem("statOreLavoroFord", "Passaggi Ford")
            btnItem.fnAddItem("statPassaggiNonFord", "Passaggi non Ford")
            btnItem.fnAddItem("statDepositi", "Depositi attuali")
            btnItem.fnAddItem("statDepositiStorico", "Depositi (storico)")
            btnItem.fnAddItem("statSoccorsi", "Soccorsi")
            btnItem.fnAddItem("statNoleggiFatturato", "Fatturato veicoli noleggio")
        End If

        ' The workshop group is selected first unless the user is rental-only, in which case the
        ' rental group is selected.
        If Not app.user.flgNoleggio Then nav.fnSelectMnuButton("Officina") Else nav.fnSelectMnuButton("Noleggio")

        frm.Show()
        ' The child window is set to Normal before Maximized, so it passes through both states
        ' right after being shown.
        frm.WindowState = FormWindowState.Normal
        frm.WindowState = FormWindowState.Maximized

    End Function

#Region " menu click "


    Private Sub btnClienti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClienti.Click
        ' Menu handlers open list forms through `fnApriFormVista` with this form as owner. The
        ' third argument carries the form's parameter and is `Nothing` when the form needs none.
        app.frm.fnApriFormVista(Me, GetType(frmVClienti), Nothing, Me, False)
    End Sub
    Private Sub btnUsers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUsers.Click
        app.frm.fnApriFormVista(Me, GetType(frmVUsers), Nothing, Me, False)
    End Sub
    Private Sub OutlookToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub btnPagamenti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPagamenti.Click
        app.frm.fnApriFormVista(Me, GetType(frmVPagamenti), Nothing, Me, False)
    End Sub
    Private Sub btnArticoli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArticoli.Click
        app.frm.fnApriFormVista(Me, GetType(frmVArticoli), Nothing, Me, False)
    End Sub
    Private Sub btnVeicoli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVeicoli.Click
        app.frm.fnApriFormVista(Me, GetType(frmVVeicoli), Nothing, Me, False)
    End Sub
    Private Sub btnSchede_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSchede.Click
        app.frm.fnApriFormVista(Me, GetType(frmVSchede), Nothing, Me, False)
    End Sub
    Private Sub btnUnitaMisura_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnitaMisura.Click
        app.frm.fnApriFormVista(Me, GetType(frmVUnitaMisura), Nothing, Me, False)
    End Sub
    Private Sub btnFatture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFattureOfficina.Click
        ' `frmVFatture` serves three invoice lines and is told which one through a `lineaFatt`
        ' dictionary. "E" is used for workshop invoices here, "G" for deposits and "A" for
        ' rentals, and `nav_evItemClick` passes the same codes.
        app.frm.fnApriFormVista(Me, GetType(frmVFatture), "lineaFatt".ndToDictionary("E"), Me, False)
    End Sub
    Private Sub btnElencoFatture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElencoFattureDettaglio.Click

    End Sub
    Private Sub btnSolleciti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSolleciti.Click
        app.frm.fnApriFormVista(Me, GetType(frmVSolleciti), Nothing, Me, False)
    End Sub
    Private Sub btnOreLavoro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOreLavoro.Click

    End Sub
    Private Sub btnDettaglioMateriale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDettaglioMateriale.Click

    End Sub
    Private Sub btnStampaPassaggiNonFord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampaPassaggiNonFord.Click

    End Sub
    Private Sub btnElencoFatturePagamenti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElencoFatturePagamenti.Click

    End Sub
    Private Sub btnElencoSchede_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElencoSchede.Click

    End Sub
    Private Sub btnElencoSolleciti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElencoSolleciti.Click

    End Sub
    Private Sub btnCaricoMagazzino_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCaricoMagazzino.Click
        app.frm.fnApriFormVista(Me, GetType(frmVCaricoMagazzino), Nothing, Me, False)
    End Sub
    Private Sub btnMagazzino_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMagazzino.Click
        app.frm.fnApriFormVista(Me, GetType(frmVMagazzino), Nothing, Me, False)
    End Sub
    Private Sub btnStampaMagazzino_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampaMagazzino.Click

    End Sub
    Private Sub btnCarristi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCarristi.Click
        app.frm.fnApriFormVista(Me, GetType(frmVCarristi), Nothing, Me, False)
    End Sub
    Private Sub btnLuoghiDeposito_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLuoghiDeposito.Click
        app.frm.fnApriFormVista(Me, GetType(frmVLuoghiDeposito), Nothing, Me, False)
    End Sub
    Private Sub btnMezziPrelievo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMezziPrelievo.Click
        app.frm.fnApriFormVista(Me, GetType(frmVMezziPrelievo), Nothing, Me, False)
    End Sub
    Private Sub btnMotiviDeposito_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMotiviDeposito.Click
        app.frm.fnApriFormVista(Me, GetType(frmVMotiviDeposito), Nothing, Me, False)
    End Sub
    Private Sub btnOrdinantiDeposito_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrdinantiDeposito.Click
        app.frm.fnApriFormVista(Me, GetType(frmVOrdinantiDeposito), Nothing, Me, False)
    End Sub
    Private Sub btnDepositi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDepositi.Click
        app.frm.fnApriFormVista(Me, GetType(frmVDepositi), Nothing, Me, False)
    End Sub
    Private Sub btnVociSoccorso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVociSoccorso.Click
        app.frm.fnApriFormVista(Me, GetType(frmVCostiVociSoccorso), Nothing, Me, False)
    End Sub
    Private Sub btnVociDettaglioSoccorso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVociDettaglioSoccorso.Click
        app.frm.fnApriFormVista(Me, GetType(frmVCostiDettaglioVociSoccorso), Nothing, Me, False)
    End Sub
    Private Sub btnPrimaNota_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrimaNota.Click
        ' `frmVPrimaNota` receives a Boolean. False opens the general journal, while
        ' `mnuPrimaNotaNoleggio_Click` and the "primaNotaNoleggio" navigation item pass True.
        app.frm.fnApriFormVista(Me, GetType(frmVPrimaNota), False, Me, False)
    End Sub
    Private Sub btnCorrispettivi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorrispettivi.Click
        app.frm.fnApriFormVista(Me, GetType(frmVCorrispettivi), Nothing, Me, False)
    End Sub
    Private Sub btnFattureDepositi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFattureDepositi.Click
        app.frm.fnApriFormVista(Me, GetType(frmVFatture), "lineaFatt".ndToDictionary("G"), Me, False)
    End Sub
    Private Sub btnVeicoliNoleggio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVeicoliNoleggio.Click
        app.frm.fnApriFormVista(Me, GetType(frmVVeicoliNoleggio), Nothing, Me, False)
    End Sub
    Private Sub btnMarche_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarche.Click
        ' Brands have no dedicated form. The generic `frmVList` is opened with the string "marche"
        ' as its parameter, and the navigation item does the same.
        app.frm.fnApriFormVista(Me, GetType(frmVList), "marche", Me, False)
    End Sub

    Private Sub btnImportaClientiOfficinaSoccorso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportaClientiOfficinaSoccorso.Click
        ' Each import tool is opened modally, so the main window waits until the import dialog
        ' closes.
        Dim frm As New frmImportOfficinaSoccorso

        frm.ShowDialog()
    End Sub
    Private Sub btnImportaClientiDeposito_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportaClientiDeposito.Click
        Dim frm As New frmImportDeposito

        frm.ShowDialog()
    End Sub
    Private Sub btnImportaClientiNoleggio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportaClientiNoleggio.Click
        Dim frm As New frmImportNoleggio

        frm.ShowDialog()
    End Sub
    Private Sub btnImportaArticoli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportaArticoli.Click
        Dim frm As New frmImportMagazzino

        frm.ShowDialog()
    End Sub

    Private Sub btnVociNoleggio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVociNoleggio.Click
        app.frm.fnApriFormVista(Me, GetType(frmVCostiVociNoleggio), Nothing, Me, False)
    End Sub
    Private Sub btnVociDettaglioNoleggio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVociDettaglioNoleggio.Click
        app.frm.fnApriFormVista(Me, GetType(frmVCostiDettaglioVociNoleggio), Nothing, Me, False)
    End Sub
    Private Sub btnStazioniNoleggio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStazioniNoleggio.Click
        app.frm.fnApriFormVista(Me, GetType(frmVStazioniNoleggio), Nothing, Me, False)
    End Sub
    Private Sub btnPrenotazioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrenotazioni.Click
        app.frm.fnApriFormVista(Me, GetType(frmVPrenotazioni), Nothing, Me, False)
    End Sub
    Private Sub btnContratti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContratti.Click
        app.frm.fnApriFormVista(Me, GetType(frmVContratti), Nothing, Me, False)
    End Sub
    Private Sub btnFattureNoleggio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFattureNoleggio.Click
        app.frm.fnApriFormVista(Me, GetType(frmVFatture), "lineaFatt".ndToDictionary("A"), Me, False)
    End Sub

    Private Sub btnEliminaSpaziDopoImportazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminaSpaziDopoImportazione.Click
        ' Strips leading and trailing spaces from text columns of `Articoli` and `clienti`, three
        ' columns per UPDATE. For example, "  ABC " becomes "ABC". None of the statements has a
        ' WHERE clause, so each rewrites every row of its table and can be repeated without
        ' changing the result again.
        db.fnExeNonQuery("Update Articoli Set codice=ltrim(rtrim(codice)),articolo=ltrim(rtrim(articolo)),um=ltrim(rtrim(um))")
        db.fnExeNonQuery("Update clienti Set nome=ltrim(rtrim(nome)),codiceFiscale=ltrim(rtrim(codiceFiscale)),partitaIva=ltrim(rtrim(partitaIva))")
        db.fnExeNonQuery("Update clienti Set comune=ltrim(rtrim(comune)),indirizzo=ltrim(rtrim(indirizzo)),CAP=ltrim(rtrim(CAP))")
        db.fnExeNonQuery("Update clienti Set provincia=ltrim(rtrim(provincia)),luogoNascita=ltrim(rtrim(luogoNascita)),provinciaNascita=ltrim(rtrim(provinciaNascita))")
        db.fnExeNonQuery("Update clienti Set email=ltrim(rtrim(email)),tel=ltrim(rtrim(tel)),fax=ltrim(rtrim(fax))")
        db.fnExeNonQuery("Update clienti Set cell=ltrim(rtrim(cell)),banca=ltrim(rtrim(banca)),iban=ltrim(rtrim(iban))")
        db.fnExeNonQuery("Update clienti Set abi=ltrim(rtrim(abi)),cab=ltrim(rtrim(cab)),patente=ltrim(rtrim(patente))")
        db.fnExeNonQuery("Update clienti Set rilasciataA=ltrim(rtrim(rilasciataA)),recapitoLocale=ltrim(rtrim(recapitoLocale)),note=ltrim(rtrim(note))")
    End Sub

    Private Sub btnTrasferimenti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrasferimenti.Click
        app.frm.fnApriFormVista(Me, GetType(frmVTrasferimenti), Nothing, Me, False)
    End Sub

    Private Sub mnuPrimaNotaNoleggio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrimaNotaNoleggio.Click
        ' This is the rental variant of the journal and differs from `btnPrimaNota_Click` only in
        ' the True argument.
        app.frm.fnApriFormVista(Me, GetType(frmVPrimaNota), True, Me, False)
    End Sub

    Private Sub picNorteNex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picNorteNex.Click
        ' Clicking the picture opens the same about dialog as the Information menu item.
        Dim frm As New nsClient.frmAbout("Studio Esempio Srl")

        frm.ShowDialog()
    End Sub
#End Region

#Region " Eventi nav "
    ''' <summary>
    ''' The panel follows the bar, so its width is ndMaxLarg when expanded and ndMinLarg when
    ''' reduced, leaving only a strip to expand it again.
    ''' </summary>
    Private Sub nav_evBarEspandi() Handles nav.evBarEspandi
        pnNav.Width = nav.ndMaxLarg
    End Sub
    Private Sub nav_evBarRiduci() Handles nav.evBarRiduci
        ' The reduced width comes from `ndMinLarg` read on the `ndOutlookBar` type itself, not
        ' from this bar instance.
        pnNav.Width = ndOutlookBar.ndMinLarg
    End Sub
    Private Sub nav_evItemClick(ByVal itemName As String) Handles nav.evItemClick
        ' The item name and each case literal are both lowercased, so "FattureOfficina" and
        ' "fattureofficina" reach the same branch. VB `Select Case` never falls through, so cases
        ' without `Exit Sub` also end after their own block.
        Select Case itemName.ToLower
            ' The invoice and journal items repeat the parameters used by the matching menu
            ' handlers, so both ways of opening a form give the same view.
            Case "fattureOfficina".ToLower
                app.frm.fnApriFormVista(Me, GetType(frmVFatture), "lineaFatt".ndToDictionary("E"), Me, False)
                Exit Sub
            Case "fattureDepositi".ToLower
                app.frm.fnApriFormVista(Me, GetType(frmVFatture), "lineaFatt".ndToDictionary("G"), Me, False)
                Exit Sub
            Case "fattureNoleggio".ToLower
                app.frm.fnApriFormVista(Me, GetType(frmVFatture), "lineaFatt".ndToDictionary("A"), Me, False)
                Exit Sub
            Case "primaNota".ToLower
                app.frm.fnApriFormVista(Me, GetType(frmVPrimaNota), False, Me, False)
                Exit Sub
            Case "primaNotaNoleggio".ToLower
                app.frm.fnApriFormVista(Me, GetType(frmVPrimaNota), True, Me, False)
                Exit Sub
            Case "marche".ToLower
                app.frm.fnApriFormVista(Me, GetType(frmVList), "marche", Me, False)

            Case "statFatturato".ToLower
                ' Combines invoices with `corrispettivi` rows for the turnover report. Each
                ' `corrispettivi` row gets `tipoFattura` 4, blank text columns and a taxable
                ' amount of `importoIvato` divided by 1.2 up to the cutoff date in the query and
                ' by 1.21 after it. For example, 121.00 after the cutoff gives 100.00.
                Dim cmd As New SqlClient.SqlCommand("Select id,numero,tipoFattura,data,nome,codiceFiscale,partitaIva,marcaC,modelloC,targaC,note,pagamento,totaleImponibile,totaleEsente,totaleFattura,pagAcconto1,pagSaldo from vFatture union all select id,numero,4,data,'','','','','','','','',importoIvato/(case when data<='20110916' then 1.2 else 1.21 end),0,importoIvato,0,0 from corrispettivi")
                Dim frm As New frmStampaTotaleFatturato(cmd)
                frm.ShowDialog()
            Case "statOreLavoroMerce".ToLower
                ' The three labour and pass reports all read the same set of invoices.
                ' `abs(tipoFattura)=5` keeps rows whose type is 5 or -5.
                Dim cmd As New SqlClient.SqlCommand("Select * from vFatture where abs(tipoFattura)=5")
                Dim frm As New frmStampaOreLavoroMerce(cmd)
                frm.ShowDialog()
            Case "statDepositi".ToLower
                ' The current-deposits report lists only rows with `archiviato` = 0. The history
                ' report below reads its own view without that filter.
                Dim cmd As New SqlClient.SqlCommand("Select * from vDepositi where archiviato=0")
                Dim frm As New frmStampaElencoDepositi(cmd)
                frm.ShowDialog()
            Case "statDepositiStorico".ToLower
                Dim cmd As New SqlClient.SqlCommand("Select * from vReportDepositiStorico")
                Dim frm As New frmStampaElencoDepositiStorico(cmd)
                frm.ShowDialog()
            Case "statSoccorsi".ToLower
                ' The recovery and rental reports each receive the unfiltered contents of their
                ' report view.
                Dim cmd As New SqlClient.SqlCommand("Select * from vReportSoccorsi")
                Dim frm As New frmStampaSoccorsi(cmd)
                frm.ShowDialog()
            Case "statOreLavoroFord".ToLower
                Dim cmd As New SqlClient.SqlCommand("Select * from vFatture where abs(tipoFattura)=5")
                Dim frm As New frmStampaOreLavoroFord(cmd)
                frm.ShowDialog()
            Case "statPassaggiNonFord".ToLower
                Dim cmd As New SqlClient.SqlCommand("Select * from vFatture where abs(tipoFattura)=5")
                Dim frm As New frmStampaPassaggiNonFord(cmd)
                frm.ShowDialog()
            Case "statNoleggiFatturato".ToLower
                Dim cmd As New SqlClient.SqlCommand("Select * from vReportNoleggi")
                Dim frm As New frmStampaNoleggi(cmd)
                frm.ShowDialog()

            Case "inventario".ToLower
                ' The inventory lists only items with positive quantity. The `sconto` column is
                ' (prezzo-costo)/prezzo, forced to 0 when `prezzo` is 0 so no row divides by zero.
                ' For example, prezzo 100 and costo 80 give 0.2.
                Dim cmd As New SqlClient.SqlCommand("select *, case when prezzo=0 then 0 else (prezzo-costo)/prezzo end as sconto from vMagazzino where quantita>0")
                Dim frm As New frmStampaMagazzino(cmd)
                frm.ShowDialog()

            Case Else
                ' Any item not matched above is opened by name as nsQuaneZoDemo.frmV plus the item
                ' name, ignoring case, so "articoli" resolves to frmVArticoli. A new nav item
                ' therefore needs a frmV form with the matching name. If no type matches, the
                ' lookup throws instead of returning Nothing.
                Dim tp As Type = Type.GetType("nsQuaneZoDemo.frmV" & itemName, True, True)
                app.frm.fnApriFormVista(Me, tp, Nothing, Me, False)
        End Select
    End Sub
#End Region

#Region " Eventi menu "
    Private Sub btnInformazioniSu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInformazioniSu.Click
        ' The about dialog is opened modally with the same caption text as the picture click.
        Dim frm As New nsClient.frmAbout("Studio Esempio Srl")

        frm.ShowDialog()
    End Sub
    Private Sub btnCambiaPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCambiaPassword.Click
        ' The password dialog is built for the logged-in user's id, so it always changes the
        ' current user's password.
        Dim fm As New nsClient.frmMChangePassword(app.user.id)

        fm.ShowDialog()
    End Sub
#End Region
End Class
