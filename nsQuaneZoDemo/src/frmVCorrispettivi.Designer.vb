<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVCorrispettivi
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
        Me.dgvControl = New nsControls.ndGriglia
        Me.mnu = New nsClient.tlsMenuVista
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnStampaElenco = New System.Windows.Forms.ToolStripButton
        Me.sts = New nsClient.stsStatusVista
        Me.pnl = New nsClient.pnlFilterVista
        Me.data = New nsControls.ndAnnoFilter
        Me.Label4 = New System.Windows.Forms.Label
        Me.filterDa = New nsControls.ndTextBoxFilter
        Me.Label5 = New System.Windows.Forms.Label
        Me.filterA = New nsControls.ndTextBoxFilter
        Me.tlpContatori = New System.Windows.Forms.TableLayoutPanel
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblDipInForza = New System.Windows.Forms.Label
        CType(Me.dgvControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnu.SuspendLayout()
        Me.pnl.SuspendLayout()
        Me.tlpContatori.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvControl
        '
        Me.dgvControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvControl.Location = New System.Drawing.Point(0, 73)
        Me.dgvControl.Name = "dgvControl"
        Me.dgvControl.Size = New System.Drawing.Size(1008, 569)
        Me.dgvControl.TabIndex = 0
        '
        'mnu
        '
        Me.mnu.btnDocumenti.Name = "btnDocumenti"
        Me.mnu.btnDocumenti.Size = New System.Drawing.Size(93, 36)
        Me.mnu.btnDocumenti.Visible = False
        Me.mnu.btnDuplica.Name = "btnDuplica"
        Me.mnu.btnDuplica.Size = New System.Drawing.Size(82, 36)
        Me.mnu.btnElimina.Name = "btnElimina"
        Me.mnu.btnElimina.Size = New System.Drawing.Size(75, 36)
        Me.mnu.btnEsportaExcel.Name = "btnEsportaExcel"
        Me.mnu.btnEsportaExcel.Size = New System.Drawing.Size(82, 36)
        Me.mnu.btnEsportaExcel.Text = "Excel"
        Me.mnu.btnImporta.Name = "btnImporta"
        Me.mnu.btnImporta.Size = New System.Drawing.Size(82, 36)
        Me.mnu.btnModifica.Name = "btnModifica"
        Me.mnu.btnModifica.Size = New System.Drawing.Size(82, 36)
        Me.mnu.btnNuovo.Name = "btnNuovo"
        Me.mnu.btnNuovo.Size = New System.Drawing.Size(67, 36)
        Me.mnu.btnSalvaImpostazioni.Name = "btnSalvaImpostazioni"
        Me.mnu.btnSalvaImpostazioni.Size = New System.Drawing.Size(100, 36)
        Me.mnu.btnStampa.Name = "btnStampa"
        Me.mnu.btnStampa.Size = New System.Drawing.Size(79, 36)
        Me.mnu.btnStampa.Visible = False
        Me.mnu.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.mnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu.btnImporta, Me.mnu.btnNuovo, Me.mnu.btnModifica, Me.mnu.btnDuplica, Me.mnu.btnElimina, Me.mnu.btnStampa, Me.mnu.btnEsportaExcel, Me.mnu.btnSalvaImpostazioni, Me.ToolStripSeparator1, Me.mnu.btnDocumenti, Me.btnStampaElenco})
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
        'btnStampaElenco
        '
        Me.btnStampaElenco.Image = My.Resources.Resources.stampa
        Me.btnStampaElenco.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStampaElenco.Name = "btnStampaElenco"
        Me.btnStampaElenco.Size = New System.Drawing.Size(97, 36)
        Me.btnStampaElenco.Text = "Stampa elenco"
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
        Me.pnl.Controls.Add(Me.data)
        Me.pnl.Controls.Add(Me.filterA)
        Me.pnl.Controls.Add(Me.Label5)
        Me.pnl.Controls.Add(Me.filterDa)
        Me.pnl.Controls.Add(Me.Label4)
        Me.pnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl.Location = New System.Drawing.Point(0, 39)
        Me.pnl.Name = "pnl"
        Me.pnl.Size = New System.Drawing.Size(1008, 34)
        Me.pnl.TabIndex = 1
        '
        'data
        '
        Me.data.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.data.Location = New System.Drawing.Point(897, 7)
        Me.data.Name = "data"
        Me.data.ndCustom = False
        Me.data.ndNomeCampo = Nothing
        Me.data.Size = New System.Drawing.Size(99, 20)
        Me.data.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Periodo dal"
        '
        'filterDa
        '
        Me.filterDa.Location = New System.Drawing.Point(75, 7)
        Me.filterDa.Name = "filterDa"
        Me.filterDa.ndCustom = True
        Me.filterDa.ndNomeCampo = "data"
        Me.filterDa.ndTipoFiltro = nsControls.ndTextBoxFilter.enTipoFiltro.Data
        Me.filterDa.Size = New System.Drawing.Size(80, 20)
        Me.filterDa.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(161, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(15, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "al"
        '
        'filterA
        '
        Me.filterA.Location = New System.Drawing.Point(182, 7)
        Me.filterA.Name = "filterA"
        Me.filterA.ndCustom = True
        Me.filterA.ndNomeCampo = "data"
        Me.filterA.ndTipoFiltro = nsControls.ndTextBoxFilter.enTipoFiltro.Data
        Me.filterA.Size = New System.Drawing.Size(80, 20)
        Me.filterA.TabIndex = 3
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
        'frmVCorrispettivi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 664)
        Me.Controls.Add(Me.dgvControl)
        Me.Controls.Add(Me.sts)
        Me.Controls.Add(Me.pnl)
        Me.Controls.Add(Me.mnu)
        Me.Name = "frmVCorrispettivi"
        Me.ShowIcon = False
        Me.Text = "Corrispettivi"
        CType(Me.dgvControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnu.ResumeLayout(False)
        Me.mnu.PerformLayout()
        Me.pnl.ResumeLayout(False)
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
    Friend WithEvents btnStampaElenco As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents data As nsControls.ndAnnoFilter
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents filterDa As nsControls.ndTextBoxFilter
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents filterA As nsControls.ndTextBoxFilter
End Class
