<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVDocumenti
    Inherits frmModelloVista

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
        Me.dgvControl = New nsControls.ndGriglia()
        Me.mnu = New nsClient.tlsMenuVista()
        Me.btnScarica = New System.Windows.Forms.ToolStripButton()
        Me.sts = New nsClient.stsStatusVista()
        Me.pnl = New nsClient.pnlFilterVista()
        CType(Me.dgvControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvControl
        '
        Me.dgvControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvControl.Location = New System.Drawing.Point(0, 62)
        Me.dgvControl.Name = "dgvControl"
        Me.dgvControl.Size = New System.Drawing.Size(787, 412)
        Me.dgvControl.TabIndex = 0
        '
        'mnu
        '
        Me.mnu.btnNuovo.Text = "Allega"
        Me.mnu.btnModifica.Text = "Apri"
        Me.mnu.btnModifica.Image = My.Resources.frmVApri
        Me.mnu.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.mnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu.btnNuovo, Me.mnu.btnModifica, Me.btnScarica, Me.mnu.btnElimina, Me.mnu.btnSalvaImpostazioni})
        Me.mnu.Location = New System.Drawing.Point(0, 0)
        Me.mnu.Name = "mnu"
        Me.mnu.Size = New System.Drawing.Size(787, 39)
        Me.mnu.TabIndex = 2
        '
        'btnScarica
        '
        Me.btnScarica.Image = My.Resources.frmVScarica
        Me.btnScarica.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnScarica.Name = "btnScarica"
        Me.btnScarica.Text = "Scarica"
        '
        'sts
        '
        Me.sts.Location = New System.Drawing.Point(0, 474)
        Me.sts.Name = "sts"
        Me.sts.Size = New System.Drawing.Size(787, 22)
        Me.sts.TabIndex = 3
        '
        'pnl
        '
        Me.pnl.BackColor = System.Drawing.Color.Lavender
        Me.pnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl.Location = New System.Drawing.Point(0, 39)
        Me.pnl.Name = "pnl"
        Me.pnl.Size = New System.Drawing.Size(787, 23)
        Me.pnl.TabIndex = 1
        '
        'frmVDocumenti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(787, 496)
        Me.Controls.Add(Me.dgvControl)
        Me.Controls.Add(Me.sts)
        Me.Controls.Add(Me.pnl)
        Me.Controls.Add(Me.mnu)
        Me.Name = "frmVDocumenti"
        Me.Text = "Documenti"
        CType(Me.dgvControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Protected Friend WithEvents dgvControl As nsControls.ndGriglia
    Protected Friend WithEvents mnu As nsClient.tlsMenuVista
    Protected Friend WithEvents btnScarica As System.Windows.Forms.ToolStripButton
    Protected Friend WithEvents sts As nsClient.stsStatusVista
    Protected Friend WithEvents pnl As nsClient.pnlFilterVista
End Class
