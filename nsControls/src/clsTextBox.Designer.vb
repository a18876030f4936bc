Partial Class clsTextBox
    Inherits System.Windows.Forms.TextBox

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'clsTextBox
        '
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ResumeLayout(False)

    End Sub

End Class
