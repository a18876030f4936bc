<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class _frmStampaModello
    Inherits frmModelloVista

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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ReportDataSource1 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Me.BindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.repViewer = New Microsoft.Reporting.WinForms.ReportViewer()
        CType(Me.BindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BindingSource
        '
        Me.BindingSource.DataSource = GetType(nsQuaneZoDemo.nsStampe.clsStampaElencoSchede)
        '
        'repViewer
        '
        Me.repViewer.Dock = System.Windows.Forms.DockStyle.Fill
        ReportDataSource1.Name = "clsStampaElencoFatture"
        ReportDataSource1.Value = Me.BindingSource
        Me.repViewer.LocalReport.DataSources.Add(ReportDataSource1)
        Me.repViewer.LocalReport.ReportEmbeddedResource = "nsQuaneZoDemo.rptElencoSchede.rdlc"
        Me.repViewer.Location = New System.Drawing.Point(0, 0)
        Me.repViewer.Name = "repViewer"
        Me.repViewer.ShowBackButton = False
        Me.repViewer.ShowDocumentMapButton = False
        Me.repViewer.ShowFindControls = False
        Me.repViewer.ShowPromptAreaButton = False
        Me.repViewer.ShowRefreshButton = False
        Me.repViewer.ShowStopButton = False
        Me.repViewer.Size = New System.Drawing.Size(726, 380)
        Me.repViewer.TabIndex = 0
        '
        '_frmStampaModello
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(726, 380)
        Me.Controls.Add(Me.repViewer)
        Me.Name = "_frmStampaModello"
        Me.ShowIcon = False
        Me.Text = "Stampa elenco fatture acquisto"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.BindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BindingSource As System.Windows.Forms.BindingSource
    Public WithEvents repViewer As Microsoft.Reporting.WinForms.ReportViewer
End Class
