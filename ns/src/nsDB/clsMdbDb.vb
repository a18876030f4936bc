Imports System.Data.Common

Namespace nsDB
    ''' <summary>
    ''' An Access file (Jet), opened with a Jet connection string through the provider that
    ''' DbProviderFactories gives for System.Data.OleDb, or for the name in the program's .config
    ''' appSettings "mdbProvider": DbProviderFactories lists the framework's own OleDb provider
    ''' before those of the .config, so a stand-in (stubs/jet) can't take that name.
    ''' </summary>
    Public Class clsMdbDb
        Private _connectionString As String

        Friend Shared Function fnFactory() As DbProviderFactory
            Return DbProviderFactories.GetFactory(If(Configuration.ConfigurationManager.AppSettings("mdbProvider"), "System.Data.OleDb"))
        End Function

        Public Sub New(ByVal fileName As String)
            _connectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & fileName
        End Sub

        Private Function fnOpenCn() As DbConnection
            Dim cn As DbConnection = fnFactory().CreateConnection
            cn.ConnectionString = _connectionString
            cn.Open()
            Return cn
        End Function

        Public Function fnExeDT(ByVal sql As String) As DataTable
            Dim dt As New DataTable
            Using cn As DbConnection = fnOpenCn(), cmd As DbCommand = cn.CreateCommand
                cmd.CommandText = sql
                Using r As DbDataReader = cmd.ExecuteReader
                    dt.Load(r)
                End Using
            End Using
            Return dt
        End Function

        ''' <summary>Runs the text and parameters of cmd (an OleDbCommand or any other) on the file.</summary>
        Public Function fnExeScalar(ByVal cmd As DbCommand) As Object
            Using cn As DbConnection = fnOpenCn(), c As DbCommand = fnCopia(cn, cmd)
                Return c.ExecuteScalar
            End Using
        End Function

        Friend Function fnExeNonQuery(ByVal cmd As DbCommand) As Integer
            Using cn As DbConnection = fnOpenCn(), c As DbCommand = fnCopia(cn, cmd)
                Return c.ExecuteNonQuery
            End Using
        End Function

        Private Shared Function fnCopia(ByVal cn As DbConnection, ByVal cmd As DbCommand) As DbCommand
            Dim c As DbCommand = cn.CreateCommand
            c.CommandText = cmd.CommandText
            For Each p As DbParameter In cmd.Parameters
                Dim pc As DbParameter = c.CreateParameter
                pc.ParameterName = p.ParameterName
                pc.Value = p.Value
                c.Parameters.Add(pc)
            Next
            Return c
        End Function
    End Class
End Namespace
