<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMCostiDettaglioVociNoleggio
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
        Me.id_costiVociNoleggio = New nsControls.ndComboBox()
        Me.nome = New nsControls.ndTextBox()
        Me.importo = New nsControls.ndTextBox()
        Me.SuspendLayout()
        '
        'id_costiVociNoleggio
        '
        Me.id_costiVociNoleggio.BackColor = System.Drawing.Color.Transparent
        Me.id_costiVociNoleggio.Location = New System.Drawing.Point(12, 12)
        Me.id_costiVociNoleggio.Name = "id_costiVociNoleggio"
        Me.id_costiVociNoleggio.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_costiVociNoleggio.ndLblText = "Voce di noleggio"
        Me.id_costiVociNoleggio.ndLblWidth = 140
        Me.id_costiVociNoleggio.Size = New System.Drawing.Size(430, 21)
        Me.id_costiVociNoleggio.TabIndex = 0
        '
        'nome
        '
        Me.nome.BackColor = System.Drawing.Color.Transparent
        Me.nome.Location = New System.Drawing.Point(12, 39)
        Me.nome.Name = "nome"
        Me.nome.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.nome.ndLblText = "Descrizione"
        Me.nome.ndLblWidth = 140
        Me.nome.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.nome.Size = New System.Drawing.Size(430, 20)
        Me.nome.TabIndex = 1
        '
        'importo
        '
        Me.importo.BackColor = System.Drawing.Color.Transparent
        Me.importo.Location = New System.Drawing.Point(12, 65)
        Me.importo.Name = "importo"
        Me.importo.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.importo.ndLblText = "Importo"
        Me.importo.ndLblWidth = 140
        Me.importo.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.importo.Size = New System.Drawing.Size(430, 20)
        Me.importo.TabIndex = 2
        '
        'frmMCostiDettaglioVociNoleggio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(454, 152)
        Me.Controls.Add(Me.id_costiVociNoleggio)
        Me.Controls.Add(Me.nome)
        Me.Controls.Add(Me.importo)
        Me.Name = "frmMCostiDettaglioVociNoleggio"
        Me.Text = "Dettaglio voci di noleggio"
        Me.Controls.SetChildIndex(Me.id_costiVociNoleggio, 0)
        Me.Controls.SetChildIndex(Me.nome, 0)
        Me.Controls.SetChildIndex(Me.importo, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents id_costiVociNoleggio As nsControls.ndComboBox
    Friend WithEvents nome As nsControls.ndTextBox
    Friend WithEvents importo As nsControls.ndTextBox
End Class
