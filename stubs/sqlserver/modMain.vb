' Stand-in for SQL Server: a small TDS server (the protocol of SQL Server, public spec MS-TDS) on 127.0.0.1
' that keeps the data in an SQLite file, for Mono's System.Data.SqlClient. Not SQL Server.
'   serve:      mono stubs/sqlserver/bin/Debug/sqlserver.exe <port> <file.sqlite>
'   schema:     mono stubs/sqlserver/bin/Debug/sqlserver.exe --script <file.sql> [<file.sql> ...] <file.sqlite>
'               (T-SQL script, batches separated by GO lines; creates the file when missing)
'   connection: Data Source=127.0.0.1,<port>;Initial Catalog=<any>;User ID=<any>;Password=<any>
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module modMain

    Function Main(args As String()) As Integer
        If args.Length >= 3 AndAlso args(0) = "--script" Then Return fnScript(args)
        If args.Length <> 2 Then
            Console.Error.WriteLine("usage: sqlserver.exe <port> <file.sqlite> | --script <file.sql>... <file.sqlite>")
            Return 2
        End If
        Dim fileDb = Path.GetFullPath(args(1))
        Using New clsSqlite(fileDb)   ' creates the file and sets WAL before the first client
        End Using
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("sqlserver stand-in listening on 127.0.0.1," & args(0) & " (" & fileDb & ")")
        Do
            Dim client = listener.AcceptTcpClient()
            Dim sessione As New clsSessioneTds(client, fileDb)
            Dim t As New Thread(AddressOf sessione.fnServi) With {.IsBackground = True}
            t.Start()
        Loop
    End Function

    ''' <summary>Runs T-SQL script files into the database; stops at the first error.</summary>
    Private Function fnScript(args As String()) As Integer
        Using db As New clsSqlite(Path.GetFullPath(args(args.Length - 1)))
            For i = 1 To args.Length - 2
                Dim salta = False
                For Each tk In fnIstruzioni(File.ReadAllText(args(i)), True)
                    If salta Then salta = False : Continue For
                    Dim ist As New clsIstruzione
                    Try
                        ist = fnRiscrivi(tk, db.fnColonneSchema())
                        Select Case ist.tipo
                            Case "skip"
                            Case "begin" : db.fnEsegui("BEGIN", Nothing)
                            Case "commit", "rollback" : db.fnEsegui(ist.tipo.ToUpperInvariant(), Nothing)
                            Case "if" : salta = Convert.ToInt64(db.fnEsegui(ist.sql, Nothing).righe(0)(0)) = 0
                            Case Else : db.fnEsegui(ist.sql, Nothing)
                        End Select
                    Catch ex As Exception
                        Console.Error.WriteLine(args(i) & ": " & ex.Message & vbLf & ist.sql)
                        Return 1
                    End Try
                Next
            Next
        End Using
        Return 0
    End Function
End Module
