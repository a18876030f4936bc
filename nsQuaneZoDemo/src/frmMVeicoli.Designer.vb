<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMVeicoli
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
        Me.modello = New nsControls.ndTextBox
        Me.km = New nsControls.ndTextBox
        Me.marca = New nsControls.ndComboBox
        Me.venduto = New nsControls.ndTextBox
        Me.dataAcquisto = New nsControls.ndTextBox
        Me.targa = New nsControls.ndTextBox
        Me.telaio = New nsControls.ndTextBox
        Me.id_Clienti__Proprietario = New nsControls.ndTextBox
        Me.tipoVeicolo = New nsControls.ndComboBox
        Me.NdModNew2 = New ndModNew
        Me.SuspendLayout()
        '
        'modello
        '
        Me.modello.BackColor = System.Drawing.Color.Transparent
        Me.modello.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.modello.Location = New System.Drawing.Point(12, 69)
        Me.modello.Name = "modello"
        Me.modello.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.modello.ndLblText = "Modello"
        Me.modello.ndLblWidth = 120
        Me.modello.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.modello.Size = New System.Drawing.Size(415, 20)
        Me.modello.TabIndex = 2
        '
        'km
        '
        Me.km.BackColor = System.Drawing.Color.Transparent
        Me.km.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.km.Location = New System.Drawing.Point(12, 199)
        Me.km.Name = "km"
        Me.km.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.km.ndLblText = "Km"
        Me.km.ndLblWidth = 120
        Me.km.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.km.Size = New System.Drawing.Size(237, 20)
        Me.km.TabIndex = 7
        '
        'marca
        '
        Me.marca.BackColor = System.Drawing.Color.Transparent
        Me.marca.Location = New System.Drawing.Point(12, 42)
        Me.marca.Name = "marca"
        Me.marca.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.marca.ndLblText = "Marca"
        Me.marca.ndLblWidth = 120
        Me.marca.ndSfoglia = True
        Me.marca.Size = New System.Drawing.Size(415, 21)
        Me.marca.TabIndex = 1
        '
        'venduto
        '
        Me.venduto.BackColor = System.Drawing.Color.Transparent
        Me.venduto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.venduto.Location = New System.Drawing.Point(12, 173)
        Me.venduto.Name = "venduto"
        Me.venduto.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.venduto.ndLblText = "Venduto"
        Me.venduto.ndLblWidth = 120
        Me.venduto.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.venduto.Size = New System.Drawing.Size(415, 20)
        Me.venduto.TabIndex = 6
        '
        'dataAcquisto
        '
        Me.dataAcquisto.BackColor = System.Drawing.Color.Transparent
        Me.dataAcquisto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dataAcquisto.Location = New System.Drawing.Point(12, 147)
        Me.dataAcquisto.Name = "dataAcquisto"
        Me.dataAcquisto.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.dataAcquisto.ndLblText = "Data di acquisto"
        Me.dataAcquisto.ndLblWidth = 120
        Me.dataAcquisto.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.dataAcquisto.Size = New System.Drawing.Size(415, 20)
        Me.dataAcquisto.TabIndex = 5
        '
        'targa
        '
        Me.targa.BackColor = System.Drawing.Color.Transparent
        Me.targa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.targa.Location = New System.Drawing.Point(12, 121)
        Me.targa.Name = "targa"
        Me.targa.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.targa.ndLblText = "Targa"
        Me.targa.ndLblWidth = 120
        Me.targa.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.targa.Size = New System.Drawing.Size(415, 20)
        Me.targa.TabIndex = 4
        '
        'telaio
        '
        Me.telaio.BackColor = System.Drawing.Color.Transparent
        Me.telaio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.telaio.Location = New System.Drawing.Point(12, 95)
        Me.telaio.Name = "telaio"
        Me.telaio.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.telaio.ndLblText = "Telaio"
        Me.telaio.ndLblWidth = 120
        Me.telaio.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.telaio.Size = New System.Drawing.Size(415, 20)
        Me.telaio.TabIndex = 3
        '
        'id_Clienti__Proprietario
        '
        Me.id_Clienti__Proprietario.BackColor = System.Drawing.Color.Transparent
        Me.id_Clienti__Proprietario.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.id_Clienti__Proprietario.Location = New System.Drawing.Point(12, 16)
        Me.id_Clienti__Proprietario.Name = "id_Clienti__Proprietario"
        Me.id_Clienti__Proprietario.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_Clienti__Proprietario.ndLblText = "Proprietario"
        Me.id_Clienti__Proprietario.ndLblWidth = 120
        Me.id_Clienti__Proprietario.ndSfoglia = True
        Me.id_Clienti__Proprietario.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.id_Clienti__Proprietario.Size = New System.Drawing.Size(415, 20)
        Me.id_Clienti__Proprietario.TabIndex = 0
        '
        'tipoVeicolo
        '
        Me.tipoVeicolo.BackColor = System.Drawing.Color.Transparent
        Me.tipoVeicolo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tipoVeicolo.Location = New System.Drawing.Point(12, 225)
        Me.tipoVeicolo.Name = "tipoVeicolo"
        Me.tipoVeicolo.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.tipoVeicolo.ndLblText = "Tipo veicolo"
        Me.tipoVeicolo.ndLblWidth = 120
        Me.tipoVeicolo.Size = New System.Drawing.Size(415, 21)
        Me.tipoVeicolo.TabIndex = 8
        '
        'NdModNew2
        '
        Me.NdModNew2.Location = New System.Drawing.Point(433, 18)
        Me.NdModNew2.Name = "NdModNew2"
        Me.NdModNew2.ndTextBox = Me.id_Clienti__Proprietario
        Me.NdModNew2.Size = New System.Drawing.Size(16, 16)
        Me.NdModNew2.TabIndex = 9
        '
        'frmMVeicoli
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 321)
        Me.Controls.Add(Me.NdModNew2)
        Me.Controls.Add(Me.tipoVeicolo)
        Me.Controls.Add(Me.id_Clienti__Proprietario)
        Me.Controls.Add(Me.telaio)
        Me.Controls.Add(Me.targa)
        Me.Controls.Add(Me.dataAcquisto)
        Me.Controls.Add(Me.venduto)
        Me.Controls.Add(Me.marca)
        Me.Controls.Add(Me.km)
        Me.Controls.Add(Me.modello)
        Me.Name = "frmMVeicoli"
        Me.Text = "Veicolo"
        Me.Controls.SetChildIndex(Me.modello, 0)
        Me.Controls.SetChildIndex(Me.km, 0)
        Me.Controls.SetChildIndex(Me.marca, 0)
        Me.Controls.SetChildIndex(Me.venduto, 0)
        Me.Controls.SetChildIndex(Me.dataAcquisto, 0)
        Me.Controls.SetChildIndex(Me.targa, 0)
        Me.Controls.SetChildIndex(Me.telaio, 0)
        Me.Controls.SetChildIndex(Me.id_Clienti__Proprietario, 0)
        Me.Controls.SetChildIndex(Me.tipoVeicolo, 0)
        Me.Controls.SetChildIndex(Me.NdModNew2, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents modello As nsControls.ndTextBox
    Friend WithEvents km As nsControls.ndTextBox
    Friend WithEvents marca As nsControls.ndComboBox
    Friend WithEvents venduto As nsControls.ndTextBox
    Friend WithEvents dataAcquisto As nsControls.ndTextBox
    Friend WithEvents targa As nsControls.ndTextBox
    Friend WithEvents telaio As nsControls.ndTextBox
    Friend WithEvents id_Clienti__Proprietario As nsControls.ndTextBox
    Friend WithEvents tipoVeicolo As nsControls.ndComboBox
    Friend WithEvents NdModNew2 As ndModNew
End Class
