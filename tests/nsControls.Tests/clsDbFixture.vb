''' <summary>A table "provaArticoli" in the database NS_SQL_CONN, the SQL Server stand-in that ./test.sh starts.</summary>
Public Class clsDbFixture

    ''' <summary>
    ''' Built from the connection string in the NS_SQL_CONN environment variable; the constructor
    ''' creates the table and inserts its rows through it.
    ''' </summary>
    Public ReadOnly db As ns.nsDB.clsSqlDb

    Public Sub New()
        Dim cn As String = Environment.GetEnvironmentVariable("NS_SQL_CONN")
        db = New ns.nsDB.clsSqlDb(cn)
        ' There is no existence check before the create, so the table must not exist yet. Only the
        ' data column accepts null; the others fall back to their defaults.
        db.fnExeNonQuery("create table provaArticoli (id bigint not null primary key, codice nvarchar(20) not null default '', descrizione nvarchar(100) not null default '', prezzo decimal(18,2) not null default 0, data datetime null, attivo bit not null default 0)")
        fnInserisci(1, "A01", "Olio motore", 12.5D, New Date(2024, 1, 10), True)
        fnInserisci(2, "A02", "Filtro olio", 8D, New Date(2024, 2, 15), True)
        fnInserisci(3, "A03", "Pastiglie freno", 45D, New Date(2024, 3, 5), False)
        fnInserisci(4, "A04", "Olio cambio", 30D, New Date(2024, 3, 20), True)
        ' Nothing for a Date? becomes a null data column, so the fifth row is the only one of the
        ' five without a date.
        fnInserisci(5, "A05", "Candela", 6.4D, Nothing, True)
    End Sub

    ''' <summary>
    ''' Inserts one row through a parameterized command on db, so the values are never pasted into
    ''' the SQL text.
    ''' </summary>
    Public Sub fnInserisci(ByVal id As Long, ByVal codice As String, ByVal descrizione As String, ByVal prezzo As Decimal, ByVal data As Date?, ByVal attivo As Boolean)
        Dim cmd As New SqlClient.SqlCommand("insert into provaArticoli (id, codice, descrizione, prezzo, data, attivo) values (@id, @codice, @descrizione, @prezzo, @data, @attivo)")
        cmd.Parameters.AddWithValue("@id", id)
        cmd.Parameters.AddWithValue("@codice", codice)
        cmd.Parameters.AddWithValue("@descrizione", descrizione)
        cmd.Parameters.AddWithValue("@prezzo", prezzo)
        ' A missing date is sent as DBNull. The explicit SqlDbType fixes the parameter as
        ' datetime, so it does not depend on the type AddWithValue infers from the value.
        cmd.Parameters.AddWithValue("@data", If(data.HasValue, CObj(data.Value), DBNull.Value)).SqlDbType = SqlDbType.DateTime
        cmd.Parameters.AddWithValue("@attivo", attivo)
        db.fnExeNonQuery(cmd)
    End Sub
End Class
