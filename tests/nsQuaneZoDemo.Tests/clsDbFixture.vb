Imports System.IO
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' The program's database on the SQL Server stand-in of stubs/sqlserver: NS_SQL_CONN when set (a
''' database made from 007_nsServer/src/db/schema.sql), otherwise a new one made here from that
''' script and served on a free port. nsClient.modAvvio.db points at it.
''' </summary>
Public Class clsDbFixture
    Implements IDisposable

    Private _server As Process

    Public Sub New()
        Dim cn As String = Environment.GetEnvironmentVariable("NS_SQL_CONN")
        If cn = "" Then
            Dim root As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(clsDbFixture).Assembly.Location), "../../../.."))
            Dim exe As String = Path.Combine(root, "stubs/sqlserver/bin/Debug/sqlserver.exe")
            Dim file As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString & ".sqlite")
            Process.Start(New ProcessStartInfo("mono", """" & exe & """ --script """ & Path.Combine(root, "007_nsServer/src/db/schema.sql") & """ """ & file & """") With {.UseShellExecute = False}).WaitForExit()
            Dim l As New TcpListener(IPAddress.Loopback, 0)
            l.Start()
            Dim port As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
            l.Stop()
            _server = Process.Start(New ProcessStartInfo("mono", """" & exe & """ " & port & " """ & file & """") With {.UseShellExecute = False})
            For i As Integer = 1 To 100
                Try
                    Using c As New TcpClient("127.0.0.1", port)
                    End Using
                    Exit For
                Catch ex As SocketException
                    Threading.Thread.Sleep(100)
                End Try
            Next
            cn = "Data Source=127.0.0.1," & port & ";Initial Catalog=dbNDGestione;User ID=sa;Password=x"
        End If
        nsClient.modAvvio.db = New nsClient.clsSqlDb_Client(cn)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If _server IsNot Nothing Then _server.Kill()
    End Sub
End Class

''' <summary>One database for all the test classes, since nsClient.modAvvio.db is one for the process.</summary>
<CollectionDefinition("db")>
Public Class clsDbCollection
    Implements ICollectionFixture(Of clsDbFixture)
End Class
