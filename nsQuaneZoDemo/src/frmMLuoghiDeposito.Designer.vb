<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMLuoghiDeposito
    Inherits frmModelloMod

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.luogo = New nsControls.ndTextBox()
        Me.SuspendLayout()
        '
        'luogo
        '
        Me.luogo.BackColor = System.Drawing.Color.Transparent
        Me.luogo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.luogo.Location = New System.Drawing.Point(12, 12)
        Me.luogo.Name = "luogo"
        Me.luogo.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.luogo.ndLblText = "Luogo"
        Me.luogo.ndLblWidth = 120
        Me.luogo.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.luogo.Size = New System.Drawing.Size(415, 20)
        Me.luogo.TabIndex = 0
        '
        'frmMLuoghiDeposito
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(436, 99)
        Me.Controls.Add(Me.luogo)
        Me.Name = "frmMLuoghiDeposito"
        Me.Text = "Luogo di deposito"
        Me.Controls.SetChildIndex(Me.luogo, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents luogo As nsControls.ndTextBox
End Class
