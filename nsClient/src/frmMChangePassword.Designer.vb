<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMChangePassword
    Inherits frmModello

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
        Me.lblAttuale = New System.Windows.Forms.Label()
        Me.txtAttuale = New System.Windows.Forms.TextBox()
        Me.lblNuova = New System.Windows.Forms.Label()
        Me.txtNuova = New System.Windows.Forms.TextBox()
        Me.lblConferma = New System.Windows.Forms.Label()
        Me.txtConferma = New System.Windows.Forms.TextBox()
        Me.lblErrore = New System.Windows.Forms.Label()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblAttuale
        '
        Me.lblAttuale.AutoSize = True
        Me.lblAttuale.Location = New System.Drawing.Point(12, 15)
        Me.lblAttuale.Name = "lblAttuale"
        Me.lblAttuale.Text = "Password attuale"
        '
        'txtAttuale
        '
        Me.txtAttuale.Location = New System.Drawing.Point(130, 12)
        Me.txtAttuale.Name = "txtAttuale"
        Me.txtAttuale.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtAttuale.Size = New System.Drawing.Size(160, 20)
        Me.txtAttuale.TabIndex = 0
        '
        'lblNuova
        '
        Me.lblNuova.AutoSize = True
        Me.lblNuova.Location = New System.Drawing.Point(12, 41)
        Me.lblNuova.Name = "lblNuova"
        Me.lblNuova.Text = "Nuova password"
        '
        'txtNuova
        '
        Me.txtNuova.Location = New System.Drawing.Point(130, 38)
        Me.txtNuova.Name = "txtNuova"
        Me.txtNuova.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNuova.Size = New System.Drawing.Size(160, 20)
        Me.txtNuova.TabIndex = 1
        '
        'lblConferma
        '
        Me.lblConferma.AutoSize = True
        Me.lblConferma.Location = New System.Drawing.Point(12, 67)
        Me.lblConferma.Name = "lblConferma"
        Me.lblConferma.Text = "Conferma password"
        '
        'txtConferma
        '
        Me.txtConferma.Location = New System.Drawing.Point(130, 64)
        Me.txtConferma.Name = "txtConferma"
        Me.txtConferma.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtConferma.Size = New System.Drawing.Size(160, 20)
        Me.txtConferma.TabIndex = 2
        '
        'lblErrore
        '
        Me.lblErrore.ForeColor = System.Drawing.Color.Red
        Me.lblErrore.Location = New System.Drawing.Point(12, 90)
        Me.lblErrore.Name = "lblErrore"
        Me.lblErrore.Size = New System.Drawing.Size(278, 30)
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(134, 124)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 3
        Me.btnOk.Text = "OK"
        '
        'btnAnnulla
        '
        Me.btnAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAnnulla.Location = New System.Drawing.Point(215, 124)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Size = New System.Drawing.Size(75, 23)
        Me.btnAnnulla.TabIndex = 4
        Me.btnAnnulla.Text = "Annulla"
        '
        'frmMChangePassword
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAnnulla
        Me.ClientSize = New System.Drawing.Size(304, 159)
        Me.Controls.Add(Me.lblAttuale)
        Me.Controls.Add(Me.txtAttuale)
        Me.Controls.Add(Me.lblNuova)
        Me.Controls.Add(Me.txtNuova)
        Me.Controls.Add(Me.lblConferma)
        Me.Controls.Add(Me.txtConferma)
        Me.Controls.Add(Me.lblErrore)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnAnnulla)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMChangePassword"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Cambia password"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblAttuale As System.Windows.Forms.Label
    Friend WithEvents txtAttuale As System.Windows.Forms.TextBox
    Friend WithEvents lblNuova As System.Windows.Forms.Label
    Friend WithEvents txtNuova As System.Windows.Forms.TextBox
    Friend WithEvents lblConferma As System.Windows.Forms.Label
    Friend WithEvents txtConferma As System.Windows.Forms.TextBox
    Friend WithEvents lblErrore As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
End Class
