<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCodiceFiscale
    Inherits nsControls.frmBase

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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tlsMenu = New System.Windows.Forms.ToolStrip()
        Me.bttOk = New System.Windows.Forms.ToolStripButton()
        Me.bttAnnulla = New System.Windows.Forms.ToolStripButton()
        Me.NdLabel1 = New nsControls.ndLabel()
        Me.NdLabel2 = New nsControls.ndLabel()
        Me.NdLabel3 = New nsControls.ndLabel()
        Me.NdLabel4 = New nsControls.ndLabel()
        Me.NdLabel5 = New nsControls.ndLabel()
        Me.txtCognome = New System.Windows.Forms.TextBox()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.txtLuogoNascita = New System.Windows.Forms.TextBox()
        Me.txtDataNascita = New System.Windows.Forms.TextBox()
        Me.cmbSesso = New System.Windows.Forms.ComboBox()
        Me.bttCalcolaCodiceFiscale = New System.Windows.Forms.LinkLabel()
        Me.txtCodiceFiscale = New System.Windows.Forms.TextBox()
        Me.NdLabel6 = New nsControls.ndLabel()
        Me.tlsMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlsMenu
        '
        Me.tlsMenu.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tlsMenu.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tlsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.bttOk, Me.bttAnnulla})
        Me.tlsMenu.Location = New System.Drawing.Point(0, 218)
        Me.tlsMenu.Name = "tlsMenu"
        Me.tlsMenu.Size = New System.Drawing.Size(336, 39)
        Me.tlsMenu.TabIndex = 1
        Me.tlsMenu.Text = "ToolStrip1"
        '
        'bttOk
        '
        Me.bttOk.Image = My.Resources.Resources.ok
        Me.bttOk.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.bttOk.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bttOk.Name = "bttOk"
        Me.bttOk.Size = New System.Drawing.Size(62, 36)
        Me.bttOk.Text = "  Ok"
        '
        'bttAnnulla
        '
        Me.bttAnnulla.Image = My.Resources.Resources.frmMAnnulla
        Me.bttAnnulla.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.bttAnnulla.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bttAnnulla.Name = "bttAnnulla"
        Me.bttAnnulla.Size = New System.Drawing.Size(75, 36)
        Me.bttAnnulla.Text = "Annulla"
        '
        'NdLabel1
        '
        Me.NdLabel1.Location = New System.Drawing.Point(13, 13)
        Me.NdLabel1.Name = "NdLabel1"
        Me.NdLabel1.ndFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.NdLabel1.ndText = "Cognome"
        Me.NdLabel1.Size = New System.Drawing.Size(155, 20)
        Me.NdLabel1.TabIndex = 2
        '
        'NdLabel2
        '
        Me.NdLabel2.Location = New System.Drawing.Point(13, 39)
        Me.NdLabel2.Name = "NdLabel2"
        Me.NdLabel2.ndFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.NdLabel2.ndText = "Nome"
        Me.NdLabel2.Size = New System.Drawing.Size(155, 20)
        Me.NdLabel2.TabIndex = 3
        '
        'NdLabel3
        '
        Me.NdLabel3.Location = New System.Drawing.Point(13, 65)
        Me.NdLabel3.Name = "NdLabel3"
        Me.NdLabel3.ndFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.NdLabel3.ndText = "Luogo di nascita"
        Me.NdLabel3.Size = New System.Drawing.Size(155, 20)
        Me.NdLabel3.TabIndex = 4
        '
        'NdLabel4
        '
        Me.NdLabel4.Location = New System.Drawing.Point(13, 91)
        Me.NdLabel4.Name = "NdLabel4"
        Me.NdLabel4.ndFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.NdLabel4.ndText = "Data di nascita"
        Me.NdLabel4.Size = New System.Drawing.Size(155, 20)
        Me.NdLabel4.TabIndex = 5
        '
        'NdLabel5
        '
        Me.NdLabel5.Location = New System.Drawing.Point(13, 117)
        Me.NdLabel5.Name = "NdLabel5"
        Me.NdLabel5.ndFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.NdLabel5.ndText = "Sesso"
        Me.NdLabel5.Size = New System.Drawing.Size(155, 20)
        Me.NdLabel5.TabIndex = 6
        '
        'txtCognome
        '
        Me.txtCognome.Location = New System.Drawing.Point(166, 13)
        Me.txtCognome.Name = "txtCognome"
        Me.txtCognome.Size = New System.Drawing.Size(149, 20)
        Me.txtCognome.TabIndex = 7
        '
        'txtNome
        '
        Me.txtNome.Location = New System.Drawing.Point(166, 39)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(149, 20)
        Me.txtNome.TabIndex = 8
        '
        'txtLuogoNascita
        '
        Me.txtLuogoNascita.Location = New System.Drawing.Point(166, 65)
        Me.txtLuogoNascita.Name = "txtLuogoNascita"
        Me.txtLuogoNascita.Size = New System.Drawing.Size(149, 20)
        Me.txtLuogoNascita.TabIndex = 9
        '
        'txtDataNascita
        '
        Me.txtDataNascita.Location = New System.Drawing.Point(166, 91)
        Me.txtDataNascita.Name = "txtDataNascita"
        Me.txtDataNascita.Size = New System.Drawing.Size(149, 20)
        Me.txtDataNascita.TabIndex = 10
        '
        'cmbSesso
        '
        Me.cmbSesso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSesso.FormattingEnabled = True
        Me.cmbSesso.Items.AddRange(New Object() {"M", "F"})
        Me.cmbSesso.Location = New System.Drawing.Point(166, 117)
        Me.cmbSesso.Name = "cmbSesso"
        Me.cmbSesso.Size = New System.Drawing.Size(50, 21)
        Me.cmbSesso.TabIndex = 11
        '
        'bttCalcolaCodiceFiscale
        '
        Me.bttCalcolaCodiceFiscale.AutoSize = True
        Me.bttCalcolaCodiceFiscale.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bttCalcolaCodiceFiscale.Location = New System.Drawing.Point(76, 150)
        Me.bttCalcolaCodiceFiscale.Name = "bttCalcolaCodiceFiscale"
        Me.bttCalcolaCodiceFiscale.Size = New System.Drawing.Size(140, 16)
        Me.bttCalcolaCodiceFiscale.TabIndex = 12
        Me.bttCalcolaCodiceFiscale.TabStop = True
        Me.bttCalcolaCodiceFiscale.Text = "Calcola codice fiscale"
        '
        'txtCodiceFiscale
        '
        Me.txtCodiceFiscale.Location = New System.Drawing.Point(166, 181)
        Me.txtCodiceFiscale.Name = "txtCodiceFiscale"
        Me.txtCodiceFiscale.Size = New System.Drawing.Size(149, 20)
        Me.txtCodiceFiscale.TabIndex = 14
        '
        'NdLabel6
        '
        Me.NdLabel6.Location = New System.Drawing.Point(13, 181)
        Me.NdLabel6.Name = "NdLabel6"
        Me.NdLabel6.ndFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.NdLabel6.ndText = "Codice fiscale"
        Me.NdLabel6.Size = New System.Drawing.Size(155, 20)
        Me.NdLabel6.TabIndex = 13
        '
        'frmCodiceFiscale
        '
        Me.AllowDrop = True
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(336, 257)
        Me.Controls.Add(Me.txtCodiceFiscale)
        Me.Controls.Add(Me.NdLabel6)
        Me.Controls.Add(Me.bttCalcolaCodiceFiscale)
        Me.Controls.Add(Me.cmbSesso)
        Me.Controls.Add(Me.txtDataNascita)
        Me.Controls.Add(Me.txtLuogoNascita)
        Me.Controls.Add(Me.txtNome)
        Me.Controls.Add(Me.txtCognome)
        Me.Controls.Add(Me.NdLabel5)
        Me.Controls.Add(Me.NdLabel4)
        Me.Controls.Add(Me.NdLabel3)
        Me.Controls.Add(Me.NdLabel2)
        Me.Controls.Add(Me.NdLabel1)
        Me.Controls.Add(Me.tlsMenu)
        Me.DoubleBuffered = True
        Me.KeyPreview = True
        Me.Name = "frmCodiceFiscale"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Calcola codice fiscale"
        Me.tlsMenu.ResumeLayout(False)
        Me.tlsMenu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents tlsMenu As System.Windows.Forms.ToolStrip
    Public WithEvents bttOk As System.Windows.Forms.ToolStripButton
    Public WithEvents bttAnnulla As System.Windows.Forms.ToolStripButton
    Friend WithEvents NdLabel1 As nsControls.ndLabel
    Friend WithEvents NdLabel2 As nsControls.ndLabel
    Friend WithEvents NdLabel3 As nsControls.ndLabel
    Friend WithEvents NdLabel4 As nsControls.ndLabel
    Friend WithEvents NdLabel5 As nsControls.ndLabel
    Friend WithEvents txtCognome As System.Windows.Forms.TextBox
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents txtLuogoNascita As System.Windows.Forms.TextBox
    Friend WithEvents txtDataNascita As System.Windows.Forms.TextBox
    Friend WithEvents cmbSesso As System.Windows.Forms.ComboBox
    Friend WithEvents bttCalcolaCodiceFiscale As System.Windows.Forms.LinkLabel
    Friend WithEvents txtCodiceFiscale As System.Windows.Forms.TextBox
    Friend WithEvents NdLabel6 As nsControls.ndLabel
End Class
