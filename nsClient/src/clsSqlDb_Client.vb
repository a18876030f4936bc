''' <summary>
''' The database as the client uses it for its own SQL: the connection string comes from the server
''' (RO.getConfig("connectionString")).
''' </summary>
Public Class clsSqlDb_Client
    Inherits nsServer.clsSqlDb_Tecnologia

    Public Sub New(ByVal connectionString As String)
        MyBase.New(connectionString)
    End Sub
End Class
