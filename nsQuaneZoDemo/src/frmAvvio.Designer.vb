<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAvvio
    Inherits nsClient.frmModelloAvvio

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAvvio))
        Me.NdMenuStrip1 = New nsControls.menuStripExt
        Me.mnuOfficina = New System.Windows.Forms.ToolStripMenuItem
        Me.btnArticoli = New System.Windows.Forms.ToolStripMenuItem
        Me.btnVeicoli = New System.Windows.Forms.ToolStripMenuItem
        Me.btnSchede = New System.Windows.Forms.ToolStripMenuItem
        Me.btnFattureOfficina = New System.Windows.Forms.ToolStripMenuItem
        Me.btnSolleciti = New System.Windows.Forms.ToolStripMenuItem
        Me.btnCaricoMagazzino = New System.Windows.Forms.ToolStripMenuItem
        Me.btnMagazzino = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDeposito = New System.Windows.Forms.ToolStripMenuItem
        Me.btnCarristi = New System.Windows.Forms.ToolStripMenuItem
        Me.btnLuoghiDeposito = New System.Windows.Forms.ToolStripMenuItem
        Me.btnMezziPrelievo = New System.Windows.Forms.ToolStripMenuItem
        Me.btnMotiviDeposito = New System.Windows.Forms.ToolStripMenuItem
        Me.btnOrdinantiDeposito = New System.Windows.Forms.ToolStripMenuItem
        Me.btnVociSoccorso = New System.Windows.Forms.ToolStripMenuItem
        Me.btnVociDettaglioSoccorso = New System.Windows.Forms.ToolStripMenuItem
        Me.btnDepositi = New System.Windows.Forms.ToolStripMenuItem
        Me.btnFattureDepositi = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNoleggio = New System.Windows.Forms.ToolStripMenuItem
        Me.btnVeicoliNoleggio = New System.Windows.Forms.ToolStripMenuItem
        Me.btnVociNoleggio = New System.Windows.Forms.ToolStripMenuItem
        Me.btnVociDettaglioNoleggio = New System.Windows.Forms.ToolStripMenuItem
        Me.btnStazioniNoleggio = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrenotazioni = New System.Windows.Forms.ToolStripMenuItem
        Me.btnContratti = New System.Windows.Forms.ToolStripMenuItem
        Me.btnFattureNoleggio = New System.Windows.Forms.ToolStripMenuItem
        Me.btnTrasferimenti = New System.Windows.Forms.ToolStripMenuItem
        Me.ContabilitàToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrimaNota = New System.Windows.Forms.ToolStripMenuItem
        Me.btnCorrispettivi = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPrimaNotaNoleggio = New System.Windows.Forms.ToolStripMenuItem
        Me.btnCronostoria = New System.Windows.Forms.ToolStripMenuItem
        Me.btnElencoFattureDettaglio = New System.Windows.Forms.ToolStripMenuItem
        Me.btnElencoFatturePagamenti = New System.Windows.Forms.ToolStripMenuItem
        Me.btnOreLavoro = New System.Windows.Forms.ToolStripMenuItem
        Me.btnDettaglioMateriale = New System.Windows.Forms.ToolStripMenuItem
        Me.btnStampaPassaggiNonFord = New System.Windows.Forms.ToolStripMenuItem
        Me.btnElencoSchede = New System.Windows.Forms.ToolStripMenuItem
        Me.btnElencoSolleciti = New System.Windows.Forms.ToolStripMenuItem
        Me.btnStampaMagazzino = New System.Windows.Forms.ToolStripMenuItem
        Me.TabelleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.btnClienti = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPagamenti = New System.Windows.Forms.ToolStripMenuItem
        Me.btnMarche = New System.Windows.Forms.ToolStripMenuItem
        Me.btnUnitaMisura = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAmministrazione = New System.Windows.Forms.ToolStripMenuItem
        Me.btnUsers = New System.Windows.Forms.ToolStripMenuItem
        Me.btnImportaClientiOfficinaSoccorso = New System.Windows.Forms.ToolStripMenuItem
        Me.btnImportaClientiDeposito = New System.Windows.Forms.ToolStripMenuItem
        Me.btnImportaClientiNoleggio = New System.Windows.Forms.ToolStripMenuItem
        Me.btnImportaArticoli = New System.Windows.Forms.ToolStripMenuItem
        Me.btnEliminaSpaziDopoImportazione = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.btnCambiaPassword = New System.Windows.Forms.ToolStripMenuItem
        Me.btnInformazioniSu = New System.Windows.Forms.ToolStripMenuItem
        Me.pb = New System.Windows.Forms.ProgressBar
        Me.picNorteNex = New System.Windows.Forms.PictureBox
        Me.pnNav = New System.Windows.Forms.Panel
        Me.nav = New nsQuaneZoDemo.ndOutlookBar
        Me.NdMenuStrip1.SuspendLayout()
        CType(Me.picNorteNex, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnNav.SuspendLayout()
        Me.SuspendLayout()
        '
        'NdMenuStrip1
        '
        Me.NdMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOfficina, Me.mnuDeposito, Me.mnuNoleggio, Me.ContabilitàToolStripMenuItem, Me.btnCronostoria, Me.TabelleToolStripMenuItem, Me.mnuAmministrazione, Me.mnuAbout})
        Me.NdMenuStrip1.Location = New System.Drawing.Point(0, 28)
        Me.NdMenuStrip1.Name = "NdMenuStrip1"
        Me.NdMenuStrip1.Size = New System.Drawing.Size(992, 24)
        Me.NdMenuStrip1.TabIndex = 4
        Me.NdMenuStrip1.Text = "NdMenuStrip1"
        '
        'mnuOfficina
        '
        Me.mnuOfficina.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnArticoli, Me.btnVeicoli, Me.btnSchede, Me.btnFattureOfficina, Me.btnSolleciti, Me.btnCaricoMagazzino, Me.btnMagazzino})
        Me.mnuOfficina.Name = "mnuOfficina"
        Me.mnuOfficina.Size = New System.Drawing.Size(56, 20)
        Me.mnuOfficina.Text = "Officina"
        '
        'btnArticoli
        '
        Me.btnArticoli.Name = "btnArticoli"
        Me.btnArticoli.Size = New System.Drawing.Size(157, 22)
        Me.btnArticoli.Text = "Articoli"
        '
        'btnVeicoli
        '
        Me.btnVeicoli.Name = "btnVeicoli"
        Me.btnVeicoli.Size = New System.Drawing.Size(157, 22)
        Me.btnVeicoli.Text = "Veicoli"
        '
        'btnSchede
        '
        Me.btnSchede.Name = "btnSchede"
        Me.btnSchede.Size = New System.Drawing.Size(157, 22)
        Me.btnSchede.Text = "Schede"
        '
        'btnFattureOfficina
        '
        Me.btnFattureOfficina.Name = "btnFattureOfficina"
        Me.btnFattureOfficina.Size = New System.Drawing.Size(157, 22)
        Me.btnFattureOfficina.Text = "Fatture"
        '
        'btnSolleciti
        '
        Me.btnSolleciti.Name = "btnSolleciti"
        Me.btnSolleciti.Size = New System.Drawing.Size(157, 22)
        Me.btnSolleciti.Text = "Solleciti"
        '
        'btnCaricoMagazzino
        '
        Me.btnCaricoMagazzino.Name = "btnCaricoMagazzino"
        Me.btnCaricoMagazzino.Size = New System.Drawing.Size(157, 22)
        Me.btnCaricoMagazzino.Text = "Carico magazzino"
        '
        'btnMagazzino
        '
        Me.btnMagazzino.Name = "btnMagazzino"
        Me.btnMagazzino.Size = New System.Drawing.Size(157, 22)
        Me.btnMagazzino.Text = "Magazzino"
        '
        'mnuDeposito
        '
        Me.mnuDeposito.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnCarristi, Me.btnLuoghiDeposito, Me.btnMezziPrelievo, Me.btnMotiviDeposito, Me.btnOrdinantiDeposito, Me.btnVociSoccorso, Me.btnVociDettaglioSoccorso, Me.btnDepositi, Me.btnFattureDepositi})
        Me.mnuDeposito.Name = "mnuDeposito"
        Me.mnuDeposito.Size = New System.Drawing.Size(114, 20)
        Me.mnuDeposito.Text = "Deposito / Soccorso"
        '
        'btnCarristi
        '
        Me.btnCarristi.Name = "btnCarristi"
        Me.btnCarristi.Size = New System.Drawing.Size(195, 22)
        Me.btnCarristi.Text = "Carristi"
        '
        'btnLuoghiDeposito
        '
        Me.btnLuoghiDeposito.Name = "btnLuoghiDeposito"
        Me.btnLuoghiDeposito.Size = New System.Drawing.Size(195, 22)
        Me.btnLuoghiDeposito.Text = "Luoghi di deposito"
        '
        'btnMezziPrelievo
        '
        Me.btnMezziPrelievo.Name = "btnMezziPrelievo"
        Me.btnMezziPrelievo.Size = New System.Drawing.Size(195, 22)
        Me.btnMezziPrelievo.Text = "Mezzi di prelievo"
        '
        'btnMotiviDeposito
        '
        Me.btnMotiviDeposito.Name = "btnMotiviDeposito"
        Me.btnMotiviDeposito.Size = New System.Drawing.Size(195, 22)
        Me.btnMotiviDeposito.Text = "Motivi di deposito"
        '
        'btnOrdinantiDeposito
        '
        Me.btnOrdinantiDeposito.Name = "btnOrdinantiDeposito"
        Me.btnOrdinantiDeposito.Size = New System.Drawing.Size(195, 22)
        Me.btnOrdinantiDeposito.Text = "Ordinanti deposito"
        '
        'btnVociSoccorso
        '
        Me.btnVociSoccorso.Name = "btnVociSoccorso"
        Me.btnVociSoccorso.Size = New System.Drawing.Size(195, 22)
        Me.btnVociSoccorso.Text = "Voci di soccorso"
        '
        'btnVociDettaglioSoccorso
        '
        Me.btnVociDettaglioSoccorso.Name = "btnVociDettaglioSoccorso"
        Me.btnVociDettaglioSoccorso.Size = New System.Drawing.Size(195, 22)
        Me.btnVociDettaglioSoccorso.Text = "Dettaglio voci di soccorso"
        '
        'btnDepositi
        '
        Me.btnDepositi.Name = "btnDepositi"
        Me.btnDepositi.Size = New System.Drawing.Size(195, 22)
        Me.btnDepositi.Text = "Depositi / Soccorsi"
        '
        'btnFattureDepositi
        '
        Me.btnFattureDepositi.Name = "btnFattureDepositi"
        Me.btnFattureDepositi.Size = New System.Drawing.Size(195, 22)
        Me.btnFattureDepositi.Text = "Fatture"
        '
        'mnuNoleggio
        '
        Me.mnuNoleggio.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnVeicoliNoleggio, Me.btnVociNoleggio, Me.btnVociDettaglioNoleggio, Me.btnStazioniNoleggio, Me.btnPrenotazioni, Me.btnContratti, Me.btnFattureNoleggio, Me.btnTrasferimenti})
        Me.mnuNoleggio.Name = "mnuNoleggio"
        Me.mnuNoleggio.Size = New System.Drawing.Size(60, 20)
        Me.mnuNoleggio.Text = "Noleggio"
        '
        'btnVeicoliNoleggio
        '
        Me.btnVeicoliNoleggio.Name = "btnVeicoliNoleggio"
        Me.btnVeicoliNoleggio.Size = New System.Drawing.Size(193, 22)
        Me.btnVeicoliNoleggio.Text = "Veicoli"
        '
        'btnVociNoleggio
        '
        Me.btnVociNoleggio.Name = "btnVociNoleggio"
        Me.btnVociNoleggio.Size = New System.Drawing.Size(193, 22)
        Me.btnVociNoleggio.Text = "Voci di noleggio"
        '
        'btnVociDettaglioNoleggio
        '
        Me.btnVociDettaglioNoleggio.Name = "btnVociDettaglioNoleggio"
        Me.btnVociDettaglioNoleggio.Size = New System.Drawing.Size(193, 22)
        Me.btnVociDettaglioNoleggio.Text = "Dettaglio voci di noleggio"
        '
        'btnStazioniNoleggio
        '
        Me.btnStazioniNoleggio.Name = "btnStazioniNoleggio"
        Me.btnStazioniNoleggio.Size = New System.Drawing.Size(193, 22)
        Me.btnStazioniNoleggio.Text = "Stazioni di noleggio"
        '
        'btnPrenotazioni
        '
        Me.btnPrenotazioni.Name = "btnPrenotazioni"
        Me.btnPrenotazioni.Size = New System.Drawing.Size(193, 22)
        Me.btnPrenotazioni.Text = "Prenotazioni"
        '
        'btnContratti
        '
        Me.btnContratti.Name = "btnContratti"
        Me.btnContratti.Size = New System.Drawing.Size(193, 22)
        Me.btnContratti.Text = "Contratti"
        '
        'btnFattureNoleggio
        '
        Me.btnFattureNoleggio.Name = "btnFattureNoleggio"
        Me.btnFattureNoleggio.Size = New System.Drawing.Size(193, 22)
        Me.btnFattureNoleggio.Text = "Fatture"
        '
        'btnTrasferimenti
        '
        Me.btnTrasferimenti.Name = "btnTrasferimenti"
        Me.btnTrasferimenti.Size = New System.Drawing.Size(193, 22)
        Me.btnTrasferimenti.Text = "Trasferimenti"
        '
        'ContabilitàToolStripMenuItem
        '
        Me.ContabilitàToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnPrimaNota, Me.btnCorrispettivi, Me.btnPrimaNotaNoleggio})
        Me.ContabilitàToolStripMenuItem.Name = "ContabilitàToolStripMenuItem"
        Me.ContabilitàToolStripMenuItem.Size = New System.Drawing.Size(70, 20)
        Me.ContabilitàToolStripMenuItem.Text = "Contabilità"
        '
        'btnPrimaNota
        '
        Me.btnPrimaNota.Name = "btnPrimaNota"
        Me.btnPrimaNota.Size = New System.Drawing.Size(176, 22)
        Me.btnPrimaNota.Text = "Prima nota"
        '
        'btnCorrispettivi
        '
        Me.btnCorrispettivi.Name = "btnCorrispettivi"
        Me.btnCorrispettivi.Size = New System.Drawing.Size(176, 22)
        Me.btnCorrispettivi.Text = "Corrispettivi"
        '
        'btnPrimaNotaNoleggio
        '
        Me.btnPrimaNotaNoleggio.Name = "btnPrimaNotaNoleggio"
        Me.btnPrimaNotaNoleggio.Size = New System.Drawing.Size(176, 22)
        Me.btnPrimaNotaNoleggio.Text = "Prima nota (noleggio)"
        '
        'btnCronostoria
        '
        Me.btnCronostoria.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnElencoFattureDettaglio, Me.btnElencoFatturePagamenti, Me.btnOreLavoro, Me.btnDettaglioMateriale, Me.btnStampaPassaggiNonFord, Me.btnElencoSchede, Me.btnElencoSolleciti, Me.btnStampaMagazzino})
        Me.btnCronostoria.Name = "btnCronostoria"
        Me.btnCronostoria.Size = New System.Drawing.Size(55, 20)
        Me.btnCronostoria.Text = "Stampe"
        Me.btnCronostoria.Visible = False
        '
        'btnElencoFattureDettaglio
        '
        Me.btnElencoFattureDettaglio.Name = "btnElencoFattureDettaglio"
        Me.btnElencoFattureDettaglio.Size = New System.Drawing.Size(207, 22)
        Me.btnElencoFattureDettaglio.Text = "Elenco fatture dettaglio"
        '
        'btnElencoFatturePagamenti
        '
        Me.btnElencoFatturePagamenti.Name = "btnElencoFatturePagamenti"
        Me.btnElencoFatturePagamenti.Size = New System.Drawing.Size(207, 22)
        Me.btnElencoFatturePagamenti.Text = "Elenco fatture pagamenti"
        '
        'btnOreLavoro
        '
        Me.btnOreLavoro.Name = "btnOreLavoro"
        Me.btnOreLavoro.Size = New System.Drawing.Size(207, 22)
        Me.btnOreLavoro.Text = "Ore lavoro"
        '
        'btnDettaglioMateriale
        '
        Me.btnDettaglioMateriale.Name = "btnDettaglioMateriale"
        Me.btnDettaglioMateriale.Size = New System.Drawing.Size(207, 22)
        Me.btnDettaglioMateriale.Text = "Dettaglio materiale"
        '
        'btnStampaPassaggiNonFord
        '
        Me.btnStampaPassaggiNonFord.Name = "btnStampaPassaggiNonFord"
        Me.btnStampaPassaggiNonFord.Size = New System.Drawing.Size(207, 22)
        Me.btnStampaPassaggiNonFord.Text = "Stampa passaggi non FORD"
        '
        'btnElencoSchede
        '
        Me.btnElencoSchede.Name = "btnElencoSchede"
        Me.btnElencoSchede.Size = New System.Drawing.Size(207, 22)
        Me.btnElencoSchede.Text = "Elenco schede"
        '
        'btnElencoSolleciti
        '
        Me.btnElencoSolleciti.Name = "btnElencoSolleciti"
        Me.btnElencoSolleciti.Size = New System.Drawing.Size(207, 22)
        Me.btnElencoSolleciti.Text = "Elenco solleciti"
        '
        'btnStampaMagazzino
        '
        Me.btnStampaMagazzino.Name = "btnStampaMagazzino"
        Me.btnStampaMagazzino.Size = New System.Drawing.Size(207, 22)
        Me.btnStampaMagazzino.Text = "Magazzino"
        '
        'TabelleToolStripMenuItem
        '
        Me.TabelleToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnClienti, Me.btnPagamenti, Me.btnMarche, Me.btnUnitaMisura})
        Me.TabelleToolStripMenuItem.Name = "TabelleToolStripMenuItem"
        Me.TabelleToolStripMenuItem.Size = New System.Drawing.Size(53, 20)
        Me.TabelleToolStripMenuItem.Text = "Tabelle"
        '
        'btnClienti
        '
        Me.btnClienti.Name = "btnClienti"
        Me.btnClienti.Size = New System.Drawing.Size(182, 22)
        Me.btnClienti.Text = "Clienti"
        '
        'btnPagamenti
        '
        Me.btnPagamenti.Name = "btnPagamenti"
        Me.btnPagamenti.Size = New System.Drawing.Size(182, 22)
        Me.btnPagamenti.Text = "Modalità di pagamento"
        '
        'btnMarche
        '
        Me.btnMarche.Name = "btnMarche"
        Me.btnMarche.Size = New System.Drawing.Size(182, 22)
        Me.btnMarche.Text = "Marche"
        '
        'btnUnitaMisura
        '
        Me.btnUnitaMisura.Name = "btnUnitaMisura"
        Me.btnUnitaMisura.Size = New System.Drawing.Size(182, 22)
        Me.btnUnitaMisura.Text = "Unità di misura"
        '
        'mnuAmministrazione
        '
        Me.mnuAmministrazione.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnUsers, Me.btnImportaClientiOfficinaSoccorso, Me.btnImportaClientiDeposito, Me.btnImportaClientiNoleggio, Me.btnImportaArticoli, Me.btnEliminaSpaziDopoImportazione})
        Me.mnuAmministrazione.Name = "mnuAmministrazione"
        Me.mnuAmministrazione.Size = New System.Drawing.Size(96, 20)
        Me.mnuAmministrazione.Text = "Amministrazione"
        Me.mnuAmministrazione.Visible = False
        '
        'btnUsers
        '
        Me.btnUsers.Name = "btnUsers"
        Me.btnUsers.Size = New System.Drawing.Size(243, 22)
        Me.btnUsers.Text = "Utenti"
        '
        'btnImportaClientiOfficinaSoccorso
        '
        Me.btnImportaClientiOfficinaSoccorso.Name = "btnImportaClientiOfficinaSoccorso"
        Me.btnImportaClientiOfficinaSoccorso.Size = New System.Drawing.Size(243, 22)
        Me.btnImportaClientiOfficinaSoccorso.Text = "Importa clienti da Officina/soccorso"
        '
        'btnImportaClientiDeposito
        '
        Me.btnImportaClientiDeposito.Name = "btnImportaClientiDeposito"
        Me.btnImportaClientiDeposito.Size = New System.Drawing.Size(243, 22)
        Me.btnImportaClientiDeposito.Text = "Importa clienti da Deposito"
        '
        'btnImportaClientiNoleggio
        '
        Me.btnImportaClientiNoleggio.Name = "btnImportaClientiNoleggio"
        Me.btnImportaClientiNoleggio.Size = New System.Drawing.Size(243, 22)
        Me.btnImportaClientiNoleggio.Text = "Importa clienti da Noleggio"
        '
        'btnImportaArticoli
        '
        Me.btnImportaArticoli.Name = "btnImportaArticoli"
        Me.btnImportaArticoli.Size = New System.Drawing.Size(243, 22)
        Me.btnImportaArticoli.Text = "Importa articoli"
        '
        'btnEliminaSpaziDopoImportazione
        '
        Me.btnEliminaSpaziDopoImportazione.Name = "btnEliminaSpaziDopoImportazione"
        Me.btnEliminaSpaziDopoImportazione.Size = New System.Drawing.Size(243, 22)
        Me.btnEliminaSpaziDopoImportazione.Text = "Elimina spazi dopo importazione"
        '
        'mnuAbout
        '
        Me.mnuAbout.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnCambiaPassword, Me.btnInformazioniSu})
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Size = New System.Drawing.Size(24, 20)
        Me.mnuAbout.Text = "?"
        '
        'btnCambiaPassword
        '
        Me.btnCambiaPassword.Name = "btnCambiaPassword"
        Me.btnCambiaPassword.Size = New System.Drawing.Size(162, 22)
        Me.btnCambiaPassword.Text = "Cambia password"
        '
        'btnInformazioniSu
        '
        Me.btnInformazioniSu.Name = "btnInformazioniSu"
        Me.btnInformazioniSu.Size = New System.Drawing.Size(162, 22)
        Me.btnInformazioniSu.Text = "Informazioni su ..."
        '
        'pb
        '
        Me.pb.Dock = System.Windows.Forms.DockStyle.Top
        Me.pb.Location = New System.Drawing.Point(0, 52)
        Me.pb.Name = "pb"
        Me.pb.Size = New System.Drawing.Size(992, 23)
        Me.pb.TabIndex = 5
        Me.pb.Visible = False
        '
        'picNorteNex
        '
        Me.picNorteNex.BackColor = System.Drawing.Color.AliceBlue
        Me.picNorteNex.BackgroundImage = Global.nsQuaneZoDemo.My.Resources.Resources.LogoTrasparente
        Me.picNorteNex.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.picNorteNex.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picNorteNex.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picNorteNex.Dock = System.Windows.Forms.DockStyle.Top
        Me.picNorteNex.Location = New System.Drawing.Point(0, 0)
        Me.picNorteNex.Name = "picNorteNex"
        Me.picNorteNex.Size = New System.Drawing.Size(232, 62)
        Me.picNorteNex.TabIndex = 18
        Me.picNorteNex.TabStop = False
        '
        'pnNav
        '
        Me.pnNav.Controls.Add(Me.nav)
        Me.pnNav.Controls.Add(Me.picNorteNex)
        Me.pnNav.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnNav.Location = New System.Drawing.Point(0, 75)
        Me.pnNav.Name = "pnNav"
        Me.pnNav.Size = New System.Drawing.Size(232, 611)
        Me.pnNav.TabIndex = 19
        '
        'nav
        '
        Me.nav.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nav.Location = New System.Drawing.Point(0, 62)
        Me.nav.Name = "nav"
        Me.nav.Size = New System.Drawing.Size(232, 549)
        Me.nav.TabIndex = 6
        '
        'frmAvvio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(992, 686)
        Me.Controls.Add(Me.pnNav)
        Me.Controls.Add(Me.pb)
        Me.Controls.Add(Me.NdMenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.NdMenuStrip1
        Me.Name = "frmAvvio"
        Me.Text = "QuaneZoDemo"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Controls.SetChildIndex(Me.NdMenuStrip1, 0)
        Me.Controls.SetChildIndex(Me.pb, 0)
        Me.Controls.SetChildIndex(Me.pnNav, 0)
        Me.NdMenuStrip1.ResumeLayout(False)
        Me.NdMenuStrip1.PerformLayout()
        CType(Me.picNorteNex, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnNav.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NdMenuStrip1 As nsControls.menuStripExt
    Friend WithEvents mnuOfficina As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAmministrazione As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnUsers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnArticoli As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnVeicoli As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnCronostoria As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSchede As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnFattureOfficina As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pb As System.Windows.Forms.ProgressBar
    Friend WithEvents btnElencoFattureDettaglio As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnOreLavoro As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSolleciti As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnDettaglioMateriale As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnStampaPassaggiNonFord As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnElencoFatturePagamenti As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnElencoSchede As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnElencoSolleciti As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnCaricoMagazzino As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnMagazzino As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnStampaMagazzino As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeposito As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnCarristi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnLuoghiDeposito As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnMezziPrelievo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnMotiviDeposito As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnOrdinantiDeposito As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnDepositi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnVociSoccorso As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnVociDettaglioSoccorso As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContabilitàToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrimaNota As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnCorrispettivi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnFattureDepositi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNoleggio As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnVeicoliNoleggio As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabelleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPagamenti As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnMarche As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnUnitaMisura As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnClienti As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnImportaClientiOfficinaSoccorso As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnImportaClientiDeposito As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnImportaClientiNoleggio As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnImportaArticoli As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnVociNoleggio As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnVociDettaglioNoleggio As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnStazioniNoleggio As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrenotazioni As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnContratti As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnFattureNoleggio As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnEliminaSpaziDopoImportazione As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnTrasferimenti As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrimaNotaNoleggio As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents nav As ndOutlookBar
    Friend WithEvents picNorteNex As System.Windows.Forms.PictureBox
    Friend WithEvents pnNav As System.Windows.Forms.Panel
    Friend WithEvents btnCambiaPassword As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnInformazioniSu As System.Windows.Forms.ToolStripMenuItem

End Class
