<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMCostiDettaglioVociSoccorso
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
        Me.nome = New nsControls.ndTextBox
        Me.importo = New nsControls.ndTextBox
        Me.id_costiVociSoccorso = New nsControls.ndComboBox
        Me.SuspendLayout()
        '
        'nome
        '
        Me.nome.BackColor = System.Drawing.Color.Transparent
        Me.nome.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nome.Location = New System.Drawing.Point(12, 38)
        Me.nome.Name = "nome"
        Me.nome.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.nome.ndLblText = "Descrizione"
        Me.nome.ndLblWidth = 120
        Me.nome.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.nome.Size = New System.Drawing.Size(415, 20)
        Me.nome.TabIndex = 1
        '
        'importo
        '
        Me.importo.BackColor = System.Drawing.Color.Transparent
        Me.importo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.importo.Location = New System.Drawing.Point(12, 64)
        Me.importo.Name = "importo"
        Me.importo.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.importo.ndLblText = "Importo"
        Me.importo.ndLblWidth = 120
        Me.importo.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.importo.Size = New System.Drawing.Size(415, 20)
        Me.importo.TabIndex = 2
        '
        'id_costiVociSoccorso
        '
        Me.id_costiVociSoccorso.BackColor = System.Drawing.Color.Transparent
        Me.id_costiVociSoccorso.Location = New System.Drawing.Point(12, 11)
        Me.id_costiVociSoccorso.Name = "id_costiVociSoccorso"
        Me.id_costiVociSoccorso.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_costiVociSoccorso.ndLblText = "Voce di soccorso"
        Me.id_costiVociSoccorso.ndLblWidth = 120
        Me.id_costiVociSoccorso.Size = New System.Drawing.Size(415, 21)
        Me.id_costiVociSoccorso.TabIndex = 0
        '
        'frmMCostiDettaglioVociSoccorso
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(436, 157)
        Me.Controls.Add(Me.id_costiVociSoccorso)
        Me.Controls.Add(Me.importo)
        Me.Controls.Add(Me.nome)
        Me.Name = "frmMCostiDettaglioVociSoccorso"
        Me.Text = "Dettaglio voci di soccorso"
        Me.Controls.SetChildIndex(Me.nome, 0)
        Me.Controls.SetChildIndex(Me.importo, 0)
        Me.Controls.SetChildIndex(Me.id_costiVociSoccorso, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents nome As nsControls.ndTextBox
    Friend WithEvents importo As nsControls.ndTextBox
    Friend WithEvents id_costiVociSoccorso As nsControls.ndComboBox
End Class
