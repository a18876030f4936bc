<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ndSchede
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlLeft = New System.Windows.Forms.Panel()
        Me.menu = New System.Windows.Forms.TreeView()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.pnlTab = New System.Windows.Forms.Panel()
        Me.lblNonTrovato = New System.Windows.Forms.Label()
        Me.pnlLeft.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.pnlTab.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlLeft
        '
        Me.pnlLeft.Controls.Add(Me.menu)
        Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLeft.Location = New System.Drawing.Point(3, 38)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Padding = New System.Windows.Forms.Padding(3)
        Me.pnlLeft.Size = New System.Drawing.Size(162, 285)
        Me.pnlLeft.TabIndex = 0
        '
        'menu
        '
        Me.menu.BackColor = System.Drawing.Color.WhiteSmoke
        Me.menu.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.menu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.menu.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawAll
        Me.menu.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.menu.Location = New System.Drawing.Point(3, 3)
        Me.menu.Name = "menu"
        Me.menu.PathSeparator = " --> "
        Me.menu.ShowLines = False
        Me.menu.Size = New System.Drawing.Size(156, 279)
        Me.menu.TabIndex = 0
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.lblTitolo)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(3, 3)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Padding = New System.Windows.Forms.Padding(3)
        Me.pnlTop.Size = New System.Drawing.Size(595, 35)
        Me.pnlTop.TabIndex = 1
        '
        'lblTitolo
        '
        Me.lblTitolo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitolo.Location = New System.Drawing.Point(162, 0)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Size = New System.Drawing.Size(430, 35)
        Me.lblTitolo.TabIndex = 0
        Me.lblTitolo.Text = "Label1"
        Me.lblTitolo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlTab
        '
        Me.pnlTab.Controls.Add(Me.lblNonTrovato)
        Me.pnlTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTab.Location = New System.Drawing.Point(165, 38)
        Me.pnlTab.Name = "pnlTab"
        Me.pnlTab.Padding = New System.Windows.Forms.Padding(3)
        Me.pnlTab.Size = New System.Drawing.Size(433, 285)
        Me.pnlTab.TabIndex = 2
        '
        'lblNonTrovato
        '
        Me.lblNonTrovato.AutoSize = True
        Me.lblNonTrovato.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNonTrovato.ForeColor = System.Drawing.Color.Red
        Me.lblNonTrovato.Location = New System.Drawing.Point(6, 3)
        Me.lblNonTrovato.Name = "lblNonTrovato"
        Me.lblNonTrovato.Size = New System.Drawing.Size(139, 20)
        Me.lblNonTrovato.TabIndex = 0
        Me.lblNonTrovato.Text = "TAB non trovato"
        '
        'ndSchede
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlTab)
        Me.Controls.Add(Me.pnlLeft)
        Me.Controls.Add(Me.pnlTop)
        Me.Name = "ndSchede"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.Size = New System.Drawing.Size(601, 326)
        Me.pnlLeft.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTab.ResumeLayout(False)
        Me.pnlTab.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents pnlTab As System.Windows.Forms.Panel
    Friend WithEvents menu As System.Windows.Forms.TreeView
    Friend WithEvents lblTitolo As System.Windows.Forms.Label
    Friend WithEvents lblNonTrovato As System.Windows.Forms.Label

End Class
