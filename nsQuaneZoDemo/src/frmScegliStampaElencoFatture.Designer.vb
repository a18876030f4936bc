<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScegliStampaElencoFatture
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmScegliStampaElencoFatture))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnDettaglio = New System.Windows.Forms.ToolStripButton
        Me.btnDettaglioMateriale = New System.Windows.Forms.ToolStripButton
        Me.btnDettaglioOre = New System.Windows.Forms.ToolStripButton
        Me.btnSituazionePagamenti = New System.Windows.Forms.ToolStripButton
        Me.btnPassaggiNonFord = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnDettaglio, Me.btnDettaglioMateriale, Me.btnDettaglioOre, Me.btnSituazionePagamenti, Me.btnPassaggiNonFord})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(165, 236)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnDettaglio
        '
        Me.btnDettaglio.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnDettaglio.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDettaglio.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnDettaglio.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDettaglio.Margin = New System.Windows.Forms.Padding(0, 10, 0, 10)
        Me.btnDettaglio.Name = "btnDettaglio"
        Me.btnDettaglio.Size = New System.Drawing.Size(256, 23)
        Me.btnDettaglio.Text = "Fatture con dettaglio"
        '
        'btnDettaglioMateriale
        '
        Me.btnDettaglioMateriale.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnDettaglioMateriale.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDettaglioMateriale.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnDettaglioMateriale.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDettaglioMateriale.Margin = New System.Windows.Forms.Padding(0, 10, 0, 10)
        Me.btnDettaglioMateriale.Name = "btnDettaglioMateriale"
        Me.btnDettaglioMateriale.Size = New System.Drawing.Size(256, 23)
        Me.btnDettaglioMateriale.Text = "Dettaglio materiale"
        '
        'btnDettaglioOre
        '
        Me.btnDettaglioOre.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnDettaglioOre.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.btnDettaglioOre.Image = CType(resources.GetObject("btnDettaglioOre.Image"), System.Drawing.Image)
        Me.btnDettaglioOre.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDettaglioOre.Margin = New System.Windows.Forms.Padding(0, 10, 0, 10)
        Me.btnDettaglioOre.Name = "btnDettaglioOre"
        Me.btnDettaglioOre.Size = New System.Drawing.Size(163, 23)
        Me.btnDettaglioOre.Text = "Dettaglio ore"
        '
        'btnSituazionePagamenti
        '
        Me.btnSituazionePagamenti.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnSituazionePagamenti.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.btnSituazionePagamenti.Image = CType(resources.GetObject("btnSituazionePagamenti.Image"), System.Drawing.Image)
        Me.btnSituazionePagamenti.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSituazionePagamenti.Margin = New System.Windows.Forms.Padding(0, 10, 0, 10)
        Me.btnSituazionePagamenti.Name = "btnSituazionePagamenti"
        Me.btnSituazionePagamenti.Size = New System.Drawing.Size(163, 23)
        Me.btnSituazionePagamenti.Text = "Situazione pagamenti"
        '
        'btnPassaggiNonFord
        '
        Me.btnPassaggiNonFord.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnPassaggiNonFord.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.btnPassaggiNonFord.Image = CType(resources.GetObject("btnPassaggiNonFord.Image"), System.Drawing.Image)
        Me.btnPassaggiNonFord.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPassaggiNonFord.Margin = New System.Windows.Forms.Padding(0, 10, 0, 10)
        Me.btnPassaggiNonFord.Name = "btnPassaggiNonFord"
        Me.btnPassaggiNonFord.Size = New System.Drawing.Size(163, 23)
        Me.btnPassaggiNonFord.Text = "Passaggi non FORD"
        '
        'frmScegliStampaElencoFatture
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(165, 216)
        Me.Controls.Add(Me.ToolStrip1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmScegliStampaElencoFatture"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Selezionare la stampa"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnDettaglioMateriale As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDettaglio As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDettaglioOre As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPassaggiNonFord As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSituazionePagamenti As System.Windows.Forms.ToolStripButton
End Class
