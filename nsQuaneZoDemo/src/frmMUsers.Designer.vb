<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMUsers
    Inherits nsClient.frmMUsers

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
    Me.email = New nsControls.ndTextBox()
    Me.flgNoleggio = New nsControls.ndCheckBox()
    Me.flgNoNoleggio = New nsControls.ndCheckBox()
    Me.pnlCustom.SuspendLayout()
    Me.SuspendLayout()
    '
    'pnlCustom
    '
    Me.pnlCustom.Controls.Add(Me.flgNoNoleggio)
    Me.pnlCustom.Controls.Add(Me.flgNoleggio)
    Me.pnlCustom.Controls.Add(Me.email)
    Me.pnlCustom.Dock = System.Windows.Forms.DockStyle.Fill
    Me.pnlCustom.Size = New System.Drawing.Size(426, 91)
    '
    'email
    '
    Me.email.BackColor = System.Drawing.Color.Transparent
    Me.email.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.email.Location = New System.Drawing.Point(3, 6)
    Me.email.Name = "email"
    Me.email.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
    Me.email.ndLblText = "E-mail"
    Me.email.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
    Me.email.Size = New System.Drawing.Size(417, 20)
    Me.email.TabIndex = 2
    '
    'flgNoleggio
    '
    Me.flgNoleggio.BackColor = System.Drawing.Color.Transparent
    Me.flgNoleggio.Location = New System.Drawing.Point(5, 32)
    Me.flgNoleggio.Name = "flgNoleggio"
    Me.flgNoleggio.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
    Me.flgNoleggio.ndLblText = "Accesso solo a noleggio"
    Me.flgNoleggio.Size = New System.Drawing.Size(190, 20)
    Me.flgNoleggio.TabIndex = 3
    Me.flgNoleggio.value = System.Windows.Forms.CheckState.Unchecked
    '
    'flgNoNoleggio
    '
    Me.flgNoNoleggio.BackColor = System.Drawing.Color.Transparent
    Me.flgNoNoleggio.Location = New System.Drawing.Point(5, 58)
    Me.flgNoNoleggio.Name = "flgNoNoleggio"
    Me.flgNoNoleggio.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
    Me.flgNoNoleggio.ndLblText = "Accesso a noleggio non consentito"
    Me.flgNoNoleggio.ndLblWidth = 200
    Me.flgNoNoleggio.Size = New System.Drawing.Size(242, 20)
    Me.flgNoNoleggio.TabIndex = 4
    Me.flgNoNoleggio.value = System.Windows.Forms.CheckState.Unchecked
    '
    'frmMUsers
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.ClientSize = New System.Drawing.Size(426, 264)
    Me.Name = "frmMUsers"
    Me.pnlCustom.ResumeLayout(False)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents email As nsControls.ndTextBox
  Friend WithEvents flgNoleggio As nsControls.ndCheckBox
  Friend WithEvents flgNoNoleggio As nsControls.ndCheckBox

End Class
