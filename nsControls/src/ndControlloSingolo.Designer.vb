<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ndControlloSingolo
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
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
        Me.mnu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuObbligatorio = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnu
        '
        Me.mnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuObbligatorio})
        Me.mnu.Name = "mnu"
        Me.mnu.Size = New System.Drawing.Size(144, 26)
        '
        'mnuObbligatorio
        '
        Me.mnuObbligatorio.CheckOnClick = True
        Me.mnuObbligatorio.Name = "mnuObbligatorio"
        Me.mnuObbligatorio.Size = New System.Drawing.Size(143, 22)
        Me.mnuObbligatorio.Text = "Obbligatorio"
        '
        'ndControlloSingolo
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Transparent
        Me.DoubleBuffered = True
        Me.Name = "ndControlloSingolo"
        Me.Size = New System.Drawing.Size(416, 65)
        Me.mnu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents mnu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuObbligatorio As System.Windows.Forms.ToolStripMenuItem

End Class
