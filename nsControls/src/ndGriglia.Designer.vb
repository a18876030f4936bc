<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ndGriglia
    Inherits System.Windows.Forms.DataGridView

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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.cms = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnCopia = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.btnModificaIntestazioni = New System.Windows.Forms.ToolStripMenuItem
        Me.btnNascondiCol = New System.Windows.Forms.ToolStripMenuItem
        Me.btnDisabilitaCol = New System.Windows.Forms.ToolStripMenuItem
        Me.btnMostraCol = New System.Windows.Forms.ToolStripMenuItem
        Me.btnAllineaCol = New System.Windows.Forms.ToolStripMenuItem
        Me.btnAllineaSinistra = New System.Windows.Forms.ToolStripMenuItem
        Me.btnAllineaCentro = New System.Windows.Forms.ToolStripMenuItem
        Me.btnAllineaDestra = New System.Windows.Forms.ToolStripMenuItem
        Me.btnFormattaCol = New System.Windows.Forms.ToolStripMenuItem
        Me.btnOpzioni = New System.Windows.Forms.ToolStripMenuItem
        Me.btnExpExcelFormatted = New System.Windows.Forms.ToolStripMenuItem
        Me.btnExpExcelOriginal = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnExpExcel = New System.Windows.Forms.ToolStripMenuItem
        Me.btnSalvaAspetto = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnTopFilter = New System.Windows.Forms.ToolStripMenuItem
        Me.btnInviaEmail = New System.Windows.Forms.ToolStripMenuItem
        Me.cms.SuspendLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cms
        '
        Me.cms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnCopia, Me.btnInviaEmail, Me.ToolStripSeparator3, Me.btnModificaIntestazioni, Me.btnNascondiCol, Me.btnDisabilitaCol, Me.btnMostraCol, Me.btnAllineaCol, Me.btnFormattaCol, Me.btnOpzioni, Me.ToolStripSeparator1, Me.btnExpExcel, Me.btnSalvaAspetto, Me.ToolStripSeparator2, Me.btnTopFilter})
        Me.cms.Name = "cms"
        Me.cms.Size = New System.Drawing.Size(218, 286)
        '
        'btnCopia
        '
        Me.btnCopia.Name = "btnCopia"
        Me.btnCopia.Size = New System.Drawing.Size(217, 22)
        Me.btnCopia.Text = "Copia"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(214, 6)
        '
        'btnModificaIntestazioni
        '
        Me.btnModificaIntestazioni.Name = "btnModificaIntestazioni"
        Me.btnModificaIntestazioni.Size = New System.Drawing.Size(217, 22)
        Me.btnModificaIntestazioni.Text = "Modifica Intestazioni"
        '
        'btnNascondiCol
        '
        Me.btnNascondiCol.Name = "btnNascondiCol"
        Me.btnNascondiCol.Size = New System.Drawing.Size(217, 22)
        Me.btnNascondiCol.Text = "Nascondi"
        '
        'btnDisabilitaCol
        '
        Me.btnDisabilitaCol.Name = "btnDisabilitaCol"
        Me.btnDisabilitaCol.Size = New System.Drawing.Size(217, 22)
        Me.btnDisabilitaCol.Text = "Disabilita"
        '
        'btnMostraCol
        '
        Me.btnMostraCol.Name = "btnMostraCol"
        Me.btnMostraCol.Size = New System.Drawing.Size(217, 22)
        Me.btnMostraCol.Text = "Mostra"
        '
        'btnAllineaCol
        '
        Me.btnAllineaCol.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAllineaSinistra, Me.btnAllineaCentro, Me.btnAllineaDestra})
        Me.btnAllineaCol.Name = "btnAllineaCol"
        Me.btnAllineaCol.Size = New System.Drawing.Size(217, 22)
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
        Me.btnFormattaCol.Size = New System.Drawing.Size(217, 22)
        Me.btnFormattaCol.Text = "Formatta"
        '
        'btnOpzioni
        '
        Me.btnOpzioni.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnExpExcelFormatted, Me.btnExpExcelOriginal})
        Me.btnOpzioni.Name = "btnOpzioni"
        Me.btnOpzioni.Size = New System.Drawing.Size(217, 22)
        Me.btnOpzioni.Text = "Opzioni"
        '
        'btnExpExcelFormatted
        '
        Me.btnExpExcelFormatted.Name = "btnExpExcelFormatted"
        Me.btnExpExcelFormatted.Size = New System.Drawing.Size(245, 22)
        Me.btnExpExcelFormatted.Text = "Esporta in Excel il valore formattato"
        '
        'btnExpExcelOriginal
        '
        Me.btnExpExcelOriginal.Name = "btnExpExcelOriginal"
        Me.btnExpExcelOriginal.Size = New System.Drawing.Size(245, 22)
        Me.btnExpExcelOriginal.Text = "Esporta in Excel il valore originale"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(214, 6)
        '
        'btnExpExcel
        '
        Me.btnExpExcel.Name = "btnExpExcel"
        Me.btnExpExcel.Size = New System.Drawing.Size(217, 22)
        Me.btnExpExcel.Text = "Invia a Excel"
        '
        'btnSalvaAspetto
        '
        Me.btnSalvaAspetto.Name = "btnSalvaAspetto"
        Me.btnSalvaAspetto.Size = New System.Drawing.Size(217, 22)
        Me.btnSalvaAspetto.Text = "Salva Aspetto"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(214, 6)
        '
        'btnTopFilter
        '
        Me.btnTopFilter.Name = "btnTopFilter"
        Me.btnTopFilter.Size = New System.Drawing.Size(217, 22)
        Me.btnTopFilter.Text = "Mostra solo le prime 100 righe"
        Me.btnTopFilter.Visible = False
        '
        'btnInviaEmail
        '
        Me.btnInviaEmail.Name = "btnInviaEmail"
        Me.btnInviaEmail.Size = New System.Drawing.Size(217, 22)
        Me.btnInviaEmail.Text = "Invia e-mail"
        Me.btnInviaEmail.Visible = False
        '
        'ndGriglia
        '
        Me.AllowUserToAddRows = False
        Me.AllowUserToDeleteRows = False
        Me.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.BackgroundColor = System.Drawing.Color.Lavender
        Me.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.PaleTurquoise
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.HotTrack
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.EnableHeadersVisualStyles = False
        Me.MultiSelect = False
        Me.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.PaleTurquoise
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.RowHeadersWidth = 23
        Me.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.ShowCellToolTips = False
        Me.VirtualMode = True
        Me.cms.ResumeLayout(False)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cms As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnModificaIntestazioni As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnNascondiCol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnDisabilitaCol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnMostraCol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnAllineaCol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnAllineaSinistra As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnAllineaCentro As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnAllineaDestra As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnFormattaCol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnSalvaAspetto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnOpzioni As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnExpExcelFormatted As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnExpExcelOriginal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnExpExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnTopFilter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnCopia As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnInviaEmail As System.Windows.Forms.ToolStripMenuItem

End Class
