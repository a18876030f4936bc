<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMArticoli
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.codice = New nsControls.ndTextBox
        Me.articolo = New nsControls.ndTextBox
        Me.um = New nsControls.ndComboBox
        Me.prezzo = New nsControls.ndTextBox
        Me.costo = New nsControls.ndTextBox
        Me.dataModify = New nsControls.ndTextBox
        Me.id_Users__modify = New nsControls.ndTextBox
        Me.SuspendLayout()
        '
        'codice
        '
        Me.codice.BackColor = System.Drawing.Color.Transparent
        Me.codice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.codice.Location = New System.Drawing.Point(12, 12)
        Me.codice.Name = "codice"
        Me.codice.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.codice.ndLblText = "Codice"
        Me.codice.ndLblWidth = 120
        Me.codice.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.codice.Size = New System.Drawing.Size(300, 20)
        Me.codice.TabIndex = 0
        '
        'articolo
        '
        Me.articolo.BackColor = System.Drawing.Color.Transparent
        Me.articolo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.articolo.Location = New System.Drawing.Point(12, 38)
        Me.articolo.Name = "articolo"
        Me.articolo.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.articolo.ndLblText = "Articolo"
        Me.articolo.ndLblWidth = 120
        Me.articolo.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.articolo.Size = New System.Drawing.Size(415, 20)
        Me.articolo.TabIndex = 1
        '
        'um
        '
        Me.um.BackColor = System.Drawing.Color.Transparent
        Me.um.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.um.Location = New System.Drawing.Point(12, 64)
        Me.um.Name = "um"
        Me.um.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.um.ndLblText = "UM"
        Me.um.ndLblWidth = 120
        Me.um.Size = New System.Drawing.Size(250, 21)
        Me.um.TabIndex = 2
        '
        'prezzo
        '
        Me.prezzo.BackColor = System.Drawing.Color.Transparent
        Me.prezzo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.prezzo.Location = New System.Drawing.Point(12, 90)
        Me.prezzo.Name = "prezzo"
        Me.prezzo.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.prezzo.ndLblText = "Prezzo"
        Me.prezzo.ndLblWidth = 120
        Me.prezzo.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.prezzo.Size = New System.Drawing.Size(250, 20)
        Me.prezzo.TabIndex = 3
        '
        'costo
        '
        Me.costo.BackColor = System.Drawing.Color.Transparent
        Me.costo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.costo.Location = New System.Drawing.Point(12, 116)
        Me.costo.Name = "costo"
        Me.costo.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.costo.ndLblText = "Costo"
        Me.costo.ndLblWidth = 120
        Me.costo.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.costo.Size = New System.Drawing.Size(250, 20)
        Me.costo.TabIndex = 4
        '
        'dataModify
        '
        Me.dataModify.BackColor = System.Drawing.Color.Transparent
        Me.dataModify.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dataModify.Location = New System.Drawing.Point(12, 142)
        Me.dataModify.Name = "dataModify"
        Me.dataModify.ndDigitazioneConsentita = False
        Me.dataModify.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.dataModify.ndLblText = "Modificato il"
        Me.dataModify.ndLblWidth = 120
        Me.dataModify.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.dataModify.Size = New System.Drawing.Size(250, 20)
        Me.dataModify.TabIndex = 5
        '
        'id_Users__modify
        '
        Me.id_Users__modify.BackColor = System.Drawing.Color.Transparent
        Me.id_Users__modify.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.id_Users__modify.Location = New System.Drawing.Point(12, 168)
        Me.id_Users__modify.Name = "id_Users__modify"
        Me.id_Users__modify.ndDigitazioneConsentita = False
        Me.id_Users__modify.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_Users__modify.ndLblText = "Modificato da"
        Me.id_Users__modify.ndLblWidth = 120
        Me.id_Users__modify.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.id_Users__modify.Size = New System.Drawing.Size(415, 20)
        Me.id_Users__modify.TabIndex = 6
        '
        'frmMArticoli
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(440, 255)
        Me.Controls.Add(Me.id_Users__modify)
        Me.Controls.Add(Me.dataModify)
        Me.Controls.Add(Me.costo)
        Me.Controls.Add(Me.prezzo)
        Me.Controls.Add(Me.um)
        Me.Controls.Add(Me.articolo)
        Me.Controls.Add(Me.codice)
        Me.Name = "frmMArticoli"
        Me.Text = "Articolo"
        Me.Controls.SetChildIndex(Me.codice, 0)
        Me.Controls.SetChildIndex(Me.articolo, 0)
        Me.Controls.SetChildIndex(Me.um, 0)
        Me.Controls.SetChildIndex(Me.prezzo, 0)
        Me.Controls.SetChildIndex(Me.costo, 0)
        Me.Controls.SetChildIndex(Me.dataModify, 0)
        Me.Controls.SetChildIndex(Me.id_Users__modify, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents codice As nsControls.ndTextBox
    Friend WithEvents articolo As nsControls.ndTextBox
    Friend WithEvents um As nsControls.ndComboBox
    Friend WithEvents prezzo As nsControls.ndTextBox
    Friend WithEvents costo As nsControls.ndTextBox
    Friend WithEvents dataModify As nsControls.ndTextBox
    Friend WithEvents id_Users__modify As nsControls.ndTextBox
End Class
