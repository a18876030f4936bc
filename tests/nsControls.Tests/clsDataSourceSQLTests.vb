Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Threading
Imports Microsoft.Office.Interop
Imports Microsoft.Practices.Unity
Imports nsControls
Imports ns.ndEnum

''' <summary>
''' The list screens' rules on the SQL Server stand-in: clsDataSourceSQL on its own, then a grid
''' bound to it (under Xvfb) as a user works it: filter row, sort, layout, Excel export.
''' </summary>
Public Class clsDataSourceSQLTests
    Implements IClassFixture(Of clsDbFixture)

    Private ReadOnly db As ns.nsDB.clsSqlDb
    Private ReadOnly f As clsDbFixture

    Public Sub New(ByVal f As clsDbFixture)
        Me.f = f
        db = f.db
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
    End Sub

    Private Function fnIds(ByVal ds As clsDataSourceSQL) As Long()
        Return Enumerable.Range(0, ds.getNumRows).Select(Function(r) CLng(ds.getValue(r, "id"))).ToArray
    End Function

#Region "clsDataSourceSQL"
    <Fact>
    Public Sub FiltroOrdineTop()
        Dim ds As New clsDataSourceSQL(db, "select * from provaArticoli", 2)
        Assert.Equal(ns.enTypeCategory.number, ds.lstColInfo("prezzo").typeCategory)
        Assert.Equal(ns.enTypeCategory.date, ds.lstColInfo("DATA").typeCategory)
        Assert.Equal(ns.enTypeCategory.boolean, ds.lstColInfo("attivo").typeCategory)
        ds.setFilter(Me, New ns.clsFilter(enFilterType.testoFrase, "descrizione", "olio"))
        ds.setOrderBy(New List(Of clsOrderBy) From {New clsOrderBy("prezzo", False)})
        ds.fnRefreshSync()
        Assert.Equal(New Long() {4, 1}, fnIds(ds))
        Assert.Equal(2, ds.getTopValue)

        ds.ndIgnoreTop = True
        ds.fnRefreshSync()
        Assert.Equal(New Long() {4, 1, 2}, fnIds(ds))
        Assert.Equal(50.5D, ds.fnSum("prezzo"))
        Assert.Equal(50.5D, ds.fnSum("prezzo", "attivo", True))
        Assert.Equal(3, ds.fnCount("attivo", True))
        Assert.Equal(1, ds.getRowIndex(1))
        Assert.Equal(New HashSet(Of String) From {"A01", "A02", "A04"}, ds.getDistinctValues(Of String)("codice"))

        ' A second filter source is put in AND with the first; removing it brings the rows back.
        Dim altro As New Object
        ds.setFilter(altro, New ns.clsFilter(enFilterType.maggiore, "prezzo", 10))
        ds.fnRefreshSync()
        Assert.Equal(New Long() {4, 1}, fnIds(ds))
        ds.setFilter(altro, Nothing)
        ds.fnRefreshSync()
        Assert.Equal(3, ds.getNumRows)

        ' The grid's query, filtered, as a derived table (what the list printouts and totals do).
        Dim cmd As SqlCommand = ds.getSqlCommand(True, True)
        cmd.CommandText = "select sum(prezzo) from (" & cmd.CommandText & ") T"
        Assert.Equal(50.5D, CDec(db.fnExeScalar(cmd)))
    End Sub

    <Fact>
    Public Sub FiltroAnno()
        ' The year filter of the list screens, on the date column it is named after.
        Dim anno As New ndAnnoFilter With {.Name = "data"}
        Assert.Equal(Now.Year, anno.ndValue)
        Dim cambi As Integer = 0
        AddHandler anno.evFilterChanged, Sub(s, e) cambi += 1
        anno.ndValue = 2024
        Assert.Equal(1, cambi)
        Dim ds As New clsDataSourceSQL(db, "select * from provaArticoli", -1)
        ds.setFilter(anno, anno.ndFilter)
        ds.fnRefreshSync()
        Assert.Equal(New Long() {1, 2, 3, 4}, fnIds(ds).OrderBy(Function(x) x).ToArray)
        anno.ndValue = 2023
        ds.setFilter(anno, anno.ndFilter)
        ds.fnRefreshSync()
        Assert.Equal(0, ds.getNumRows)
    End Sub

    <Fact>
    Public Sub RefreshAsincrono()
        Dim ds As New clsDataSourceSQL(db, "select * from provaArticoli", -1)
        Dim fine As New ManualResetEventSlim
        Dim esito As clsEsitoQry = Nothing
        AddHandler ds.evRefreshEnd, Sub(s, e)
                                        esito = e
                                        fine.Set()
                                    End Sub
        ds.setOrderBy(New List(Of clsOrderBy) From {New clsOrderBy("codice", False)})
        ds.fnRefreshAsync()
        Assert.True(fine.Wait(20000))
        Assert.Equal(enEsito.ok, esito.esito)
        Assert.Equal(New Long() {5, 4, 3, 2, 1}, fnIds(ds))

        fine.Reset()
        ds.setFilter(Me, New ns.clsFilter(enFilterType.Like_, "codicex", "x"))
        ds.fnRefreshAsync()
        Assert.True(fine.Wait(20000))
        Assert.Equal(enEsito.erroreQuery, esito.esito)
    End Sub

    <Fact>
    Public Sub DataSync()
        Dim ds As New clsDataSourceSQL(db, "select * from provaArticoli", -1)
        ds.setFilter(Me, New ns.clsFilter(enFilterType.testoFrase, "descrizione", "olio"))
        ds.fnRefreshSync()
        Dim eventi As New List(Of enDataSyncType)
        AddHandler ds.evDataSync, Sub(s, e) eventi.Add(e.type)
        Try
            f.fnInserisci(6, "A06", "Olio freni", 9D, Nothing, True)
            ds.fnDataSync(enDataSyncType.created, 6)
            Assert.Equal(New Long() {1, 2, 4, 6}, fnIds(ds).OrderBy(Function(x) x).ToArray)

            db.fnExeNonQuery("update provaArticoli set prezzo=11 where id=6")
            ds.fnDataSync(enDataSyncType.modified, 6)
            Assert.Equal(11D, CDec(ds.getValue(ds.getRowIndex(6), "prezzo")))

            ' A record changed so that it no longer passes the filter leaves the list.
            db.fnExeNonQuery("update provaArticoli set descrizione='Freni' where id=6")
            ds.fnDataSync(enDataSyncType.modified, 6)
            Assert.Equal(-1, ds.getRowIndex(6))

            ds.fnDataSync(enDataSyncType.deleted, New List(Of Long) From {1, 2})
            Assert.Equal(New Long() {4}, fnIds(ds))
            Assert.Equal(New enDataSyncType() {enDataSyncType.created, enDataSyncType.modified, enDataSyncType.modified, enDataSyncType.deleted}, eventi.ToArray)
        Finally
            db.fnExeNonQuery("delete provaArticoli where id=6")
        End Try
    End Sub
#End Region

#Region "Griglia"
    ''' <summary>
    ''' Layouts kept in memory, as clsSettingsGest keeps them in Settings.mdb and _Settings: the
    ''' administrator's and the user's, each through iSettings.
    ''' </summary>
    Private Class clsSettingsMemoria
        Implements iSettingsGest
        Public ReadOnly dati As New Dictionary(Of String, Byte())
        Public admin As Boolean = True

        Public Sub save(ByVal key As String, ByVal obj As iSettings) Implements iSettingsGest.save
            dati(key & "|" & admin) = obj.settings(admin)
        End Sub
        Public Sub load(ByVal key As String, ByVal obj As iSettings, Optional ByVal onlyAdmin As Boolean = False) Implements iSettingsGest.load
            Dim v As Byte() = Nothing
            dati.TryGetValue(key & "|True", v)
            obj.settings(True) = v
            If onlyAdmin Then Return
            v = Nothing
            dati.TryGetValue(key & "|False", v)
            obj.settings(False) = v
        End Sub
        Public Function getKey(ByVal ctl As Control) As String Implements iSettingsGest.getKey
            Return ctl.FindForm.Name & "." & ctl.Name
        End Function
    End Class

    Private ReadOnly settings As New clsSettingsMemoria

    ''' <summary>
    ''' A list screen: a form with a grid over "select * from provaArticoli" (row limit 1000), shown,
    ''' its columns built and its rows read, as a list screen's Load does.
    ''' </summary>
    Private Function fnApriGriglia(Optional ByVal async As Boolean = False) As ndGriglia
        ns._Modulo.ui.RegisterInstance(Of iSettingsGest)(settings)
        ns._Modulo.ui.RegisterInstance(Of clsUserInfo)(New clsUserInfo(1, "prg"))
        ns._Modulo.ui.RegisterInstance(Of clsFormatGest)(New clsFormatGest)
        Dim frm As New Form With {.Name = "frmVArticoli", .Width = 900, .Height = 500}
        Dim dgv As New ndGriglia With {.Name = "dgv", .Dock = DockStyle.Fill, .ndQueryAsync = async}
        frm.Controls.Add(dgv)
        ns._Modulo.ui.BuildUp(dgv)
        frm.Show()
        dgv.p.ndDataSource = New clsDataSourceSQL(db, "select * from provaArticoli", 1000)
        dgv.p.fnInitialize(True)
        dgv.p.fnRefresh()
        Application.DoEvents()
        Return dgv
    End Function

    ''' <summary>The ids of the rows the grid shows, read from its cells.</summary>
    Private Function fnIdsVisti(ByVal dgv As ndGriglia) As Long()
        Return Enumerable.Range(ndGriglia.numRigheFiltro, dgv.p.ndDataSource.getNumRows).Select(Function(r) CLng(dgv.Rows(r).Cells("id").Value)).ToArray
    End Function

    <Fact>
    Public Sub Griglia_FiltroData_ConvertitoORifiutato()
        Dim dgv As ndGriglia = fnApriGriglia()
        Try
            Dim cella As DataGridViewCell = dgv.Rows(ndGriglia.numRigaFilterText).Cells("data")
            ' A date as the user types it becomes a Date filter: rows from that day on.
            cella.Value = "05/03/2024"
            Assert.True(dgv.p.s.lstFiltri("data").valid)
            Assert.Equal(New Date(2024, 3, 5), dgv.p.s.lstFiltri("data").ndPar)
            Assert.Equal(New Long() {3, 4}, fnIdsVisti(dgv))

            ' A date that does not exist is refused: the cell is marked in error, the rows stay.
            cella.Value = "31/02/2024"
            Assert.False(dgv.p.s.lstFiltri("data").valid)
            Assert.Equal(New Date(2024, 3, 5), dgv.p.s.lstFiltri("data").ndPar)
            Assert.Equal(New Long() {3, 4}, fnIdsVisti(dgv))
        Finally
            dgv.FindForm.Close()
        End Try
    End Sub

    ''' <summary>
    ''' A list screen as nsClient opens it (asynchronous refresh): its rows follow the data
    ''' source after the refresh, after a record saved from an edit screen and after a delete.
    ''' </summary>
    <Fact>
    Public Sub Griglia_Asincrona_RigheDopoRefreshESync()
        Dim dgv As ndGriglia = fnApriGriglia(True)
        Try
            Dim attesa As Date = Now.AddSeconds(20)
            Do While dgv.p.ndDataSource.getNumRows = 0 AndAlso Now < attesa
                Application.DoEvents()
                Thread.Sleep(20)
            Loop
            Application.DoEvents()
            Assert.Equal(5 + ndGriglia.numRigheFiltro, dgv.Rows.Count)
            Assert.Equal(New Long() {1, 2, 3, 4, 5}, fnIdsVisti(dgv).OrderBy(Function(x) x).ToArray)
            Try
                f.fnInserisci(7, "A07", "Spazzola", 3D, Nothing, True)
                dgv.p.ndDataSource.fnDataSync(enDataSyncType.created, 7)
                Assert.Equal(6 + ndGriglia.numRigheFiltro, dgv.Rows.Count)
                Assert.Equal(7L, CLng(dgv.Rows(ndGriglia.numRigheFiltro + 5).Cells("id").Value))
                ' A record saved again becomes the list's selected row.
                dgv.p.ndDataSource.fnDataSync(enDataSyncType.modified, 7)
                Assert.Equal(7L, dgv.p.getSelectedId)
            Finally
                db.fnExeNonQuery("delete provaArticoli where id=7")
            End Try
            dgv.p.ndDataSource.fnDataSync(enDataSyncType.deleted, 7)
            Assert.Equal(5 + ndGriglia.numRigheFiltro, dgv.Rows.Count)
        Finally
            dgv.FindForm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Griglia_LayoutSalvatoERiletto()
        settings.dati.Clear()
        Dim dgv As ndGriglia = fnApriGriglia()
        dgv.Columns("descrizione").Width = 333
        dgv.Columns("data").Visible = False
        ' (the column order is left out: Mono's DataGridView mis-sets DisplayIndex)
        dgv.p.fnSaveSettings()
        dgv.FindForm.Close()
        Assert.True(settings.dati.ContainsKey("frmVArticoli.dgv|True"))

        dgv = fnApriGriglia()
        Assert.Equal(333, dgv.Columns("descrizione").Width)
        Assert.False(dgv.Columns("data").Visible)

        ' A user's own layout goes over the administrator's, through the grid's iSettings.
        Dim larghezzaAdmin As Integer = dgv.Columns("codice").Width
        dgv.Columns("codice").Width = 77
        Dim utente As Byte() = CType(dgv, iSettings).settings(False)
        dgv.FindForm.Close()
        dgv = fnApriGriglia()
        Assert.Equal(larghezzaAdmin, dgv.Columns("codice").Width)
        CType(dgv, iSettings).settings(False) = utente
        Assert.Equal(77, dgv.Columns("codice").Width)
        Assert.Equal(333, dgv.Columns("descrizione").Width)
        dgv.FindForm.Close()
        settings.dati.Clear()
    End Sub

    <Fact>
    Public Sub Griglia_EsportaExcel()
        settings.dati.Clear()
        Dim dgv As ndGriglia = fnApriGriglia()
        Try
            dgv.Columns("data").Visible = False
            dgv.Columns("prezzo").DisplayIndex = 0
            Dim xl As Excel.Application = dgv.p.fnExpExcel()
            Assert.True(xl.Visible)
            Dim righe() As String = IO.File.ReadAllLines(xl.CsvFiles.Single)
            Dim sep As String = CultureInfo.CurrentCulture.TextInfo.ListSeparator
            Dim visibili = dgv.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).Select(Function(c) c.HeaderText).ToArray
            Assert.Equal(1 + 5, righe.Length)
            Assert.Equal(visibili, righe(0).Split(sep))
            For r As Integer = 0 To 4
                Dim celle() As String = righe(r + 1).Split(sep)
                Assert.Equal(visibili.Length, celle.Length)
                Assert.Equal(CStr(dgv.p.getValue(r, "descrizione")), celle(Array.IndexOf(visibili, "Descrizione")))
                Assert.Equal(CDec(dgv.p.getValue(r, "prezzo")), CDec(celle(Array.IndexOf(visibili, "Prezzo"))))
            Next
            IO.File.Delete(xl.CsvFiles.Single)
        Finally
            dgv.FindForm.Close()
        End Try
    End Sub
#End Region
End Class
