<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVPrimaNota
    Inherits frmModelloVista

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
    'Può essere modificato in Progettazione Windows Form.  
    'Non modificarlo con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVPrimaNota))
        Me.tlpContatori = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblDipInForza = New System.Windows.Forms.Label()
        Me.dgvControl = New nsControls.ndGriglia()
        Me.sts = New nsClient.stsStatusVista()
        Me.pnl = New nsClient.pnlFilterVista()
        Me.filterNoleggio = New nsControls.ndCheckBoxFilter()
        Me.grbBanca = New System.Windows.Forms.GroupBox()
        Me.lblBancaSaldoFinale = New System.Windows.Forms.Label()
        Me.lblBancaSaldoF = New nsControls.ndLabel()
        Me.lblBancaSaldoIniziale = New System.Windows.Forms.Label()
        Me.lblTotPrelievi = New System.Windows.Forms.Label()
        Me.lblTotVersamenti = New System.Windows.Forms.Label()
        Me.lblBancaSaldoI = New nsControls.ndLabel()
        Me.NdLabel5 = New nsControls.ndLabel()
        Me.NdLabel6 = New nsControls.ndLabel()
        Me.grbCassa = New System.Windows.Forms.GroupBox()
        Me.lblCassaSaldoFinale = New System.Windows.Forms.Label()
        Me.lblCassaSaldoF = New nsControls.ndLabel()
        Me.lblCassaSaldoIniziale = New System.Windows.Forms.Label()
        Me.lblTotUscite = New System.Windows.Forms.Label()
        Me.lblTotEntrate = New System.Windows.Forms.Label()
        Me.lblCassaSaldoI = New nsControls.ndLabel()
        Me.NdLabel2 = New nsControls.ndLabel()
        Me.NdLabel1 = New nsControls.ndLabel()
        Me.filterA = New nsControls.ndTextBoxFilter()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.filterDa = New nsControls.ndTextBoxFilter()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.data = New nsControls.ndAnnoFilter()
        Me.mnu = New nsClient.tlsMenuVista()
        Me.btnStampaElenco = New System.Windows.Forms.ToolStripButton()
        Me.tlpContatori.SuspendLayout()
        CType(Me.dgvControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl.SuspendLayout()
        Me.grbBanca.SuspendLayout()
        Me.grbCassa.SuspendLayout()
        Me.mnu.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpContatori
        '
        Me.tlpContatori.AutoSize = True
        Me.tlpContatori.BackColor = System.Drawing.Color.AliceBlue
        Me.tlpContatori.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Inset
        Me.tlpContatori.ColumnCount = 2
        Me.tlpContatori.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpContatori.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpContatori.Controls.Add(Me.Label3, 0, 0)
        Me.tlpContatori.Location = New System.Drawing.Point(0, 0)
        Me.tlpContatori.Name = "tlpContatori"
        Me.tlpContatori.RowCount = 1
        Me.tlpContatori.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpContatori.Size = New System.Drawing.Size(200, 100)
        Me.tlpContatori.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 2)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(175, 96)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Numero di dipendenti dimessi:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDipInForza
        '
        Me.lblDipInForza.AutoSize = True
        Me.lblDipInForza.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblDipInForza.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDipInForza.Location = New System.Drawing.Point(188, 12)
        Me.lblDipInForza.Name = "lblDipInForza"
        Me.lblDipInForza.Size = New System.Drawing.Size(23, 9)
        Me.lblDipInForza.TabIndex = 3
        Me.lblDipInForza.Text = "10"
        Me.lblDipInForza.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dgvControl
        '
        Me.dgvControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvControl.Location = New System.Drawing.Point(0, 160)
        Me.dgvControl.Name = "dgvControl"
        Me.dgvControl.Size = New System.Drawing.Size(1008, 482)
        Me.dgvControl.TabIndex = 0
        '
        'sts
        '
        Me.sts.lblConnesso.Name = "lblConnesso"
        Me.sts.lblConnesso.Size = New System.Drawing.Size(0, 17)
        Me.sts.Location = New System.Drawing.Point(0, 642)
        Me.sts.Name = "sts"
        Me.sts.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.sts.Size = New System.Drawing.Size(1008, 22)
        Me.sts.TabIndex = 3
        Me.sts.Text = "sts"
        '
        'pnl
        '
        Me.pnl.BackColor = System.Drawing.Color.Lavender
        Me.pnl.Controls.Add(Me.filterNoleggio)
        Me.pnl.Controls.Add(Me.grbBanca)
        Me.pnl.Controls.Add(Me.grbCassa)
        Me.pnl.Controls.Add(Me.filterA)
        Me.pnl.Controls.Add(Me.Label5)
        Me.pnl.Controls.Add(Me.filterDa)
        Me.pnl.Controls.Add(Me.Label4)
        Me.pnl.Controls.Add(Me.data)
        Me.pnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl.Location = New System.Drawing.Point(0, 25)
        Me.pnl.Name = "pnl"
        Me.pnl.Size = New System.Drawing.Size(1008, 135)
        Me.pnl.TabIndex = 1
        '
        'filterNoleggio
        '
        Me.filterNoleggio.AutoSize = True
        Me.filterNoleggio.BackColor = System.Drawing.Color.Transparent
        Me.filterNoleggio.Cursor = System.Windows.Forms.Cursors.Default
        Me.filterNoleggio.Location = New System.Drawing.Point(75, 41)
        Me.filterNoleggio.Name = "filterNoleggio"
        Me.filterNoleggio.ndCustom = True
        Me.filterNoleggio.ndNomeCampo = Nothing
        Me.filterNoleggio.Size = New System.Drawing.Size(167, 17)
        Me.filterNoleggio.TabIndex = 4
        Me.filterNoleggio.Text = "Visualizza prima nota noleggio"
        Me.filterNoleggio.UseVisualStyleBackColor = True
        '
        'grbBanca
        '
        Me.grbBanca.Controls.Add(Me.lblBancaSaldoFinale)
        Me.grbBanca.Controls.Add(Me.lblBancaSaldoF)
        Me.grbBanca.Controls.Add(Me.lblBancaSaldoIniziale)
        Me.grbBanca.Controls.Add(Me.lblTotPrelievi)
        Me.grbBanca.Controls.Add(Me.lblTotVersamenti)
        Me.grbBanca.Controls.Add(Me.lblBancaSaldoI)
        Me.grbBanca.Controls.Add(Me.NdLabel5)
        Me.grbBanca.Controls.Add(Me.NdLabel6)
        Me.grbBanca.Location = New System.Drawing.Point(523, 3)
        Me.grbBanca.Name = "grbBanca"
        Me.grbBanca.Size = New System.Drawing.Size(252, 126)
        Me.grbBanca.TabIndex = 6
        Me.grbBanca.TabStop = False
        Me.grbBanca.Text = "Banca"
        '
        'lblBancaSaldoFinale
        '
        Me.lblBancaSaldoFinale.AutoSize = True
        Me.lblBancaSaldoFinale.Location = New System.Drawing.Point(161, 100)
        Me.lblBancaSaldoFinale.Name = "lblBancaSaldoFinale"
        Me.lblBancaSaldoFinale.Size = New System.Drawing.Size(13, 13)
        Me.lblBancaSaldoFinale.TabIndex = 7
        Me.lblBancaSaldoFinale.Text = "0"
        '
        'lblBancaSaldoF
        '
        Me.lblBancaSaldoF.Location = New System.Drawing.Point(7, 98)
        Me.lblBancaSaldoF.Name = "lblBancaSaldoF"
        Me.lblBancaSaldoF.ndFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.lblBancaSaldoF.ndText = "Saldo al"
        Me.lblBancaSaldoF.ndWidth = 160
        Me.lblBancaSaldoF.Size = New System.Drawing.Size(160, 20)
        Me.lblBancaSaldoF.TabIndex = 6
        '
        'lblBancaSaldoIniziale
        '
        Me.lblBancaSaldoIniziale.AutoSize = True
        Me.lblBancaSaldoIniziale.Location = New System.Drawing.Point(161, 74)
        Me.lblBancaSaldoIniziale.Name = "lblBancaSaldoIniziale"
        Me.lblBancaSaldoIniziale.Size = New System.Drawing.Size(13, 13)
        Me.lblBancaSaldoIniziale.TabIndex = 5
        Me.lblBancaSaldoIniziale.Text = "0"
        '
        'lblTotPrelievi
        '
        Me.lblTotPrelievi.AutoSize = True
        Me.lblTotPrelievi.Location = New System.Drawing.Point(161, 47)
        Me.lblTotPrelievi.Name = "lblTotPrelievi"
        Me.lblTotPrelievi.Size = New System.Drawing.Size(13, 13)
        Me.lblTotPrelievi.TabIndex = 4
        Me.lblTotPrelievi.Text = "0"
        '
        'lblTotVersamenti
        '
        Me.lblTotVersamenti.AutoSize = True
        Me.lblTotVersamenti.Location = New System.Drawing.Point(161, 20)
        Me.lblTotVersamenti.Name = "lblTotVersamenti"
        Me.lblTotVersamenti.Size = New System.Drawing.Size(13, 13)
        Me.lblTotVersamenti.TabIndex = 3
        Me.lblTotVersamenti.Text = "0"
        '
        'lblBancaSaldoI
        '
        Me.lblBancaSaldoI.Location = New System.Drawing.Point(7, 72)
        Me.lblBancaSaldoI.Name = "lblBancaSaldoI"
        Me.lblBancaSaldoI.ndFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.lblBancaSaldoI.ndText = "Saldo al"
        Me.lblBancaSaldoI.ndWidth = 160
        Me.lblBancaSaldoI.Size = New System.Drawing.Size(160, 20)
        Me.lblBancaSaldoI.TabIndex = 2
        '
        'NdLabel5
        '
        Me.NdLabel5.Location = New System.Drawing.Point(7, 46)
        Me.NdLabel5.Name = "NdLabel5"
        Me.NdLabel5.ndFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.NdLabel5.ndText = "Prelievi"
        Me.NdLabel5.ndWidth = 160
        Me.NdLabel5.Size = New System.Drawing.Size(160, 20)
        Me.NdLabel5.TabIndex = 1
        '
        'NdLabel6
        '
        Me.NdLabel6.Location = New System.Drawing.Point(7, 20)
        Me.NdLabel6.Name = "NdLabel6"
        Me.NdLabel6.ndFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.NdLabel6.ndText = "Versamenti"
        Me.NdLabel6.ndWidth = 160
        Me.NdLabel6.Size = New System.Drawing.Size(160, 20)
        Me.NdLabel6.TabIndex = 0
        '
        'grbCassa
        '
        Me.grbCassa.Controls.Add(Me.lblCassaSaldoFinale)
        Me.grbCassa.Controls.Add(Me.lblCassaSaldoF)
        Me.grbCassa.Controls.Add(Me.lblCassaSaldoIniziale)
        Me.grbCassa.Controls.Add(Me.lblTotUscite)
        Me.grbCassa.Controls.Add(Me.lblTotEntrate)
        Me.grbCassa.Controls.Add(Me.lblCassaSaldoI)
        Me.grbCassa.Controls.Add(Me.NdLabel2)
        Me.grbCassa.Controls.Add(Me.NdLabel1)
        Me.grbCassa.Location = New System.Drawing.Point(268, 3)
        Me.grbCassa.Name = "grbCassa"
        Me.grbCassa.Size = New System.Drawing.Size(239, 126)
        Me.grbCassa.TabIndex = 5
        Me.grbCassa.TabStop = False
        Me.grbCassa.Text = "Cassa"
        '
        'lblCassaSaldoFinale
        '
        Me.lblCassaSaldoFinale.AutoSize = True
        Me.lblCassaSaldoFinale.Location = New System.Drawing.Point(159, 100)
        Me.lblCassaSaldoFinale.Name = "lblCassaSaldoFinale"
        Me.lblCassaSaldoFinale.Size = New System.Drawing.Size(13, 13)
        Me.lblCassaSaldoFinale.TabIndex = 7
        Me.lblCassaSaldoFinale.Text = "0"
        '
        'lblCassaSaldoF
        '
        Me.lblCassaSaldoF.Location = New System.Drawing.Point(7, 98)
        Me.lblCassaSaldoF.Name = "lblCassaSaldoF"
        Me.lblCassaSaldoF.ndFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.lblCassaSaldoF.ndText = "Saldo al"
        Me.lblCassaSaldoF.ndWidth = 160
        Me.lblCassaSaldoF.Size = New System.Drawing.Size(160, 20)
        Me.lblCassaSaldoF.TabIndex = 6
        '
        'lblCassaSaldoIniziale
        '
        Me.lblCassaSaldoIniziale.AutoSize = True
        Me.lblCassaSaldoIniziale.Location = New System.Drawing.Point(159, 74)
        Me.lblCassaSaldoIniziale.Name = "lblCassaSaldoIniziale"
        Me.lblCassaSaldoIniziale.Size = New System.Drawing.Size(13, 13)
        Me.lblCassaSaldoIniziale.TabIndex = 5
        Me.lblCassaSaldoIniziale.Text = "0"
        '
        'lblTotUscite
        '
        Me.lblTotUscite.AutoSize = True
        Me.lblTotUscite.Location = New System.Drawing.Point(159, 47)
        Me.lblTotUscite.Name = "lblTotUscite"
        Me.lblTotUscite.Size = New System.Drawing.Size(13, 13)
        Me.lblTotUscite.TabIndex = 4
        Me.lblTotUscite.Text = "0"
        '
        'lblTotEntrate
        '
        Me.lblTotEntrate.AutoSize = True
        Me.lblTotEntrate.Location = New System.Drawing.Point(159, 20)
        Me.lblTotEntrate.Name = "lblTotEntrate"
        Me.lblTotEntrate.Size = New System.Drawing.Size(13, 13)
        Me.lblTotEntrate.TabIndex = 3
        Me.lblTotEntrate.Text = "0"
        '
        'lblCassaSaldoI
        '
        Me.lblCassaSaldoI.Location = New System.Drawing.Point(7, 72)
        Me.lblCassaSaldoI.Name = "lblCassaSaldoI"
        Me.lblCassaSaldoI.ndFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.lblCassaSaldoI.ndText = "Saldo al"
        Me.lblCassaSaldoI.ndWidth = 160
        Me.lblCassaSaldoI.Size = New System.Drawing.Size(160, 20)
        Me.lblCassaSaldoI.TabIndex = 2
        '
        'NdLabel2
        '
        Me.NdLabel2.Location = New System.Drawing.Point(7, 46)
        Me.NdLabel2.Name = "NdLabel2"
        Me.NdLabel2.ndFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.NdLabel2.ndText = "Uscite"
        Me.NdLabel2.ndWidth = 160
        Me.NdLabel2.Size = New System.Drawing.Size(160, 20)
        Me.NdLabel2.TabIndex = 1
        '
        'NdLabel1
        '
        Me.NdLabel1.Location = New System.Drawing.Point(7, 20)
        Me.NdLabel1.Name = "NdLabel1"
        Me.NdLabel1.ndFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.NdLabel1.ndText = "Entrate"
        Me.NdLabel1.ndWidth = 160
        Me.NdLabel1.Size = New System.Drawing.Size(160, 20)
        Me.NdLabel1.TabIndex = 0
        '
        'filterA
        '
        Me.filterA.Location = New System.Drawing.Point(182, 15)
        Me.filterA.Name = "filterA"
        Me.filterA.ndCustom = True
        Me.filterA.ndNomeCampo = "nome"
        Me.filterA.ndTipoFiltro = nsControls.ndTextBoxFilter.enTipoFiltro.Data
        Me.filterA.Size = New System.Drawing.Size(80, 20)
        Me.filterA.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(161, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(15, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "al"
        '
        'filterDa
        '
        Me.filterDa.Location = New System.Drawing.Point(75, 15)
        Me.filterDa.Name = "filterDa"
        Me.filterDa.ndCustom = True
        Me.filterDa.ndNomeCampo = "nome"
        Me.filterDa.ndTipoFiltro = nsControls.ndTextBoxFilter.enTipoFiltro.Data
        Me.filterDa.Size = New System.Drawing.Size(80, 20)
        Me.filterDa.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Periodo dal"
        '
        'data
        '
        Me.data.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.data.AutoSize = True
        Me.data.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.data.Location = New System.Drawing.Point(905, 15)
        Me.data.Name = "data"
        Me.data.ndCustom = False
        Me.data.ndNomeCampo = Nothing
        Me.data.Size = New System.Drawing.Size(100, 20)
        Me.data.TabIndex = 7
        '
        'mnu
        '
        Me.mnu.btnDocumenti.AutoToolTip = False
        Me.mnu.btnDocumenti.Name = "btnDocumenti"
        Me.mnu.btnDocumenti.Size = New System.Drawing.Size(82, 36)
        Me.mnu.btnDuplica.AutoToolTip = False
        Me.mnu.btnDuplica.Name = "btnDuplica"
        Me.mnu.btnDuplica.Size = New System.Drawing.Size(82, 36)
        Me.mnu.btnElimina.AutoToolTip = False
        Me.mnu.btnElimina.Name = "btnElimina"
        Me.mnu.btnElimina.Size = New System.Drawing.Size(59, 22)
        Me.mnu.btnEsportaExcel.AutoToolTip = False
        Me.mnu.btnEsportaExcel.Name = "btnEsportaExcel"
        Me.mnu.btnEsportaExcel.Size = New System.Drawing.Size(82, 36)
        Me.mnu.btnEsportaExcel.Text = "Excel"
        Me.mnu.btnHelp.AutoToolTip = False
        Me.mnu.btnHelp.Name = "btnHelp"
        Me.mnu.btnHelp.Size = New System.Drawing.Size(82, 36)
        Me.mnu.btnImporta.AutoToolTip = False
        Me.mnu.btnImporta.Name = "btnImporta"
        Me.mnu.btnImporta.Size = New System.Drawing.Size(82, 36)
        Me.mnu.btnModifica.AutoToolTip = False
        Me.mnu.btnModifica.Name = "btnModifica"
        Me.mnu.btnModifica.Size = New System.Drawing.Size(66, 22)
        Me.mnu.btnNuovo.AutoToolTip = False
        Me.mnu.btnNuovo.Name = "btnNuovo"
        Me.mnu.btnNuovo.Size = New System.Drawing.Size(58, 22)
        Me.mnu.btnSalvaImpostazioni.AutoToolTip = False
        Me.mnu.btnSalvaImpostazioni.Name = "btnSalvaImpostazioni"
        Me.mnu.btnSalvaImpostazioni.Size = New System.Drawing.Size(100, 36)
        Me.mnu.btnStampa.AutoToolTip = False
        Me.mnu.btnStampa.Name = "btnStampa"
        Me.mnu.btnStampa.Size = New System.Drawing.Size(79, 36)
        Me.mnu.btnStampa.Visible = False
        Me.mnu.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.mnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu.btnHelp, Me.mnu.btnDocumenti, Me.mnu.btnImporta, Me.mnu.btnNuovo, Me.mnu.btnModifica, Me.mnu.btnDuplica, Me.mnu.btnElimina, Me.mnu.btnStampa, Me.mnu.btnEsportaExcel, Me.mnu.btnSalvaImpostazioni, Me.btnStampaElenco})
        Me.mnu.Location = New System.Drawing.Point(0, 0)
        Me.mnu.Name = "mnu"
        Me.mnu.Size = New System.Drawing.Size(1008, 25)
        Me.mnu.TabIndex = 2
        Me.mnu.Text = "TlsMenuVista1"
        '
        'btnStampaElenco
        '
        Me.btnStampaElenco.Image = CType(resources.GetObject("btnStampaElenco.Image"), System.Drawing.Image)
        Me.btnStampaElenco.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStampaElenco.Name = "btnStampaElenco"
        Me.btnStampaElenco.Size = New System.Drawing.Size(97, 22)
        Me.btnStampaElenco.Text = "Stampa elenco"
        '
        'frmVPrimaNota
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 664)
        Me.Controls.Add(Me.dgvControl)
        Me.Controls.Add(Me.sts)
        Me.Controls.Add(Me.pnl)
        Me.Controls.Add(Me.mnu)
        Me.Name = "frmVPrimaNota"
        Me.ShowIcon = False
        Me.Text = "Prima nota"
        Me.tlpContatori.ResumeLayout(False)
        Me.tlpContatori.PerformLayout()
        CType(Me.dgvControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl.ResumeLayout(False)
        Me.pnl.PerformLayout()
        Me.grbBanca.ResumeLayout(False)
        Me.grbBanca.PerformLayout()
        Me.grbCassa.ResumeLayout(False)
        Me.grbCassa.PerformLayout()
        Me.mnu.ResumeLayout(False)
        Me.mnu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvControl As nsControls.ndGriglia
    Friend WithEvents mnu As nsClient.tlsMenuVista
    Friend WithEvents sts As nsClient.stsStatusVista
    Friend WithEvents pnl As nsClient.pnlFilterVista
    Friend WithEvents tlpContatori As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblDipInForza As System.Windows.Forms.Label
    Friend WithEvents data As nsControls.ndAnnoFilter
    Friend WithEvents filterA As nsControls.ndTextBoxFilter
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents filterDa As nsControls.ndTextBoxFilter
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnStampaElenco As System.Windows.Forms.ToolStripButton
    Friend WithEvents grbCassa As System.Windows.Forms.GroupBox
    Friend WithEvents lblCassaSaldoIniziale As System.Windows.Forms.Label
    Friend WithEvents lblTotUscite As System.Windows.Forms.Label
    Friend WithEvents lblTotEntrate As System.Windows.Forms.Label
    Friend WithEvents lblCassaSaldoI As nsControls.ndLabel
    Friend WithEvents NdLabel2 As nsControls.ndLabel
    Friend WithEvents NdLabel1 As nsControls.ndLabel
    Friend WithEvents grbBanca As System.Windows.Forms.GroupBox
    Friend WithEvents lblBancaSaldoIniziale As System.Windows.Forms.Label
    Friend WithEvents lblTotPrelievi As System.Windows.Forms.Label
    Friend WithEvents lblTotVersamenti As System.Windows.Forms.Label
    Friend WithEvents lblBancaSaldoI As nsControls.ndLabel
    Friend WithEvents NdLabel5 As nsControls.ndLabel
    Friend WithEvents NdLabel6 As nsControls.ndLabel
    Friend WithEvents filterNoleggio As nsControls.ndCheckBoxFilter
    Friend WithEvents lblCassaSaldoFinale As System.Windows.Forms.Label
    Friend WithEvents lblCassaSaldoF As nsControls.ndLabel
    Friend WithEvents lblBancaSaldoFinale As System.Windows.Forms.Label
    Friend WithEvents lblBancaSaldoF As nsControls.ndLabel

End Class
