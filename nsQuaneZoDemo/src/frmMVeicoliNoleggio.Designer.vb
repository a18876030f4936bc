<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMVeicoliNoleggio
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
        Me.modello = New nsControls.ndTextBox()
        Me.km = New nsControls.ndTextBox()
        Me.marca = New nsControls.ndComboBox()
        Me.assicurazione = New nsControls.ndTextBox()
        Me.descrizione = New nsControls.ndTextBox()
        Me.targa = New nsControls.ndTextBox()
        Me.cilindrata = New nsControls.ndTextBox()
        Me.scadenzaAssicurazione = New nsControls.ndTextBox()
        Me.noteAttuali = New nsControls.ndTextBox()
        Me.disabilitato = New nsControls.ndCheckBox()
        Me.categoria = New nsControls.ndComboBox()
        Me.nonDiProprieta = New nsControls.ndCheckBox()
        Me.kmTagliando = New nsControls.ndTextBox()
        Me.noteAvvisi = New nsControls.ndTextBox()
        Me.noteStoriche = New nsControls.ndTextBox()
        Me.SuspendLayout()
        '
        'modello
        '
        Me.modello.BackColor = System.Drawing.Color.Transparent
        Me.modello.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.modello.Location = New System.Drawing.Point(12, 39)
        Me.modello.Name = "modello"
        Me.modello.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.modello.ndLblText = "Modello"
        Me.modello.ndLblWidth = 140
        Me.modello.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.modello.Size = New System.Drawing.Size(502, 20)
        Me.modello.TabIndex = 1
        '
        'km
        '
        Me.km.BackColor = System.Drawing.Color.Transparent
        Me.km.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.km.Location = New System.Drawing.Point(12, 195)
        Me.km.Name = "km"
        Me.km.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.km.ndLblText = "Km"
        Me.km.ndLblWidth = 140
        Me.km.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.km.Size = New System.Drawing.Size(237, 20)
        Me.km.TabIndex = 7
        '
        'marca
        '
        Me.marca.BackColor = System.Drawing.Color.Transparent
        Me.marca.Location = New System.Drawing.Point(12, 12)
        Me.marca.Name = "marca"
        Me.marca.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.marca.ndLblText = "Marca"
        Me.marca.ndLblWidth = 140
        Me.marca.ndSfoglia = True
        Me.marca.Size = New System.Drawing.Size(502, 21)
        Me.marca.TabIndex = 0
        '
        'assicurazione
        '
        Me.assicurazione.BackColor = System.Drawing.Color.Transparent
        Me.assicurazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.assicurazione.Location = New System.Drawing.Point(12, 169)
        Me.assicurazione.Name = "assicurazione"
        Me.assicurazione.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.assicurazione.ndLblText = "Assicurazione"
        Me.assicurazione.ndLblWidth = 140
        Me.assicurazione.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.assicurazione.Size = New System.Drawing.Size(502, 20)
        Me.assicurazione.TabIndex = 6
        '
        'descrizione
        '
        Me.descrizione.BackColor = System.Drawing.Color.Transparent
        Me.descrizione.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.descrizione.Location = New System.Drawing.Point(12, 143)
        Me.descrizione.Name = "descrizione"
        Me.descrizione.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.descrizione.ndLblText = "Descrizione"
        Me.descrizione.ndLblWidth = 140
        Me.descrizione.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.descrizione.Size = New System.Drawing.Size(502, 20)
        Me.descrizione.TabIndex = 5
        '
        'targa
        '
        Me.targa.BackColor = System.Drawing.Color.Transparent
        Me.targa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.targa.Location = New System.Drawing.Point(12, 91)
        Me.targa.Name = "targa"
        Me.targa.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.targa.ndLblText = "Targa"
        Me.targa.ndLblWidth = 140
        Me.targa.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.targa.Size = New System.Drawing.Size(502, 20)
        Me.targa.TabIndex = 3
        '
        'cilindrata
        '
        Me.cilindrata.BackColor = System.Drawing.Color.Transparent
        Me.cilindrata.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cilindrata.Location = New System.Drawing.Point(12, 117)
        Me.cilindrata.Name = "cilindrata"
        Me.cilindrata.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.cilindrata.ndLblText = "Cilindrata"
        Me.cilindrata.ndLblWidth = 140
        Me.cilindrata.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.cilindrata.Size = New System.Drawing.Size(502, 20)
        Me.cilindrata.TabIndex = 4
        '
        'scadenzaAssicurazione
        '
        Me.scadenzaAssicurazione.BackColor = System.Drawing.Color.Transparent
        Me.scadenzaAssicurazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.scadenzaAssicurazione.Location = New System.Drawing.Point(12, 221)
        Me.scadenzaAssicurazione.Name = "scadenzaAssicurazione"
        Me.scadenzaAssicurazione.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.scadenzaAssicurazione.ndLblText = "Scadenza assicurazione"
        Me.scadenzaAssicurazione.ndLblWidth = 140
        Me.scadenzaAssicurazione.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.scadenzaAssicurazione.Size = New System.Drawing.Size(502, 20)
        Me.scadenzaAssicurazione.TabIndex = 9
        '
        'noteAttuali
        '
        Me.noteAttuali.BackColor = System.Drawing.Color.Transparent
        Me.noteAttuali.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.noteAttuali.Location = New System.Drawing.Point(12, 247)
        Me.noteAttuali.Name = "noteAttuali"
        Me.noteAttuali.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.noteAttuali.ndLblText = "Note attuali"
        Me.noteAttuali.ndLblWidth = 140
        Me.noteAttuali.ndMultiLine = True
        Me.noteAttuali.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.noteAttuali.Size = New System.Drawing.Size(502, 78)
        Me.noteAttuali.TabIndex = 10
        '
        'disabilitato
        '
        Me.disabilitato.BackColor = System.Drawing.Color.Transparent
        Me.disabilitato.Location = New System.Drawing.Point(12, 589)
        Me.disabilitato.Name = "disabilitato"
        Me.disabilitato.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.disabilitato.ndLblText = "Disabilitato"
        Me.disabilitato.ndLblWidth = 140
        Me.disabilitato.Size = New System.Drawing.Size(173, 20)
        Me.disabilitato.TabIndex = 13
        Me.disabilitato.value = System.Windows.Forms.CheckState.Unchecked
        '
        'categoria
        '
        Me.categoria.BackColor = System.Drawing.Color.Transparent
        Me.categoria.Location = New System.Drawing.Point(12, 64)
        Me.categoria.Name = "categoria"
        Me.categoria.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.categoria.ndLblText = "Categoria"
        Me.categoria.ndLblWidth = 140
        Me.categoria.ndSfoglia = True
        Me.categoria.Size = New System.Drawing.Size(502, 21)
        Me.categoria.TabIndex = 2
        '
        'nonDiProprieta
        '
        Me.nonDiProprieta.BackColor = System.Drawing.Color.Transparent
        Me.nonDiProprieta.Location = New System.Drawing.Point(191, 589)
        Me.nonDiProprieta.Name = "nonDiProprieta"
        Me.nonDiProprieta.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.nonDiProprieta.ndLblText = "Non di proprietà"
        Me.nonDiProprieta.ndLblWidth = 120
        Me.nonDiProprieta.Size = New System.Drawing.Size(158, 20)
        Me.nonDiProprieta.TabIndex = 14
        Me.nonDiProprieta.value = System.Windows.Forms.CheckState.Unchecked
        '
        'kmTagliando
        '
        Me.kmTagliando.BackColor = System.Drawing.Color.Transparent
        Me.kmTagliando.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.kmTagliando.Location = New System.Drawing.Point(277, 195)
        Me.kmTagliando.Name = "kmTagliando"
        Me.kmTagliando.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.kmTagliando.ndLblText = "Tagliando (km)"
        Me.kmTagliando.ndLblWidth = 120
        Me.kmTagliando.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.kmTagliando.Size = New System.Drawing.Size(237, 20)
        Me.kmTagliando.TabIndex = 8
        '
        'noteAvvisi
        '
        Me.noteAvvisi.BackColor = System.Drawing.Color.Transparent
        Me.noteAvvisi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.noteAvvisi.Location = New System.Drawing.Point(12, 331)
        Me.noteAvvisi.Name = "noteAvvisi"
        Me.noteAvvisi.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.noteAvvisi.ndLblText = "Note avvisi"
        Me.noteAvvisi.ndLblWidth = 140
        Me.noteAvvisi.ndMultiLine = True
        Me.noteAvvisi.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.noteAvvisi.Size = New System.Drawing.Size(502, 78)
        Me.noteAvvisi.TabIndex = 11
        '
        'noteStoriche
        '
        Me.noteStoriche.BackColor = System.Drawing.Color.Transparent
        Me.noteStoriche.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.noteStoriche.Location = New System.Drawing.Point(12, 415)
        Me.noteStoriche.Name = "noteStoriche"
        Me.noteStoriche.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.noteStoriche.ndLblText = "Note storiche"
        Me.noteStoriche.ndLblWidth = 140
        Me.noteStoriche.ndMultiLine = True
        Me.noteStoriche.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.noteStoriche.Size = New System.Drawing.Size(502, 168)
        Me.noteStoriche.TabIndex = 12
        '
        'frmMVeicoliNoleggio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(526, 673)
        Me.Controls.Add(Me.noteStoriche)
        Me.Controls.Add(Me.noteAvvisi)
        Me.Controls.Add(Me.kmTagliando)
        Me.Controls.Add(Me.nonDiProprieta)
        Me.Controls.Add(Me.categoria)
        Me.Controls.Add(Me.disabilitato)
        Me.Controls.Add(Me.noteAttuali)
        Me.Controls.Add(Me.scadenzaAssicurazione)
        Me.Controls.Add(Me.cilindrata)
        Me.Controls.Add(Me.targa)
        Me.Controls.Add(Me.descrizione)
        Me.Controls.Add(Me.assicurazione)
        Me.Controls.Add(Me.marca)
        Me.Controls.Add(Me.km)
        Me.Controls.Add(Me.modello)
        Me.Name = "frmMVeicoliNoleggio"
        Me.Text = "Veicolo (noleggio)"
        Me.Controls.SetChildIndex(Me.modello, 0)
        Me.Controls.SetChildIndex(Me.km, 0)
        Me.Controls.SetChildIndex(Me.marca, 0)
        Me.Controls.SetChildIndex(Me.assicurazione, 0)
        Me.Controls.SetChildIndex(Me.descrizione, 0)
        Me.Controls.SetChildIndex(Me.targa, 0)
        Me.Controls.SetChildIndex(Me.cilindrata, 0)
        Me.Controls.SetChildIndex(Me.scadenzaAssicurazione, 0)
        Me.Controls.SetChildIndex(Me.noteAttuali, 0)
        Me.Controls.SetChildIndex(Me.disabilitato, 0)
        Me.Controls.SetChildIndex(Me.categoria, 0)
        Me.Controls.SetChildIndex(Me.nonDiProprieta, 0)
        Me.Controls.SetChildIndex(Me.kmTagliando, 0)
        Me.Controls.SetChildIndex(Me.noteAvvisi, 0)
        Me.Controls.SetChildIndex(Me.noteStoriche, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents modello As nsControls.ndTextBox
    Friend WithEvents km As nsControls.ndTextBox
    Friend WithEvents marca As nsControls.ndComboBox
    Friend WithEvents assicurazione As nsControls.ndTextBox
    Friend WithEvents descrizione As nsControls.ndTextBox
    Friend WithEvents targa As nsControls.ndTextBox
    Friend WithEvents cilindrata As nsControls.ndTextBox
    Friend WithEvents scadenzaAssicurazione As nsControls.ndTextBox
    Friend WithEvents noteAttuali As nsControls.ndTextBox
    Friend WithEvents disabilitato As nsControls.ndCheckBox
    Friend WithEvents categoria As nsControls.ndComboBox
    Friend WithEvents nonDiProprieta As nsControls.ndCheckBox
    Friend WithEvents kmTagliando As nsControls.ndTextBox
    Friend WithEvents noteAvvisi As nsControls.ndTextBox
    Friend WithEvents noteStoriche As nsControls.ndTextBox
End Class
