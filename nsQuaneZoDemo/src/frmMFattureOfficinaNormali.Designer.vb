<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMFattureOfficinaNormali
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
        Me.fatture_articoli = New nsControls.ndGrigliaMolti()
        Me.id_Schede = New nsControls.ndTextBox()
        Me.tipoFattura = New nsControls.ndComboBox()
        Me.id_Veicoli = New nsControls.ndTextBox()
        Me.GroupBox3.SuspendLayout()
        CType(Me.fatture_articoli, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.TabIndex = 6
        '
        'data
        '
        Me.data.Location = New System.Drawing.Point(386, 13)
        Me.data.TabIndex = 3
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.id_Veicoli)
        Me.GroupBox2.TabIndex = 5
        '
        'id_Veicoli
        '
        Me.id_Veicoli.BackColor = System.Drawing.Color.Transparent
        Me.id_Veicoli.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.id_Veicoli.Location = New System.Drawing.Point(480, 19)
        Me.id_Veicoli.Name = "id_Veicoli"
        Me.id_Veicoli.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_Veicoli.ndLblText = "Veicolo"
        Me.id_Veicoli.ndLblWidth = 60
        Me.id_Veicoli.ndSfoglia = True
        Me.id_Veicoli.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.id_Veicoli.Size = New System.Drawing.Size(348, 20)
        Me.id_Veicoli.TabIndex = 7
        '
        'totaleImponibile
        '
        Me.totaleImponibile.Location = New System.Drawing.Point(12, 546)
        Me.totaleImponibile.TabIndex = 12
        '
        'totaleImposta
        '
        Me.totaleImposta.Location = New System.Drawing.Point(320, 546)
        Me.totaleImposta.TabIndex = 13
        '
        'totaleFattura
        '
        Me.totaleFattura.Location = New System.Drawing.Point(624, 546)
        Me.totaleFattura.TabIndex = 14
        '
        'totaleEsente
        '
        Me.totaleEsente.Location = New System.Drawing.Point(320, 520)
        Me.totaleEsente.TabIndex = 10
        '
        'note
        '
        Me.note.Location = New System.Drawing.Point(12, 457)
        Me.note.TabIndex = 8
        '
        'speseIncasso
        '
        Me.speseIncasso.Location = New System.Drawing.Point(12, 520)
        Me.speseIncasso.TabIndex = 9
        '
        'lblTipoFattura
        '
        Me.lblTipoFattura.Size = New System.Drawing.Size(31, 20)
        Me.lblTipoFattura.Text = "/ A"
        '
        'arrotondamento
        '
        Me.arrotondamento.Location = New System.Drawing.Point(624, 520)
        Me.arrotondamento.TabIndex = 11
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.fatture_articoli)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 260)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(835, 185)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Parti di ricambio e accessori"
        '
        'fatture_articoli
        '
        Me.fatture_articoli.ColumnHeadersHeight = 17
        Me.fatture_articoli.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.fatture_articoli.DefaultCellStyle = DataGridViewCellStyle1
        Me.fatture_articoli.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fatture_articoli.Location = New System.Drawing.Point(3, 16)
        Me.fatture_articoli.Name = "fatture_articoli"
        Me.fatture_articoli.ndNomeTabella = Nothing
        Me.fatture_articoli.Size = New System.Drawing.Size(829, 166)
        Me.fatture_articoli.TabIndex = 0
        '
        'id_Schede
        '
        Me.id_Schede.BackColor = System.Drawing.Color.Transparent
        Me.id_Schede.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.id_Schede.Location = New System.Drawing.Point(633, 13)
        Me.id_Schede.Name = "id_Schede"
        Me.id_Schede.ndDigitazioneConsentita = False
        Me.id_Schede.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_Schede.ndLblText = "Scheda"
        Me.id_Schede.ndLblWidth = 60
        Me.id_Schede.ndSfoglia = True
        Me.id_Schede.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.id_Schede.Size = New System.Drawing.Size(208, 20)
        Me.id_Schede.TabIndex = 4
        '
        'tipoFattura
        '
        Me.tipoFattura.BackColor = System.Drawing.Color.Transparent
        Me.tipoFattura.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tipoFattura.Location = New System.Drawing.Point(181, 13)
        Me.tipoFattura.Name = "tipoFattura"
        Me.tipoFattura.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.tipoFattura.ndLblText = "Linea fatt."
        Me.tipoFattura.ndLblWidth = 80
        Me.tipoFattura.Size = New System.Drawing.Size(148, 21)
        Me.tipoFattura.TabIndex = 2
        '
        'frmMFattureOfficinaNormali
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(880, 637)
        Me.Controls.Add(Me.tipoFattura)
        Me.Controls.Add(Me.id_Schede)
        Me.Controls.Add(Me.GroupBox3)
        Me.Name = "frmMFattureOfficinaNormali"
        Me.Text = "Fattura officina"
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
        Me.Controls.SetChildIndex(Me.id_Schede, 0)
        Me.Controls.SetChildIndex(Me.tipoFattura, 0)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.fatture_articoli, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents fatture_articoli As nsControls.ndGrigliaMolti
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents id_Schede As nsControls.ndTextBox
    Friend WithEvents tipoFattura As nsControls.ndComboBox
    Friend WithEvents id_Veicoli As nsControls.ndTextBox
End Class
