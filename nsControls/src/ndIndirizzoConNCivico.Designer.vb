<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ndIndirizzoConNCivico
    Inherits nsControls.ndIndirizzoBreve

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Me.nCivico = New nsControls.ndTextBox
        Me.SuspendLayout()
        '
        'nCivico
        '
        Me.nCivico.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nCivico.BackColor = System.Drawing.Color.Transparent
        Me.nCivico.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nCivico.Location = New System.Drawing.Point(297, 20)
        Me.nCivico.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.nCivico.Name = "nCivico"
        Me.nCivico.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.nCivico.ndLblText = "N."
        Me.nCivico.ndLblWidth = 40
        Me.nCivico.Size = New System.Drawing.Size(106, 20)
        Me.nCivico.TabIndex = 4
        '
        'ndIndirizzoConNCivico
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.nCivico)
        Me.Name = "ndIndirizzoConNCivico"
        Me.Controls.SetChildIndex(Me.nCivico, 0)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents nCivico As nsControls.ndTextBox

End Class
