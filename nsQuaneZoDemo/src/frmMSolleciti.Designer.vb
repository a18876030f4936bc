<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMSolleciti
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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtDatiCliente = New System.Windows.Forms.TextBox()
        Me.NdLabel11 = New nsControls.ndLabel()
        Me.id_Clienti = New nsControls.ndTextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.solleciti_fatture = New nsControls.ndGrigliaMolti()
        Me.totaleRimanente = New nsControls.ndTextBox()
        Me.data = New nsControls.ndTextBox()
        Me.numero = New nsControls.ndTextBox()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.solleciti_fatture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtDatiCliente)
        Me.GroupBox2.Controls.Add(Me.NdLabel11)
        Me.GroupBox2.Controls.Add(Me.id_Clienti)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 38)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(835, 94)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Cliente"
        '
        'txtDatiCliente
        '
        Me.txtDatiCliente.Location = New System.Drawing.Point(323, 19)
        Me.txtDatiCliente.Multiline = True
        Me.txtDatiCliente.Name = "txtDatiCliente"
        Me.txtDatiCliente.ReadOnly = True
        Me.txtDatiCliente.Size = New System.Drawing.Size(506, 69)
        Me.txtDatiCliente.TabIndex = 1
        Me.txtDatiCliente.TabStop = False
        '
        'NdLabel11
        '
        Me.NdLabel11.Location = New System.Drawing.Point(246, 19)
        Me.NdLabel11.Name = "NdLabel11"
        Me.NdLabel11.ndFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.NdLabel11.ndText = "Dati"
        Me.NdLabel11.Size = New System.Drawing.Size(71, 20)
        Me.NdLabel11.TabIndex = 5
        Me.NdLabel11.TabStop = False
        '
        'id_Clienti
        '
        Me.id_Clienti.BackColor = System.Drawing.Color.Transparent
        Me.id_Clienti.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.id_Clienti.Location = New System.Drawing.Point(6, 19)
        Me.id_Clienti.Name = "id_Clienti"
        Me.id_Clienti.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_Clienti.ndLblText = "Cliente"
        Me.id_Clienti.ndLblWidth = 60
        Me.id_Clienti.ndSfoglia = True
        Me.id_Clienti.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.id_Clienti.Size = New System.Drawing.Size(226, 20)
        Me.id_Clienti.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.solleciti_fatture)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 138)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(835, 261)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Elenco fatture non saldate"
        '
        'solleciti_fatture
        '
        Me.solleciti_fatture.ColumnHeadersHeight = 17
        Me.solleciti_fatture.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.solleciti_fatture.DefaultCellStyle = DataGridViewCellStyle
        Me.solleciti_fatture.Dock = System.Windows.Forms.DockStyle.Fill
        Me.solleciti_fatture.Location = New System.Drawing.Point(3, 16)
        Me.solleciti_fatture.Name = "solleciti_fatture"
        Me.solleciti_fatture.ndNomeTabella = Nothing
        Me.solleciti_fatture.Size = New System.Drawing.Size(829, 242)
        Me.solleciti_fatture.TabIndex = 0
        '
        'totaleRimanente
        '
        Me.totaleRimanente.BackColor = System.Drawing.Color.Transparent
        Me.totaleRimanente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.totaleRimanente.Location = New System.Drawing.Point(12, 405)
        Me.totaleRimanente.Name = "totaleRimanente"
        Me.totaleRimanente.ndDigitazioneConsentita = False
        Me.totaleRimanente.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.totaleRimanente.ndLblText = "Totale rimanente"
        Me.totaleRimanente.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.totaleRimanente.Size = New System.Drawing.Size(244, 20)
        Me.totaleRimanente.TabIndex = 21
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
        Me.data.TabIndex = 1
        '
        'numero
        '
        Me.numero.BackColor = System.Drawing.Color.Transparent
        Me.numero.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numero.Location = New System.Drawing.Point(18, 12)
        Me.numero.Name = "numero"
        Me.numero.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.numero.ndLblText = "Numero"
        Me.numero.ndLblWidth = 60
        Me.numero.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numero.Size = New System.Drawing.Size(132, 20)
        Me.numero.TabIndex = 0
        Me.numero.TabStop = False
        '
        'frmMSolleciti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(880, 497)
        Me.Controls.Add(Me.totaleRimanente)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.data)
        Me.Controls.Add(Me.numero)
        Me.Name = "frmMSolleciti"
        Me.Text = "Sollecito"
        Me.Controls.SetChildIndex(Me.numero, 0)
        Me.Controls.SetChildIndex(Me.data, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.GroupBox3, 0)
        Me.Controls.SetChildIndex(Me.totaleRimanente, 0)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.solleciti_fatture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents id_Clienti As nsControls.ndTextBox
    Friend WithEvents numero As nsControls.ndTextBox
    Friend WithEvents data As nsControls.ndTextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents solleciti_fatture As nsControls.ndGrigliaMolti
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents totaleRimanente As nsControls.ndTextBox
    Friend WithEvents txtDatiCliente As System.Windows.Forms.TextBox
    Friend WithEvents NdLabel11 As nsControls.ndLabel
End Class
