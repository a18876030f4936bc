<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMFattureDeposito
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
        Me.fatture_righe = New nsControls.ndGrigliaMolti()
        Me.id_Depositi = New nsControls.ndTextBox()
        Me.tipoFattura = New nsControls.ndComboBox()
        Me.GroupBox3.SuspendLayout()
        CType(Me.fatture_righe, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.GroupBox2.TabIndex = 5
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
        Me.GroupBox3.Controls.Add(Me.fatture_righe)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 260)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(835, 185)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Costi"
        '
        'fatture_righe
        '
        Me.fatture_righe.ColumnHeadersHeight = 17
        Me.fatture_righe.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.fatture_righe.DefaultCellStyle = DataGridViewCellStyle1
        Me.fatture_righe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fatture_righe.Location = New System.Drawing.Point(3, 16)
        Me.fatture_righe.Name = "fatture_righe"
        Me.fatture_righe.ndNomeTabella = Nothing
        Me.fatture_righe.Size = New System.Drawing.Size(829, 166)
        Me.fatture_righe.TabIndex = 0
        '
        'id_Depositi
        '
        Me.id_Depositi.BackColor = System.Drawing.Color.Transparent
        Me.id_Depositi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.id_Depositi.Location = New System.Drawing.Point(633, 13)
        Me.id_Depositi.Name = "id_Depositi"
        Me.id_Depositi.ndDigitazioneConsentita = False
        Me.id_Depositi.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_Depositi.ndLblText = "Deposito / soccorso"
        Me.id_Depositi.ndLblWidth = 140
        Me.id_Depositi.ndSfoglia = True
        Me.id_Depositi.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.id_Depositi.Size = New System.Drawing.Size(208, 20)
        Me.id_Depositi.TabIndex = 4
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
        'frmMFattureDeposito
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(880, 637)
        Me.Controls.Add(Me.tipoFattura)
        Me.Controls.Add(Me.id_Depositi)
        Me.Controls.Add(Me.GroupBox3)
        Me.Name = "frmMFattureDeposito"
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
        Me.Controls.SetChildIndex(Me.id_Depositi, 0)
        Me.Controls.SetChildIndex(Me.tipoFattura, 0)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.fatture_righe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents fatture_righe As nsControls.ndGrigliaMolti
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents id_Depositi As nsControls.ndTextBox
    Friend WithEvents tipoFattura As nsControls.ndComboBox
End Class
