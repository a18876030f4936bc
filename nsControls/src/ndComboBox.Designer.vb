<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ndComboBox
    Inherits ndControlloSingolo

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
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tlt = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmb = New nsControls.clsComboBox()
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
        'cmb
        '
        Me.cmb.Enabled = False
        Me.cmb.FormattingEnabled = True
        Me.cmb.Location = New System.Drawing.Point(222, 0)
        Me.cmb.Name = "cmb"
        Me.cmb.Size = New System.Drawing.Size(121, 21)
        Me.cmb.TabIndex = 0
        '
        'ndComboBox
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.cmb)
        Me.Name = "ndComboBox"
        Me.ndNomeCampo = ""
        Me.Size = New System.Drawing.Size(400, 21)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlt As System.Windows.Forms.ToolTip
    Public WithEvents cmb As nsControls.clsComboBox

End Class
