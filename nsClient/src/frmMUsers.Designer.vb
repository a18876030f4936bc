<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMUsers
    Inherits frmModelloMod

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlDati = New System.Windows.Forms.Panel()
        Me.userName = New nsControls.ndTextBox()
        Me.nomeCompleto = New nsControls.ndTextBox()
        Me.flgAmministratore = New nsControls.ndCheckBox()
        Me.pnlCustom = New System.Windows.Forms.Panel()
        Me.pnlDati.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlDati
        '
        Me.pnlDati.Controls.Add(Me.userName)
        Me.pnlDati.Controls.Add(Me.nomeCompleto)
        Me.pnlDati.Controls.Add(Me.flgAmministratore)
        Me.pnlDati.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDati.Location = New System.Drawing.Point(0, 0)
        Me.pnlDati.Name = "pnlDati"
        Me.pnlDati.Size = New System.Drawing.Size(426, 84)
        Me.pnlDati.TabIndex = 0
        '
        'userName
        '
        Me.userName.BackColor = System.Drawing.Color.Transparent
        Me.userName.Location = New System.Drawing.Point(3, 6)
        Me.userName.Name = "userName"
        Me.userName.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.userName.ndLblText = "Nome utente"
        Me.userName.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.userName.Size = New System.Drawing.Size(417, 20)
        Me.userName.TabIndex = 0
        '
        'nomeCompleto
        '
        Me.nomeCompleto.BackColor = System.Drawing.Color.Transparent
        Me.nomeCompleto.Location = New System.Drawing.Point(3, 32)
        Me.nomeCompleto.Name = "nomeCompleto"
        Me.nomeCompleto.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.nomeCompleto.ndLblText = "Nome completo"
        Me.nomeCompleto.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.nomeCompleto.Size = New System.Drawing.Size(417, 20)
        Me.nomeCompleto.TabIndex = 1
        '
        'flgAmministratore
        '
        Me.flgAmministratore.BackColor = System.Drawing.Color.Transparent
        Me.flgAmministratore.Location = New System.Drawing.Point(5, 58)
        Me.flgAmministratore.Name = "flgAmministratore"
        Me.flgAmministratore.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.flgAmministratore.ndLblText = "Amministratore"
        Me.flgAmministratore.Size = New System.Drawing.Size(190, 20)
        Me.flgAmministratore.TabIndex = 2
        Me.flgAmministratore.value = System.Windows.Forms.CheckState.Unchecked
        '
        'pnlCustom
        '
        Me.pnlCustom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCustom.Location = New System.Drawing.Point(0, 84)
        Me.pnlCustom.Name = "pnlCustom"
        Me.pnlCustom.Size = New System.Drawing.Size(426, 119)
        Me.pnlCustom.TabIndex = 1
        '
        'frmMUsers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(426, 264)
        Me.Controls.Add(Me.pnlDati)
        Me.Controls.Add(Me.pnlCustom)
        Me.Controls.SetChildIndex(Me.pnlCustom, 0)
        Me.Name = "frmMUsers"
        Me.Text = "Utente"
        Me.pnlDati.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Protected Friend WithEvents pnlDati As System.Windows.Forms.Panel
    Protected Friend WithEvents userName As nsControls.ndTextBox
    Protected Friend WithEvents nomeCompleto As nsControls.ndTextBox
    Protected Friend WithEvents flgAmministratore As nsControls.ndCheckBox
    Protected Friend WithEvents pnlCustom As System.Windows.Forms.Panel
End Class
