' Stand-in for Microsoft.Reporting.WinForms (the report viewer can't be had here, nor the .rdlc
' layouts). A plain viewer: it shows the name of the report it was asked for, its parameters and
' the rows of its first data source in grids. PrintDialog writes the same as text to a file.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Windows.Forms

Public Enum DisplayMode
    Normal
    PrintLayout
End Enum

Public Class ReportParameter
    Public ReadOnly Property Name As String
    Public ReadOnly Property Values As New List(Of String)
    Public Sub New(ByVal name As String, ByVal value As String)
        Me.Name = name
        Values.Add(value)
    End Sub
End Class

Public Class ReportDataSource
    Public Property Name As String
    ''' <summary>A BindingSource, a DataTable or a list of objects whose properties are the columns.</summary>
    Public Property Value As Object
End Class

Public Class LocalReport
    Public Property ReportEmbeddedResource As String
    Public ReadOnly Property DataSources As New Collection(Of ReportDataSource)
    Friend ReadOnly lstParametri As New List(Of ReportParameter)

    ''' <summary>A parameter set again replaces the earlier value of the same name.</summary>
    Public Sub SetParameters(ByVal parameters As IEnumerable(Of ReportParameter))
        For Each p As ReportParameter In parameters
            lstParametri.RemoveAll(Function(x) String.Equals(x.Name, p.Name, StringComparison.OrdinalIgnoreCase))
            lstParametri.Add(p)
        Next
    End Sub

    ''' <summary>"nsQuaneZoDemo.rptElencoSchede.rdlc" gives "rptElencoSchede".</summary>
    Friend ReadOnly Property nomeReport As String
        Get
            Dim n As String = If(ReportEmbeddedResource, "")
            If n.EndsWith(".rdlc", StringComparison.OrdinalIgnoreCase) Then n = n.Substring(0, n.Length - 5)
            Return n.Substring(n.LastIndexOf("."c) + 1)
        End Get
    End Property

    Friend Function fnTabellaParametri() As DataTable
        Dim dt As New DataTable("parametri")
        dt.Columns.Add("Parametro")
        dt.Columns.Add("Valore")
        For Each p As ReportParameter In lstParametri
            dt.Rows.Add(p.Name, String.Join(", ", p.Values))
        Next
        Return dt
    End Function

    ''' <summary>The rows of the first data source, one column per property of its items.</summary>
    Friend Function fnTabellaDati() As DataTable
        Dim dt As New DataTable("dati")
        If DataSources.Count = 0 Then Return dt
        Dim v As Object = DataSources(0).Value
        If TypeOf v Is BindingSource Then v = CType(v, BindingSource).List
        If TypeOf v Is DataTable Then Return CType(v, DataTable)
        If TypeOf v Is DataView Then Return CType(v, DataView).ToTable()
        Dim props As PropertyDescriptorCollection = Nothing
        For Each item As Object In CType(v, IEnumerable)
            If props Is Nothing Then
                props = TypeDescriptor.GetProperties(item)
                For Each pd As PropertyDescriptor In props
                    dt.Columns.Add(pd.Name, If(Nullable.GetUnderlyingType(pd.PropertyType), pd.PropertyType))
                Next
            End If
            Dim r As DataRow = dt.NewRow()
            For Each pd As PropertyDescriptor In props
                r(pd.Name) = If(pd.GetValue(item), DBNull.Value)
            Next
            dt.Rows.Add(r)
        Next
        Return dt
    End Function
End Class

Public Class ReportViewer
    Inherits UserControl

    Private ReadOnly lblTitolo As New Label()
    Private ReadOnly dgvParametri As New DataGridView()
    Private ReadOnly dgvDati As New DataGridView()
    Private _displayMode As DisplayMode

    Public ReadOnly Property LocalReport As New LocalReport()
    ' The viewer has no toolbar: these are kept as set.
    Public Property ShowBackButton As Boolean = True
    Public Property ShowDocumentMapButton As Boolean = True
    Public Property ShowFindControls As Boolean = True
    Public Property ShowPromptAreaButton As Boolean = True
    Public Property ShowRefreshButton As Boolean = True
    Public Property ShowStopButton As Boolean = True

    Public Sub New()
        For Each g As DataGridView In {dgvParametri, dgvDati}
            g.ReadOnly = True
            g.AllowUserToAddRows = False
            g.AllowUserToDeleteRows = False
            g.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        Next
        dgvDati.Name = "dgvDati"
        dgvDati.Dock = DockStyle.Fill
        dgvParametri.Name = "dgvParametri"
        dgvParametri.Dock = DockStyle.Top
        dgvParametri.Height = 100
        lblTitolo.Name = "lblTitolo"
        lblTitolo.Dock = DockStyle.Top
        lblTitolo.Font = New Drawing.Font(lblTitolo.Font, Drawing.FontStyle.Bold)
        Controls.Add(dgvDati)
        Controls.Add(dgvParametri)
        Controls.Add(lblTitolo)
    End Sub

    Public Sub SetDisplayMode(ByVal mode As DisplayMode)
        _displayMode = mode
    End Sub

    ''' <summary>Shows the report's name, its parameters and its data rows.</summary>
    Public Sub RefreshReport()
        lblTitolo.Text = LocalReport.nomeReport
        dgvParametri.DataSource = LocalReport.fnTabellaParametri()
        dgvDati.DataSource = LocalReport.fnTabellaDati()
    End Sub

    ''' <summary>Writes the report as text (tab-separated rows) in the temporary folder and says where.</summary>
    Public Function PrintDialog() As DialogResult
        Dim sb As New StringBuilder()
        sb.AppendLine(LocalReport.nomeReport)
        For Each r As DataRow In LocalReport.fnTabellaParametri().Rows
            sb.AppendLine(r(0) & " = " & r(1))
        Next
        Dim dt As DataTable = LocalReport.fnTabellaDati()
        sb.AppendLine(String.Join(vbTab, dt.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName)))
        For Each r As DataRow In dt.Rows
            sb.AppendLine(String.Join(vbTab, r.ItemArray.Select(Function(x) Convert.ToString(x))))
        Next
        Dim fileName As String = Path.Combine(Path.GetTempPath(), String.Format("{0}_{1:yyyyMMdd_HHmmss_fff}.txt", LocalReport.nomeReport, Now))
        File.WriteAllText(fileName, sb.ToString(), Encoding.UTF8)
        Console.WriteLine("ReportViewer (stand-in): stampa scritta in " & fileName)
        Return DialogResult.OK
    End Function
End Class
