<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMPagamenti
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
        Me.pagamento = New nsControls.ndTextBox
        Me.spese = New nsControls.ndCheckBox
        Me.percentuale = New nsControls.ndTextBox
        Me.importo = New nsControls.ndTextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.mesi = New nsControls.ndTextBox
        Me.fineMese = New nsControls.ndCheckBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pagamento
        '
        Me.pagamento.BackColor = System.Drawing.Color.Transparent
        Me.pagamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pagamento.Location = New System.Drawing.Point(12, 12)
        Me.pagamento.Name = "pagamento"
        Me.pagamento.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.pagamento.ndLblText = "Pagamento"
        Me.pagamento.ndLblWidth = 120
        Me.pagamento.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.pagamento.Size = New System.Drawing.Size(415, 20)
        Me.pagamento.TabIndex = 0
        '
        'spese
        '
        Me.spese.BackColor = System.Drawing.Color.Transparent
        Me.spese.Location = New System.Drawing.Point(12, 38)
        Me.spese.Name = "spese"
        Me.spese.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.spese.ndLblText = "Spese"
        Me.spese.ndLblWidth = 120
        Me.spese.Size = New System.Drawing.Size(159, 20)
        Me.spese.TabIndex = 1
        Me.spese.value = System.Windows.Forms.CheckState.Unchecked
        '
        'percentuale
        '
        Me.percentuale.BackColor = System.Drawing.Color.Transparent
        Me.percentuale.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.percentuale.Location = New System.Drawing.Point(12, 90)
        Me.percentuale.Name = "percentuale"
        Me.percentuale.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.percentuale.ndLblText = "Percentuale"
        Me.percentuale.ndLblWidth = 120
        Me.percentuale.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.percentuale.Size = New System.Drawing.Size(202, 20)
        Me.percentuale.TabIndex = 3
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
        Me.importo.Size = New System.Drawing.Size(202, 20)
        Me.importo.TabIndex = 2
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.fineMese)
        Me.GroupBox1.Controls.Add(Me.mesi)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 134)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(415, 83)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Informazioni aggiuntive per il calcolo automatico della scadenza"
        '
        'mesi
        '
        Me.mesi.BackColor = System.Drawing.Color.Transparent
        Me.mesi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mesi.Location = New System.Drawing.Point(6, 31)
        Me.mesi.Name = "mesi"
        Me.mesi.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.mesi.ndLblText = "Mesi"
        Me.mesi.ndLblWidth = 120
        Me.mesi.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.mesi.Size = New System.Drawing.Size(202, 20)
        Me.mesi.TabIndex = 0
        '
        'fineMese
        '
        Me.fineMese.BackColor = System.Drawing.Color.Transparent
        Me.fineMese.Location = New System.Drawing.Point(6, 57)
        Me.fineMese.Name = "fineMese"
        Me.fineMese.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.fineMese.ndLblText = "Fine mese"
        Me.fineMese.ndLblWidth = 120
        Me.fineMese.Size = New System.Drawing.Size(164, 20)
        Me.fineMese.TabIndex = 1
        Me.fineMese.value = System.Windows.Forms.CheckState.Unchecked
        '
        'frmMPagamenti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(436, 293)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.importo)
        Me.Controls.Add(Me.percentuale)
        Me.Controls.Add(Me.spese)
        Me.Controls.Add(Me.pagamento)
        Me.Name = "frmMPagamenti"
        Me.Text = "Pagamento"
        Me.Controls.SetChildIndex(Me.pagamento, 0)
        Me.Controls.SetChildIndex(Me.spese, 0)
        Me.Controls.SetChildIndex(Me.percentuale, 0)
        Me.Controls.SetChildIndex(Me.importo, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pagamento As nsControls.ndTextBox
    Friend WithEvents spese As nsControls.ndCheckBox
    Friend WithEvents percentuale As nsControls.ndTextBox
    Friend WithEvents importo As nsControls.ndTextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents fineMese As nsControls.ndCheckBox
    Friend WithEvents mesi As nsControls.ndTextBox
End Class
