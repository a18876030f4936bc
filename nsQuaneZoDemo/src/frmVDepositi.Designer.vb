<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class  frmVDepositi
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
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVDepositi))
        Me.dgvControl = New nsControls.ndGriglia
        Me.mnu = New nsClient.tlsMenuVista
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnArchivia = New System.Windows.Forms.ToolStripButton
        Me.btnVisualizzaArchivio = New System.Windows.Forms.ToolStripButton
        Me.btnFattura = New System.Windows.Forms.ToolStripButton
        Me.btnBusta = New System.Windows.Forms.ToolStripButton
        Me.btnScansiona = New System.Windows.Forms.ToolStripButton
        Me.sts = New nsClient.stsStatusVista
        Me.pnl = New nsClient.pnlFilterVista
        Me.lblArchivio = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.fltTesto = New nsControls.ndTextBoxFilter
        Me.InizioDepositoDataOra = New nsControls.ndAnnoFilter
        Me.filterArchivio = New nsControls.ndCheckBoxFilter
        Me.tlpContatori = New System.Windows.Forms.TableLayoutPanel
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblDipInForza = New System.Windows.Forms.Label
        Me.btnStampaElenco = New System.Windows.Forms.ToolStripButton
        CType(Me.dgvControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnu.SuspendLayout()
        Me.pnl.SuspendLayout()
        Me.tlpContatori.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvControl
        '
        Me.dgvControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvControl.Location = New System.Drawing.Point(0, 76)
        Me.dgvControl.Name = "dgvControl"
        Me.dgvControl.Size = New System.Drawing.Size(1008, 566)
        Me.dgvControl.TabIndex = 1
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
        Me.mnu.btnStampa.Size = New System.Drawing.Size(134, 36)
        Me.mnu.btnStampa.Text = "Stampa preventivo"
        Me.mnu.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.mnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu.btnHelp, Me.mnu.btnImporta, Me.mnu.btnNuovo, Me.mnu.btnModifica, Me.mnu.btnDuplica, Me.mnu.btnElimina, Me.mnu.btnStampa, Me.mnu.btnEsportaExcel, Me.mnu.btnSalvaImpostazioni, Me.btnStampaElenco, Me.ToolStripSeparator1, Me.mnu.btnDocumenti, Me.btnArchivia, Me.btnVisualizzaArchivio, Me.btnFattura, Me.btnBusta, Me.btnScansiona})
        Me.mnu.Location = New System.Drawing.Point(0, 0)
        Me.mnu.Name = "mnu"
        Me.mnu.Size = New System.Drawing.Size(1008, 39)
        Me.mnu.TabIndex = 2
        Me.mnu.Text = "TlsMenuVista1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 39)
        '
        'btnArchivia
        '
        Me.btnArchivia.Image = My.Resources.Resources.archivio
        Me.btnArchivia.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnArchivia.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnArchivia.Name = "btnArchivia"
        Me.btnArchivia.Size = New System.Drawing.Size(81, 36)
        Me.btnArchivia.Text = "Archivia"
        '
        'btnVisualizzaArchivio
        '
        Me.btnVisualizzaArchivio.CheckOnClick = True
        Me.btnVisualizzaArchivio.Image = CType(resources.GetObject("btnVisualizzaArchivio.Image"), System.Drawing.Image)
        Me.btnVisualizzaArchivio.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnVisualizzaArchivio.Name = "btnVisualizzaArchivio"
        Me.btnVisualizzaArchivio.Size = New System.Drawing.Size(112, 36)
        Me.btnVisualizzaArchivio.Text = "Visualizza archivio"
        '
        'btnFattura
        '
        Me.btnFattura.Image = My.Resources.Resources.Fattura
        Me.btnFattura.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnFattura.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFattura.Name = "btnFattura"
        Me.btnFattura.Size = New System.Drawing.Size(79, 36)
        Me.btnFattura.Text = "Fattura"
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
        'btnScansiona
        '
        Me.btnScansiona.Image = My.Resources.Resources.scanner
        Me.btnScansiona.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnScansiona.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnScansiona.Name = "btnScansiona"
        Me.btnScansiona.Size = New System.Drawing.Size(91, 36)
        Me.btnScansiona.Text = "Scansiona"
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
        Me.pnl.Controls.Add(Me.lblArchivio)
        Me.pnl.Controls.Add(Me.Label2)
        Me.pnl.Controls.Add(Me.fltTesto)
        Me.pnl.Controls.Add(Me.InizioDepositoDataOra)
        Me.pnl.Controls.Add(Me.filterArchivio)
        Me.pnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl.Location = New System.Drawing.Point(0, 39)
        Me.pnl.Name = "pnl"
        Me.pnl.Size = New System.Drawing.Size(1008, 37)
        Me.pnl.TabIndex = 0
        '
        'lblArchivio
        '
        Me.lblArchivio.AutoSize = True
        Me.lblArchivio.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblArchivio.ForeColor = System.Drawing.Color.Red
        Me.lblArchivio.Location = New System.Drawing.Point(178, 10)
        Me.lblArchivio.Name = "lblArchivio"
        Me.lblArchivio.Size = New System.Drawing.Size(192, 16)
        Me.lblArchivio.TabIndex = 6
        Me.lblArchivio.Text = "n risultati trovati in archivio"
        Me.lblArchivio.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 11)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Cerca:"
        '
        'fltTesto
        '
        Me.fltTesto.Location = New System.Drawing.Point(56, 8)
        Me.fltTesto.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.fltTesto.Name = "fltTesto"
        Me.fltTesto.ndCustom = True
        Me.fltTesto.ndNomeCampo = ""
        Me.fltTesto.ndTipoFiltro = nsControls.ndTextBoxFilter.enTipoFiltro.testo
        Me.fltTesto.Size = New System.Drawing.Size(116, 20)
        Me.fltTesto.TabIndex = 0
        '
        'InizioDepositoDataOra
        '
        Me.InizioDepositoDataOra.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InizioDepositoDataOra.AutoSize = True
        Me.InizioDepositoDataOra.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.InizioDepositoDataOra.Location = New System.Drawing.Point(896, 8)
        Me.InizioDepositoDataOra.Name = "InizioDepositoDataOra"
        Me.InizioDepositoDataOra.ndCustom = False
        Me.InizioDepositoDataOra.ndNomeCampo = Nothing
        Me.InizioDepositoDataOra.Size = New System.Drawing.Size(100, 20)
        Me.InizioDepositoDataOra.TabIndex = 1
        '
        'filterArchivio
        '
        Me.filterArchivio.AutoSize = True
        Me.filterArchivio.BackColor = System.Drawing.Color.Transparent
        Me.filterArchivio.Cursor = System.Windows.Forms.Cursors.Default
        Me.filterArchivio.Location = New System.Drawing.Point(778, 10)
        Me.filterArchivio.Name = "filterArchivio"
        Me.filterArchivio.ndCustom = True
        Me.filterArchivio.ndNomeCampo = Nothing
        Me.filterArchivio.Size = New System.Drawing.Size(112, 17)
        Me.filterArchivio.TabIndex = 0
        Me.filterArchivio.Text = "Visualizza archivio"
        Me.filterArchivio.UseVisualStyleBackColor = True
        Me.filterArchivio.Visible = False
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
        'btnStampaElenco
        '
        Me.btnStampaElenco.Image = CType(resources.GetObject("btnStampaElenco.Image"), System.Drawing.Image)
        Me.btnStampaElenco.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStampaElenco.Name = "btnStampaElenco"
        Me.btnStampaElenco.Size = New System.Drawing.Size(97, 36)
        Me.btnStampaElenco.Text = "Stampa elenco"
        '
        'frmVDepositi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 664)
        Me.Controls.Add(Me.dgvControl)
        Me.Controls.Add(Me.sts)
        Me.Controls.Add(Me.pnl)
        Me.Controls.Add(Me.mnu)
        Me.Name = "frmVDepositi"
        Me.ShowIcon = False
        Me.Text = "Depositi / chiamate"
        CType(Me.dgvControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnu.ResumeLayout(False)
        Me.mnu.PerformLayout()
        Me.pnl.ResumeLayout(False)
        Me.pnl.PerformLayout()
        Me.tlpContatori.ResumeLayout(False)
        Me.tlpContatori.PerformLayout()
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
    Friend WithEvents filterArchivio As nsControls.ndCheckBoxFilter
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnArchivia As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFattura As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnBusta As System.Windows.Forms.ToolStripButton
    Friend WithEvents InizioDepositoDataOra As nsControls.ndAnnoFilter
    Friend WithEvents btnScansiona As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnVisualizzaArchivio As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents fltTesto As nsControls.ndTextBoxFilter
    Friend WithEvents lblArchivio As System.Windows.Forms.Label
    Friend WithEvents btnStampaElenco As System.Windows.Forms.ToolStripButton
End Class
