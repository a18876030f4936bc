<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMFatture_Modello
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
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.modNewVeicolo = New ndModNew
        Me.id_Clienti = New nsControls.ndTextBox
        Me.txtDatiCliente = New System.Windows.Forms.TextBox
        Me.NdLabel11 = New nsControls.ndLabel
        Me.lblTipoFattura = New System.Windows.Forms.Label
        Me.speseIncasso = New nsControls.ndTextBox
        Me.iban = New nsControls.ndTextBox
        Me.banca = New nsControls.ndTextBox
        Me.id_Pagamenti = New nsControls.ndComboBox
        Me.scadenza = New nsControls.ndTextBox
        Me.note = New nsControls.ndTextBox
        Me.totaleEsente = New nsControls.ndTextBox
        Me.totaleFattura = New nsControls.ndTextBox
        Me.totaleImposta = New nsControls.ndTextBox
        Me.totaleImponibile = New nsControls.ndTextBox
        Me.data = New nsControls.ndTextBox
        Me.numero = New nsControls.ndTextBox
        Me.arrotondamento = New nsControls.ndTextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.modNewVeicolo)
        Me.GroupBox2.Controls.Add(Me.txtDatiCliente)
        Me.GroupBox2.Controls.Add(Me.NdLabel11)
        Me.GroupBox2.Controls.Add(Me.id_Clienti)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 38)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(835, 122)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Cliente"
        '
        'modNewVeicolo
        '
        Me.modNewVeicolo.Location = New System.Drawing.Point(449, 21)
        Me.modNewVeicolo.Name = "modNewVeicolo"
        Me.modNewVeicolo.ndTextBox = Me.id_Clienti
        Me.modNewVeicolo.Size = New System.Drawing.Size(16, 16)
        Me.modNewVeicolo.TabIndex = 6
        '
        'id_Clienti
        '
        Me.id_Clienti.BackColor = System.Drawing.Color.Transparent
        Me.id_Clienti.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.id_Clienti.Location = New System.Drawing.Point(6, 19)
        Me.id_Clienti.Name = "id_Clienti"
        Me.id_Clienti.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_Clienti.ndLblText = "Nome"
        Me.id_Clienti.ndLblWidth = 60
        Me.id_Clienti.ndSfoglia = True
        Me.id_Clienti.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.id_Clienti.Size = New System.Drawing.Size(437, 20)
        Me.id_Clienti.TabIndex = 0
        '
        'txtDatiCliente
        '
        Me.txtDatiCliente.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDatiCliente.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDatiCliente.Location = New System.Drawing.Point(66, 45)
        Me.txtDatiCliente.Multiline = True
        Me.txtDatiCliente.Name = "txtDatiCliente"
        Me.txtDatiCliente.ReadOnly = True
        Me.txtDatiCliente.Size = New System.Drawing.Size(762, 69)
        Me.txtDatiCliente.TabIndex = 2
        Me.txtDatiCliente.TabStop = False
        '
        'NdLabel11
        '
        Me.NdLabel11.Location = New System.Drawing.Point(6, 45)
        Me.NdLabel11.Name = "NdLabel11"
        Me.NdLabel11.ndFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.NdLabel11.ndText = "Dati"
        Me.NdLabel11.Size = New System.Drawing.Size(58, 20)
        Me.NdLabel11.TabIndex = 1
        Me.NdLabel11.TabStop = False
        '
        'lblTipoFattura
        '
        Me.lblTipoFattura.AutoSize = True
        Me.lblTipoFattura.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoFattura.Location = New System.Drawing.Point(132, 13)
        Me.lblTipoFattura.Name = "lblTipoFattura"
        Me.lblTipoFattura.Size = New System.Drawing.Size(29, 20)
        Me.lblTipoFattura.TabIndex = 1
        Me.lblTipoFattura.Text = "/ ?"
        '
        'speseIncasso
        '
        Me.speseIncasso.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.speseIncasso.BackColor = System.Drawing.Color.Transparent
        Me.speseIncasso.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.speseIncasso.Location = New System.Drawing.Point(12, 527)
        Me.speseIncasso.Name = "speseIncasso"
        Me.speseIncasso.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.speseIncasso.ndLblText = "Spese incasso"
        Me.speseIncasso.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.speseIncasso.Size = New System.Drawing.Size(244, 20)
        Me.speseIncasso.TabIndex = 11
        '
        'iban
        '
        Me.iban.BackColor = System.Drawing.Color.Transparent
        Me.iban.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.iban.Location = New System.Drawing.Point(458, 23)
        Me.iban.Name = "iban"
        Me.iban.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.iban.ndLblText = "IBAN"
        Me.iban.ndLblWidth = 100
        Me.iban.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.iban.Size = New System.Drawing.Size(374, 20)
        Me.iban.TabIndex = 1
        '
        'banca
        '
        Me.banca.BackColor = System.Drawing.Color.Transparent
        Me.banca.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.banca.Location = New System.Drawing.Point(6, 49)
        Me.banca.Name = "banca"
        Me.banca.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.banca.ndLblText = "Banca"
        Me.banca.ndLblWidth = 120
        Me.banca.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.banca.Size = New System.Drawing.Size(436, 20)
        Me.banca.TabIndex = 2
        '
        'id_Pagamenti
        '
        Me.id_Pagamenti.BackColor = System.Drawing.Color.Transparent
        Me.id_Pagamenti.Location = New System.Drawing.Point(6, 22)
        Me.id_Pagamenti.Name = "id_Pagamenti"
        Me.id_Pagamenti.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_Pagamenti.ndLblText = "Pagamento"
        Me.id_Pagamenti.ndLblWidth = 120
        Me.id_Pagamenti.ndSfoglia = True
        Me.id_Pagamenti.Size = New System.Drawing.Size(436, 21)
        Me.id_Pagamenti.TabIndex = 0
        '
        'scadenza
        '
        Me.scadenza.BackColor = System.Drawing.Color.Transparent
        Me.scadenza.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.scadenza.Location = New System.Drawing.Point(458, 49)
        Me.scadenza.Name = "scadenza"
        Me.scadenza.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.scadenza.ndLblText = "Scadenza"
        Me.scadenza.ndLblWidth = 100
        Me.scadenza.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.scadenza.Size = New System.Drawing.Size(225, 20)
        Me.scadenza.TabIndex = 3
        '
        'note
        '
        Me.note.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.note.BackColor = System.Drawing.Color.Transparent
        Me.note.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.note.Location = New System.Drawing.Point(12, 464)
        Me.note.Name = "note"
        Me.note.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.note.ndLblText = "Note"
        Me.note.ndMultiLine = True
        Me.note.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.note.Size = New System.Drawing.Size(856, 57)
        Me.note.TabIndex = 10
        '
        'totaleEsente
        '
        Me.totaleEsente.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.totaleEsente.BackColor = System.Drawing.Color.Transparent
        Me.totaleEsente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.totaleEsente.Location = New System.Drawing.Point(320, 527)
        Me.totaleEsente.Name = "totaleEsente"
        Me.totaleEsente.ndDigitazioneConsentita = False
        Me.totaleEsente.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.totaleEsente.ndLblText = "Totale escluso"
        Me.totaleEsente.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.totaleEsente.Size = New System.Drawing.Size(244, 20)
        Me.totaleEsente.TabIndex = 12
        '
        'totaleFattura
        '
        Me.totaleFattura.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.totaleFattura.BackColor = System.Drawing.Color.Transparent
        Me.totaleFattura.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.totaleFattura.Location = New System.Drawing.Point(624, 553)
        Me.totaleFattura.Name = "totaleFattura"
        Me.totaleFattura.ndDigitazioneConsentita = False
        Me.totaleFattura.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.totaleFattura.ndLblText = "Totale fattura"
        Me.totaleFattura.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.totaleFattura.Size = New System.Drawing.Size(244, 20)
        Me.totaleFattura.TabIndex = 16
        '
        'totaleImposta
        '
        Me.totaleImposta.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.totaleImposta.BackColor = System.Drawing.Color.Transparent
        Me.totaleImposta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.totaleImposta.Location = New System.Drawing.Point(320, 553)
        Me.totaleImposta.Name = "totaleImposta"
        Me.totaleImposta.ndDigitazioneConsentita = False
        Me.totaleImposta.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.totaleImposta.ndLblText = "Totale imposta"
        Me.totaleImposta.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.totaleImposta.Size = New System.Drawing.Size(244, 20)
        Me.totaleImposta.TabIndex = 15
        '
        'totaleImponibile
        '
        Me.totaleImponibile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.totaleImponibile.BackColor = System.Drawing.Color.Transparent
        Me.totaleImponibile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.totaleImponibile.Location = New System.Drawing.Point(12, 553)
        Me.totaleImponibile.Name = "totaleImponibile"
        Me.totaleImponibile.ndDigitazioneConsentita = False
        Me.totaleImponibile.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.totaleImponibile.ndLblText = "Totale imponibile"
        Me.totaleImponibile.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.totaleImponibile.Size = New System.Drawing.Size(244, 20)
        Me.totaleImponibile.TabIndex = 14
        '
        'data
        '
        Me.data.BackColor = System.Drawing.Color.Transparent
        Me.data.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.data.Location = New System.Drawing.Point(237, 12)
        Me.data.Name = "data"
        Me.data.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.data.ndLblText = "Data"
        Me.data.ndLblWidth = 120
        Me.data.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.data.Size = New System.Drawing.Size(225, 20)
        Me.data.TabIndex = 2
        '
        'numero
        '
        Me.numero.BackColor = System.Drawing.Color.Transparent
        Me.numero.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numero.Location = New System.Drawing.Point(12, 12)
        Me.numero.Name = "numero"
        Me.numero.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.numero.ndLblText = "Numero"
        Me.numero.ndLblWidth = 60
        Me.numero.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numero.Size = New System.Drawing.Size(120, 20)
        Me.numero.TabIndex = 0
        Me.numero.TabStop = False
        '
        'arrotondamento
        '
        Me.arrotondamento.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.arrotondamento.BackColor = System.Drawing.Color.Transparent
        Me.arrotondamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.arrotondamento.Location = New System.Drawing.Point(624, 527)
        Me.arrotondamento.Name = "arrotondamento"
        Me.arrotondamento.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.arrotondamento.ndLblText = "Arrotondamento"
        Me.arrotondamento.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.arrotondamento.Size = New System.Drawing.Size(244, 20)
        Me.arrotondamento.TabIndex = 13
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.iban)
        Me.GroupBox1.Controls.Add(Me.banca)
        Me.GroupBox1.Controls.Add(Me.id_Pagamenti)
        Me.GroupBox1.Controls.Add(Me.scadenza)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 166)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(834, 88)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Pagamento"
        '
        'frmMFatture_Modello
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(880, 644)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.arrotondamento)
        Me.Controls.Add(Me.lblTipoFattura)
        Me.Controls.Add(Me.speseIncasso)
        Me.Controls.Add(Me.note)
        Me.Controls.Add(Me.totaleEsente)
        Me.Controls.Add(Me.totaleFattura)
        Me.Controls.Add(Me.totaleImposta)
        Me.Controls.Add(Me.totaleImponibile)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.data)
        Me.Controls.Add(Me.numero)
        Me.Name = "frmMFatture_Modello"
        Me.Text = "Fattura"
        Me.Controls.SetChildIndex(Me.numero, 0)
        Me.Controls.SetChildIndex(Me.data, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.totaleImponibile, 0)
        Me.Controls.SetChildIndex(Me.totaleImposta, 0)
        Me.Controls.SetChildIndex(Me.totaleFattura, 0)
        Me.Controls.SetChildIndex(Me.totaleEsente, 0)
        Me.Controls.SetChildIndex(Me.note, 0)
        Me.Controls.SetChildIndex(Me.speseIncasso, 0)
        Me.Controls.SetChildIndex(Me.lblTipoFattura, 0)
        Me.Controls.SetChildIndex(Me.arrotondamento, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents scadenza As nsControls.ndTextBox
    Friend WithEvents iban As nsControls.ndTextBox
    Friend WithEvents banca As nsControls.ndTextBox
    Friend WithEvents id_Pagamenti As nsControls.ndComboBox
    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents numero As nsControls.ndTextBox
    Public WithEvents data As nsControls.ndTextBox
    Public WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Public WithEvents totaleImponibile As nsControls.ndTextBox
    Public WithEvents totaleImposta As nsControls.ndTextBox
    Public WithEvents totaleFattura As nsControls.ndTextBox
    Public WithEvents totaleEsente As nsControls.ndTextBox
    Public WithEvents note As nsControls.ndTextBox
    Public WithEvents speseIncasso As nsControls.ndTextBox
    Public WithEvents lblTipoFattura As System.Windows.Forms.Label
    Public WithEvents arrotondamento As nsControls.ndTextBox
    Friend WithEvents modNewVeicolo As ndModNew
    Public WithEvents id_Clienti As nsControls.ndTextBox
    Public WithEvents txtDatiCliente As System.Windows.Forms.TextBox
    Public WithEvents NdLabel11 As nsControls.ndLabel
End Class
