<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ndCheckBox
    Inherits nsControls.ndControlloSingolo

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere creata e modificata usando Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tlt = New System.Windows.Forms.ToolTip(Me.components)
        Me.chk = New nsControls.clsCheckBox()
        Me.SuspendLayout()
        '
        'chk
        '
        Me.chk.AutoSize = True
        Me.chk.Location = New System.Drawing.Point(104, 3)
        Me.chk.Name = "chk"
        Me.chk.Size = New System.Drawing.Size(15, 14)
        Me.chk.TabIndex = 0
        Me.chk.UseVisualStyleBackColor = True
        '
        'ndCheckBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.chk)
        Me.Name = "ndCheckBox"
        Me.ndNomeCampo = ""
        Me.Size = New System.Drawing.Size(416, 20)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tlt As System.Windows.Forms.ToolTip
    Friend WithEvents chk As nsControls.clsCheckBox

End Class
