<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMCarristi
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
        Me.nome = New nsControls.ndTextBox()
        Me.SuspendLayout()
        '
        'nome
        '
        Me.nome.BackColor = System.Drawing.Color.Transparent
        Me.nome.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nome.Location = New System.Drawing.Point(12, 12)
        Me.nome.Name = "nome"
        Me.nome.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.nome.ndLblText = "Nome"
        Me.nome.ndLblWidth = 120
        Me.nome.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.nome.Size = New System.Drawing.Size(415, 20)
        Me.nome.TabIndex = 0
        '
        'frmMCarristi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(436, 99)
        Me.Controls.Add(Me.nome)
        Me.Name = "frmMCarristi"
        Me.Text = "Carrista"
        Me.Controls.SetChildIndex(Me.nome, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents nome As nsControls.ndTextBox
End Class
