<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ndOutlookBar
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue Dispose per pulire l'elenco dei componenti.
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
        Me.mnu = New Altea.OutlookBar()
        Me.lst = New System.Windows.Forms.ListBox()
        Me.titolo = New nsQuaneZoDemo.ctlTitolo()
        Me.SuspendLayout()
        '
        'mnu
        '
        Me.mnu.ButtonColorHoveringBottom = System.Drawing.Color.Empty
        Me.mnu.ButtonColorHoveringTop = System.Drawing.Color.Empty
        Me.mnu.ButtonColorPassiveBottom = System.Drawing.Color.Empty
        Me.mnu.ButtonColorPassiveTop = System.Drawing.Color.Empty
        Me.mnu.ButtonColorSelectedAndHoveringBottom = System.Drawing.Color.Empty
        Me.mnu.ButtonColorSelectedAndHoveringTop = System.Drawing.Color.Empty
        Me.mnu.ButtonColorSelectedBottom = System.Drawing.Color.Empty
        Me.mnu.ButtonColorSelectedTop = System.Drawing.Color.Empty
        Me.mnu.ButtonHeight = 35
        Me.mnu.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.mnu.ForeColorSelected = System.Drawing.Color.Empty
        Me.mnu.Location = New System.Drawing.Point(0, 487)
        Me.mnu.MinimumSize = New System.Drawing.Size(15, 38)
        Me.mnu.Name = "mnu"
        Me.mnu.OutlookBarLineColor = System.Drawing.Color.Empty
        Me.mnu.Size = New System.Drawing.Size(221, 38)
        Me.mnu.TabIndex = 0
        Me.mnu.Text = "Paolo"
        '
        'lst
        '
        Me.lst.BackColor = System.Drawing.Color.Lavender
        Me.lst.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lst.ColumnWidth = ndMinLarg
        Me.lst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lst.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.lst.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lst.IntegralHeight = False
        Me.lst.ItemHeight = 24
        Me.lst.Location = New System.Drawing.Point(0, 32)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(221, 455)
        Me.lst.TabIndex = 1
        '
        'titolo
        '
        Me.titolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.titolo.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.titolo.Location = New System.Drawing.Point(0, 0)
        Me.titolo.Name = "titolo"
        Me.titolo.Size = New System.Drawing.Size(221, 32)
        Me.titolo.TabIndex = 2
        Me.titolo.Text = "Titolo"
        '
        'ndOutlookBar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lst)
        Me.Controls.Add(Me.titolo)
        Me.Controls.Add(Me.mnu)
        Me.DoubleBuffered = True
        Me.Name = "ndOutlookBar"
        Me.Size = New System.Drawing.Size(221, 525)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents mnu As Altea.OutlookBar
    Friend WithEvents lst As System.Windows.Forms.ListBox
    Friend WithEvents titolo As nsQuaneZoDemo.ctlTitolo

End Class
