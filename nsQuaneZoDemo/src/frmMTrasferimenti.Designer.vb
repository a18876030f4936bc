<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMTrasferimenti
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
        Me.km = New nsControls.ndTextBox()
        Me.id_Clienti__Conducente = New nsControls.ndTextBox()
        Me.dataOraUscita = New nsControls.ndTextBox()
        Me.id_StazioniNoleggio__Uscita = New nsControls.ndComboBox()
        Me.dataOraRientroPrevisto = New nsControls.ndTextBox()
        Me.id_StazioniNoleggio__RientroPrevisto = New nsControls.ndComboBox()
        Me.dataOraRientro = New nsControls.ndTextBox()
        Me.id_StazioniNoleggio__Rientro = New nsControls.ndComboBox()
        Me.kmRientro = New nsControls.ndTextBox()
        Me.note = New nsControls.ndTextBox()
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
        Me.chiuso.ndLblText = "Chiuso"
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
        'km
        '
        Me.km.BackColor = System.Drawing.Color.Transparent
        Me.km.Location = New System.Drawing.Point(12, 143)
        Me.km.Name = "km"
        Me.km.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.km.ndLblText = "Km uscita"
        Me.km.ndLblWidth = 140
        Me.km.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.km.Size = New System.Drawing.Size(430, 20)
        Me.km.TabIndex = 5
        '
        'id_Clienti__Conducente
        '
        Me.id_Clienti__Conducente.BackColor = System.Drawing.Color.Transparent
        Me.id_Clienti__Conducente.Location = New System.Drawing.Point(12, 169)
        Me.id_Clienti__Conducente.Name = "id_Clienti__Conducente"
        Me.id_Clienti__Conducente.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_Clienti__Conducente.ndLblText = "Conducente"
        Me.id_Clienti__Conducente.ndLblWidth = 140
        Me.id_Clienti__Conducente.ndSfoglia = True
        Me.id_Clienti__Conducente.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.id_Clienti__Conducente.Size = New System.Drawing.Size(430, 20)
        Me.id_Clienti__Conducente.TabIndex = 6
        '
        'dataOraUscita
        '
        Me.dataOraUscita.BackColor = System.Drawing.Color.Transparent
        Me.dataOraUscita.Location = New System.Drawing.Point(454, 12)
        Me.dataOraUscita.Name = "dataOraUscita"
        Me.dataOraUscita.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.dataOraUscita.ndLblText = "Data e ora uscita"
        Me.dataOraUscita.ndLblWidth = 140
        Me.dataOraUscita.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.dataOraUscita.Size = New System.Drawing.Size(430, 20)
        Me.dataOraUscita.TabIndex = 7
        '
        'id_StazioniNoleggio__Uscita
        '
        Me.id_StazioniNoleggio__Uscita.BackColor = System.Drawing.Color.Transparent
        Me.id_StazioniNoleggio__Uscita.Location = New System.Drawing.Point(454, 38)
        Me.id_StazioniNoleggio__Uscita.Name = "id_StazioniNoleggio__Uscita"
        Me.id_StazioniNoleggio__Uscita.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_StazioniNoleggio__Uscita.ndLblText = "Stazione uscita"
        Me.id_StazioniNoleggio__Uscita.ndLblWidth = 140
        Me.id_StazioniNoleggio__Uscita.Size = New System.Drawing.Size(430, 21)
        Me.id_StazioniNoleggio__Uscita.TabIndex = 8
        '
        'dataOraRientroPrevisto
        '
        Me.dataOraRientroPrevisto.BackColor = System.Drawing.Color.Transparent
        Me.dataOraRientroPrevisto.Location = New System.Drawing.Point(454, 65)
        Me.dataOraRientroPrevisto.Name = "dataOraRientroPrevisto"
        Me.dataOraRientroPrevisto.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.dataOraRientroPrevisto.ndLblText = "Rientro previsto"
        Me.dataOraRientroPrevisto.ndLblWidth = 140
        Me.dataOraRientroPrevisto.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.dataOraRientroPrevisto.Size = New System.Drawing.Size(430, 20)
        Me.dataOraRientroPrevisto.TabIndex = 9
        '
        'id_StazioniNoleggio__RientroPrevisto
        '
        Me.id_StazioniNoleggio__RientroPrevisto.BackColor = System.Drawing.Color.Transparent
        Me.id_StazioniNoleggio__RientroPrevisto.Location = New System.Drawing.Point(454, 91)
        Me.id_StazioniNoleggio__RientroPrevisto.Name = "id_StazioniNoleggio__RientroPrevisto"
        Me.id_StazioniNoleggio__RientroPrevisto.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_StazioniNoleggio__RientroPrevisto.ndLblText = "Stazione rientro prev."
        Me.id_StazioniNoleggio__RientroPrevisto.ndLblWidth = 140
        Me.id_StazioniNoleggio__RientroPrevisto.Size = New System.Drawing.Size(430, 21)
        Me.id_StazioniNoleggio__RientroPrevisto.TabIndex = 10
        '
        'dataOraRientro
        '
        Me.dataOraRientro.BackColor = System.Drawing.Color.Transparent
        Me.dataOraRientro.Location = New System.Drawing.Point(454, 118)
        Me.dataOraRientro.Name = "dataOraRientro"
        Me.dataOraRientro.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.dataOraRientro.ndLblText = "Data e ora rientro"
        Me.dataOraRientro.ndLblWidth = 140
        Me.dataOraRientro.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.dataOraRientro.Size = New System.Drawing.Size(430, 20)
        Me.dataOraRientro.TabIndex = 11
        '
        'id_StazioniNoleggio__Rientro
        '
        Me.id_StazioniNoleggio__Rientro.BackColor = System.Drawing.Color.Transparent
        Me.id_StazioniNoleggio__Rientro.Location = New System.Drawing.Point(454, 144)
        Me.id_StazioniNoleggio__Rientro.Name = "id_StazioniNoleggio__Rientro"
        Me.id_StazioniNoleggio__Rientro.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_StazioniNoleggio__Rientro.ndLblText = "Stazione rientro"
        Me.id_StazioniNoleggio__Rientro.ndLblWidth = 140
        Me.id_StazioniNoleggio__Rientro.Size = New System.Drawing.Size(430, 21)
        Me.id_StazioniNoleggio__Rientro.TabIndex = 12
        '
        'kmRientro
        '
        Me.kmRientro.BackColor = System.Drawing.Color.Transparent
        Me.kmRientro.Location = New System.Drawing.Point(454, 171)
        Me.kmRientro.Name = "kmRientro"
        Me.kmRientro.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.kmRientro.ndLblText = "Km rientro"
        Me.kmRientro.ndLblWidth = 140
        Me.kmRientro.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.kmRientro.Size = New System.Drawing.Size(430, 20)
        Me.kmRientro.TabIndex = 13
        '
        'note
        '
        Me.note.BackColor = System.Drawing.Color.Transparent
        Me.note.Location = New System.Drawing.Point(454, 197)
        Me.note.Name = "note"
        Me.note.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.note.ndLblText = "Note"
        Me.note.ndLblWidth = 140
        Me.note.ndMultiLine = True
        Me.note.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.note.Size = New System.Drawing.Size(430, 60)
        Me.note.TabIndex = 14
        '
        'frmMTrasferimenti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(896, 324)
        Me.Controls.Add(Me.numero)
        Me.Controls.Add(Me.data)
        Me.Controls.Add(Me.chiuso)
        Me.Controls.Add(Me.dataChiusura)
        Me.Controls.Add(Me.id_VeicoliNoleggio)
        Me.Controls.Add(Me.km)
        Me.Controls.Add(Me.id_Clienti__Conducente)
        Me.Controls.Add(Me.dataOraUscita)
        Me.Controls.Add(Me.id_StazioniNoleggio__Uscita)
        Me.Controls.Add(Me.dataOraRientroPrevisto)
        Me.Controls.Add(Me.id_StazioniNoleggio__RientroPrevisto)
        Me.Controls.Add(Me.dataOraRientro)
        Me.Controls.Add(Me.id_StazioniNoleggio__Rientro)
        Me.Controls.Add(Me.kmRientro)
        Me.Controls.Add(Me.note)
        Me.Name = "frmMTrasferimenti"
        Me.Text = "Trasferimento"
        Me.Controls.SetChildIndex(Me.numero, 0)
        Me.Controls.SetChildIndex(Me.data, 0)
        Me.Controls.SetChildIndex(Me.chiuso, 0)
        Me.Controls.SetChildIndex(Me.dataChiusura, 0)
        Me.Controls.SetChildIndex(Me.id_VeicoliNoleggio, 0)
        Me.Controls.SetChildIndex(Me.km, 0)
        Me.Controls.SetChildIndex(Me.id_Clienti__Conducente, 0)
        Me.Controls.SetChildIndex(Me.dataOraUscita, 0)
        Me.Controls.SetChildIndex(Me.id_StazioniNoleggio__Uscita, 0)
        Me.Controls.SetChildIndex(Me.dataOraRientroPrevisto, 0)
        Me.Controls.SetChildIndex(Me.id_StazioniNoleggio__RientroPrevisto, 0)
        Me.Controls.SetChildIndex(Me.dataOraRientro, 0)
        Me.Controls.SetChildIndex(Me.id_StazioniNoleggio__Rientro, 0)
        Me.Controls.SetChildIndex(Me.kmRientro, 0)
        Me.Controls.SetChildIndex(Me.note, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents numero As nsControls.ndTextBox
    Friend WithEvents data As nsControls.ndTextBox
    Friend WithEvents chiuso As nsControls.ndCheckBox
    Friend WithEvents dataChiusura As nsControls.ndTextBox
    Friend WithEvents id_VeicoliNoleggio As nsControls.ndComboBox
    Friend WithEvents km As nsControls.ndTextBox
    Friend WithEvents id_Clienti__Conducente As nsControls.ndTextBox
    Friend WithEvents dataOraUscita As nsControls.ndTextBox
    Friend WithEvents id_StazioniNoleggio__Uscita As nsControls.ndComboBox
    Friend WithEvents dataOraRientroPrevisto As nsControls.ndTextBox
    Friend WithEvents id_StazioniNoleggio__RientroPrevisto As nsControls.ndComboBox
    Friend WithEvents dataOraRientro As nsControls.ndTextBox
    Friend WithEvents id_StazioniNoleggio__Rientro As nsControls.ndComboBox
    Friend WithEvents kmRientro As nsControls.ndTextBox
    Friend WithEvents note As nsControls.ndTextBox
End Class
