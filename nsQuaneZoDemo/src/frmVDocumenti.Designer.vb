<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmVDocumenti
    Inherits nsClient.frmVDocumenti

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Principale")
        Me.trv = New System.Windows.Forms.TreeView
        Me.mnuContextTrv = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNuovaCartella = New System.Windows.Forms.ToolStripMenuItem
        Me.NdFiltroCartella = New nsControls.ndTextBoxFilter
        Me.TimerLoad = New System.Windows.Forms.Timer(Me.components)
        Me.pnl.SuspendLayout()
        Me.mnuContextTrv.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnl
        '
        Me.pnl.Controls.Add(Me.NdFiltroCartella)
        Me.pnl.Size = New System.Drawing.Size(787, 33)
        '
        'trv
        '
        Me.trv.ContextMenuStrip = Me.mnuContextTrv
        Me.trv.Dock = System.Windows.Forms.DockStyle.Left
        Me.trv.HideSelection = False
        Me.trv.Location = New System.Drawing.Point(0, 72)
        Me.trv.Name = "trv"
        TreeNode1.Name = "nRoot"
        TreeNode1.Text = "Principale"
        Me.trv.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1})
        Me.trv.Size = New System.Drawing.Size(159, 402)
        Me.trv.TabIndex = 5
        '
        'mnuContextTrv
        '
        Me.mnuContextTrv.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNuovaCartella})
        Me.mnuContextTrv.Name = "mnuContextTrv"
        Me.mnuContextTrv.Size = New System.Drawing.Size(144, 26)
        '
        'mnuNuovaCartella
        '
        Me.mnuNuovaCartella.Name = "mnuNuovaCartella"
        Me.mnuNuovaCartella.Size = New System.Drawing.Size(143, 22)
        Me.mnuNuovaCartella.Text = "Nuova cartella"
        '
        'NdFiltroCartella
        '
        Me.NdFiltroCartella.Location = New System.Drawing.Point(343, 6)
        Me.NdFiltroCartella.Name = "NdFiltroCartella"
        Me.NdFiltroCartella.ndCustom = True
        Me.NdFiltroCartella.ndNomeCampo = "cartella"
        Me.NdFiltroCartella.ndTipoFiltro = nsControls.ndTextBoxFilter.enTipoFiltro.uguale
        Me.NdFiltroCartella.Size = New System.Drawing.Size(100, 20)
        Me.NdFiltroCartella.TabIndex = 8
        Me.NdFiltroCartella.Text = "lasciare questo valore"
        Me.NdFiltroCartella.Visible = False
        '
        'TimerLoad
        '
        Me.TimerLoad.Interval = 10
        '
        'frmVDocumenti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(787, 496)
        Me.Controls.Add(Me.trv)
        Me.Name = "frmVDocumenti"
        Me.Controls.SetChildIndex(Me.pnl, 0)
        Me.Controls.SetChildIndex(Me.trv, 0)
        Me.pnl.ResumeLayout(False)
        Me.pnl.PerformLayout()
        Me.mnuContextTrv.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents trv As System.Windows.Forms.TreeView
    Friend WithEvents NdFiltroCartella As nsControls.ndTextBoxFilter
    Friend WithEvents TimerLoad As System.Windows.Forms.Timer
    Friend WithEvents mnuContextTrv As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuNuovaCartella As System.Windows.Forms.ToolStripMenuItem
End Class
