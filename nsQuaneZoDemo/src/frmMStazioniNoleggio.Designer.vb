<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMStazioniNoleggio
    Inherits frmModelloMod

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.luogo = New nsControls.ndTextBox()
        Me.SuspendLayout()
        '
        'luogo
        '
        Me.luogo.BackColor = System.Drawing.Color.Transparent
        Me.luogo.Location = New System.Drawing.Point(12, 12)
        Me.luogo.Name = "luogo"
        Me.luogo.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.luogo.ndLblText = "Luogo"
        Me.luogo.ndLblWidth = 140
        Me.luogo.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.luogo.Size = New System.Drawing.Size(430, 20)
        Me.luogo.TabIndex = 0
        '
        'frmMStazioniNoleggio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(454, 99)
        Me.Controls.Add(Me.luogo)
        Me.Name = "frmMStazioniNoleggio"
        Me.Text = "Stazioni di noleggio"
        Me.Controls.SetChildIndex(Me.luogo, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents luogo As nsControls.ndTextBox
End Class
