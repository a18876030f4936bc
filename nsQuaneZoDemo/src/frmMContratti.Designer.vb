<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMContratti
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
        Me.numero = New nsControls.ndTextBox()
        Me.data = New nsControls.ndTextBox()
        Me.chiuso = New nsControls.ndCheckBox()
        Me.dataChiusura = New nsControls.ndTextBox()
        Me.id_Prenotazioni = New nsControls.ndComboBox()
        Me.id_VeicoliNoleggio = New nsControls.ndComboBox()
        Me.km = New nsControls.ndTextBox()
        Me.dataOraUscita = New nsControls.ndTextBox()
        Me.id_StazioniNoleggio__Uscita = New nsControls.ndComboBox()
        Me.dataOraRientroPrevisto = New nsControls.ndTextBox()
        Me.id_StazioniNoleggio__RientroPrevisto = New nsControls.ndComboBox()
        Me.giorniNoleggio = New nsControls.ndTextBox()
        Me.id_Clienti__Conducente1 = New nsControls.ndTextBox()
        Me.id_Clienti__Conducente2 = New nsControls.ndTextBox()
        Me.id_Clienti__Fatturazione = New nsControls.ndTextBox()
        Me.id_Pagamenti = New nsControls.ndComboBox()
        Me.id_Pagamenti__Cauzione = New nsControls.ndComboBox()
        Me.importoCauzione = New nsControls.ndTextBox()
        Me.note = New nsControls.ndTextBox()
        Me.dataOraRientro = New nsControls.ndTextBox()
        Me.id_StazioniNoleggio__Rientro = New nsControls.ndComboBox()
        Me.kmRientro = New nsControls.ndTextBox()
        Me.kmEffettuati = New nsControls.ndTextBox()
        Me.carburanteRientro = New nsControls.ndTextBox()
        Me.noteChiusura = New nsControls.ndTextBox()
        Me.contratti_costi = New nsControls.ndGrigliaMolti()
        CType(Me.contratti_costi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'numero
        '
        Me.numero.BackColor = System.Drawing.Color.Transparent
        Me.numero.Location = New System.Drawing.Point(12, 12)
        Me.numero.Name = "numero"
        Me.numero.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.numero.ndLblText = "Numero"
        Me.numero.ndLblWidth = 140
        Me.numero.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.numero.Size = New System.Drawing.Size(400, 20)
        Me.numero.TabIndex = 0
        '
        'data
        '
        Me.data.BackColor = System.Drawing.Color.Transparent
        Me.data.Location = New System.Drawing.Point(12, 38)
        Me.data.Name = "data"
        Me.data.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.data.ndLblText = "Data"
        Me.data.ndLblWidth = 140
        Me.data.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.data.Size = New System.Drawing.Size(400, 20)
        Me.data.TabIndex = 1
        '
        'chiuso
        '
        Me.chiuso.BackColor = System.Drawing.Color.Transparent
        Me.chiuso.Location = New System.Drawing.Point(12, 64)
        Me.chiuso.Name = "chiuso"
        Me.chiuso.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.chiuso.ndLblText = "Chiuso"
        Me.chiuso.ndLblWidth = 140
        Me.chiuso.ndDigitazioneConsentita = False
        Me.chiuso.value = System.Windows.Forms.CheckState.Unchecked
        Me.chiuso.Size = New System.Drawing.Size(400, 20)
        Me.chiuso.TabIndex = 2
        '
        'dataChiusura
        '
        Me.dataChiusura.BackColor = System.Drawing.Color.Transparent
        Me.dataChiusura.Location = New System.Drawing.Point(12, 90)
        Me.dataChiusura.Name = "dataChiusura"
        Me.dataChiusura.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.dataChiusura.ndLblText = "Data chiusura"
        Me.dataChiusura.ndLblWidth = 140
        Me.dataChiusura.ndDigitazioneConsentita = False
        Me.dataChiusura.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.dataChiusura.Size = New System.Drawing.Size(400, 20)
        Me.dataChiusura.TabIndex = 3
        '
        'id_Prenotazioni
        '
        Me.id_Prenotazioni.BackColor = System.Drawing.Color.Transparent
        Me.id_Prenotazioni.Location = New System.Drawing.Point(12, 116)
        Me.id_Prenotazioni.Name = "id_Prenotazioni"
        Me.id_Prenotazioni.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_Prenotazioni.ndLblText = "Prenotazione"
        Me.id_Prenotazioni.ndLblWidth = 140
        Me.id_Prenotazioni.Size = New System.Drawing.Size(400, 21)
        Me.id_Prenotazioni.TabIndex = 4
        '
        'id_VeicoliNoleggio
        '
        Me.id_VeicoliNoleggio.BackColor = System.Drawing.Color.Transparent
        Me.id_VeicoliNoleggio.Location = New System.Drawing.Point(12, 143)
        Me.id_VeicoliNoleggio.Name = "id_VeicoliNoleggio"
        Me.id_VeicoliNoleggio.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_VeicoliNoleggio.ndLblText = "Veicolo"
        Me.id_VeicoliNoleggio.ndLblWidth = 140
        Me.id_VeicoliNoleggio.Size = New System.Drawing.Size(400, 21)
        Me.id_VeicoliNoleggio.TabIndex = 5
        '
        'km
        '
        Me.km.BackColor = System.Drawing.Color.Transparent
        Me.km.Location = New System.Drawing.Point(12, 170)
        Me.km.Name = "km"
        Me.km.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.km.ndLblText = "Km uscita"
        Me.km.ndLblWidth = 140
        Me.km.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.km.Size = New System.Drawing.Size(400, 20)
        Me.km.TabIndex = 6
        '
        'dataOraUscita
        '
        Me.dataOraUscita.BackColor = System.Drawing.Color.Transparent
        Me.dataOraUscita.Location = New System.Drawing.Point(12, 196)
        Me.dataOraUscita.Name = "dataOraUscita"
        Me.dataOraUscita.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.dataOraUscita.ndLblText = "Data e ora uscita"
        Me.dataOraUscita.ndLblWidth = 140
        Me.dataOraUscita.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.dataOraUscita.Size = New System.Drawing.Size(400, 20)
        Me.dataOraUscita.TabIndex = 7
        '
        'id_StazioniNoleggio__Uscita
        '
        Me.id_StazioniNoleggio__Uscita.BackColor = System.Drawing.Color.Transparent
        Me.id_StazioniNoleggio__Uscita.Location = New System.Drawing.Point(12, 222)
        Me.id_StazioniNoleggio__Uscita.Name = "id_StazioniNoleggio__Uscita"
        Me.id_StazioniNoleggio__Uscita.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_StazioniNoleggio__Uscita.ndLblText = "Stazione uscita"
        Me.id_StazioniNoleggio__Uscita.ndLblWidth = 140
        Me.id_StazioniNoleggio__Uscita.Size = New System.Drawing.Size(400, 21)
        Me.id_StazioniNoleggio__Uscita.TabIndex = 8
        '
        'dataOraRientroPrevisto
        '
        Me.dataOraRientroPrevisto.BackColor = System.Drawing.Color.Transparent
        Me.dataOraRientroPrevisto.Location = New System.Drawing.Point(12, 249)
        Me.dataOraRientroPrevisto.Name = "dataOraRientroPrevisto"
        Me.dataOraRientroPrevisto.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.dataOraRientroPrevisto.ndLblText = "Rientro previsto"
        Me.dataOraRientroPrevisto.ndLblWidth = 140
        Me.dataOraRientroPrevisto.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.dataOraRientroPrevisto.Size = New System.Drawing.Size(400, 20)
        Me.dataOraRientroPrevisto.TabIndex = 9
        '
        'id_StazioniNoleggio__RientroPrevisto
        '
        Me.id_StazioniNoleggio__RientroPrevisto.BackColor = System.Drawing.Color.Transparent
        Me.id_StazioniNoleggio__RientroPrevisto.Location = New System.Drawing.Point(12, 275)
        Me.id_StazioniNoleggio__RientroPrevisto.Name = "id_StazioniNoleggio__RientroPrevisto"
        Me.id_StazioniNoleggio__RientroPrevisto.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_StazioniNoleggio__RientroPrevisto.ndLblText = "Stazione rientro prev."
        Me.id_StazioniNoleggio__RientroPrevisto.ndLblWidth = 140
        Me.id_StazioniNoleggio__RientroPrevisto.Size = New System.Drawing.Size(400, 21)
        Me.id_StazioniNoleggio__RientroPrevisto.TabIndex = 10
        '
        'giorniNoleggio
        '
        Me.giorniNoleggio.BackColor = System.Drawing.Color.Transparent
        Me.giorniNoleggio.Location = New System.Drawing.Point(12, 302)
        Me.giorniNoleggio.Name = "giorniNoleggio"
        Me.giorniNoleggio.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.giorniNoleggio.ndLblText = "Giorni di noleggio"
        Me.giorniNoleggio.ndLblWidth = 140
        Me.giorniNoleggio.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.giorniNoleggio.Size = New System.Drawing.Size(400, 20)
        Me.giorniNoleggio.TabIndex = 11
        '
        'id_Clienti__Conducente1
        '
        Me.id_Clienti__Conducente1.BackColor = System.Drawing.Color.Transparent
        Me.id_Clienti__Conducente1.Location = New System.Drawing.Point(424, 12)
        Me.id_Clienti__Conducente1.Name = "id_Clienti__Conducente1"
        Me.id_Clienti__Conducente1.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_Clienti__Conducente1.ndLblText = "Conducente 1"
        Me.id_Clienti__Conducente1.ndLblWidth = 140
        Me.id_Clienti__Conducente1.ndSfoglia = True
        Me.id_Clienti__Conducente1.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.id_Clienti__Conducente1.Size = New System.Drawing.Size(400, 20)
        Me.id_Clienti__Conducente1.TabIndex = 12
        '
        'id_Clienti__Conducente2
        '
        Me.id_Clienti__Conducente2.BackColor = System.Drawing.Color.Transparent
        Me.id_Clienti__Conducente2.Location = New System.Drawing.Point(424, 38)
        Me.id_Clienti__Conducente2.Name = "id_Clienti__Conducente2"
        Me.id_Clienti__Conducente2.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_Clienti__Conducente2.ndLblText = "Conducente 2"
        Me.id_Clienti__Conducente2.ndLblWidth = 140
        Me.id_Clienti__Conducente2.ndSfoglia = True
        Me.id_Clienti__Conducente2.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.id_Clienti__Conducente2.Size = New System.Drawing.Size(400, 20)
        Me.id_Clienti__Conducente2.TabIndex = 13
        '
        'id_Clienti__Fatturazione
        '
        Me.id_Clienti__Fatturazione.BackColor = System.Drawing.Color.Transparent
        Me.id_Clienti__Fatturazione.Location = New System.Drawing.Point(424, 64)
        Me.id_Clienti__Fatturazione.Name = "id_Clienti__Fatturazione"
        Me.id_Clienti__Fatturazione.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_Clienti__Fatturazione.ndLblText = "Fatturare a"
        Me.id_Clienti__Fatturazione.ndLblWidth = 140
        Me.id_Clienti__Fatturazione.ndSfoglia = True
        Me.id_Clienti__Fatturazione.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.id_Clienti__Fatturazione.Size = New System.Drawing.Size(400, 20)
        Me.id_Clienti__Fatturazione.TabIndex = 14
        '
        'id_Pagamenti
        '
        Me.id_Pagamenti.BackColor = System.Drawing.Color.Transparent
        Me.id_Pagamenti.Location = New System.Drawing.Point(424, 90)
        Me.id_Pagamenti.Name = "id_Pagamenti"
        Me.id_Pagamenti.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_Pagamenti.ndLblText = "Pagamento"
        Me.id_Pagamenti.ndLblWidth = 140
        Me.id_Pagamenti.Size = New System.Drawing.Size(400, 21)
        Me.id_Pagamenti.TabIndex = 15
        '
        'id_Pagamenti__Cauzione
        '
        Me.id_Pagamenti__Cauzione.BackColor = System.Drawing.Color.Transparent
        Me.id_Pagamenti__Cauzione.Location = New System.Drawing.Point(424, 117)
        Me.id_Pagamenti__Cauzione.Name = "id_Pagamenti__Cauzione"
        Me.id_Pagamenti__Cauzione.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_Pagamenti__Cauzione.ndLblText = "Cauzione"
        Me.id_Pagamenti__Cauzione.ndLblWidth = 140
        Me.id_Pagamenti__Cauzione.Size = New System.Drawing.Size(400, 21)
        Me.id_Pagamenti__Cauzione.TabIndex = 16
        '
        'importoCauzione
        '
        Me.importoCauzione.BackColor = System.Drawing.Color.Transparent
        Me.importoCauzione.Location = New System.Drawing.Point(424, 144)
        Me.importoCauzione.Name = "importoCauzione"
        Me.importoCauzione.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.importoCauzione.ndLblText = "Importo cauzione"
        Me.importoCauzione.ndLblWidth = 140
        Me.importoCauzione.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.importoCauzione.Size = New System.Drawing.Size(400, 20)
        Me.importoCauzione.TabIndex = 17
        '
        'note
        '
        Me.note.BackColor = System.Drawing.Color.Transparent
        Me.note.Location = New System.Drawing.Point(424, 170)
        Me.note.Name = "note"
        Me.note.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.note.ndLblText = "Note"
        Me.note.ndLblWidth = 140
        Me.note.ndMultiLine = True
        Me.note.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.note.Size = New System.Drawing.Size(400, 60)
        Me.note.TabIndex = 18
        '
        'dataOraRientro
        '
        Me.dataOraRientro.BackColor = System.Drawing.Color.Transparent
        Me.dataOraRientro.Location = New System.Drawing.Point(836, 12)
        Me.dataOraRientro.Name = "dataOraRientro"
        Me.dataOraRientro.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.dataOraRientro.ndLblText = "Data e ora rientro"
        Me.dataOraRientro.ndLblWidth = 140
        Me.dataOraRientro.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.dataOraRientro.Size = New System.Drawing.Size(400, 20)
        Me.dataOraRientro.TabIndex = 19
        '
        'id_StazioniNoleggio__Rientro
        '
        Me.id_StazioniNoleggio__Rientro.BackColor = System.Drawing.Color.Transparent
        Me.id_StazioniNoleggio__Rientro.Location = New System.Drawing.Point(836, 38)
        Me.id_StazioniNoleggio__Rientro.Name = "id_StazioniNoleggio__Rientro"
        Me.id_StazioniNoleggio__Rientro.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_StazioniNoleggio__Rientro.ndLblText = "Stazione rientro"
        Me.id_StazioniNoleggio__Rientro.ndLblWidth = 140
        Me.id_StazioniNoleggio__Rientro.Size = New System.Drawing.Size(400, 21)
        Me.id_StazioniNoleggio__Rientro.TabIndex = 20
        '
        'kmRientro
        '
        Me.kmRientro.BackColor = System.Drawing.Color.Transparent
        Me.kmRientro.Location = New System.Drawing.Point(836, 65)
        Me.kmRientro.Name = "kmRientro"
        Me.kmRientro.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.kmRientro.ndLblText = "Km rientro"
        Me.kmRientro.ndLblWidth = 140
        Me.kmRientro.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.kmRientro.Size = New System.Drawing.Size(400, 20)
        Me.kmRientro.TabIndex = 21
        '
        'kmEffettuati
        '
        Me.kmEffettuati.BackColor = System.Drawing.Color.Transparent
        Me.kmEffettuati.Location = New System.Drawing.Point(836, 91)
        Me.kmEffettuati.Name = "kmEffettuati"
        Me.kmEffettuati.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.kmEffettuati.ndLblText = "Km effettuati"
        Me.kmEffettuati.ndLblWidth = 140
        Me.kmEffettuati.ndDigitazioneConsentita = False
        Me.kmEffettuati.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.kmEffettuati.Size = New System.Drawing.Size(400, 20)
        Me.kmEffettuati.TabIndex = 22
        '
        'carburanteRientro
        '
        Me.carburanteRientro.BackColor = System.Drawing.Color.Transparent
        Me.carburanteRientro.Location = New System.Drawing.Point(836, 117)
        Me.carburanteRientro.Name = "carburanteRientro"
        Me.carburanteRientro.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.carburanteRientro.ndLblText = "Carburante rientro"
        Me.carburanteRientro.ndLblWidth = 140
        Me.carburanteRientro.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.carburanteRientro.Size = New System.Drawing.Size(400, 20)
        Me.carburanteRientro.TabIndex = 23
        '
        'noteChiusura
        '
        Me.noteChiusura.BackColor = System.Drawing.Color.Transparent
        Me.noteChiusura.Location = New System.Drawing.Point(836, 143)
        Me.noteChiusura.Name = "noteChiusura"
        Me.noteChiusura.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.noteChiusura.ndLblText = "Note chiusura"
        Me.noteChiusura.ndLblWidth = 140
        Me.noteChiusura.ndMultiLine = True
        Me.noteChiusura.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.noteChiusura.Size = New System.Drawing.Size(400, 60)
        Me.noteChiusura.TabIndex = 24
        '
        'contratti_costi
        '
        Me.contratti_costi.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.contratti_costi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.contratti_costi.Location = New System.Drawing.Point(12, 334)
        Me.contratti_costi.Name = "contratti_costi"
        Me.contratti_costi.Size = New System.Drawing.Size(1224, 160)
        Me.contratti_costi.TabIndex = 25
        '
        'frmMContratti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1248, 561)
        Me.Controls.Add(Me.numero)
        Me.Controls.Add(Me.data)
        Me.Controls.Add(Me.chiuso)
        Me.Controls.Add(Me.dataChiusura)
        Me.Controls.Add(Me.id_Prenotazioni)
        Me.Controls.Add(Me.id_VeicoliNoleggio)
        Me.Controls.Add(Me.km)
        Me.Controls.Add(Me.dataOraUscita)
        Me.Controls.Add(Me.id_StazioniNoleggio__Uscita)
        Me.Controls.Add(Me.dataOraRientroPrevisto)
        Me.Controls.Add(Me.id_StazioniNoleggio__RientroPrevisto)
        Me.Controls.Add(Me.giorniNoleggio)
        Me.Controls.Add(Me.id_Clienti__Conducente1)
        Me.Controls.Add(Me.id_Clienti__Conducente2)
        Me.Controls.Add(Me.id_Clienti__Fatturazione)
        Me.Controls.Add(Me.id_Pagamenti)
        Me.Controls.Add(Me.id_Pagamenti__Cauzione)
        Me.Controls.Add(Me.importoCauzione)
        Me.Controls.Add(Me.note)
        Me.Controls.Add(Me.dataOraRientro)
        Me.Controls.Add(Me.id_StazioniNoleggio__Rientro)
        Me.Controls.Add(Me.kmRientro)
        Me.Controls.Add(Me.kmEffettuati)
        Me.Controls.Add(Me.carburanteRientro)
        Me.Controls.Add(Me.noteChiusura)
        Me.Controls.Add(Me.contratti_costi)
        Me.Name = "frmMContratti"
        Me.Text = "Contratto"
        Me.Controls.SetChildIndex(Me.numero, 0)
        Me.Controls.SetChildIndex(Me.data, 0)
        Me.Controls.SetChildIndex(Me.chiuso, 0)
        Me.Controls.SetChildIndex(Me.dataChiusura, 0)
        Me.Controls.SetChildIndex(Me.id_Prenotazioni, 0)
        Me.Controls.SetChildIndex(Me.id_VeicoliNoleggio, 0)
        Me.Controls.SetChildIndex(Me.km, 0)
        Me.Controls.SetChildIndex(Me.dataOraUscita, 0)
        Me.Controls.SetChildIndex(Me.id_StazioniNoleggio__Uscita, 0)
        Me.Controls.SetChildIndex(Me.dataOraRientroPrevisto, 0)
        Me.Controls.SetChildIndex(Me.id_StazioniNoleggio__RientroPrevisto, 0)
        Me.Controls.SetChildIndex(Me.giorniNoleggio, 0)
        Me.Controls.SetChildIndex(Me.id_Clienti__Conducente1, 0)
        Me.Controls.SetChildIndex(Me.id_Clienti__Conducente2, 0)
        Me.Controls.SetChildIndex(Me.id_Clienti__Fatturazione, 0)
        Me.Controls.SetChildIndex(Me.id_Pagamenti, 0)
        Me.Controls.SetChildIndex(Me.id_Pagamenti__Cauzione, 0)
        Me.Controls.SetChildIndex(Me.importoCauzione, 0)
        Me.Controls.SetChildIndex(Me.note, 0)
        Me.Controls.SetChildIndex(Me.dataOraRientro, 0)
        Me.Controls.SetChildIndex(Me.id_StazioniNoleggio__Rientro, 0)
        Me.Controls.SetChildIndex(Me.kmRientro, 0)
        Me.Controls.SetChildIndex(Me.kmEffettuati, 0)
        Me.Controls.SetChildIndex(Me.carburanteRientro, 0)
        Me.Controls.SetChildIndex(Me.noteChiusura, 0)
        Me.Controls.SetChildIndex(Me.contratti_costi, 0)
        CType(Me.contratti_costi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents numero As nsControls.ndTextBox
    Friend WithEvents data As nsControls.ndTextBox
    Friend WithEvents chiuso As nsControls.ndCheckBox
    Friend WithEvents dataChiusura As nsControls.ndTextBox
    Friend WithEvents id_Prenotazioni As nsControls.ndComboBox
    Friend WithEvents id_VeicoliNoleggio As nsControls.ndComboBox
    Friend WithEvents km As nsControls.ndTextBox
    Friend WithEvents dataOraUscita As nsControls.ndTextBox
    Friend WithEvents id_StazioniNoleggio__Uscita As nsControls.ndComboBox
    Friend WithEvents dataOraRientroPrevisto As nsControls.ndTextBox
    Friend WithEvents id_StazioniNoleggio__RientroPrevisto As nsControls.ndComboBox
    Friend WithEvents giorniNoleggio As nsControls.ndTextBox
    Friend WithEvents id_Clienti__Conducente1 As nsControls.ndTextBox
    Friend WithEvents id_Clienti__Conducente2 As nsControls.ndTextBox
    Friend WithEvents id_Clienti__Fatturazione As nsControls.ndTextBox
    Friend WithEvents id_Pagamenti As nsControls.ndComboBox
    Friend WithEvents id_Pagamenti__Cauzione As nsControls.ndComboBox
    Friend WithEvents importoCauzione As nsControls.ndTextBox
    Friend WithEvents note As nsControls.ndTextBox
    Friend WithEvents dataOraRientro As nsControls.ndTextBox
    Friend WithEvents id_StazioniNoleggio__Rientro As nsControls.ndComboBox
    Friend WithEvents kmRientro As nsControls.ndTextBox
    Friend WithEvents kmEffettuati As nsControls.ndTextBox
    Friend WithEvents carburanteRientro As nsControls.ndTextBox
    Friend WithEvents noteChiusura As nsControls.ndTextBox
    Friend WithEvents contratti_costi As nsControls.ndGrigliaMolti
End Class
