<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMSchede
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.id_Clienti = New nsControls.ndTextBox()
        Me.numero = New nsControls.ndTextBox()
        Me.data = New nsControls.ndTextBox()
        Me.id_Users__Meccanico = New nsControls.ndTextBox()
        Me.id_Veicoli = New nsControls.ndTextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.modNewVeicolo = New ndModNew()
        Me.txtDatiVeicolo = New System.Windows.Forms.TextBox()
        Me.NdLabel1 = New nsControls.ndLabel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.NdModNew2 = New ndModNew()
        Me.txtDatiCliente = New System.Windows.Forms.TextBox()
        Me.NdLabel11 = New nsControls.ndLabel()
        Me.collaudo = New nsControls.ndYesNo()
        Me.schede_articoli = New nsControls.ndGrigliaMolti()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.descrizioneLavoro = New nsControls.ndTextBox()
        Me.totaleMateriale = New nsControls.ndTextBox()
        Me.totaleManodopera = New nsControls.ndTextBox()
        Me.totaleImponibile = New nsControls.ndTextBox()
        Me.totaleImposta = New nsControls.ndTextBox()
        Me.totaleFattura = New nsControls.ndTextBox()
        Me.consegna = New nsControls.ndTextBox()
        Me.totaleEsente = New nsControls.ndTextBox()
        Me.note = New nsControls.ndTextBox()
        Me.richiesteCliente = New nsControls.ndTextBox()
        Me.NdLabel2 = New nsControls.ndLabel()
        Me.txtTotaleSconto = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.schede_articoli, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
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
        Me.id_Clienti.Size = New System.Drawing.Size(401, 20)
        Me.id_Clienti.TabIndex = 0
        '
        'numero
        '
        Me.numero.BackColor = System.Drawing.Color.Transparent
        Me.numero.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numero.Location = New System.Drawing.Point(12, 4)
        Me.numero.Name = "numero"
        Me.numero.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.numero.ndLblText = "Numero"
        Me.numero.ndLblWidth = 120
        Me.numero.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.numero.Size = New System.Drawing.Size(201, 20)
        Me.numero.TabIndex = 0
        Me.numero.TabStop = False
        '
        'data
        '
        Me.data.BackColor = System.Drawing.Color.Transparent
        Me.data.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.data.Location = New System.Drawing.Point(237, 4)
        Me.data.Name = "data"
        Me.data.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.data.ndLblText = "Data"
        Me.data.ndLblWidth = 120
        Me.data.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.data.Size = New System.Drawing.Size(271, 20)
        Me.data.TabIndex = 1
        '
        'id_Users__Meccanico
        '
        Me.id_Users__Meccanico.BackColor = System.Drawing.Color.Transparent
        Me.id_Users__Meccanico.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.id_Users__Meccanico.Location = New System.Drawing.Point(559, 4)
        Me.id_Users__Meccanico.Name = "id_Users__Meccanico"
        Me.id_Users__Meccanico.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_Users__Meccanico.ndLblText = "Operatore"
        Me.id_Users__Meccanico.ndLblWidth = 120
        Me.id_Users__Meccanico.ndSfoglia = True
        Me.id_Users__Meccanico.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.id_Users__Meccanico.Size = New System.Drawing.Size(288, 20)
        Me.id_Users__Meccanico.TabIndex = 2
        '
        'id_Veicoli
        '
        Me.id_Veicoli.BackColor = System.Drawing.Color.Transparent
        Me.id_Veicoli.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.id_Veicoli.Location = New System.Drawing.Point(6, 19)
        Me.id_Veicoli.Name = "id_Veicoli"
        Me.id_Veicoli.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_Veicoli.ndLblText = "Targa"
        Me.id_Veicoli.ndLblWidth = 60
        Me.id_Veicoli.ndSfoglia = True
        Me.id_Veicoli.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.id_Veicoli.Size = New System.Drawing.Size(401, 20)
        Me.id_Veicoli.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.modNewVeicolo)
        Me.GroupBox1.Controls.Add(Me.txtDatiVeicolo)
        Me.GroupBox1.Controls.Add(Me.NdLabel1)
        Me.GroupBox1.Controls.Add(Me.id_Veicoli)
        Me.GroupBox1.Location = New System.Drawing.Point(468, 38)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(442, 121)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Veicolo"
        '
        'modNewVeicolo
        '
        Me.modNewVeicolo.Location = New System.Drawing.Point(413, 21)
        Me.modNewVeicolo.Name = "modNewVeicolo"
        Me.modNewVeicolo.ndTextBox = Me.id_Veicoli
        Me.modNewVeicolo.Size = New System.Drawing.Size(16, 16)
        Me.modNewVeicolo.TabIndex = 5
        '
        'txtDatiVeicolo
        '
        Me.txtDatiVeicolo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDatiVeicolo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDatiVeicolo.Location = New System.Drawing.Point(66, 45)
        Me.txtDatiVeicolo.Multiline = True
        Me.txtDatiVeicolo.Name = "txtDatiVeicolo"
        Me.txtDatiVeicolo.ReadOnly = True
        Me.txtDatiVeicolo.Size = New System.Drawing.Size(363, 69)
        Me.txtDatiVeicolo.TabIndex = 4
        Me.txtDatiVeicolo.TabStop = False
        '
        'NdLabel1
        '
        Me.NdLabel1.Location = New System.Drawing.Point(6, 45)
        Me.NdLabel1.Name = "NdLabel1"
        Me.NdLabel1.ndFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.NdLabel1.ndText = "Dati"
        Me.NdLabel1.Size = New System.Drawing.Size(54, 20)
        Me.NdLabel1.TabIndex = 3
        Me.NdLabel1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.NdModNew2)
        Me.GroupBox2.Controls.Add(Me.txtDatiCliente)
        Me.GroupBox2.Controls.Add(Me.NdLabel11)
        Me.GroupBox2.Controls.Add(Me.id_Clienti)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 38)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(442, 121)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Cliente"
        '
        'NdModNew2
        '
        Me.NdModNew2.Location = New System.Drawing.Point(413, 21)
        Me.NdModNew2.Name = "NdModNew2"
        Me.NdModNew2.ndTextBox = Me.id_Clienti
        Me.NdModNew2.Size = New System.Drawing.Size(16, 16)
        Me.NdModNew2.TabIndex = 3
        '
        'txtDatiCliente
        '
        Me.txtDatiCliente.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtDatiCliente.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDatiCliente.Location = New System.Drawing.Point(66, 45)
        Me.txtDatiCliente.Multiline = True
        Me.txtDatiCliente.Name = "txtDatiCliente"
        Me.txtDatiCliente.ReadOnly = True
        Me.txtDatiCliente.Size = New System.Drawing.Size(363, 69)
        Me.txtDatiCliente.TabIndex = 2
        Me.txtDatiCliente.TabStop = False
        '
        'NdLabel11
        '
        Me.NdLabel11.Location = New System.Drawing.Point(6, 45)
        Me.NdLabel11.Name = "NdLabel11"
        Me.NdLabel11.ndFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.NdLabel11.ndText = "Dati"
        Me.NdLabel11.Size = New System.Drawing.Size(54, 20)
        Me.NdLabel11.TabIndex = 1
        Me.NdLabel11.TabStop = False
        '
        'collaudo
        '
        Me.collaudo.BackColor = System.Drawing.Color.Transparent
        Me.collaudo.Location = New System.Drawing.Point(12, 226)
        Me.collaudo.Name = "collaudo"
        Me.collaudo.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.collaudo.ndLblText = "Collaudo di entrata"
        Me.collaudo.Size = New System.Drawing.Size(258, 20)
        Me.collaudo.TabIndex = 6
        '
        'schede_articoli
        '
        Me.schede_articoli.ColumnHeadersHeight = 17
        Me.schede_articoli.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.schede_articoli.DefaultCellStyle = DataGridViewCellStyle1
        Me.schede_articoli.Dock = System.Windows.Forms.DockStyle.Fill
        Me.schede_articoli.Location = New System.Drawing.Point(3, 16)
        Me.schede_articoli.Name = "schede_articoli"
        Me.schede_articoli.ndNomeTabella = Nothing
        Me.schede_articoli.Size = New System.Drawing.Size(892, 136)
        Me.schede_articoli.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.schede_articoli)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 252)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(898, 155)
        Me.GroupBox3.TabIndex = 8
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Parti di ricambio e accessori"
        '
        'descrizioneLavoro
        '
        Me.descrizioneLavoro.BackColor = System.Drawing.Color.Transparent
        Me.descrizioneLavoro.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.descrizioneLavoro.Location = New System.Drawing.Point(12, 413)
        Me.descrizioneLavoro.Name = "descrizioneLavoro"
        Me.descrizioneLavoro.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.descrizioneLavoro.ndLblText = "Descrizione lavoro"
        Me.descrizioneLavoro.ndMultiLine = True
        Me.descrizioneLavoro.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.descrizioneLavoro.Size = New System.Drawing.Size(898, 55)
        Me.descrizioneLavoro.TabIndex = 9
        '
        'totaleMateriale
        '
        Me.totaleMateriale.BackColor = System.Drawing.Color.Transparent
        Me.totaleMateriale.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.totaleMateriale.ForeColor = System.Drawing.SystemColors.ControlText
        Me.totaleMateriale.Location = New System.Drawing.Point(12, 535)
        Me.totaleMateriale.Name = "totaleMateriale"
        Me.totaleMateriale.ndDigitazioneConsentita = False
        Me.totaleMateriale.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.totaleMateriale.ndLblText = "Totale materiale"
        Me.totaleMateriale.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.totaleMateriale.Size = New System.Drawing.Size(244, 20)
        Me.totaleMateriale.TabIndex = 11
        '
        'totaleManodopera
        '
        Me.totaleManodopera.BackColor = System.Drawing.Color.Transparent
        Me.totaleManodopera.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.totaleManodopera.Location = New System.Drawing.Point(695, 535)
        Me.totaleManodopera.Name = "totaleManodopera"
        Me.totaleManodopera.ndDigitazioneConsentita = False
        Me.totaleManodopera.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.totaleManodopera.ndLblText = "Totale manodopera"
        Me.totaleManodopera.ndLblWidth = 130
        Me.totaleManodopera.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.totaleManodopera.Size = New System.Drawing.Size(215, 20)
        Me.totaleManodopera.TabIndex = 15
        '
        'totaleImponibile
        '
        Me.totaleImponibile.BackColor = System.Drawing.Color.Transparent
        Me.totaleImponibile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.totaleImponibile.Location = New System.Drawing.Point(12, 561)
        Me.totaleImponibile.Name = "totaleImponibile"
        Me.totaleImponibile.ndDigitazioneConsentita = False
        Me.totaleImponibile.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.totaleImponibile.ndLblText = "Totale imponibile"
        Me.totaleImponibile.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.totaleImponibile.Size = New System.Drawing.Size(244, 20)
        Me.totaleImponibile.TabIndex = 16
        '
        'totaleImposta
        '
        Me.totaleImposta.BackColor = System.Drawing.Color.Transparent
        Me.totaleImposta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.totaleImposta.Location = New System.Drawing.Point(264, 561)
        Me.totaleImposta.Name = "totaleImposta"
        Me.totaleImposta.ndDigitazioneConsentita = False
        Me.totaleImposta.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.totaleImposta.ndLblText = "Totale imposta"
        Me.totaleImposta.ndLblWidth = 130
        Me.totaleImposta.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.totaleImposta.Size = New System.Drawing.Size(211, 20)
        Me.totaleImposta.TabIndex = 17
        '
        'totaleFattura
        '
        Me.totaleFattura.BackColor = System.Drawing.Color.Transparent
        Me.totaleFattura.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.totaleFattura.Location = New System.Drawing.Point(695, 561)
        Me.totaleFattura.Name = "totaleFattura"
        Me.totaleFattura.ndDigitazioneConsentita = False
        Me.totaleFattura.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.totaleFattura.ndLblText = "Totale fattura"
        Me.totaleFattura.ndLblWidth = 130
        Me.totaleFattura.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.totaleFattura.Size = New System.Drawing.Size(215, 20)
        Me.totaleFattura.TabIndex = 18
        '
        'consegna
        '
        Me.consegna.BackColor = System.Drawing.Color.Transparent
        Me.consegna.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.consegna.Location = New System.Drawing.Point(293, 226)
        Me.consegna.Name = "consegna"
        Me.consegna.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.consegna.ndLblText = "Consegna"
        Me.consegna.ndLblWidth = 120
        Me.consegna.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.consegna.Size = New System.Drawing.Size(271, 20)
        Me.consegna.TabIndex = 7
        '
        'totaleEsente
        '
        Me.totaleEsente.BackColor = System.Drawing.Color.Transparent
        Me.totaleEsente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.totaleEsente.Location = New System.Drawing.Point(264, 535)
        Me.totaleEsente.Name = "totaleEsente"
        Me.totaleEsente.ndDigitazioneConsentita = False
        Me.totaleEsente.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.totaleEsente.ndLblText = "Totale escluso"
        Me.totaleEsente.ndLblWidth = 130
        Me.totaleEsente.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.totaleEsente.Size = New System.Drawing.Size(213, 20)
        Me.totaleEsente.TabIndex = 12
        '
        'note
        '
        Me.note.BackColor = System.Drawing.Color.Transparent
        Me.note.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.note.Location = New System.Drawing.Point(12, 474)
        Me.note.Name = "note"
        Me.note.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.note.ndLblText = "Note"
        Me.note.ndMultiLine = True
        Me.note.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.note.Size = New System.Drawing.Size(898, 55)
        Me.note.TabIndex = 10
        '
        'richiesteCliente
        '
        Me.richiesteCliente.BackColor = System.Drawing.Color.Transparent
        Me.richiesteCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.richiesteCliente.Location = New System.Drawing.Point(12, 165)
        Me.richiesteCliente.Name = "richiesteCliente"
        Me.richiesteCliente.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.richiesteCliente.ndLblText = "Richieste del cliente"
        Me.richiesteCliente.ndMultiLine = True
        Me.richiesteCliente.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.richiesteCliente.Size = New System.Drawing.Size(898, 55)
        Me.richiesteCliente.TabIndex = 5
        '
        'NdLabel2
        '
        Me.NdLabel2.Location = New System.Drawing.Point(504, 535)
        Me.NdLabel2.Name = "NdLabel2"
        Me.NdLabel2.ndFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.NdLabel2.ndText = "Totale sconto"
        Me.NdLabel2.Size = New System.Drawing.Size(90, 20)
        Me.NdLabel2.TabIndex = 13
        Me.NdLabel2.TabStop = False
        '
        'txtTotaleSconto
        '
        Me.txtTotaleSconto.Location = New System.Drawing.Point(600, 535)
        Me.txtTotaleSconto.Name = "txtTotaleSconto"
        Me.txtTotaleSconto.ReadOnly = True
        Me.txtTotaleSconto.Size = New System.Drawing.Size(76, 20)
        Me.txtTotaleSconto.TabIndex = 14
        '
        'frmMSchede
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(922, 650)
        Me.Controls.Add(Me.txtTotaleSconto)
        Me.Controls.Add(Me.NdLabel2)
        Me.Controls.Add(Me.richiesteCliente)
        Me.Controls.Add(Me.note)
        Me.Controls.Add(Me.totaleEsente)
        Me.Controls.Add(Me.consegna)
        Me.Controls.Add(Me.totaleFattura)
        Me.Controls.Add(Me.totaleImposta)
        Me.Controls.Add(Me.totaleImponibile)
        Me.Controls.Add(Me.totaleManodopera)
        Me.Controls.Add(Me.totaleMateriale)
        Me.Controls.Add(Me.descrizioneLavoro)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.collaudo)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.id_Users__Meccanico)
        Me.Controls.Add(Me.data)
        Me.Controls.Add(Me.numero)
        Me.Name = "frmMSchede"
        Me.Text = "Scheda"
        Me.Controls.SetChildIndex(Me.numero, 0)
        Me.Controls.SetChildIndex(Me.data, 0)
        Me.Controls.SetChildIndex(Me.id_Users__Meccanico, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.collaudo, 0)
        Me.Controls.SetChildIndex(Me.GroupBox3, 0)
        Me.Controls.SetChildIndex(Me.descrizioneLavoro, 0)
        Me.Controls.SetChildIndex(Me.totaleMateriale, 0)
        Me.Controls.SetChildIndex(Me.totaleManodopera, 0)
        Me.Controls.SetChildIndex(Me.totaleImponibile, 0)
        Me.Controls.SetChildIndex(Me.totaleImposta, 0)
        Me.Controls.SetChildIndex(Me.totaleFattura, 0)
        Me.Controls.SetChildIndex(Me.consegna, 0)
        Me.Controls.SetChildIndex(Me.totaleEsente, 0)
        Me.Controls.SetChildIndex(Me.note, 0)
        Me.Controls.SetChildIndex(Me.richiesteCliente, 0)
        Me.Controls.SetChildIndex(Me.NdLabel2, 0)
        Me.Controls.SetChildIndex(Me.txtTotaleSconto, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.schede_articoli, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents id_Clienti As nsControls.ndTextBox
    Friend WithEvents numero As nsControls.ndTextBox
    Friend WithEvents data As nsControls.ndTextBox
    Friend WithEvents id_Users__Meccanico As nsControls.ndTextBox
    Friend WithEvents id_Veicoli As nsControls.ndTextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDatiCliente As System.Windows.Forms.TextBox
    Friend WithEvents NdLabel11 As nsControls.ndLabel
    Friend WithEvents collaudo As nsControls.ndYesNo
    Friend WithEvents schede_articoli As nsControls.ndGrigliaMolti
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents descrizioneLavoro As nsControls.ndTextBox
    Friend WithEvents totaleMateriale As nsControls.ndTextBox
    Friend WithEvents totaleManodopera As nsControls.ndTextBox
    Friend WithEvents totaleImponibile As nsControls.ndTextBox
    Friend WithEvents totaleImposta As nsControls.ndTextBox
    Friend WithEvents totaleFattura As nsControls.ndTextBox
    Friend WithEvents consegna As nsControls.ndTextBox
    Friend WithEvents totaleEsente As nsControls.ndTextBox
    Friend WithEvents note As nsControls.ndTextBox
    Friend WithEvents txtDatiVeicolo As System.Windows.Forms.TextBox
    Friend WithEvents NdLabel1 As nsControls.ndLabel
    Friend WithEvents modNewVeicolo As ndModNew
    Friend WithEvents NdModNew2 As ndModNew
    Friend WithEvents richiesteCliente As nsControls.ndTextBox
    Friend WithEvents NdLabel2 As nsControls.ndLabel
    Friend WithEvents txtTotaleSconto As System.Windows.Forms.TextBox

End Class
