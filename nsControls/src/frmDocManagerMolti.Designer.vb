Imports System
Imports System.Drawing
Imports System.Diagnostics
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports ns.nsDB
Imports ns


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocManagerMolti
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDocManagerMolti))
        Me.sts = New System.Windows.Forms.StatusStrip
        Me.lblMessaggio = New System.Windows.Forms.ToolStripStatusLabel
        Me.ofd = New System.Windows.Forms.OpenFileDialog
        Me.dgvDoc = New nsControls.ndGrigliaMolti
        Me.ToolStrip1 = New nsControls.toolStripExt
        Me.bttNuovo = New System.Windows.Forms.ToolStripButton
        Me.bttApri = New System.Windows.Forms.ToolStripButton
        Me.bttElimina = New System.Windows.Forms.ToolStripButton
        Me.bttEsci = New System.Windows.Forms.ToolStripButton
        Me.sts.SuspendLayout()
        CType(Me.dgvDoc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'sts
        '
        Me.sts.BackColor = System.Drawing.Color.Lavender
        Me.sts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblMessaggio})
        Me.sts.Location = New System.Drawing.Point(0, 334)
        Me.sts.Name = "sts"
        Me.sts.Size = New System.Drawing.Size(440, 22)
        Me.sts.SizingGrip = False
        Me.sts.TabIndex = 1
        Me.sts.Text = "StatusStrip1"
        '
        'lblMessaggio
        '
        Me.lblMessaggio.Name = "lblMessaggio"
        Me.lblMessaggio.Size = New System.Drawing.Size(57, 17)
        Me.lblMessaggio.Text = "Messaggio"
        '
        'ofd
        '
        Me.ofd.Filter = "All files (*.*)|*.*"
        '
        'dgvDoc
        '
        Me.dgvDoc.AllowDrop = False
        Me.dgvDoc.ColumnHeadersHeight = 17
        Me.dgvDoc.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDoc.Location = New System.Drawing.Point(0, 39)
        Me.dgvDoc.Name = "dgvDoc"
        Me.dgvDoc.ndNomeTabella = Nothing
        Me.dgvDoc.Size = New System.Drawing.Size(440, 295)
        Me.dgvDoc.TabIndex = 0
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.bttNuovo, Me.bttApri, Me.bttElimina, Me.bttEsci})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(440, 39)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'bttNuovo
        '
        Me.bttNuovo.Image = My.Resources.frmVNuovo
        Me.bttNuovo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.bttNuovo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bttNuovo.Name = "bttNuovo"
        Me.bttNuovo.Size = New System.Drawing.Size(67, 36)
        Me.bttNuovo.Text = "Nuovo"
        '
        'bttApri
        '
        Me.bttApri.Image = My.Resources.frmVApri
        Me.bttApri.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.bttApri.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bttApri.Name = "bttApri"
        Me.bttApri.Size = New System.Drawing.Size(62, 36)
        Me.bttApri.Text = "Apri"
        '
        'bttElimina
        '
        Me.bttElimina.Image = My.Resources.frmVElimina
        Me.bttElimina.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.bttElimina.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bttElimina.Name = "bttElimina"
        Me.bttElimina.Size = New System.Drawing.Size(75, 36)
        Me.bttElimina.Text = "Elimina"
        '
        'bttEsci
        '
        Me.bttEsci.Image = My.Resources.frmVEsci
        Me.bttEsci.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.bttEsci.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bttEsci.Name = "bttEsci"
        Me.bttEsci.Size = New System.Drawing.Size(47, 36)
        Me.bttEsci.Text = "Esci"
        '
        'frmDocManagerMolti
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(440, 356)
        Me.Controls.Add(Me.dgvDoc)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.sts)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDocManagerMolti"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Allegati"
        Me.sts.ResumeLayout(False)
        Me.sts.PerformLayout()
        CType(Me.dgvDoc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvDoc As nsControls.ndGrigliaMolti
    Public WithEvents sts As System.Windows.Forms.StatusStrip
    Friend WithEvents lblMessaggio As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStrip1 As nsControls.toolStripExt
    Friend WithEvents bttNuovo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ofd As System.Windows.Forms.OpenFileDialog
    Friend WithEvents bttApri As System.Windows.Forms.ToolStripButton
    Friend WithEvents bttElimina As System.Windows.Forms.ToolStripButton
    Friend WithEvents bttEsci As System.Windows.Forms.ToolStripButton

End Class
