<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ndGrigliaMolti
    Inherits System.Windows.Forms.DataGridView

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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.cms = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me._AddMenuToCode_ = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnNascondiCol = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnMostraCol = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnAllineaCol = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnAllineaSinistra = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnAllineaCentro = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnAllineaDestra = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnFormattaCol = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnExpExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnSalvaAspetto = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnCopia = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.cms.SuspendLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cms
        '
        Me.cms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnCopia, Me.ToolStripSeparator2, Me._AddMenuToCode_, Me.btnNascondiCol, Me.btnMostraCol, Me.btnAllineaCol, Me.btnFormattaCol, Me.ToolStripSeparator1, Me.btnExpExcel, Me.btnSalvaAspetto})
        Me.cms.Name = "cms"
        Me.cms.Size = New System.Drawing.Size(171, 186)
        '
        '_AddMenuToCode_
        '
        Me._AddMenuToCode_.Name = "_AddMenuToCode_"
        Me._AddMenuToCode_.Size = New System.Drawing.Size(170, 22)
        Me._AddMenuToCode_.Text = "ToolStripMenuItem1"
        '
        'btnNascondiCol
        '
        Me.btnNascondiCol.Name = "btnNascondiCol"
        Me.btnNascondiCol.Size = New System.Drawing.Size(170, 22)
        Me.btnNascondiCol.Text = "Nascondi"
        '
        'btnMostraCol
        '
        Me.btnMostraCol.Name = "btnMostraCol"
        Me.btnMostraCol.Size = New System.Drawing.Size(170, 22)
        Me.btnMostraCol.Text = "Mostra"
        '
        'btnAllineaCol
        '
        Me.btnAllineaCol.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAllineaSinistra, Me.btnAllineaCentro, Me.btnAllineaDestra})
        Me.btnAllineaCol.Name = "btnAllineaCol"
        Me.btnAllineaCol.Size = New System.Drawing.Size(170, 22)
        Me.btnAllineaCol.Text = "Allinea"
        '
        'btnAllineaSinistra
        '
        Me.btnAllineaSinistra.Name = "btnAllineaSinistra"
        Me.btnAllineaSinistra.Size = New System.Drawing.Size(109, 22)
        Me.btnAllineaSinistra.Text = "Sinistra"
        '
        'btnAllineaCentro
        '
        Me.btnAllineaCentro.Name = "btnAllineaCentro"
        Me.btnAllineaCentro.Size = New System.Drawing.Size(109, 22)
        Me.btnAllineaCentro.Text = "Centro"
        '
        'btnAllineaDestra
        '
        Me.btnAllineaDestra.Name = "btnAllineaDestra"
        Me.btnAllineaDestra.Size = New System.Drawing.Size(109, 22)
        Me.btnAllineaDestra.Text = "Destra"
        '
        'btnFormattaCol
        '
        Me.btnFormattaCol.Name = "btnFormattaCol"
        Me.btnFormattaCol.Size = New System.Drawing.Size(170, 22)
        Me.btnFormattaCol.Text = "Formatta"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(167, 6)
        '
        'btnExpExcel
        '
        Me.btnExpExcel.Name = "btnExpExcel"
        Me.btnExpExcel.Size = New System.Drawing.Size(170, 22)
        Me.btnExpExcel.Text = "Invia a Excel"
        '
        'btnSalvaAspetto
        '
        Me.btnSalvaAspetto.Name = "btnSalvaAspetto"
        Me.btnSalvaAspetto.Size = New System.Drawing.Size(170, 22)
        Me.btnSalvaAspetto.Text = "Salva Aspetto"
        '
        'btnCopia
        '
        Me.btnCopia.Name = "btnCopia"
        Me.btnCopia.Size = New System.Drawing.Size(170, 22)
        Me.btnCopia.Text = "Copia"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(167, 6)
        '
        'ndGrigliaMolti
        '
        Me.AllowDrop = True
        Me.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.Lavender
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.ColumnHeadersHeight = 30
        Me.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.ContextMenuStrip = Me.cms
        Me.EnableHeadersVisualStyles = False
        Me.MultiSelect = False
        Me.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.Lavender
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.RowHeadersWidth = 20
        Me.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.VirtualMode = True
        Me.cms.ResumeLayout(False)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cms As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnNascondiCol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnMostraCol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnAllineaCol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnAllineaSinistra As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnAllineaCentro As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnAllineaDestra As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnFormattaCol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnSalvaAspetto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _AddMenuToCode_ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnExpExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnCopia As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator

End Class
