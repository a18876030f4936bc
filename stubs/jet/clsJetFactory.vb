' Stand-in for the Jet engine (Mono has no OleDb): a DbProviderFactory that a program's .config registers
' (invariant JetStandIn) and names in appSettings "mdbProvider" for ns.nsDB.clsMdbDb. The .mdb file named by
' the Jet connection string's Data Source is kept as an SQLite database (Mono.Data.Sqlite).
Imports System.Data
Imports System.Data.Common
Imports Mono.Data.Sqlite

Public Class clsJetFactory
    Inherits DbProviderFactory

    Public Shared ReadOnly Instance As New clsJetFactory

    Public Overrides Function CreateConnection() As DbConnection
        Return New clsJetConnection
    End Function

    Public Overrides Function CreateCommand() As DbCommand
        Return New SqliteCommand
    End Function
End Class

''' <summary>
''' A connection that takes a Jet connection string (Provider=Microsoft.Jet.OLEDB.4.0;Data Source=file.mdb)
''' and opens the file with SQLite. As with Jet, a missing file is an error: it is not created.
''' </summary>
Public Class clsJetConnection
    Inherits DbConnection

    Private _connectionString As String = ""
    Private _fileName As String = ""
    Private _cn As SqliteConnection

    Public Overrides Property ConnectionString As String
        Get
            Return _connectionString
        End Get
        Set(value As String)
            Dim b As New DbConnectionStringBuilder With {.ConnectionString = value}
            _fileName = CStr(b("Data Source"))
            _connectionString = value
        End Set
    End Property

    Public Overrides ReadOnly Property Database As String
        Get
            Return ""
        End Get
    End Property

    Public Overrides ReadOnly Property DataSource As String
        Get
            Return _fileName
        End Get
    End Property

    Public Overrides ReadOnly Property ServerVersion As String
        Get
            Return "04.00.0000"
        End Get
    End Property

    Public Overrides ReadOnly Property State As ConnectionState
        Get
            If _cn Is Nothing Then Return ConnectionState.Closed
            Return _cn.State
        End Get
    End Property

    Public Overrides Sub Open()
        If Not IO.File.Exists(_fileName) Then Throw New IO.FileNotFoundException("Could not find file '" & _fileName & "'.", _fileName)
        _cn = New SqliteConnection("Data Source=" & _fileName)
        _cn.Open()
    End Sub

    Public Overrides Sub Close()
        If _cn IsNot Nothing Then _cn.Close()
    End Sub

    Public Overrides Sub ChangeDatabase(databaseName As String)
        Throw New NotSupportedException
    End Sub

    Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
        Return _cn.BeginTransaction(isolationLevel)
    End Function

    Protected Overrides Function CreateDbCommand() As DbCommand
        Return _cn.CreateCommand
    End Function

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing AndAlso _cn IsNot Nothing Then _cn.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class
