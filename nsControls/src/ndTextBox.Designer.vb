<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ndTextBox
    Inherits nsControls.ndControlloSingolo

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tlt = New System.Windows.Forms.ToolTip(Me.components)
        Me.txt = New nsControls.clsTextBox()
        Me.SuspendLayout()
        '
        'tlt
        '
        Me.tlt.AutoPopDelay = 5000
        Me.tlt.InitialDelay = 250
        Me.tlt.IsBalloon = True
        Me.tlt.ReshowDelay = 100
        Me.tlt.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Warning
        Me.tlt.ToolTipTitle = "Attenzione"
        '
        'txt
        '
        Me.txt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txt.BackColor = System.Drawing.SystemColors.Window
        Me.txt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txt.Location = New System.Drawing.Point(151, 0)
        Me.txt.Name = "txt"
        Me.txt.Size = New System.Drawing.Size(196, 20)
        Me.txt.TabIndex = 3
        '
        'ndTextBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.txt)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ndTextBox"
        Me.ndNomeCampo = ""
        Me.Size = New System.Drawing.Size(400, 20)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tlt As System.Windows.Forms.ToolTip
    Protected Friend WithEvents txt As nsControls.clsTextBox
End Class
