<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMPrimaNota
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
        Me.documento = New nsControls.ndTextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cassaUscite = New nsControls.ndTextBox
        Me.cassaEntrate = New nsControls.ndTextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.bancaPrel = New nsControls.ndTextBox
        Me.bancaVers = New nsControls.ndTextBox
        Me.note = New nsControls.ndTextBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'descrizione
        '
        Me.descrizione.BackColor = System.Drawing.Color.Transparent
        Me.descrizione.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.descrizione.Location = New System.Drawing.Point(12, 56)
        Me.descrizione.Name = "descrizione"
        Me.descrizione.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.descrizione.ndLblText = "Descrizione"
        Me.descrizione.ndLblWidth = 120
        Me.descrizione.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.descrizione.Size = New System.Drawing.Size(626, 20)
        Me.descrizione.TabIndex = 3
        '
        'metodoPagamento
        '
        Me.metodoPagamento.BackColor = System.Drawing.Color.Transparent
        Me.metodoPagamento.Location = New System.Drawing.Point(12, 166)
        Me.metodoPagamento.Name = "metodoPagamento"
        Me.metodoPagamento.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.metodoPagamento.ndLblText = "Tipo pagamento"
        Me.metodoPagamento.ndLblWidth = 120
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
        Me.data.TabIndex = 2
        '
        'numero
        '
        Me.numero.BackColor = System.Drawing.Color.Transparent
        Me.numero.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numero.Location = New System.Drawing.Point(12, 12)
        Me.numero.Name = "numero"
        Me.numero.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.numero.ndLblText = "N°reg"
        Me.numero.ndLblWidth = 60
        Me.numero.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numero.Size = New System.Drawing.Size(120, 20)
        Me.numero.TabIndex = 0
        Me.numero.TabStop = False
        '
        'documento
        '
        Me.documento.BackColor = System.Drawing.Color.Transparent
        Me.documento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.documento.Location = New System.Drawing.Point(164, 12)
        Me.documento.Name = "documento"
        Me.documento.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.documento.ndLblText = "Documento"
        Me.documento.ndLblWidth = 120
        Me.documento.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.documento.Size = New System.Drawing.Size(225, 20)
        Me.documento.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cassaUscite)
        Me.GroupBox1.Controls.Add(Me.cassaEntrate)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 82)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(264, 78)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "CASSA"
        '
        'cassaUscite
        '
        Me.cassaUscite.BackColor = System.Drawing.Color.Transparent
        Me.cassaUscite.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cassaUscite.Location = New System.Drawing.Point(17, 45)
        Me.cassaUscite.Name = "cassaUscite"
        Me.cassaUscite.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.cassaUscite.ndLblText = "Uscite"
        Me.cassaUscite.ndLblWidth = 100
        Me.cassaUscite.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.cassaUscite.Size = New System.Drawing.Size(223, 20)
        Me.cassaUscite.TabIndex = 1
        '
        'cassaEntrate
        '
        Me.cassaEntrate.BackColor = System.Drawing.Color.Transparent
        Me.cassaEntrate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cassaEntrate.Location = New System.Drawing.Point(17, 19)
        Me.cassaEntrate.Name = "cassaEntrate"
        Me.cassaEntrate.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.cassaEntrate.ndLblText = "Entrate"
        Me.cassaEntrate.ndLblWidth = 100
        Me.cassaEntrate.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.cassaEntrate.Size = New System.Drawing.Size(223, 20)
        Me.cassaEntrate.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.bancaPrel)
        Me.GroupBox2.Controls.Add(Me.bancaVers)
        Me.GroupBox2.Location = New System.Drawing.Point(351, 82)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(264, 78)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "BANCA"
        '
        'bancaPrel
        '
        Me.bancaPrel.BackColor = System.Drawing.Color.Transparent
        Me.bancaPrel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bancaPrel.Location = New System.Drawing.Point(17, 45)
        Me.bancaPrel.Name = "bancaPrel"
        Me.bancaPrel.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.bancaPrel.ndLblText = "Prelievi"
        Me.bancaPrel.ndLblWidth = 100
        Me.bancaPrel.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.bancaPrel.Size = New System.Drawing.Size(223, 20)
        Me.bancaPrel.TabIndex = 1
        '
        'bancaVers
        '
        Me.bancaVers.BackColor = System.Drawing.Color.Transparent
        Me.bancaVers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bancaVers.Location = New System.Drawing.Point(17, 19)
        Me.bancaVers.Name = "bancaVers"
        Me.bancaVers.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.bancaVers.ndLblText = "Versamenti"
        Me.bancaVers.ndLblWidth = 100
        Me.bancaVers.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.bancaVers.Size = New System.Drawing.Size(223, 20)
        Me.bancaVers.TabIndex = 0
        '
        'note
        '
        Me.note.BackColor = System.Drawing.Color.Transparent
        Me.note.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.note.Location = New System.Drawing.Point(12, 193)
        Me.note.Name = "note"
        Me.note.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.note.ndLblText = "Note"
        Me.note.ndLblWidth = 120
        Me.note.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.note.Size = New System.Drawing.Size(626, 20)
        Me.note.TabIndex = 7
        '
        'frmMPrimaNota
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(655, 280)
        Me.Controls.Add(Me.note)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.documento)
        Me.Controls.Add(Me.descrizione)
        Me.Controls.Add(Me.metodoPagamento)
        Me.Controls.Add(Me.data)
        Me.Controls.Add(Me.numero)
        Me.Name = "frmMPrimaNota"
        Me.Text = "Prima nota"
        Me.Controls.SetChildIndex(Me.numero, 0)
        Me.Controls.SetChildIndex(Me.data, 0)
        Me.Controls.SetChildIndex(Me.metodoPagamento, 0)
        Me.Controls.SetChildIndex(Me.descrizione, 0)
        Me.Controls.SetChildIndex(Me.documento, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.note, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents numero As nsControls.ndTextBox
    Friend WithEvents data As nsControls.ndTextBox
    Friend WithEvents descrizione As nsControls.ndTextBox
    Friend WithEvents metodoPagamento As nsControls.ndComboBox
    Friend WithEvents documento As nsControls.ndTextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cassaUscite As nsControls.ndTextBox
    Friend WithEvents cassaEntrate As nsControls.ndTextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents bancaPrel As nsControls.ndTextBox
    Friend WithEvents bancaVers As nsControls.ndTextBox
    Friend WithEvents note As nsControls.ndTextBox

End Class
