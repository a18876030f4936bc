' Base print-preview form: on load it points the viewer at the report and data source name a
' derived form supplies, runs the stored SqlCommand, turns each row into an object of ndClassType,
' and shows print layout with a datiAzienda parameter; the base versions of the three nd functions
' throw.
Imports Microsoft.Reporting.WinForms
Imports System.Data.SqlClient
Imports nsClient

Public Class _frmStampaModello
    Protected _cmd As SqlCommand

    Public Sub New(ByVal cmd As SqlCommand)
        MyBase.New()

        'Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        'Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        _cmd = cmd
    End Sub


    ''' <summary>
    ''' Leaves _cmd Nothing, so Load would have no query to run.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        'Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
    End Sub
    Private Sub frmStampaElencoClienti_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Skip report setup inside the designer.
        If DesignMode Then Exit Sub

        ' Only index 0 is renamed, so the designer must define exactly one data source.
        If Not Me.repViewer.LocalReport.DataSources.Count = 1 Then
            Throw New Exception("La count dei dataSource dovrebbe essere sempre 1")
        End If
        Me.repViewer.LocalReport.DataSources(0).Name = ndNameDataSource()
        Me.repViewer.LocalReport.ReportEmbeddedResource = ndReportEmbeddedResource()

        '' selezione dei dati
        Dim dtData As DataTable = db.fnExeDT(_cmd)
        ' The bound objects must come from a type with a constructor taking one DataRow, as
        ' getList requires.
        Me.BindingSource.DataSource = nsStampe.modStampe.getList(dtData, ndClassType())

        Dim listParam As List(Of ReportParameter) = ndParameters()
        Dim paramDatiAzienda As New ReportParameter("datiAzienda", modFormat.getDatiAzienda())
        listParam.Add(paramDatiAzienda)
        Me.repViewer.LocalReport.SetParameters(listParam)

        Me.repViewer.SetDisplayMode(DisplayMode.PrintLayout)
        Me.repViewer.RefreshReport()
    End Sub
    ''' <summary>
    ''' Overrides add report-specific parameters, and Load then appends datiAzienda.
    ''' </summary>
    Protected Overridable Function ndParameters() As List(Of ReportParameter)
        Return New List(Of ReportParameter)
    End Function
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.repViewer.PrintDialog()
    End Sub
    Protected Overridable Function ndClassType() As System.Type
        Throw New Exception("Bisogna fare l'overrides di ndClassType")
    End Function
    Protected Overridable Function ndReportEmbeddedResource() As String
        Throw New Exception("Bisogna fare l'overrides di ndReportEmbeddedResource")
    End Function
    Protected Overridable Function ndNameDataSource() As String
        Throw New Exception("Bisogna fare l'overrides di ndNameDataSource")
    End Function
End Class
