<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMInterventi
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
    'Non modificarla all'interno dell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.numero = New nsControls.ndTextBox
        Me.dataOra = New nsControls.ndTextBox
        Me.descrizione = New nsControls.ndTextBox
        Me.SuspendLayout()
        '
        'numero
        '
        Me.numero.BackColor = System.Drawing.Color.Transparent
        Me.numero.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numero.Location = New System.Drawing.Point(7, 7)
        Me.numero.Name = "numero"
        Me.numero.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.numero.ndLblText = "Numero"
        Me.numero.ndLblWidth = 100
        Me.numero.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.numero.Size = New System.Drawing.Size(201, 20)
        Me.numero.TabIndex = 0
        Me.numero.TabStop = False
        '
        'dataOra
        '
        Me.dataOra.BackColor = System.Drawing.Color.Transparent
        Me.dataOra.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dataOra.Location = New System.Drawing.Point(369, 7)
        Me.dataOra.Name = "dataOra"
        Me.dataOra.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.dataOra.ndLblText = "Data e ora intervento"
        Me.dataOra.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.dataOra.Size = New System.Drawing.Size(320, 20)
        Me.dataOra.TabIndex = 1
        '
        'descrizione
        '
        Me.descrizione.BackColor = System.Drawing.Color.Transparent
        Me.descrizione.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.descrizione.Location = New System.Drawing.Point(7, 33)
        Me.descrizione.Name = "descrizione"
        Me.descrizione.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.descrizione.ndLblText = "Descrizione"
        Me.descrizione.ndLblWidth = 100
        Me.descrizione.ndMultiLine = True
        Me.descrizione.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.descrizione.Size = New System.Drawing.Size(682, 181)
        Me.descrizione.TabIndex = 2
        '
        'frmMInterventi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(701, 292)
        Me.Controls.Add(Me.descrizione)
        Me.Controls.Add(Me.numero)
        Me.Controls.Add(Me.dataOra)
        Me.Name = "frmMInterventi"
        Me.Text = "Intervento"
        Me.Controls.SetChildIndex(Me.dataOra, 0)
        Me.Controls.SetChildIndex(Me.numero, 0)
        Me.Controls.SetChildIndex(Me.descrizione, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents numero As nsControls.ndTextBox
    Friend WithEvents dataOra As nsControls.ndTextBox
    Friend WithEvents descrizione As nsControls.ndTextBox

End Class
