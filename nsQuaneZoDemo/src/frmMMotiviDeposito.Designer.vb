<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMMotiviDeposito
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.motivo = New nsControls.ndTextBox()
        Me.SuspendLayout()
        '
        'motivo
        '
        Me.motivo.BackColor = System.Drawing.Color.Transparent
        Me.motivo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.motivo.Location = New System.Drawing.Point(12, 12)
        Me.motivo.Name = "motivo"
        Me.motivo.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.motivo.ndLblText = "Motivo"
        Me.motivo.ndLblWidth = 120
        Me.motivo.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.motivo.Size = New System.Drawing.Size(415, 20)
        Me.motivo.TabIndex = 0
        '
        'frmMMotiviDeposito
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(436, 99)
        Me.Controls.Add(Me.motivo)
        Me.Name = "frmMMotiviDeposito"
        Me.Text = "Motivo di deposito"
        Me.Controls.SetChildIndex(Me.motivo, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents motivo As nsControls.ndTextBox
End Class
