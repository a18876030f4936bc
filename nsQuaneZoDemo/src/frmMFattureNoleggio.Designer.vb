<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class frmMFattureNoleggio
    Inherits nsQuaneZoDemo.frmMFatture_Modello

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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.fatture_costiNoleggio = New nsControls.ndGrigliaMolti()
        Me.id_Contratti = New nsControls.ndTextBox()
        Me.lbl = New System.Windows.Forms.Label()
        Me.lnkDettaglioVociNoleggio = New System.Windows.Forms.LinkLabel()
        Me.lnkVociNoleggio = New System.Windows.Forms.LinkLabel()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lblGiorniNoleggio = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblKmEffettuati = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblCarburante = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblKm = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblDataOra = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblStazione = New System.Windows.Forms.Label()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.fatture_costiNoleggio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Size = New System.Drawing.Size(471, 122)
        '
        'totaleImponibile
        '
        Me.totaleImponibile.Location = New System.Drawing.Point(12, 546)
        '
        'totaleImposta
        '
        Me.totaleImposta.Location = New System.Drawing.Point(320, 546)
        '
        'totaleFattura
        '
        Me.totaleFattura.Location = New System.Drawing.Point(624, 546)
        '
        'totaleEsente
        '
        Me.totaleEsente.Location = New System.Drawing.Point(320, 520)
        '
        'note
        '
        Me.note.Location = New System.Drawing.Point(12, 457)
        '
        'speseIncasso
        '
        Me.speseIncasso.Location = New System.Drawing.Point(12, 520)
        '
        'lblTipoFattura
        '
        Me.lblTipoFattura.Size = New System.Drawing.Size(31, 20)
        Me.lblTipoFattura.Text = "/ A"
        '
        'arrotondamento
        '
        Me.arrotondamento.Location = New System.Drawing.Point(624, 520)
        '
        'txtDatiCliente
        '
        Me.txtDatiCliente.Size = New System.Drawing.Size(399, 69)
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.fatture_costiNoleggio)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 273)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(835, 172)
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Costi noleggio"
        '
        'fatture_costiNoleggio
        '
        Me.fatture_costiNoleggio.ColumnHeadersHeight = 17
        Me.fatture_costiNoleggio.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.fatture_costiNoleggio.DefaultCellStyle = DataGridViewCellStyle1
        Me.fatture_costiNoleggio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fatture_costiNoleggio.Location = New System.Drawing.Point(3, 16)
        Me.fatture_costiNoleggio.Name = "fatture_costiNoleggio"
        Me.fatture_costiNoleggio.ndNomeTabella = Nothing
        Me.fatture_costiNoleggio.Size = New System.Drawing.Size(829, 153)
        Me.fatture_costiNoleggio.TabIndex = 0
        '
        'id_Contratti
        '
        Me.id_Contratti.BackColor = System.Drawing.Color.Transparent
        Me.id_Contratti.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.id_Contratti.Location = New System.Drawing.Point(487, 12)
        Me.id_Contratti.Name = "id_Contratti"
        Me.id_Contratti.ndDigitazioneConsentita = False
        Me.id_Contratti.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_Contratti.ndLblText = "Contratto"
        Me.id_Contratti.ndLblWidth = 120
        Me.id_Contratti.ndSfoglia = True
        Me.id_Contratti.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.id_Contratti.Size = New System.Drawing.Size(179, 20)
        Me.id_Contratti.TabIndex = 3
        '
        'lbl
        '
        Me.lbl.AutoSize = True
        Me.lbl.Location = New System.Drawing.Point(10, 28)
        Me.lbl.Name = "lbl"
        Me.lbl.Size = New System.Drawing.Size(51, 13)
        Me.lbl.TabIndex = 20
        Me.lbl.Text = "Stazione:"
        '
        'lnkDettaglioVociNoleggio
        '
        Me.lnkDettaglioVociNoleggio.AutoSize = True
        Me.lnkDettaglioVociNoleggio.Location = New System.Drawing.Point(196, 257)
        Me.lnkDettaglioVociNoleggio.Name = "lnkDettaglioVociNoleggio"
        Me.lnkDettaglioVociNoleggio.Size = New System.Drawing.Size(167, 13)
        Me.lnkDettaglioVociNoleggio.TabIndex = 22
        Me.lnkDettaglioVociNoleggio.TabStop = True
        Me.lnkDettaglioVociNoleggio.Text = "Modifica dettaglio voci di noleggio"
        '
        'lnkVociNoleggio
        '
        Me.lnkVociNoleggio.AutoSize = True
        Me.lnkVociNoleggio.Location = New System.Drawing.Point(39, 257)
        Me.lnkVociNoleggio.Name = "lnkVociNoleggio"
        Me.lnkVociNoleggio.Size = New System.Drawing.Size(124, 13)
        Me.lnkVociNoleggio.TabIndex = 21
        Me.lnkVociNoleggio.TabStop = True
        Me.lnkVociNoleggio.Text = "Modifica voci di noleggio"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lblGiorniNoleggio)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.lblKmEffettuati)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.lblCarburante)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.lblKm)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.lblDataOra)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.lblStazione)
        Me.GroupBox4.Controls.Add(Me.lbl)
        Me.GroupBox4.Location = New System.Drawing.Point(489, 38)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(358, 122)
        Me.GroupBox4.TabIndex = 23
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Dati rientro"
        '
        'lblGiorniNoleggio
        '
        Me.lblGiorniNoleggio.AutoSize = True
        Me.lblGiorniNoleggio.Location = New System.Drawing.Point(220, 76)
        Me.lblGiorniNoleggio.Name = "lblGiorniNoleggio"
        Me.lblGiorniNoleggio.Size = New System.Drawing.Size(40, 13)
        Me.lblGiorniNoleggio.TabIndex = 31
        Me.lblGiorniNoleggio.Text = "Giorni: "
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(143, 76)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(83, 13)
        Me.Label9.TabIndex = 30
        Me.Label9.Text = "Giorni noleggio: "
        '
        'lblKmEffettuati
        '
        Me.lblKmEffettuati.AutoSize = True
        Me.lblKmEffettuati.Location = New System.Drawing.Point(77, 76)
        Me.lblKmEffettuati.Name = "lblKmEffettuati"
        Me.lblKmEffettuati.Size = New System.Drawing.Size(40, 13)
        Me.lblKmEffettuati.TabIndex = 29
        Me.lblKmEffettuati.Text = "Giorni: "
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(10, 76)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(69, 13)
        Me.Label11.TabIndex = 28
        Me.Label11.Text = "Km effettuati:"
        '
        'lblCarburante
        '
        Me.lblCarburante.AutoSize = True
        Me.lblCarburante.Location = New System.Drawing.Point(220, 52)
        Me.lblCarburante.Name = "lblCarburante"
        Me.lblCarburante.Size = New System.Drawing.Size(40, 13)
        Me.lblCarburante.TabIndex = 27
        Me.lblCarburante.Text = "Giorni: "
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(143, 52)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 13)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "Carburante:"
        '
        'lblKm
        '
        Me.lblKm.AutoSize = True
        Me.lblKm.Location = New System.Drawing.Point(77, 52)
        Me.lblKm.Name = "lblKm"
        Me.lblKm.Size = New System.Drawing.Size(40, 13)
        Me.lblKm.TabIndex = 25
        Me.lblKm.Text = "Giorni: "
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 52)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(25, 13)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "Km:"
        '
        'lblDataOra
        '
        Me.lblDataOra.AutoSize = True
        Me.lblDataOra.Location = New System.Drawing.Point(220, 28)
        Me.lblDataOra.Name = "lblDataOra"
        Me.lblDataOra.Size = New System.Drawing.Size(40, 13)
        Me.lblDataOra.TabIndex = 23
        Me.lblDataOra.Text = "Giorni: "
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(143, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(27, 13)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "Ora:"
        '
        'lblStazione
        '
        Me.lblStazione.AutoSize = True
        Me.lblStazione.Location = New System.Drawing.Point(77, 28)
        Me.lblStazione.Name = "lblStazione"
        Me.lblStazione.Size = New System.Drawing.Size(40, 13)
        Me.lblStazione.TabIndex = 21
        Me.lblStazione.Text = "Giorni: "
        '
        'frmMFattureNoleggio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(880, 637)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.lnkDettaglioVociNoleggio)
        Me.Controls.Add(Me.lnkVociNoleggio)
        Me.Controls.Add(Me.id_Contratti)
        Me.Controls.Add(Me.GroupBox3)
        Me.Name = "frmMFattureNoleggio"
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
        Me.Controls.SetChildIndex(Me.GroupBox3, 0)
        Me.Controls.SetChildIndex(Me.id_Contratti, 0)
        Me.Controls.SetChildIndex(Me.lnkVociNoleggio, 0)
        Me.Controls.SetChildIndex(Me.lnkDettaglioVociNoleggio, 0)
        Me.Controls.SetChildIndex(Me.GroupBox4, 0)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.fatture_costiNoleggio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents fatture_costiNoleggio As nsControls.ndGrigliaMolti
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents id_Contratti As nsControls.ndTextBox
    Friend WithEvents lbl As System.Windows.Forms.Label
    Friend WithEvents lnkDettaglioVociNoleggio As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkVociNoleggio As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lblStazione As System.Windows.Forms.Label
    Friend WithEvents lblGiorniNoleggio As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblKmEffettuati As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblCarburante As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblKm As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblDataOra As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label

End Class
