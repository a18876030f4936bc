''' <summary>
''' The program's database: NS_SQL_CONN, the SQL Server stand-in that ./test.sh starts on a database
''' made from nsServer/src/db/schema.sql. nsClient.modAvvio.db points at it.
''' </summary>
Public Class clsDbFixture
    Public Sub New()
        nsClient.modAvvio.db = New nsClient.clsSqlDb_Client(Environment.GetEnvironmentVariable("NS_SQL_CONN"))
    End Sub
End Class

''' <summary>One database for all the test classes, since nsClient.modAvvio.db is one for the process.</summary>
<CollectionDefinition("db")>
Public Class clsDbCollection
    Implements ICollectionFixture(Of clsDbFixture)
End Class
