<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMMezziPrelievo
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
        Me.targa = New nsControls.ndTextBox
        Me.descrizione = New nsControls.ndTextBox
        Me.modello = New nsControls.ndTextBox
        Me.SuspendLayout()
        '
        'targa
        '
        Me.targa.BackColor = System.Drawing.Color.Transparent
        Me.targa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.targa.Location = New System.Drawing.Point(12, 12)
        Me.targa.Name = "targa"
        Me.targa.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.targa.ndLblText = "Targa"
        Me.targa.ndLblWidth = 120
        Me.targa.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.targa.Size = New System.Drawing.Size(415, 20)
        Me.targa.TabIndex = 0
        '
        'descrizione
        '
        Me.descrizione.BackColor = System.Drawing.Color.Transparent
        Me.descrizione.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.descrizione.Location = New System.Drawing.Point(12, 64)
        Me.descrizione.Name = "descrizione"
        Me.descrizione.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.descrizione.ndLblText = "Descrizione"
        Me.descrizione.ndLblWidth = 120
        Me.descrizione.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.descrizione.Size = New System.Drawing.Size(415, 20)
        Me.descrizione.TabIndex = 2
        '
        'modello
        '
        Me.modello.BackColor = System.Drawing.Color.Transparent
        Me.modello.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.modello.Location = New System.Drawing.Point(12, 38)
        Me.modello.Name = "modello"
        Me.modello.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.modello.ndLblText = "Modello"
        Me.modello.ndLblWidth = 120
        Me.modello.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.modello.Size = New System.Drawing.Size(415, 20)
        Me.modello.TabIndex = 1
        '
        'frmMMezziPrelievo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(436, 152)
        Me.Controls.Add(Me.modello)
        Me.Controls.Add(Me.descrizione)
        Me.Controls.Add(Me.targa)
        Me.Name = "frmMMezziPrelievo"
        Me.Text = "Mezzo di prelievo"
        Me.Controls.SetChildIndex(Me.targa, 0)
        Me.Controls.SetChildIndex(Me.descrizione, 0)
        Me.Controls.SetChildIndex(Me.modello, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents targa As nsControls.ndTextBox
    Friend WithEvents descrizione As nsControls.ndTextBox
    Friend WithEvents modello As nsControls.ndTextBox
End Class
