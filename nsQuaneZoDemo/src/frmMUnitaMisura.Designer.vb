<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMUnitaMisura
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
    'Può essere modificata mediante Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.um = New nsControls.ndTextBox
        Me.manodopera = New nsControls.ndCheckBox
        Me.SuspendLayout()
        '
        'um
        '
        Me.um.BackColor = System.Drawing.Color.Transparent
        Me.um.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.um.Location = New System.Drawing.Point(12, 12)
        Me.um.Name = "um"
        Me.um.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.um.ndLblText = "Unità di misura"
        Me.um.ndLblWidth = 120
        Me.um.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.um.Size = New System.Drawing.Size(415, 20)
        Me.um.TabIndex = 0
        '
        'manodopera
        '
        Me.manodopera.BackColor = System.Drawing.Color.Transparent
        Me.manodopera.Location = New System.Drawing.Point(12, 38)
        Me.manodopera.Name = "manodopera"
        Me.manodopera.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.manodopera.ndLblText = "Manodopera"
        Me.manodopera.ndLblWidth = 120
        Me.manodopera.Size = New System.Drawing.Size(159, 20)
        Me.manodopera.TabIndex = 1
        Me.manodopera.value = System.Windows.Forms.CheckState.Unchecked
        '
        'frmMUnitaMisura
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(436, 125)
        Me.Controls.Add(Me.manodopera)
        Me.Controls.Add(Me.um)
        Me.Name = "frmMUnitaMisura"
        Me.Text = "Unità di misura"
        Me.Controls.SetChildIndex(Me.um, 0)
        Me.Controls.SetChildIndex(Me.manodopera, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents um As nsControls.ndTextBox
    Friend WithEvents manodopera As nsControls.ndCheckBox
End Class
