<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ndDataOra
    Inherits nsControls.ndControlloSingolo


    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tlt = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtData = New nsControls.clsTextBox()
        Me.txtOra = New nsControls.clsTextBox()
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
        'txtData
        '
        Me.txtData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtData.BackColor = System.Drawing.SystemColors.Window
        Me.txtData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtData.Location = New System.Drawing.Point(151, 0)
        Me.txtData.Name = "txtData"
        Me.txtData.Size = New System.Drawing.Size(57, 20)
        Me.txtData.TabIndex = 3
        '
        'txtOra
        '
        Me.txtOra.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtOra.BackColor = System.Drawing.SystemColors.Window
        Me.txtOra.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOra.Location = New System.Drawing.Point(214, 0)
        Me.txtOra.Name = "txtOra"
        Me.txtOra.Size = New System.Drawing.Size(57, 20)
        Me.txtOra.TabIndex = 4
        '
        'ndDataOra
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.txtOra)
        Me.Controls.Add(Me.txtData)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ndDataOra"
        Me.ndNomeCampo = ""
        Me.Size = New System.Drawing.Size(400, 20)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tlt As System.Windows.Forms.ToolTip
    Protected Friend WithEvents txtData As clsTextBox
    Protected Friend WithEvents txtOra As clsTextBox
End Class
