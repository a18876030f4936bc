<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMCorrispettivi
    Inherits frmModelloMod

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.descrizione = New nsControls.ndTextBox
        Me.metodoPagamento = New nsControls.ndComboBox
        Me.data = New nsControls.ndTextBox
        Me.numero = New nsControls.ndTextBox
        Me.importoIvato = New nsControls.ndTextBox
        Me.importo = New nsControls.ndTextBox
        Me.note = New nsControls.ndTextBox
        Me.aliquota = New nsControls.ndComboBox
        Me.SuspendLayout()
        '
        'descrizione
        '
        Me.descrizione.BackColor = System.Drawing.Color.Transparent
        Me.descrizione.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.descrizione.Location = New System.Drawing.Point(12, 38)
        Me.descrizione.Name = "descrizione"
        Me.descrizione.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.descrizione.ndLblText = "Descrizione"
        Me.descrizione.ndLblWidth = 100
        Me.descrizione.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.descrizione.Size = New System.Drawing.Size(626, 20)
        Me.descrizione.TabIndex = 2
        '
        'metodoPagamento
        '
        Me.metodoPagamento.BackColor = System.Drawing.Color.Transparent
        Me.metodoPagamento.Location = New System.Drawing.Point(12, 89)
        Me.metodoPagamento.Name = "metodoPagamento"
        Me.metodoPagamento.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.metodoPagamento.ndLblText = "Tipo pagamento"
        Me.metodoPagamento.ndLblWidth = 100
        Me.metodoPagamento.ndSfoglia = True
        Me.metodoPagamento.Size = New System.Drawing.Size(626, 21)
        Me.metodoPagamento.TabIndex = 6
        '
        'data
        '
        Me.data.BackColor = System.Drawing.Color.Transparent
        Me.data.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.data.Location = New System.Drawing.Point(413, 12)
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
        Me.numero.Location = New System.Drawing.Point(12, 12)
        Me.numero.Name = "numero"
        Me.numero.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.numero.ndLblText = "N°reg"
        Me.numero.ndLblWidth = 100
        Me.numero.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numero.Size = New System.Drawing.Size(169, 20)
        Me.numero.TabIndex = 0
        Me.numero.TabStop = False
        '
        'importoIvato
        '
        Me.importoIvato.BackColor = System.Drawing.Color.Transparent
        Me.importoIvato.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.importoIvato.Location = New System.Drawing.Point(415, 63)
        Me.importoIvato.Name = "importoIvato"
        Me.importoIvato.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.importoIvato.ndLblText = "Importo ivato"
        Me.importoIvato.ndLblWidth = 100
        Me.importoIvato.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.importoIvato.Size = New System.Drawing.Size(223, 20)
        Me.importoIvato.TabIndex = 5
        '
        'importo
        '
        Me.importo.BackColor = System.Drawing.Color.Transparent
        Me.importo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.importo.Location = New System.Drawing.Point(12, 64)
        Me.importo.Name = "importo"
        Me.importo.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.importo.ndLblText = "Importo"
        Me.importo.ndLblWidth = 100
        Me.importo.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.importo.Size = New System.Drawing.Size(223, 20)
        Me.importo.TabIndex = 3
        '
        'note
        '
        Me.note.BackColor = System.Drawing.Color.Transparent
        Me.note.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.note.Location = New System.Drawing.Point(12, 116)
        Me.note.Name = "note"
        Me.note.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.note.ndLblText = "Note"
        Me.note.ndLblWidth = 100
        Me.note.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.note.Size = New System.Drawing.Size(626, 20)
        Me.note.TabIndex = 7
        '
        'aliquota
        '
        Me.aliquota.BackColor = System.Drawing.Color.Transparent
        Me.aliquota.Location = New System.Drawing.Point(251, 63)
        Me.aliquota.Name = "aliquota"
        Me.aliquota.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.aliquota.ndLblText = "Aliquota"
        Me.aliquota.ndLblWidth = 60
        Me.aliquota.Size = New System.Drawing.Size(146, 21)
        Me.aliquota.TabIndex = 4
        '
        'frmMCorrispettivi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(655, 207)
        Me.Controls.Add(Me.aliquota)
        Me.Controls.Add(Me.note)
        Me.Controls.Add(Me.importoIvato)
        Me.Controls.Add(Me.importo)
        Me.Controls.Add(Me.descrizione)
        Me.Controls.Add(Me.metodoPagamento)
        Me.Controls.Add(Me.data)
        Me.Controls.Add(Me.numero)
        Me.Name = "frmMCorrispettivi"
        Me.Text = "Corrispettivi"
        Me.Controls.SetChildIndex(Me.numero, 0)
        Me.Controls.SetChildIndex(Me.data, 0)
        Me.Controls.SetChildIndex(Me.metodoPagamento, 0)
        Me.Controls.SetChildIndex(Me.descrizione, 0)
        Me.Controls.SetChildIndex(Me.importo, 0)
        Me.Controls.SetChildIndex(Me.importoIvato, 0)
        Me.Controls.SetChildIndex(Me.note, 0)
        Me.Controls.SetChildIndex(Me.aliquota, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents numero As nsControls.ndTextBox
    Friend WithEvents data As nsControls.ndTextBox
    Friend WithEvents descrizione As nsControls.ndTextBox
    Friend WithEvents metodoPagamento As nsControls.ndComboBox
    Friend WithEvents importoIvato As nsControls.ndTextBox
    Friend WithEvents importo As nsControls.ndTextBox
    Friend WithEvents note As nsControls.ndTextBox
    Friend WithEvents aliquota As nsControls.ndComboBox
End Class
