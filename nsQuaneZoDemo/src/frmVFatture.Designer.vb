<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVFatture
    Inherits frmModelloVista

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVFatture))
        Me.tlpContatori = New System.Windows.Forms.TableLayoutPanel
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblDipInForza = New System.Windows.Forms.Label
        Me.dgvControl = New nsControls.ndGriglia
        Me.sts = New nsClient.stsStatusVista
        Me.pnl = New nsClient.pnlFilterVista
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblTotArrotondamenti = New System.Windows.Forms.Label
        Me.NdLabel5 = New nsControls.ndLabel
        Me.lblTotEsenti = New System.Windows.Forms.Label
        Me.NdLabel4 = New nsControls.ndLabel
        Me.lblTotFatture = New System.Windows.Forms.Label
        Me.lblTotImposta = New System.Windows.Forms.Label
        Me.lblTotImponibile = New System.Windows.Forms.Label
        Me.NdLabel3 = New nsControls.ndLabel
        Me.NdLabel2 = New nsControls.ndLabel
        Me.NdLabel1 = New nsControls.ndLabel
        Me.Label6 = New System.Windows.Forms.Label
        Me.filterLineaFatt = New nsControls.ndComboBoxFilter
        Me.filterA = New nsControls.ndTextBoxFilter
        Me.Label5 = New System.Windows.Forms.Label
        Me.filterDa = New nsControls.ndTextBoxFilter
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.filterCliente = New nsControls.ndTextBoxFilter
        Me.Label1 = New System.Windows.Forms.Label
        Me.filterFattPag = New nsControls.ndComboBoxFilter
        Me.data = New nsControls.ndAnnoFilter
        Me.mnu = New nsClient.tlsMenuVista
        Me.btnNuovaNotaAccredito = New System.Windows.Forms.ToolStripButton
        Me.btnStampaPDF = New System.Windows.Forms.ToolStripButton
        Me.btnStampaElenco = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnPagamenti = New System.Windows.Forms.ToolStripButton
        Me.btnBusta = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnPrimaNota = New System.Windows.Forms.ToolStripButton
        Me.btnCorrispettivi = New System.Windows.Forms.ToolStripButton
        Me.tlpContatori.SuspendLayout()
        CType(Me.dgvControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.mnu.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpContatori
        '
        Me.tlpContatori.AutoSize = True
        Me.tlpContatori.BackColor = System.Drawing.Color.AliceBlue
        Me.tlpContatori.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Inset
        Me.tlpContatori.ColumnCount = 2
        Me.tlpContatori.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpContatori.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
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
        Me.dgvControl.Location = New System.Drawing.Point(0, 110)
        Me.dgvControl.Name = "dgvControl"
        Me.dgvControl.Size = New System.Drawing.Size(1135, 532)
        Me.dgvControl.TabIndex = 0
        '
        'sts
        '
        Me.sts.lblConnesso.Name = "lblConnesso"
        Me.sts.lblConnesso.Size = New System.Drawing.Size(0, 17)
        Me.sts.Location = New System.Drawing.Point(0, 642)
        Me.sts.Name = "sts"
        Me.sts.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.sts.Size = New System.Drawing.Size(1135, 22)
        Me.sts.TabIndex = 3
        Me.sts.Text = "sts"
        '
        'pnl
        '
        Me.pnl.BackColor = System.Drawing.Color.Lavender
        Me.pnl.Controls.Add(Me.GroupBox1)
        Me.pnl.Controls.Add(Me.Label6)
        Me.pnl.Controls.Add(Me.filterLineaFatt)
        Me.pnl.Controls.Add(Me.filterA)
        Me.pnl.Controls.Add(Me.Label5)
        Me.pnl.Controls.Add(Me.filterDa)
        Me.pnl.Controls.Add(Me.Label4)
        Me.pnl.Controls.Add(Me.Label2)
        Me.pnl.Controls.Add(Me.filterCliente)
        Me.pnl.Controls.Add(Me.Label1)
        Me.pnl.Controls.Add(Me.filterFattPag)
        Me.pnl.Controls.Add(Me.data)
        Me.pnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl.Location = New System.Drawing.Point(0, 39)
        Me.pnl.Name = "pnl"
        Me.pnl.Size = New System.Drawing.Size(1135, 71)
        Me.pnl.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblTotArrotondamenti)
        Me.GroupBox1.Controls.Add(Me.NdLabel5)
        Me.GroupBox1.Controls.Add(Me.lblTotEsenti)
        Me.GroupBox1.Controls.Add(Me.NdLabel4)
        Me.GroupBox1.Controls.Add(Me.lblTotFatture)
        Me.GroupBox1.Controls.Add(Me.lblTotImposta)
        Me.GroupBox1.Controls.Add(Me.lblTotImponibile)
        Me.GroupBox1.Controls.Add(Me.NdLabel3)
        Me.GroupBox1.Controls.Add(Me.NdLabel2)
        Me.GroupBox1.Controls.Add(Me.NdLabel1)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 27)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(829, 41)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "TOTALI"
        '
        'lblTotArrotondamenti
        '
        Me.lblTotArrotondamenti.AutoSize = True
        Me.lblTotArrotondamenti.Location = New System.Drawing.Point(576, 16)
        Me.lblTotArrotondamenti.Name = "lblTotArrotondamenti"
        Me.lblTotArrotondamenti.Size = New System.Drawing.Size(13, 13)
        Me.lblTotArrotondamenti.TabIndex = 9
        Me.lblTotArrotondamenti.Text = "0"
        '
        'NdLabel5
        '
        Me.NdLabel5.Location = New System.Drawing.Point(477, 14)
        Me.NdLabel5.Name = "NdLabel5"
        Me.NdLabel5.ndFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.NdLabel5.ndText = "Arrotondamenti:"
        Me.NdLabel5.ndWidth = 100
        Me.NdLabel5.Size = New System.Drawing.Size(100, 20)
        Me.NdLabel5.TabIndex = 8
        '
        'lblTotEsenti
        '
        Me.lblTotEsenti.AutoSize = True
        Me.lblTotEsenti.Location = New System.Drawing.Point(386, 16)
        Me.lblTotEsenti.Name = "lblTotEsenti"
        Me.lblTotEsenti.Size = New System.Drawing.Size(13, 13)
        Me.lblTotEsenti.TabIndex = 7
        Me.lblTotEsenti.Text = "0"
        '
        'NdLabel4
        '
        Me.NdLabel4.Location = New System.Drawing.Point(339, 14)
        Me.NdLabel4.Name = "NdLabel4"
        Me.NdLabel4.ndFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.NdLabel4.ndText = "Esenti:"
        Me.NdLabel4.ndWidth = 50
        Me.NdLabel4.Size = New System.Drawing.Size(50, 20)
        Me.NdLabel4.TabIndex = 6
        '
        'lblTotFatture
        '
        Me.lblTotFatture.AutoSize = True
        Me.lblTotFatture.Location = New System.Drawing.Point(709, 16)
        Me.lblTotFatture.Name = "lblTotFatture"
        Me.lblTotFatture.Size = New System.Drawing.Size(13, 13)
        Me.lblTotFatture.TabIndex = 5
        Me.lblTotFatture.Text = "0"
        '
        'lblTotImposta
        '
        Me.lblTotImposta.AutoSize = True
        Me.lblTotImposta.Location = New System.Drawing.Point(262, 16)
        Me.lblTotImposta.Name = "lblTotImposta"
        Me.lblTotImposta.Size = New System.Drawing.Size(13, 13)
        Me.lblTotImposta.TabIndex = 4
        Me.lblTotImposta.Text = "0"
        '
        'lblTotImponibile
        '
        Me.lblTotImponibile.AutoSize = True
        Me.lblTotImponibile.Location = New System.Drawing.Point(122, 16)
        Me.lblTotImponibile.Name = "lblTotImponibile"
        Me.lblTotImponibile.Size = New System.Drawing.Size(13, 13)
        Me.lblTotImponibile.TabIndex = 3
        Me.lblTotImponibile.Text = "0"
        '
        'NdLabel3
        '
        Me.NdLabel3.Location = New System.Drawing.Point(662, 14)
        Me.NdLabel3.Name = "NdLabel3"
        Me.NdLabel3.ndFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.NdLabel3.ndText = "Totale:"
        Me.NdLabel3.ndWidth = 45
        Me.NdLabel3.Size = New System.Drawing.Size(45, 20)
        Me.NdLabel3.TabIndex = 2
        '
        'NdLabel2
        '
        Me.NdLabel2.Location = New System.Drawing.Point(204, 14)
        Me.NdLabel2.Name = "NdLabel2"
        Me.NdLabel2.ndFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.NdLabel2.ndText = "Imposta:"
        Me.NdLabel2.ndWidth = 60
        Me.NdLabel2.Size = New System.Drawing.Size(60, 20)
        Me.NdLabel2.TabIndex = 1
        '
        'NdLabel1
        '
        Me.NdLabel1.Location = New System.Drawing.Point(52, 14)
        Me.NdLabel1.Name = "NdLabel1"
        Me.NdLabel1.ndFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.NdLabel1.ndText = "Imponibile:"
        Me.NdLabel1.ndWidth = 70
        Me.NdLabel1.Size = New System.Drawing.Size(70, 20)
        Me.NdLabel1.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(13, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Linea fatt:"
        '
        'filterLineaFatt
        '
        Me.filterLineaFatt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.filterLineaFatt.Items.AddRange(New Object() {"A", "B", "C", "D", "E", "F", "G"})
        Me.filterLineaFatt.Location = New System.Drawing.Point(83, 5)
        Me.filterLineaFatt.Name = "filterLineaFatt"
        Me.filterLineaFatt.ndCustom = True
        Me.filterLineaFatt.ndNomeCampo = ""
        Me.filterLineaFatt.Size = New System.Drawing.Size(46, 21)
        Me.filterLineaFatt.TabIndex = 9
        '
        'filterA
        '
        Me.filterA.Location = New System.Drawing.Point(765, 5)
        Me.filterA.Name = "filterA"
        Me.filterA.ndCustom = True
        Me.filterA.ndNomeCampo = "nome"
        Me.filterA.ndTipoFiltro = nsControls.ndTextBoxFilter.enTipoFiltro.testoLike
        Me.filterA.Size = New System.Drawing.Size(80, 20)
        Me.filterA.TabIndex = 8
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(744, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(15, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "al"
        '
        'filterDa
        '
        Me.filterDa.Location = New System.Drawing.Point(658, 5)
        Me.filterDa.Name = "filterDa"
        Me.filterDa.ndCustom = True
        Me.filterDa.ndNomeCampo = "nome"
        Me.filterDa.ndTipoFiltro = nsControls.ndTextBoxFilter.enTipoFiltro.testoLike
        Me.filterDa.Size = New System.Drawing.Size(80, 20)
        Me.filterDa.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(592, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(57, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Fatture dal"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(135, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Cliente:"
        '
        'filterCliente
        '
        Me.filterCliente.Location = New System.Drawing.Point(183, 5)
        Me.filterCliente.Name = "filterCliente"
        Me.filterCliente.ndCustom = False
        Me.filterCliente.ndNomeCampo = "nome"
        Me.filterCliente.ndTipoFiltro = nsControls.ndTextBoxFilter.enTipoFiltro.testoLike
        Me.filterCliente.Size = New System.Drawing.Size(137, 20)
        Me.filterCliente.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(352, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Pagamento:"
        '
        'filterFattPag
        '
        Me.filterFattPag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.filterFattPag.Items.AddRange(New Object() {"Tutte le fatture", "Solo fatture pagate", "Solo fatture non pagate"})
        Me.filterFattPag.Location = New System.Drawing.Point(422, 5)
        Me.filterFattPag.Name = "filterFattPag"
        Me.filterFattPag.ndCustom = True
        Me.filterFattPag.ndNomeCampo = ""
        Me.filterFattPag.Size = New System.Drawing.Size(137, 21)
        Me.filterFattPag.TabIndex = 1
        '
        'data
        '
        Me.data.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.data.AutoSize = True
        Me.data.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.data.Location = New System.Drawing.Point(1032, 15)
        Me.data.Name = "data"
        Me.data.ndCustom = False
        Me.data.ndNomeCampo = Nothing
        Me.data.Size = New System.Drawing.Size(100, 20)
        Me.data.TabIndex = 0
        '
        'mnu
        '
        Me.mnu.btnDocumenti.AutoToolTip = False
        Me.mnu.btnDocumenti.Name = "btnDocumenti"
        Me.mnu.btnDocumenti.Size = New System.Drawing.Size(93, 36)
        Me.mnu.btnDocumenti.Visible = True
        Me.mnu.btnDuplica.AutoToolTip = False
        Me.mnu.btnDuplica.Name = "btnDuplica"
        Me.mnu.btnDuplica.Size = New System.Drawing.Size(82, 36)
        Me.mnu.btnElimina.AutoToolTip = False
        Me.mnu.btnElimina.Name = "btnElimina"
        Me.mnu.btnElimina.Size = New System.Drawing.Size(75, 36)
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
        Me.mnu.btnModifica.Size = New System.Drawing.Size(82, 36)
        Me.mnu.btnNuovo.AutoToolTip = False
        Me.mnu.btnNuovo.Name = "btnNuovo"
        Me.mnu.btnNuovo.Size = New System.Drawing.Size(67, 36)
        Me.mnu.btnSalvaImpostazioni.AutoToolTip = False
        Me.mnu.btnSalvaImpostazioni.Name = "btnSalvaImpostazioni"
        Me.mnu.btnSalvaImpostazioni.Size = New System.Drawing.Size(100, 36)
        Me.mnu.btnStampa.AutoToolTip = False
        Me.mnu.btnStampa.Name = "btnStampa"
        Me.mnu.btnStampa.Size = New System.Drawing.Size(79, 36)
        Me.mnu.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.mnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu.btnHelp, Me.mnu.btnImporta, Me.mnu.btnNuovo, Me.btnNuovaNotaAccredito, Me.mnu.btnModifica, Me.mnu.btnDuplica, Me.mnu.btnElimina, Me.mnu.btnStampa, Me.btnStampaPDF, Me.mnu.btnEsportaExcel, Me.mnu.btnSalvaImpostazioni, Me.btnStampaElenco, Me.ToolStripSeparator1, Me.mnu.btnDocumenti, Me.btnPagamenti, Me.btnBusta, Me.ToolStripSeparator2, Me.btnPrimaNota, Me.btnCorrispettivi})
        Me.mnu.Location = New System.Drawing.Point(0, 0)
        Me.mnu.Name = "mnu"
        Me.mnu.Size = New System.Drawing.Size(1135, 39)
        Me.mnu.TabIndex = 2
        Me.mnu.Text = "TlsMenuVista1"
        '
        'btnNuovaNotaAccredito
        '
        Me.btnNuovaNotaAccredito.Image = My.Resources.Resources.frmVNuovo
        Me.btnNuovaNotaAccredito.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnNuovaNotaAccredito.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNuovaNotaAccredito.Name = "btnNuovaNotaAccredito"
        Me.btnNuovaNotaAccredito.Size = New System.Drawing.Size(139, 36)
        Me.btnNuovaNotaAccredito.Text = "Nuova nota accredito"
        '
        'btnStampaPDF
        '
        Me.btnStampaPDF.Image = My.Resources.Resources.pdf_ico
        Me.btnStampaPDF.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnStampaPDF.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStampaPDF.Name = "btnStampaPDF"
        Me.btnStampaPDF.Size = New System.Drawing.Size(62, 36)
        Me.btnStampaPDF.Text = "PDF"
        '
        'btnStampaElenco
        '
        Me.btnStampaElenco.Image = CType(resources.GetObject("btnStampaElenco.Image"), System.Drawing.Image)
        Me.btnStampaElenco.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStampaElenco.Name = "btnStampaElenco"
        Me.btnStampaElenco.Size = New System.Drawing.Size(97, 36)
        Me.btnStampaElenco.Text = "Stampa elenco"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 39)
        '
        'btnPagamenti
        '
        Me.btnPagamenti.Image = My.Resources.Resources.pagamento
        Me.btnPagamenti.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnPagamenti.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPagamenti.Name = "btnPagamenti"
        Me.btnPagamenti.Size = New System.Drawing.Size(93, 36)
        Me.btnPagamenti.Text = "Pagamenti"
        '
        'btnBusta
        '
        Me.btnBusta.Image = My.Resources.Resources.Mail
        Me.btnBusta.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnBusta.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBusta.Name = "btnBusta"
        Me.btnBusta.Size = New System.Drawing.Size(70, 36)
        Me.btnBusta.Text = "Busta"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 39)
        '
        'btnPrimaNota
        '
        Me.btnPrimaNota.Image = My.Resources.Resources.nota
        Me.btnPrimaNota.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnPrimaNota.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrimaNota.Name = "btnPrimaNota"
        Me.btnPrimaNota.Size = New System.Drawing.Size(94, 36)
        Me.btnPrimaNota.Text = "Prima nota"
        '
        'btnCorrispettivi
        '
        Me.btnCorrispettivi.Image = My.Resources.Resources.nota
        Me.btnCorrispettivi.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnCorrispettivi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCorrispettivi.Name = "btnCorrispettivi"
        Me.btnCorrispettivi.Size = New System.Drawing.Size(101, 36)
        Me.btnCorrispettivi.Text = "Corrispettivi"
        '
        'frmVFatture
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1135, 664)
        Me.Controls.Add(Me.dgvControl)
        Me.Controls.Add(Me.sts)
        Me.Controls.Add(Me.pnl)
        Me.Controls.Add(Me.mnu)
        Me.Name = "frmVFatture"
        Me.ShowIcon = False
        Me.Text = "Fatture"
        Me.tlpContatori.ResumeLayout(False)
        Me.tlpContatori.PerformLayout()
        CType(Me.dgvControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl.ResumeLayout(False)
        Me.pnl.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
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
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPagamenti As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnNuovaNotaAccredito As System.Windows.Forms.ToolStripButton
    Friend WithEvents data As nsControls.ndAnnoFilter
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents filterFattPag As nsControls.ndComboBoxFilter
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents filterCliente As nsControls.ndTextBoxFilter
    Friend WithEvents filterA As nsControls.ndTextBoxFilter
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents filterDa As nsControls.ndTextBoxFilter
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnStampaPDF As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnStampaElenco As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents filterLineaFatt As nsControls.ndComboBoxFilter
    Friend WithEvents btnBusta As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPrimaNota As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnCorrispettivi As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTotFatture As System.Windows.Forms.Label
    Friend WithEvents lblTotImposta As System.Windows.Forms.Label
    Friend WithEvents lblTotImponibile As System.Windows.Forms.Label
    Friend WithEvents NdLabel3 As nsControls.ndLabel
    Friend WithEvents NdLabel2 As nsControls.ndLabel
    Friend WithEvents NdLabel1 As nsControls.ndLabel
    Friend WithEvents lblTotArrotondamenti As System.Windows.Forms.Label
    Friend WithEvents NdLabel5 As nsControls.ndLabel
    Friend WithEvents lblTotEsenti As System.Windows.Forms.Label
    Friend WithEvents NdLabel4 As nsControls.ndLabel
End Class
