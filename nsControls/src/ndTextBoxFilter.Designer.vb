Partial Class ndTextBoxFilter
    Inherits System.Windows.Forms.TextBox

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'ndFiltroTextBox
        '
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ResumeLayout(False)

    End Sub

End Class
