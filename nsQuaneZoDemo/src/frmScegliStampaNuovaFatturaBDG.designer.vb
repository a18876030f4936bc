<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScegliStampaNuovaFatturaBDG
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
        Me.btnFatturaDeposito = New System.Windows.Forms.ToolStripButton
        Me.btnFatturaGenerica = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnFatturaDeposito, Me.btnFatturaGenerica})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(318, 88)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnFatturaDeposito
        '
        Me.btnFatturaDeposito.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnFatturaDeposito.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFatturaDeposito.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnFatturaDeposito.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFatturaDeposito.Margin = New System.Windows.Forms.Padding(0, 10, 0, 10)
        Me.btnFatturaDeposito.Name = "btnFatturaDeposito"
        Me.btnFatturaDeposito.Size = New System.Drawing.Size(316, 23)
        Me.btnFatturaDeposito.Text = "Fattura associata ad un deposito / soccorso"
        '
        'btnFatturaGenerica
        '
        Me.btnFatturaGenerica.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnFatturaGenerica.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFatturaGenerica.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnFatturaGenerica.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFatturaGenerica.Margin = New System.Windows.Forms.Padding(0, 10, 0, 10)
        Me.btnFatturaGenerica.Name = "btnFatturaGenerica"
        Me.btnFatturaGenerica.Size = New System.Drawing.Size(316, 23)
        Me.btnFatturaGenerica.Text = "Fattura generica"
        '
        'frmScegliStampaNuovaFatturaBDG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(318, 91)
        Me.Controls.Add(Me.ToolStrip1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmScegliStampaNuovaFatturaBDG"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Selezionare il tipo di fattura"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnFatturaDeposito As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFatturaGenerica As System.Windows.Forms.ToolStripButton
End Class
