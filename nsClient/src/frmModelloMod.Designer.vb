<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmModelloMod
    Inherits frmModello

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tlsMenu = New System.Windows.Forms.ToolStrip()
        Me.bttSalva = New System.Windows.Forms.ToolStripButton()
        Me.bttNuovo = New System.Windows.Forms.ToolStripButton()
        Me.bttAnnulla = New System.Windows.Forms.ToolStripButton()
        Me.sts = New System.Windows.Forms.StatusStrip()
        Me.lblMessaggio = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tlsMenu.SuspendLayout()
        Me.sts.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlsMenu
        '
        Me.tlsMenu.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tlsMenu.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tlsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.bttSalva, Me.bttNuovo, Me.bttAnnulla})
        Me.tlsMenu.Location = New System.Drawing.Point(0, 312)
        Me.tlsMenu.Name = "tlsMenu"
        Me.tlsMenu.Size = New System.Drawing.Size(614, 39)
        Me.tlsMenu.TabIndex = 100
        '
        'bttSalva
        '
        Me.bttSalva.Image = My.Resources.frmMSalva
        Me.bttSalva.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.bttSalva.Name = "bttSalva"
        Me.bttSalva.Text = "Salva"
        '
        'bttNuovo
        '
        Me.bttNuovo.Image = My.Resources.frmMNuovo
        Me.bttNuovo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.bttNuovo.Name = "bttNuovo"
        Me.bttNuovo.Text = "Nuovo"
        '
        'bttAnnulla
        '
        Me.bttAnnulla.Image = My.Resources.frmMAnnulla
        Me.bttAnnulla.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.bttAnnulla.Name = "bttAnnulla"
        Me.bttAnnulla.Text = "Chiudi"
        '
        'sts
        '
        Me.sts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblMessaggio})
        Me.sts.Location = New System.Drawing.Point(0, 351)
        Me.sts.Name = "sts"
        Me.sts.Size = New System.Drawing.Size(614, 22)
        Me.sts.TabIndex = 101
        '
        'lblMessaggio
        '
        Me.lblMessaggio.Name = "lblMessaggio"
        '
        'frmModelloMod
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(614, 373)
        Me.Controls.Add(Me.tlsMenu)
        Me.Controls.Add(Me.sts)
        Me.Name = "frmModelloMod"
        Me.Text = "frmModelloMod"
        Me.tlsMenu.ResumeLayout(False)
        Me.tlsMenu.PerformLayout()
        Me.sts.ResumeLayout(False)
        Me.sts.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Protected Friend WithEvents tlsMenu As System.Windows.Forms.ToolStrip
    Protected Friend WithEvents bttSalva As System.Windows.Forms.ToolStripButton
    Protected Friend WithEvents bttNuovo As System.Windows.Forms.ToolStripButton
    Protected Friend WithEvents bttAnnulla As System.Windows.Forms.ToolStripButton
    Protected Friend WithEvents sts As System.Windows.Forms.StatusStrip
    Protected Friend WithEvents lblMessaggio As System.Windows.Forms.ToolStripStatusLabel
End Class
