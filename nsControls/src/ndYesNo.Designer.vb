<System.ComponentModel.ToolboxItem(True)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ndYesNo
    Inherits ndControlloSingolo

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tlt = New System.Windows.Forms.ToolTip(Me.components)
        Me.chk1 = New clsCheckBox
        Me.chk2 = New clsCheckBox
        Me.tlp = New System.Windows.Forms.TableLayoutPanel
        Me.tlp.SuspendLayout()
        Me.SuspendLayout()
        '
        'chk1
        '
        Me.chk1.AutoSize = True
        Me.chk1.BackColor = System.Drawing.Color.Transparent
        Me.chk1.Location = New System.Drawing.Point(20, 3)
        Me.chk1.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(40, 17)
        Me.chk1.TabIndex = 0
        Me.chk1.Text = "No"
        Me.chk1.UseVisualStyleBackColor = False
        '
        'chk2
        '
        Me.chk2.AutoSize = True
        Me.chk2.Location = New System.Drawing.Point(60, 3)
        Me.chk2.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(35, 17)
        Me.chk2.TabIndex = 1
        Me.chk2.Text = "Sì"
        Me.chk2.UseVisualStyleBackColor = True
        '
        'tlp
        '
        Me.tlp.BackColor = System.Drawing.Color.Transparent
        Me.tlp.ColumnCount = 3
        Me.tlp.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp.Controls.Add(Me.chk1, 1, 0)
        Me.tlp.Controls.Add(Me.chk2, 2, 0)
        Me.tlp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp.Location = New System.Drawing.Point(0, 0)
        Me.tlp.Margin = New System.Windows.Forms.Padding(0)
        Me.tlp.Name = "tlp"
        Me.tlp.RowCount = 1
        Me.tlp.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp.Size = New System.Drawing.Size(416, 20)
        Me.tlp.TabIndex = 2
        '
        'ndYesNo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.tlp)
        Me.Name = "ndYesNo"
        Me.ndNomeCampo = ""
        Me.Size = New System.Drawing.Size(416, 20)
        Me.tlp.ResumeLayout(False)
        Me.tlp.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlt As System.Windows.Forms.ToolTip
    Friend WithEvents tlp As System.Windows.Forms.TableLayoutPanel
    Protected Friend WithEvents chk1 As clsCheckBox
    Protected Friend WithEvents chk2 As clsCheckBox

End Class
