<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMFatturePagamenti_Modello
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
        Me.numero = New nsControls.ndTextBox
        Me.data = New nsControls.ndTextBox
        Me.totaleFattura = New nsControls.ndTextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.id_Pagamenti = New nsControls.ndComboBox
        Me.scadenza = New nsControls.ndTextBox
        Me.pagAcconto1 = New nsControls.ndTextBox
        Me.pagDataAcconto1 = New nsControls.ndTextBox
        Me.pagModAcconto1 = New nsControls.ndComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.pagNoteAcconto1 = New nsControls.ndTextBox
        Me.nome = New nsControls.ndTextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.pagNoteSaldo = New nsControls.ndTextBox
        Me.pagModSaldo = New nsControls.ndComboBox
        Me.pagDataSaldo = New nsControls.ndTextBox
        Me.pagSaldo = New nsControls.ndTextBox
        Me.NdLabel1 = New nsControls.ndLabel
        Me.txtRimanente = New System.Windows.Forms.TextBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'numero
        '
        Me.numero.BackColor = System.Drawing.Color.Transparent
        Me.numero.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numero.Location = New System.Drawing.Point(15, 19)
        Me.numero.Name = "numero"
        Me.numero.ndDigitazioneConsentita = False
        Me.numero.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.numero.ndLblText = "Numero"
        Me.numero.ndLblWidth = 120
        Me.numero.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numero.Size = New System.Drawing.Size(226, 20)
        Me.numero.TabIndex = 0
        Me.numero.TabStop = False
        '
        'data
        '
        Me.data.BackColor = System.Drawing.Color.Transparent
        Me.data.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.data.Location = New System.Drawing.Point(369, 19)
        Me.data.Name = "data"
        Me.data.ndDigitazioneConsentita = False
        Me.data.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.data.ndLblText = "Data"
        Me.data.ndLblWidth = 70
        Me.data.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.data.Size = New System.Drawing.Size(187, 20)
        Me.data.TabIndex = 1
        Me.data.TabStop = False
        '
        'totaleFattura
        '
        Me.totaleFattura.BackColor = System.Drawing.Color.Transparent
        Me.totaleFattura.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.totaleFattura.Location = New System.Drawing.Point(15, 102)
        Me.totaleFattura.Name = "totaleFattura"
        Me.totaleFattura.ndDigitazioneConsentita = False
        Me.totaleFattura.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.totaleFattura.ndLblText = "Totale fattura"
        Me.totaleFattura.ndLblWidth = 120
        Me.totaleFattura.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.totaleFattura.Size = New System.Drawing.Size(337, 20)
        Me.totaleFattura.TabIndex = 8
        Me.totaleFattura.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(247, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 20)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "/ E"
        '
        'id_Pagamenti
        '
        Me.id_Pagamenti.BackColor = System.Drawing.Color.Transparent
        Me.id_Pagamenti.Location = New System.Drawing.Point(15, 75)
        Me.id_Pagamenti.Name = "id_Pagamenti"
        Me.id_Pagamenti.ndDigitazioneConsentita = False
        Me.id_Pagamenti.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_Pagamenti.ndLblText = "Pagamento"
        Me.id_Pagamenti.ndLblWidth = 120
        Me.id_Pagamenti.Size = New System.Drawing.Size(337, 21)
        Me.id_Pagamenti.TabIndex = 4
        Me.id_Pagamenti.TabStop = False
        '
        'scadenza
        '
        Me.scadenza.BackColor = System.Drawing.Color.Transparent
        Me.scadenza.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.scadenza.Location = New System.Drawing.Point(369, 75)
        Me.scadenza.Name = "scadenza"
        Me.scadenza.ndDigitazioneConsentita = False
        Me.scadenza.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.scadenza.ndLblText = "Scadenza"
        Me.scadenza.ndLblWidth = 70
        Me.scadenza.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.scadenza.Size = New System.Drawing.Size(187, 20)
        Me.scadenza.TabIndex = 5
        Me.scadenza.TabStop = False
        '
        'pagAcconto1
        '
        Me.pagAcconto1.BackColor = System.Drawing.Color.Transparent
        Me.pagAcconto1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pagAcconto1.Location = New System.Drawing.Point(15, 18)
        Me.pagAcconto1.Name = "pagAcconto1"
        Me.pagAcconto1.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.pagAcconto1.ndLblText = "Importo"
        Me.pagAcconto1.ndLblWidth = 70
        Me.pagAcconto1.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.pagAcconto1.Size = New System.Drawing.Size(170, 20)
        Me.pagAcconto1.TabIndex = 0
        '
        'pagDataAcconto1
        '
        Me.pagDataAcconto1.BackColor = System.Drawing.Color.Transparent
        Me.pagDataAcconto1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pagDataAcconto1.Location = New System.Drawing.Point(269, 17)
        Me.pagDataAcconto1.Name = "pagDataAcconto1"
        Me.pagDataAcconto1.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.pagDataAcconto1.ndLblText = "Data"
        Me.pagDataAcconto1.ndLblWidth = 70
        Me.pagDataAcconto1.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.pagDataAcconto1.Size = New System.Drawing.Size(182, 20)
        Me.pagDataAcconto1.TabIndex = 1
        '
        'pagModAcconto1
        '
        Me.pagModAcconto1.BackColor = System.Drawing.Color.Transparent
        Me.pagModAcconto1.Location = New System.Drawing.Point(504, 17)
        Me.pagModAcconto1.Name = "pagModAcconto1"
        Me.pagModAcconto1.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.pagModAcconto1.ndLblText = "Modalità"
        Me.pagModAcconto1.ndLblWidth = 120
        Me.pagModAcconto1.ndSfoglia = True
        Me.pagModAcconto1.Size = New System.Drawing.Size(293, 21)
        Me.pagModAcconto1.TabIndex = 2
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pagNoteAcconto1)
        Me.GroupBox1.Controls.Add(Me.pagModAcconto1)
        Me.GroupBox1.Controls.Add(Me.pagDataAcconto1)
        Me.GroupBox1.Controls.Add(Me.pagAcconto1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 145)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(803, 78)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Acconto"
        '
        'pagNoteAcconto1
        '
        Me.pagNoteAcconto1.BackColor = System.Drawing.Color.Transparent
        Me.pagNoteAcconto1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pagNoteAcconto1.Location = New System.Drawing.Point(15, 44)
        Me.pagNoteAcconto1.Name = "pagNoteAcconto1"
        Me.pagNoteAcconto1.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.pagNoteAcconto1.ndLblText = "Note"
        Me.pagNoteAcconto1.ndLblWidth = 70
        Me.pagNoteAcconto1.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.pagNoteAcconto1.Size = New System.Drawing.Size(782, 20)
        Me.pagNoteAcconto1.TabIndex = 3
        '
        'nome
        '
        Me.nome.BackColor = System.Drawing.Color.Transparent
        Me.nome.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nome.Location = New System.Drawing.Point(15, 49)
        Me.nome.Name = "nome"
        Me.nome.ndDigitazioneConsentita = False
        Me.nome.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.nome.ndLblText = "Cliente"
        Me.nome.ndLblWidth = 120
        Me.nome.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.nome.Size = New System.Drawing.Size(337, 20)
        Me.nome.TabIndex = 3
        Me.nome.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.pagNoteSaldo)
        Me.GroupBox2.Controls.Add(Me.pagModSaldo)
        Me.GroupBox2.Controls.Add(Me.pagDataSaldo)
        Me.GroupBox2.Controls.Add(Me.pagSaldo)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 229)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(803, 78)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Saldo"
        '
        'pagNoteSaldo
        '
        Me.pagNoteSaldo.BackColor = System.Drawing.Color.Transparent
        Me.pagNoteSaldo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pagNoteSaldo.Location = New System.Drawing.Point(15, 44)
        Me.pagNoteSaldo.Name = "pagNoteSaldo"
        Me.pagNoteSaldo.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.pagNoteSaldo.ndLblText = "Note"
        Me.pagNoteSaldo.ndLblWidth = 70
        Me.pagNoteSaldo.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.pagNoteSaldo.Size = New System.Drawing.Size(782, 20)
        Me.pagNoteSaldo.TabIndex = 3
        '
        'pagModSaldo
        '
        Me.pagModSaldo.BackColor = System.Drawing.Color.Transparent
        Me.pagModSaldo.Location = New System.Drawing.Point(504, 17)
        Me.pagModSaldo.Name = "pagModSaldo"
        Me.pagModSaldo.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.pagModSaldo.ndLblText = "Modalità"
        Me.pagModSaldo.ndLblWidth = 120
        Me.pagModSaldo.ndSfoglia = True
        Me.pagModSaldo.Size = New System.Drawing.Size(293, 21)
        Me.pagModSaldo.TabIndex = 2
        '
        'pagDataSaldo
        '
        Me.pagDataSaldo.BackColor = System.Drawing.Color.Transparent
        Me.pagDataSaldo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pagDataSaldo.Location = New System.Drawing.Point(269, 17)
        Me.pagDataSaldo.Name = "pagDataSaldo"
        Me.pagDataSaldo.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.pagDataSaldo.ndLblText = "Data"
        Me.pagDataSaldo.ndLblWidth = 70
        Me.pagDataSaldo.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.pagDataSaldo.Size = New System.Drawing.Size(182, 20)
        Me.pagDataSaldo.TabIndex = 1
        '
        'pagSaldo
        '
        Me.pagSaldo.BackColor = System.Drawing.Color.Transparent
        Me.pagSaldo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pagSaldo.Location = New System.Drawing.Point(15, 18)
        Me.pagSaldo.Name = "pagSaldo"
        Me.pagSaldo.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.pagSaldo.ndLblText = "Importo"
        Me.pagSaldo.ndLblWidth = 70
        Me.pagSaldo.ndSfoglia = True
        Me.pagSaldo.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.pagSaldo.Size = New System.Drawing.Size(170, 20)
        Me.pagSaldo.TabIndex = 0
        '
        'NdLabel1
        '
        Me.NdLabel1.Location = New System.Drawing.Point(12, 313)
        Me.NdLabel1.Name = "NdLabel1"
        Me.NdLabel1.ndFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.NdLabel1.ndText = "Rimanente"
        Me.NdLabel1.ndWidth = 80
        Me.NdLabel1.Size = New System.Drawing.Size(80, 20)
        Me.NdLabel1.TabIndex = 3
        '
        'txtRimanente
        '
        Me.txtRimanente.Location = New System.Drawing.Point(97, 313)
        Me.txtRimanente.Name = "txtRimanente"
        Me.txtRimanente.ReadOnly = True
        Me.txtRimanente.Size = New System.Drawing.Size(100, 20)
        Me.txtRimanente.TabIndex = 4
        Me.txtRimanente.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.nome)
        Me.GroupBox3.Controls.Add(Me.id_Pagamenti)
        Me.GroupBox3.Controls.Add(Me.scadenza)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.totaleFattura)
        Me.GroupBox3.Controls.Add(Me.data)
        Me.GroupBox3.Controls.Add(Me.numero)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(803, 136)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Dati fattura"
        '
        'frmMFatturePagamenti_Modello
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(825, 402)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.txtRimanente)
        Me.Controls.Add(Me.NdLabel1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmMFatturePagamenti_Modello"
        Me.Text = "Pagamenti"
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.NdLabel1, 0)
        Me.Controls.SetChildIndex(Me.txtRimanente, 0)
        Me.Controls.SetChildIndex(Me.GroupBox3, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Protected Friend WithEvents numero As nsControls.ndTextBox
    Protected Friend WithEvents data As nsControls.ndTextBox
    Protected Friend WithEvents totaleFattura As nsControls.ndTextBox
    Protected Friend WithEvents id_Pagamenti As nsControls.ndComboBox
    Protected Friend WithEvents scadenza As nsControls.ndTextBox
    Protected Friend WithEvents pagAcconto1 As nsControls.ndTextBox
    Protected Friend WithEvents pagDataAcconto1 As nsControls.ndTextBox
    Protected Friend WithEvents pagModAcconto1 As nsControls.ndComboBox
    Protected Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Protected Friend WithEvents pagNoteAcconto1 As nsControls.ndTextBox
    Protected Friend WithEvents nome As nsControls.ndTextBox
    Protected Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Protected Friend WithEvents pagNoteSaldo As nsControls.ndTextBox
    Protected Friend WithEvents pagModSaldo As nsControls.ndComboBox
    Protected Friend WithEvents pagDataSaldo As nsControls.ndTextBox
    Protected Friend WithEvents pagSaldo As nsControls.ndTextBox
    Protected Friend WithEvents NdLabel1 As nsControls.ndLabel
    Protected Friend WithEvents txtRimanente As System.Windows.Forms.TextBox
    Protected Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox

End Class
