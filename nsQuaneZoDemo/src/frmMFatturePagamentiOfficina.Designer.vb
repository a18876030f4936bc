<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMFatturePagamentiOfficina
    Inherits nsQuaneZoDemo.frmMFatturePagamenti_Modello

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
        Me.totaleImponibile = New nsControls.ndTextBox
        Me.totaleImposta = New nsControls.ndTextBox
        Me.id_Schede = New nsControls.ndTextBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'totaleFattura
        '
        Me.totaleFattura.Location = New System.Drawing.Point(597, 101)
        Me.totaleFattura.ndLblWidth = 100
        Me.totaleFattura.Size = New System.Drawing.Size(200, 20)
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.id_Schede)
        Me.GroupBox3.Controls.Add(Me.totaleImposta)
        Me.GroupBox3.Controls.Add(Me.totaleImponibile)
        Me.GroupBox3.Controls.SetChildIndex(Me.totaleFattura, 0)
        Me.GroupBox3.Controls.SetChildIndex(Me.totaleImponibile, 0)
        Me.GroupBox3.Controls.SetChildIndex(Me.totaleImposta, 0)
        Me.GroupBox3.Controls.SetChildIndex(Me.id_Schede, 0)
        Me.GroupBox3.Controls.SetChildIndex(Me.numero, 0)
        Me.GroupBox3.Controls.SetChildIndex(Me.data, 0)
        Me.GroupBox3.Controls.SetChildIndex(Me.scadenza, 0)
        Me.GroupBox3.Controls.SetChildIndex(Me.id_Pagamenti, 0)
        Me.GroupBox3.Controls.SetChildIndex(Me.nome, 0)
        '
        'totaleImponibile
        '
        Me.totaleImponibile.BackColor = System.Drawing.Color.Transparent
        Me.totaleImponibile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.totaleImponibile.Location = New System.Drawing.Point(14, 102)
        Me.totaleImponibile.Name = "totaleImponibile"
        Me.totaleImponibile.ndDigitazioneConsentita = False
        Me.totaleImponibile.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.totaleImponibile.ndLblText = "Totale imponibile"
        Me.totaleImponibile.ndLblWidth = 120
        Me.totaleImponibile.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.totaleImponibile.Size = New System.Drawing.Size(227, 20)
        Me.totaleImponibile.TabIndex = 6
        Me.totaleImponibile.TabStop = False
        '
        'totaleImposta
        '
        Me.totaleImposta.BackColor = System.Drawing.Color.Transparent
        Me.totaleImposta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.totaleImposta.Location = New System.Drawing.Point(369, 101)
        Me.totaleImposta.Name = "totaleImposta"
        Me.totaleImposta.ndDigitazioneConsentita = False
        Me.totaleImposta.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.totaleImposta.ndLblText = "IVA"
        Me.totaleImposta.ndLblWidth = 70
        Me.totaleImposta.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.totaleImposta.Size = New System.Drawing.Size(187, 20)
        Me.totaleImposta.TabIndex = 7
        Me.totaleImposta.TabStop = False
        '
        'id_Schede
        '
        Me.id_Schede.BackColor = System.Drawing.Color.Transparent
        Me.id_Schede.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.id_Schede.Location = New System.Drawing.Point(597, 19)
        Me.id_Schede.Name = "id_Schede"
        Me.id_Schede.ndDigitazioneConsentita = False
        Me.id_Schede.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_Schede.ndLblText = "Scheda"
        Me.id_Schede.ndLblWidth = 100
        Me.id_Schede.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.id_Schede.Size = New System.Drawing.Size(200, 20)
        Me.id_Schede.TabIndex = 2
        Me.id_Schede.TabStop = False
        '
        'frmMFatturePagamentiOfficina
        '
        Me.Name = "frmMFatturePagamentiOfficina"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents totaleImponibile As nsControls.ndTextBox
    Friend WithEvents totaleImposta As nsControls.ndTextBox
    Friend WithEvents id_Schede As nsControls.ndTextBox
End Class
