<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMPrenotazioni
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
        Me.id_VeicoliNoleggio = New nsControls.ndComboBox()
        Me.dataOraUscita = New nsControls.ndTextBox()
        Me.id_StazioniNoleggio__Uscita = New nsControls.ndComboBox()
        Me.dataOraRientro = New nsControls.ndTextBox()
        Me.id_StazioniNoleggio__Rientro = New nsControls.ndComboBox()
        Me.id_Clienti__Conducente1 = New nsControls.ndTextBox()
        Me.id_Clienti__Conducente2 = New nsControls.ndTextBox()
        Me.id_Clienti__Fatturazione = New nsControls.ndTextBox()
        Me.id_Pagamenti__Cauzione = New nsControls.ndComboBox()
        Me.importoCauzione = New nsControls.ndTextBox()
        Me.note = New nsControls.ndTextBox()
        Me.prenotazioni_costi = New nsControls.ndGrigliaMolti()
        CType(Me.prenotazioni_costi, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.numero.Size = New System.Drawing.Size(430, 20)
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
        Me.data.Size = New System.Drawing.Size(430, 20)
        Me.data.TabIndex = 1
        '
        'chiuso
        '
        Me.chiuso.BackColor = System.Drawing.Color.Transparent
        Me.chiuso.Location = New System.Drawing.Point(12, 64)
        Me.chiuso.Name = "chiuso"
        Me.chiuso.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.chiuso.ndLblText = "Chiusa"
        Me.chiuso.ndLblWidth = 140
        Me.chiuso.ndDigitazioneConsentita = False
        Me.chiuso.value = System.Windows.Forms.CheckState.Unchecked
        Me.chiuso.Size = New System.Drawing.Size(430, 20)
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
        Me.dataChiusura.Size = New System.Drawing.Size(430, 20)
        Me.dataChiusura.TabIndex = 3
        '
        'id_VeicoliNoleggio
        '
        Me.id_VeicoliNoleggio.BackColor = System.Drawing.Color.Transparent
        Me.id_VeicoliNoleggio.Location = New System.Drawing.Point(12, 116)
        Me.id_VeicoliNoleggio.Name = "id_VeicoliNoleggio"
        Me.id_VeicoliNoleggio.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_VeicoliNoleggio.ndLblText = "Veicolo"
        Me.id_VeicoliNoleggio.ndLblWidth = 140
        Me.id_VeicoliNoleggio.Size = New System.Drawing.Size(430, 21)
        Me.id_VeicoliNoleggio.TabIndex = 4
        '
        'dataOraUscita
        '
        Me.dataOraUscita.BackColor = System.Drawing.Color.Transparent
        Me.dataOraUscita.Location = New System.Drawing.Point(12, 143)
        Me.dataOraUscita.Name = "dataOraUscita"
        Me.dataOraUscita.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.dataOraUscita.ndLblText = "Data e ora uscita"
        Me.dataOraUscita.ndLblWidth = 140
        Me.dataOraUscita.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.dataOraUscita.Size = New System.Drawing.Size(430, 20)
        Me.dataOraUscita.TabIndex = 5
        '
        'id_StazioniNoleggio__Uscita
        '
        Me.id_StazioniNoleggio__Uscita.BackColor = System.Drawing.Color.Transparent
        Me.id_StazioniNoleggio__Uscita.Location = New System.Drawing.Point(12, 169)
        Me.id_StazioniNoleggio__Uscita.Name = "id_StazioniNoleggio__Uscita"
        Me.id_StazioniNoleggio__Uscita.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_StazioniNoleggio__Uscita.ndLblText = "Stazione uscita"
        Me.id_StazioniNoleggio__Uscita.ndLblWidth = 140
        Me.id_StazioniNoleggio__Uscita.Size = New System.Drawing.Size(430, 21)
        Me.id_StazioniNoleggio__Uscita.TabIndex = 6
        '
        'dataOraRientro
        '
        Me.dataOraRientro.BackColor = System.Drawing.Color.Transparent
        Me.dataOraRientro.Location = New System.Drawing.Point(12, 196)
        Me.dataOraRientro.Name = "dataOraRientro"
        Me.dataOraRientro.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.dataOraRientro.ndLblText = "Data e ora rientro"
        Me.dataOraRientro.ndLblWidth = 140
        Me.dataOraRientro.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.dataOraRientro.Size = New System.Drawing.Size(430, 20)
        Me.dataOraRientro.TabIndex = 7
        '
        'id_StazioniNoleggio__Rientro
        '
        Me.id_StazioniNoleggio__Rientro.BackColor = System.Drawing.Color.Transparent
        Me.id_StazioniNoleggio__Rientro.Location = New System.Drawing.Point(12, 222)
        Me.id_StazioniNoleggio__Rientro.Name = "id_StazioniNoleggio__Rientro"
        Me.id_StazioniNoleggio__Rientro.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_StazioniNoleggio__Rientro.ndLblText = "Stazione rientro"
        Me.id_StazioniNoleggio__Rientro.ndLblWidth = 140
        Me.id_StazioniNoleggio__Rientro.Size = New System.Drawing.Size(430, 21)
        Me.id_StazioniNoleggio__Rientro.TabIndex = 8
        '
        'id_Clienti__Conducente1
        '
        Me.id_Clienti__Conducente1.BackColor = System.Drawing.Color.Transparent
        Me.id_Clienti__Conducente1.Location = New System.Drawing.Point(454, 12)
        Me.id_Clienti__Conducente1.Name = "id_Clienti__Conducente1"
        Me.id_Clienti__Conducente1.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_Clienti__Conducente1.ndLblText = "Conducente 1"
        Me.id_Clienti__Conducente1.ndLblWidth = 140
        Me.id_Clienti__Conducente1.ndSfoglia = True
        Me.id_Clienti__Conducente1.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.id_Clienti__Conducente1.Size = New System.Drawing.Size(430, 20)
        Me.id_Clienti__Conducente1.TabIndex = 9
        '
        'id_Clienti__Conducente2
        '
        Me.id_Clienti__Conducente2.BackColor = System.Drawing.Color.Transparent
        Me.id_Clienti__Conducente2.Location = New System.Drawing.Point(454, 38)
        Me.id_Clienti__Conducente2.Name = "id_Clienti__Conducente2"
        Me.id_Clienti__Conducente2.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_Clienti__Conducente2.ndLblText = "Conducente 2"
        Me.id_Clienti__Conducente2.ndLblWidth = 140
        Me.id_Clienti__Conducente2.ndSfoglia = True
        Me.id_Clienti__Conducente2.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.id_Clienti__Conducente2.Size = New System.Drawing.Size(430, 20)
        Me.id_Clienti__Conducente2.TabIndex = 10
        '
        'id_Clienti__Fatturazione
        '
        Me.id_Clienti__Fatturazione.BackColor = System.Drawing.Color.Transparent
        Me.id_Clienti__Fatturazione.Location = New System.Drawing.Point(454, 64)
        Me.id_Clienti__Fatturazione.Name = "id_Clienti__Fatturazione"
        Me.id_Clienti__Fatturazione.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_Clienti__Fatturazione.ndLblText = "Fatturare a"
        Me.id_Clienti__Fatturazione.ndLblWidth = 140
        Me.id_Clienti__Fatturazione.ndSfoglia = True
        Me.id_Clienti__Fatturazione.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.id_Clienti__Fatturazione.Size = New System.Drawing.Size(430, 20)
        Me.id_Clienti__Fatturazione.TabIndex = 11
        '
        'id_Pagamenti__Cauzione
        '
        Me.id_Pagamenti__Cauzione.BackColor = System.Drawing.Color.Transparent
        Me.id_Pagamenti__Cauzione.Location = New System.Drawing.Point(454, 90)
        Me.id_Pagamenti__Cauzione.Name = "id_Pagamenti__Cauzione"
        Me.id_Pagamenti__Cauzione.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_Pagamenti__Cauzione.ndLblText = "Cauzione"
        Me.id_Pagamenti__Cauzione.ndLblWidth = 140
        Me.id_Pagamenti__Cauzione.Size = New System.Drawing.Size(430, 21)
        Me.id_Pagamenti__Cauzione.TabIndex = 12
        '
        'importoCauzione
        '
        Me.importoCauzione.BackColor = System.Drawing.Color.Transparent
        Me.importoCauzione.Location = New System.Drawing.Point(454, 117)
        Me.importoCauzione.Name = "importoCauzione"
        Me.importoCauzione.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.importoCauzione.ndLblText = "Importo cauzione"
        Me.importoCauzione.ndLblWidth = 140
        Me.importoCauzione.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.importoCauzione.Size = New System.Drawing.Size(430, 20)
        Me.importoCauzione.TabIndex = 13
        '
        'note
        '
        Me.note.BackColor = System.Drawing.Color.Transparent
        Me.note.Location = New System.Drawing.Point(454, 143)
        Me.note.Name = "note"
        Me.note.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.note.ndLblText = "Note"
        Me.note.ndLblWidth = 140
        Me.note.ndMultiLine = True
        Me.note.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.note.Size = New System.Drawing.Size(430, 60)
        Me.note.TabIndex = 14
        '
        'prenotazioni_costi
        '
        Me.prenotazioni_costi.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.prenotazioni_costi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.prenotazioni_costi.Location = New System.Drawing.Point(12, 255)
        Me.prenotazioni_costi.Name = "prenotazioni_costi"
        Me.prenotazioni_costi.Size = New System.Drawing.Size(872, 160)
        Me.prenotazioni_costi.TabIndex = 15
        '
        'frmMPrenotazioni
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(896, 482)
        Me.Controls.Add(Me.numero)
        Me.Controls.Add(Me.data)
        Me.Controls.Add(Me.chiuso)
        Me.Controls.Add(Me.dataChiusura)
        Me.Controls.Add(Me.id_VeicoliNoleggio)
        Me.Controls.Add(Me.dataOraUscita)
        Me.Controls.Add(Me.id_StazioniNoleggio__Uscita)
        Me.Controls.Add(Me.dataOraRientro)
        Me.Controls.Add(Me.id_StazioniNoleggio__Rientro)
        Me.Controls.Add(Me.id_Clienti__Conducente1)
        Me.Controls.Add(Me.id_Clienti__Conducente2)
        Me.Controls.Add(Me.id_Clienti__Fatturazione)
        Me.Controls.Add(Me.id_Pagamenti__Cauzione)
        Me.Controls.Add(Me.importoCauzione)
        Me.Controls.Add(Me.note)
        Me.Controls.Add(Me.prenotazioni_costi)
        Me.Name = "frmMPrenotazioni"
        Me.Text = "Prenotazione"
        Me.Controls.SetChildIndex(Me.numero, 0)
        Me.Controls.SetChildIndex(Me.data, 0)
        Me.Controls.SetChildIndex(Me.chiuso, 0)
        Me.Controls.SetChildIndex(Me.dataChiusura, 0)
        Me.Controls.SetChildIndex(Me.id_VeicoliNoleggio, 0)
        Me.Controls.SetChildIndex(Me.dataOraUscita, 0)
        Me.Controls.SetChildIndex(Me.id_StazioniNoleggio__Uscita, 0)
        Me.Controls.SetChildIndex(Me.dataOraRientro, 0)
        Me.Controls.SetChildIndex(Me.id_StazioniNoleggio__Rientro, 0)
        Me.Controls.SetChildIndex(Me.id_Clienti__Conducente1, 0)
        Me.Controls.SetChildIndex(Me.id_Clienti__Conducente2, 0)
        Me.Controls.SetChildIndex(Me.id_Clienti__Fatturazione, 0)
        Me.Controls.SetChildIndex(Me.id_Pagamenti__Cauzione, 0)
        Me.Controls.SetChildIndex(Me.importoCauzione, 0)
        Me.Controls.SetChildIndex(Me.note, 0)
        Me.Controls.SetChildIndex(Me.prenotazioni_costi, 0)
        CType(Me.prenotazioni_costi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents numero As nsControls.ndTextBox
    Friend WithEvents data As nsControls.ndTextBox
    Friend WithEvents chiuso As nsControls.ndCheckBox
    Friend WithEvents dataChiusura As nsControls.ndTextBox
    Friend WithEvents id_VeicoliNoleggio As nsControls.ndComboBox
    Friend WithEvents dataOraUscita As nsControls.ndTextBox
    Friend WithEvents id_StazioniNoleggio__Uscita As nsControls.ndComboBox
    Friend WithEvents dataOraRientro As nsControls.ndTextBox
    Friend WithEvents id_StazioniNoleggio__Rientro As nsControls.ndComboBox
    Friend WithEvents id_Clienti__Conducente1 As nsControls.ndTextBox
    Friend WithEvents id_Clienti__Conducente2 As nsControls.ndTextBox
    Friend WithEvents id_Clienti__Fatturazione As nsControls.ndTextBox
    Friend WithEvents id_Pagamenti__Cauzione As nsControls.ndComboBox
    Friend WithEvents importoCauzione As nsControls.ndTextBox
    Friend WithEvents note As nsControls.ndTextBox
    Friend WithEvents prenotazioni_costi As nsControls.ndGrigliaMolti
End Class
