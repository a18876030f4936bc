<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMCaricoMagazzino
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.data = New nsControls.ndTextBox
        Me.codice = New nsControls.ndTextBox
        Me.quantita = New nsControls.ndTextBox
        Me.flgInventario = New nsControls.ndCheckBox
        Me.SuspendLayout()
        '
        'data
        '
        Me.data.BackColor = System.Drawing.Color.Transparent
        Me.data.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.data.Location = New System.Drawing.Point(12, 12)
        Me.data.Name = "data"
        Me.data.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.data.ndLblText = "Data"
        Me.data.ndLblWidth = 120
        Me.data.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.data.Size = New System.Drawing.Size(250, 20)
        Me.data.TabIndex = 0
        '
        'codice
        '
        Me.codice.BackColor = System.Drawing.Color.Transparent
        Me.codice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.codice.Location = New System.Drawing.Point(12, 38)
        Me.codice.Name = "codice"
        Me.codice.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.codice.ndLblText = "Codice"
        Me.codice.ndLblWidth = 120
        Me.codice.ndSfoglia = True
        Me.codice.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.codice.Size = New System.Drawing.Size(415, 20)
        Me.codice.TabIndex = 1
        '
        'quantita
        '
        Me.quantita.BackColor = System.Drawing.Color.Transparent
        Me.quantita.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.quantita.Location = New System.Drawing.Point(12, 64)
        Me.quantita.Name = "quantita"
        Me.quantita.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.quantita.ndLblText = "Quantità"
        Me.quantita.ndLblWidth = 120
        Me.quantita.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.quantita.Size = New System.Drawing.Size(250, 20)
        Me.quantita.TabIndex = 2
        '
        'flgInventario
        '
        Me.flgInventario.BackColor = System.Drawing.Color.Transparent
        Me.flgInventario.Location = New System.Drawing.Point(12, 90)
        Me.flgInventario.Name = "flgInventario"
        Me.flgInventario.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.flgInventario.ndLblText = "Inventario"
        Me.flgInventario.ndLblWidth = 120
        Me.flgInventario.Size = New System.Drawing.Size(160, 20)
        Me.flgInventario.TabIndex = 3
        Me.flgInventario.value = System.Windows.Forms.CheckState.Unchecked
        '
        'frmMCaricoMagazzino
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(440, 177)
        Me.Controls.Add(Me.flgInventario)
        Me.Controls.Add(Me.quantita)
        Me.Controls.Add(Me.codice)
        Me.Controls.Add(Me.data)
        Me.Name = "frmMCaricoMagazzino"
        Me.Text = "Carico magazzino"
        Me.Controls.SetChildIndex(Me.data, 0)
        Me.Controls.SetChildIndex(Me.codice, 0)
        Me.Controls.SetChildIndex(Me.quantita, 0)
        Me.Controls.SetChildIndex(Me.flgInventario, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents data As nsControls.ndTextBox
    Friend WithEvents codice As nsControls.ndTextBox
    Friend WithEvents quantita As nsControls.ndTextBox
    Friend WithEvents flgInventario As nsControls.ndCheckBox
End Class
