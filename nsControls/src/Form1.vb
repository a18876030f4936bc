' Shows a grid fed by a data source taken from the Unity container handed to the constructor. On
' load the form resolves the source, lets the container build up the grid and binds the two. It
' then runs a query, initializes the grid, sets descending ordering and refreshes. A button later
' switches ordering to id, and a nested formatter turns date cells into text.
Imports Microsoft.Practices.Unity

Public Class Form1
    ''' <summary>
    ''' buffer dei dati
    ''' </summary>
    ''' <remarks></remarks>
    Dim myDati() As Byte

    Dim db As ns.nsDB.clsSqlDb

    Public ui As UnityContainer


    Public Sub New(ByVal ui As UnityContainer)
        InitializeComponent()
        Me.ui = ui
    End Sub


    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds As clsDataSourceSQL

        ' The result is converted to clsDataSourceSQL, so the iDataSource registration must yield
        ' that class or a subclass, or Load throws.
        ds = ui.Resolve(Of iDataSource)()

        ui.BuildUp(Of ndGriglia)(Me.dgv)

        '-- associazione del dataSource alla griglia
        dgv.p.ndDataSource = ds

        ds.fnAssocia("select TOP 100 PERCENT * from test order by id", 50000)
        '-- inizializzo la griglia
        dgv.p.fnInitialize(True)

        '-- gestione dell'ordinamento
        dgv.p.setOrderBy(False, "testo desc", "id desc")

        '-- visualizzazione
        dgv.p.fnRefresh()
    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        dgv.p.setOrderBy(True, "id")
    End Sub


    Public Class clsFormatP
        Inherits clsFormat

        Public Overrides Function formatValue(ByVal value As Object) As Object

            If (IsNothing(value) = False AndAlso IsDBNull(value) = False) Then
                ' Any non-null value that is not a Date throws here; a day 5 of month 3 becomes 5/
                ' then the full month name, then /year.
                Dim x As Date = DirectCast(value, Date)
                Return x.ToString("d/MMMM/yyyy")
            Else
                Return ""
            End If

        End Function

        Public Overrides Sub formatCell(ByVal dgv As DataGridView, ByVal e As clsCellFormattingEventArgs)
            e.value = formatValue(e.value)
        End Sub
    End Class

End Class
