Imports System.IO
Imports Mono.Data.Sqlite

' clsMdbPar on a Settings.mdb through the Jet stand-in (app.config registers it as JetStandIn and names it in mdbProvider).
Public Class clsMdbParTests
    ' The file as the program ships it: the stand-in keeps it as SQLite, with the settings table.
    Private Shared Function fnSettingsMdb() As String
        Dim f As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString & ".mdb")
        Using cn As New SqliteConnection("Data Source=" & f)
            cn.Open()
            Using cmd = cn.CreateCommand
                cmd.CommandText = "create table settings (chiave varchar(255), valore longbinary)"
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Return f
    End Function

    <Fact> Public Sub write_thenRead_givesTheValueOfTheKey()
        Dim par As New ns.nsPar.clsMdbPar(fnSettingsMdb())
        par.write("valore", "settings", "chiave", "frmVClienti.dgv", New Byte() {1, 2})
        par.write("valore", "settings", "chiave", "frmVFatture.dgv", New Byte() {3})
        par.write("valore", "settings", "chiave", "frmVClienti.dgv", New Byte() {4, 5, 6})
        Assert.Equal(New Byte() {4, 5, 6}, par.read("valore", "settings", "chiave", "frmVClienti.dgv"))
        Assert.Equal(New Byte() {3}, par.read("valore", "settings", "chiave", "frmVFatture.dgv"))
    End Sub

    <Fact> Public Sub read_ofAMissingKey_isNothing()
        Dim par As New ns.nsPar.clsMdbPar(fnSettingsMdb())
        Assert.Null(par.read("valore", "settings", "chiave", "frmVClienti.dgv"))
    End Sub
End Class
