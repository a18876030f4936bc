<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScegliStampaClienti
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form.
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnBusta = New System.Windows.Forms.ToolStripButton
        Me.btnSituazioneContabile = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnBusta, Me.btnSituazioneContabile})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(154, 88)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnBusta
        '
        Me.btnBusta.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnBusta.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBusta.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnBusta.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBusta.Margin = New System.Windows.Forms.Padding(0, 10, 0, 10)
        Me.btnBusta.Name = "btnBusta"
        Me.btnBusta.Size = New System.Drawing.Size(152, 23)
        Me.btnBusta.Text = "Busta"
        '
        'btnSituazioneContabile
        '
        Me.btnSituazioneContabile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnSituazioneContabile.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSituazioneContabile.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnSituazioneContabile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSituazioneContabile.Margin = New System.Windows.Forms.Padding(0, 10, 0, 10)
        Me.btnSituazioneContabile.Name = "btnSituazioneContabile"
        Me.btnSituazioneContabile.Size = New System.Drawing.Size(152, 23)
        Me.btnSituazioneContabile.Text = "Situazione contabile"
        '
        'frmScegliStampaClienti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(156, 95)
        Me.Controls.Add(Me.ToolStrip1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmScegliStampaClienti"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Selezionare la stampa"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnSituazioneContabile As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnBusta As System.Windows.Forms.ToolStripButton
End Class
