<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScegliStampaNuovaAccreditoE
    Inherits System.Windows.Forms.Form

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
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnAccreditoArticoli = New System.Windows.Forms.ToolStripButton
        Me.btnAccreditoGenerica = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAccreditoArticoli, Me.btnAccreditoGenerica})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(215, 107)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnAccreditoArticoli
        '
        Me.btnAccreditoArticoli.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnAccreditoArticoli.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAccreditoArticoli.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnAccreditoArticoli.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAccreditoArticoli.Margin = New System.Windows.Forms.Padding(0, 10, 0, 10)
        Me.btnAccreditoArticoli.Name = "btnAccreditoArticoli"
        Me.btnAccreditoArticoli.Size = New System.Drawing.Size(213, 23)
        Me.btnAccreditoArticoli.Text = "Nota di accredito con articoli"
        '
        'btnAccreditoGenerica
        '
        Me.btnAccreditoGenerica.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnAccreditoGenerica.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAccreditoGenerica.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnAccreditoGenerica.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAccreditoGenerica.Margin = New System.Windows.Forms.Padding(0, 10, 0, 10)
        Me.btnAccreditoGenerica.Name = "btnAccreditoGenerica"
        Me.btnAccreditoGenerica.Size = New System.Drawing.Size(213, 23)
        Me.btnAccreditoGenerica.Text = "Nota di accredito generica"
        '
        'frmScegliStampaNuovaAccreditoE
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(223, 91)
        Me.Controls.Add(Me.ToolStrip1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmScegliStampaNuovaAccreditoE"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Selezionare il tipo di nota di accredito"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnAccreditoArticoli As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAccreditoGenerica As System.Windows.Forms.ToolStripButton
End Class
