Imports System.IO
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' A table "provaArticoli" on the SQL Server stand-in of stubs/sqlserver (built), started here on a free
''' port over a new SQLite file; NS_SQL_CONN, when set, names a database to use instead.
''' </summary>
Public Class clsDbFixture
    Implements IDisposable

    Public ReadOnly db As ns.nsDB.clsSqlDb
    Private _server As Process

    Public Sub New()
        Dim cn As String = Environment.GetEnvironmentVariable("NS_SQL_CONN")
        If cn = "" Then
            Dim exe As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(clsDbFixture).Assembly.Location), "../../../../stubs/sqlserver/bin/Debug/sqlserver.exe"))
            Dim l As New TcpListener(IPAddress.Loopback, 0)
            l.Start()
            Dim port As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
            l.Stop()
            _server = Process.Start(New ProcessStartInfo("mono", """" & exe & """ " & port & " """ & Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString & ".sqlite") & """") With {.UseShellExecute = False})
            For i As Integer = 1 To 100
                Try
                    Using c As New TcpClient("127.0.0.1", port)
                    End Using
                    Exit For
                Catch ex As SocketException
                    Threading.Thread.Sleep(100)
                End Try
            Next
            cn = "Data Source=127.0.0.1," & port & ";Initial Catalog=test;User ID=sa;Password=x"
        End If
        db = New ns.nsDB.clsSqlDb(cn)
        db.fnExeNonQuery("create table provaArticoli (id bigint not null primary key, codice nvarchar(20) not null default '', descrizione nvarchar(100) not null default '', prezzo decimal(18,2) not null default 0, data datetime null, attivo bit not null default 0)")
        fnInserisci(1, "A01", "Olio motore", 12.5D, New Date(2024, 1, 10), True)
        fnInserisci(2, "A02", "Filtro olio", 8D, New Date(2024, 2, 15), True)
        fnInserisci(3, "A03", "Pastiglie freno", 45D, New Date(2024, 3, 5), False)
        fnInserisci(4, "A04", "Olio cambio", 30D, New Date(2024, 3, 20), True)
        fnInserisci(5, "A05", "Candela", 6.4D, Nothing, True)
    End Sub

    Public Sub fnInserisci(ByVal id As Long, ByVal codice As String, ByVal descrizione As String, ByVal prezzo As Decimal, ByVal data As Date?, ByVal attivo As Boolean)
        Dim cmd As New SqlClient.SqlCommand("insert into provaArticoli (id, codice, descrizione, prezzo, data, attivo) values (@id, @codice, @descrizione, @prezzo, @data, @attivo)")
        cmd.Parameters.AddWithValue("@id", id)
        cmd.Parameters.AddWithValue("@codice", codice)
        cmd.Parameters.AddWithValue("@descrizione", descrizione)
        cmd.Parameters.AddWithValue("@prezzo", prezzo)
        cmd.Parameters.AddWithValue("@data", If(data.HasValue, CObj(data.Value), DBNull.Value)).SqlDbType = SqlDbType.DateTime
        cmd.Parameters.AddWithValue("@attivo", attivo)
        db.fnExeNonQuery(cmd)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If _server IsNot Nothing Then _server.Kill()
    End Sub
End Class
