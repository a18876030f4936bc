<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocumentiSpostaIn
    Inherits nsClient.frmModello

    'Form sovrascrive il metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso (components IsNot Nothing) Then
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
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.bttOk = New System.Windows.Forms.ToolStripButton()
        Me.bttAnnulla = New System.Windows.Forms.ToolStripButton()
        Me.trv = New System.Windows.Forms.TreeView()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.bttOk, Me.bttAnnulla})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 334)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(395, 39)
        Me.ToolStrip1.TabIndex = 3
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'bttOk
        '
        Me.bttOk.Image = My.Resources.Resources.ok
        Me.bttOk.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.bttOk.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bttOk.Name = "bttOk"
        Me.bttOk.Size = New System.Drawing.Size(56, 36)
        Me.bttOk.Text = "Ok"
        '
        'bttAnnulla
        '
        Me.bttAnnulla.Image = My.Resources.Resources.frmMAnnulla
        Me.bttAnnulla.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.bttAnnulla.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bttAnnulla.Name = "bttAnnulla"
        Me.bttAnnulla.Size = New System.Drawing.Size(75, 36)
        Me.bttAnnulla.Text = "Annulla"
        '
        'trv
        '
        Me.trv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trv.Location = New System.Drawing.Point(0, 0)
        Me.trv.Name = "trv"
        Me.trv.Size = New System.Drawing.Size(395, 334)
        Me.trv.TabIndex = 4
        '
        'frmDocumentiSpostaIn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(395, 373)
        Me.Controls.Add(Me.trv)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "frmDocumentiSpostaIn"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Selezionare la cartella in cui spostare il documento"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents bttOk As System.Windows.Forms.ToolStripButton
    Friend WithEvents bttAnnulla As System.Windows.Forms.ToolStripButton
    Friend WithEvents trv As System.Windows.Forms.TreeView
End Class
