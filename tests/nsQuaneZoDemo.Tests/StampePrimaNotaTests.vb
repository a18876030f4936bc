Imports System.Globalization
Imports System.Reflection
Imports System.Threading
Imports nsQuaneZoDemo
Imports nsQuaneZoDemo.nsStampe

''' <summary>
''' The rules the cash-book screen and its print rest on, over primaNota rows of the year 2093 that
''' these tests write (ids 9300001-9300099): the report rows filled from a query by
''' modStampe.getList, and frmVPrimaNota's cash and bank balances.
''' </summary>
<Collection("db")>
Public Class StampePrimaNotaTests
    Implements IDisposable

    Private ReadOnly db As nsClient.clsSqlDb_Client
    ' What the rows before 2093 already in the database give (a shared database may hold some).
    Private ReadOnly cassaPrima, bancaPrima As Decimal

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this setup and Dispose wrap every test. The
    ''' it-IT culture set here makes the euro strings in SaldiCassaEBancaDellAnno use comma decimals
    ''' and dot thousands, for example 1115 becomes "1.115,00".
    ''' </summary>
    Public Sub New(ByVal f As clsDbFixture)
        db = nsClient.modAvvio.db
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        ' Leftover rows from an aborted run go first. Otherwise 9300001, dated 2092, would be
        ' counted in the sums below, and re-inserting its id would collide.
        fnPulisci()
        ' These sums are read before the test rows are inserted, so they hold only what other rows
        ' contribute to the balances before 2093.
        Dim cmd As New SqlClient.SqlCommand("select sum(cassaEntrate-cassaUscite) as c, sum(bancaVers-bancaPrel) as b from primaNota where noleggio=0 and data<@dataI")
        cmd.Parameters.AddWithValue("@dataI", New Date(2093, 1, 1)).SqlDbType = SqlDbType.DateTime
        Dim r As DataRow = db.fnExeDR(cmd)
        ' SUM gives NULL when no earlier non-rental rows exist; the 0D argument covers that case.
        cassaPrima = ns._object.nvl(r("c"), 0D)
        bancaPrima = ns._object.nvl(r("b"), 0D)
        ' 9300001 falls before 2093, so it only moves the opening balances: cash +100, bank +1000.
        fnInserisci(9300001, 1, New Date(2092, 12, 31), False, 100D, 0D, 1000D, 0D)
        fnInserisci(9300002, 1, New Date(2093, 3, 1), False, 50D, 30D, 200D, 80D)
        fnInserisci(9300003, 2, New Date(2093, 12, 31), False, 10D, 0D, 0D, 5D)
        ' 9300004 has noleggio set, so every noleggio=0 query and the non-rental balances leave it
        ' out.
        fnInserisci(9300004, 3, New Date(2093, 6, 1), True, 999D, 0D, 999D, 0D)
        ' 9300005 lies after 2093. The unfiltered list still has it, but the year and period views
        ' do not.
        fnInserisci(9300005, 1, New Date(2094, 1, 2), False, 500D, 0D, 500D, 0D)
    End Sub

    Private Sub fnInserisci(ByVal id As Long, ByVal numero As Integer, ByVal data As Date, ByVal noleggio As Boolean, ByVal cassaEntrate As Decimal, ByVal cassaUscite As Decimal, ByVal bancaVers As Decimal, ByVal bancaPrel As Decimal)
        Dim cmd As New SqlClient.SqlCommand("insert into primaNota (id, numero, data, noleggio, descrizione, documento, cassaEntrate, cassaUscite, bancaVers, bancaPrel) values (@id, @numero, @data, @noleggio, @descrizione, @documento, @ce, @cu, @bv, @bp)")
        cmd.Parameters.AddWithValue("@id", id)
        cmd.Parameters.AddWithValue("@numero", numero)
        cmd.Parameters.AddWithValue("@data", data).SqlDbType = SqlDbType.DateTime
        cmd.Parameters.AddWithValue("@noleggio", noleggio)
        ' getList's test reads these texts back as "movimento 9300002" and "doc 1".
        cmd.Parameters.AddWithValue("@descrizione", "movimento " & id)
        cmd.Parameters.AddWithValue("@documento", "doc " & numero)
        cmd.Parameters.AddWithValue("@ce", cassaEntrate)
        cmd.Parameters.AddWithValue("@cu", cassaUscite)
        cmd.Parameters.AddWithValue("@bv", bancaVers)
        cmd.Parameters.AddWithValue("@bp", bancaPrel)
        db.fnExeNonQuery(cmd)
    End Sub

    Private Sub fnPulisci()
        ' The range covers every id these tests use.
        db.fnExeNonQuery("delete from primaNota where id between 9300001 and 9300099")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        fnPulisci()
    End Sub

    ''' <summary>A control of a form's designer (Friend there), by its name.</summary>
    Private Shared Function fnCtl(Of T)(ByVal frm As Object, ByVal nome As String) As T
        ' A missing property makes GetProperty return Nothing, so GetValue fails instead of
        ' returning a default.
        Return CType(frm.GetType.GetProperty(nome, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).GetValue(frm), T)
    End Function

    <Fact>
    Public Sub GetListUnaRigaDiStampaPerRigaDellaQuery()
        ' The query returns ids 9300001, 9300002, 9300003 and 9300005 in date order; the rental
        ' row 9300004 is filtered out.
        Dim dt As DataTable = db.fnExeDT("select * from primaNota where id between 9300001 and 9300099 and noleggio=0 order by data")
        Dim lst As List(Of Object) = modStampe.getList(dt, GetType(clsStampaPrimaNota))
        Assert.Equal(4, lst.Count)
        Dim righe = lst.Cast(Of clsStampaPrimaNota).ToList
        Assert.Equal(New Long() {9300001, 9300002, 9300003, 9300005}, righe.Select(Function(r) r.id).ToArray)
        Dim r2 As clsStampaPrimaNota = righe(1)
        Assert.Equal(New Date(2093, 3, 1), r2.data)
        Assert.Equal("movimento 9300002", r2.descrizione)
        Assert.Equal("doc 1", r2.documento)
        Assert.Equal(50D, r2.cassaEntrate)
        Assert.Equal(30D, r2.cassaUscite)
        Assert.Equal(200D, r2.bancaVers)
        Assert.Equal(80D, r2.bancaPrel)
        ' Clone copies only the schema, so the table has no rows and getList must return an empty
        ' list.
        Assert.Empty(modStampe.getList(dt.Clone, GetType(clsStampaPrimaNota)))
    End Sub

    <Fact>
    Public Sub StampaElencoPrimaNotaRigheDelPeriodoESaldi()
        Using frm As New frmStampaElencoPrimaNota(New Date(2093, 1, 1), New Date(2093, 12, 31), False)
            frm.Show()
            ' Lets the messages queued by Show run, so the form's loading code has filled the
            ' BindingSource before it is read.
            Application.DoEvents()
            Dim righe = CType(fnCtl(Of BindingSource)(frm, "BindingSource").DataSource, List(Of Object)).Cast(Of clsStampaPrimaNota).ToList
            ' Only 9300002 and 9300003 remain: 9300001 and 9300005 fall outside the dates, and
            ' 9300004 is a rental row.
            Assert.Equal(New Long() {9300002, 9300003}, righe.Select(Function(r) r.id).ToArray)
            Assert.Equal("rptElencoPrimaNota", frm.repViewer.LocalReport.ReportEmbeddedResource.Split("."c)(1))
            frm.Close()
        End Using
    End Sub

    ''' <summary>The year 2093 without rental: opening = rows before it, closing = opening + movements up to 31/12.</summary>
    <Fact>
    Public Sub SaldiCassaEBancaDellAnno()
        Using frm As New frmVPrimaNota()
            fnCtl(Of nsControls.ndAnnoFilter)(frm, "data").ndValue = 2093
            fnCtl(Of CheckBox)(frm, "filterNoleggio").Checked = False
            ' The private handler is called directly, with a null sender, so the labels are
            ' recomputed without waiting for the grid to raise its event.
            GetType(frmVPrimaNota).GetMethod("dgv_evDataChanged", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, New Object() {Nothing, EventArgs.Empty})
            Dim euro = Function(d As Decimal) "€ " & d.ToString("#,0.00")
            Assert.Equal(euro(cassaPrima + 100D), fnCtl(Of Control)(frm, "lblCassaSaldoIniziale").Text)
            ' Cash inflows in 2093 are 50 + 10 = 60, and the closing balance is opening + 100 + 60
            ' − 30, that is cassaPrima + 130.
            Assert.Equal(euro(60D), fnCtl(Of Control)(frm, "lblTotEntrate").Text)
            Assert.Equal(euro(30D), fnCtl(Of Control)(frm, "lblTotUscite").Text)
            Assert.Equal(euro(cassaPrima + 130D), fnCtl(Of Control)(frm, "lblCassaSaldoFinale").Text)
            Assert.Equal(euro(bancaPrima + 1000D), fnCtl(Of Control)(frm, "lblBancaSaldoIniziale").Text)
            Assert.Equal(euro(200D), fnCtl(Of Control)(frm, "lblTotVersamenti").Text)
            ' Bank withdrawals are 80 + 5 = 85, and the closing balance is bancaPrima + 1000 + 200
            ' − 85, that is bancaPrima + 1115.
            Assert.Equal(euro(85D), fnCtl(Of Control)(frm, "lblTotPrelievi").Text)
            Assert.Equal(euro(bancaPrima + 1115D), fnCtl(Of Control)(frm, "lblBancaSaldoFinale").Text)
            ' The dates appear in it-IT day/month/year form because of the culture set in the
            ' constructor.
            Assert.Equal("Cassa dal 01/01/2093 al 31/12/2093", fnCtl(Of Control)(frm, "grbCassa").Text)
        End Using
    End Sub
End Class
