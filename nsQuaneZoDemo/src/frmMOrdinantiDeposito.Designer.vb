<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMOrdinantiDeposito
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
        Me.ordinante = New nsControls.ndTextBox()
        Me.datiPerLettera = New nsControls.ndTextBox()
        Me.SuspendLayout()
        '
        'ordinante
        '
        Me.ordinante.BackColor = System.Drawing.Color.Transparent
        Me.ordinante.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ordinante.Location = New System.Drawing.Point(12, 12)
        Me.ordinante.Name = "ordinante"
        Me.ordinante.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.ordinante.ndLblText = "Ordinante"
        Me.ordinante.ndLblWidth = 120
        Me.ordinante.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ordinante.Size = New System.Drawing.Size(415, 20)
        Me.ordinante.TabIndex = 0
        '
        'datiPerLettera
        '
        Me.datiPerLettera.BackColor = System.Drawing.Color.Transparent
        Me.datiPerLettera.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.datiPerLettera.Location = New System.Drawing.Point(12, 38)
        Me.datiPerLettera.Name = "datiPerLettera"
        Me.datiPerLettera.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.datiPerLettera.ndLblText = "Dati per lettera"
        Me.datiPerLettera.ndLblWidth = 120
        Me.datiPerLettera.ndMultiLine = True
        Me.datiPerLettera.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.datiPerLettera.Size = New System.Drawing.Size(415, 80)
        Me.datiPerLettera.TabIndex = 1
        '
        'frmMOrdinantiDeposito
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(436, 185)
        Me.Controls.Add(Me.ordinante)
        Me.Controls.Add(Me.datiPerLettera)
        Me.Name = "frmMOrdinantiDeposito"
        Me.Text = "Ordinante deposito"
        Me.Controls.SetChildIndex(Me.ordinante, 0)
        Me.Controls.SetChildIndex(Me.datiPerLettera, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ordinante As nsControls.ndTextBox
    Friend WithEvents datiPerLettera As nsControls.ndTextBox
End Class
