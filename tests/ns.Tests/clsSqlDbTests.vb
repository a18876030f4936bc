Imports System.Data.SqlClient
Imports ns.nsDB

''' <summary>The database of the clsSqlDb tests: NS_SQL_CONN, the SQL Server stand-in that ./test.sh starts.</summary>
Public Class clsSqlServerFixture
    ''' <summary>
    ''' Read once when xUnit builds the fixture, and the same fixture instance is handed to every
    ''' test of clsSqlDbTests.
    ''' </summary>
    Public ReadOnly connectionString As String = Environment.GetEnvironmentVariable("NS_SQL_CONN")
End Class

Public Class clsSqlDbTests
    Implements IClassFixture(Of clsSqlServerFixture)

    Private _db As clsSqlDb
    ''' <summary>
    ''' xUnit builds a new class instance for each test, so each test gets its own table. The "N"
    ''' format is 32 hex digits with no hyphens, and the leading "t" makes it a valid identifier.
    ''' </summary>
    Private _tabella As String = "t" & Guid.NewGuid.ToString("N")

    Public Sub New(ByVal f As clsSqlServerFixture)
        _db = New clsSqlDb(f.connectionString)
        ' id is the primary key, so a second insert with the same id in one test fails. nome falls
        ' back to an empty string.
        _db.fnExeNonQuery("create table " & _tabella & " (id bigint not null primary key, nome nvarchar(50) not null default '', importo decimal(18,2) null)")
    End Sub

    <Fact> Public Sub commandWithItsOwnTransaction_runsInIt()
        Using cn As SqlConnection = _db.fnOpenCn, tr As SqlTransaction = cn.BeginTransaction
            Dim cmd As New SqlCommand("insert into " & _tabella & " (id, nome) values (@id, @nome)", cn, tr)
            cmd.Parameters.AddWithValue("@id", 1L)
            cmd.Parameters.AddWithValue("@nome", "Rossi")
            ' The command carries cn and tr, so fnExeNonQuery runs it inside the open transaction.
            ' The count and read on the next lines see the uncommitted row only because they also
            ' pass tr.
            _db.fnExeNonQuery(cmd)
            Assert.Equal(1, _db.fnExeScalar(New SqlCommand("select count(*) from " & _tabella, cn, tr)))
            Assert.Equal("Rossi", _db.fnExeDR("select nome from " & _tabella & " where id=1", tr)("nome"))
            tr.Rollback()
        End Using
        ' This query runs outside tr after the rollback and sees no rows, which shows the insert
        ' never left the transaction.
        Assert.Equal(0, _db.fnExeScalar("select count(*) from " & _tabella))
    End Sub

    <Fact> Public Sub fnExeDR_givesTheFirstRowOrNothing()
        _db.fnExeNonQuery("insert into " & _tabella & " (id, nome, importo) values (1, 'Rossi', 10.50)")
        Dim cmd As New SqlCommand("select * from " & _tabella & " where nome=@nome")
        cmd.Parameters.AddWithValue("@nome", "Rossi")
        Dim dr As DataRow = _db.fnExeDR(cmd)
        ' Equal(Of Object) compares the boxed values, so the types must match: bigint comes back
        ' as Long and decimal(18,2) as Decimal.
        Assert.Equal(Of Object)(1L, dr("id"))
        Assert.Equal(Of Object)(10.5D, dr("importo"))
        cmd.Parameters("@nome").Value = "Bianchi"
        ' The same command is reused with a new parameter value. With no matching row, fnExeDR
        ' gives Nothing rather than throwing.
        Assert.Null(_db.fnExeDR(cmd))
    End Sub

    <Fact> Public Sub rowInsertAndUpdate_writeInTheTransaction()
        Using cn As SqlConnection = _db.fnOpenCn, tr As SqlTransaction = cn.BeginTransaction
            ' The key column is "id", and fnEsegui(5) supplies its value. The set_par values fill
            ' the other columns.
            Dim ins As New clsSqlRowInsert(Of Long)(_db, tr, _tabella, "id")
            ins.set_par("nome", "Rossi")
            ins.set_par("importo", Nothing)
            ins.fnEsegui(5)
            ' The update is driven through IRowUpsert. It sets only importo, so nome keeps
            ' "Rossi", as the ItemArray check shows.
            Dim upd As IRowUpsert(Of Long) = New clsSqlRowUpdate(Of Long)(_db, tr, _tabella, "id")
            upd.set_par("importo", 3.25D)
            upd.fnEsegui(5)
            tr.Commit()
        End Using
        Dim dr As DataRow = _db.fnExeDR("select * from " & _tabella)
        ' ItemArray follows the table's column order: id, nome, importo.
        Assert.Equal({5L, "Rossi", 3.25D}, dr.ItemArray)
    End Sub
End Class
