Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports ns.nsDB

Public Class clsDatiTests
    ' A job sheet (schede) with its article rows (schede_articoli), as the server reads them.
    Private Shared Function fnScheda() As clsDati
        Dim dtS As New DataTable
        dtS.Columns.Add("id", GetType(Long))
        dtS.Columns.Add("data", GetType(Date))
        dtS.Columns.Add("firma", GetType(Byte()))
        dtS.Rows.Add(7L, New Date(2024, 3, 1), New Byte() {1, 2, 3})
        Dim dtA As New DataTable
        dtA.Columns.Add("id", GetType(Long))
        dtA.Columns.Add("id_Padre", GetType(Long))
        dtA.Columns.Add("nRiga", GetType(Integer))
        dtA.Columns.Add("um__A", GetType(String))
        dtA.Rows.Add(70L, 7L, 0, "h")
        dtA.Rows.Add(71L, 7L, 1, "pz")
        ' Passing dati as the third argument attaches the child to the parent. lstTabelleMolti
        ' then finds it by name in any case, as SCHEDE_ARTICOLI and Schede_Articoli below show.
        Dim dati As New clsDati("schede", dtS)
        Dim figlio As New clsDati("schede_articoli", dtA, dati)
        Return dati
    End Function

    <Fact> Public Sub newRow_linksToParentWithDefaultsAndMovesLaterRowsDown()
        Dim righe As clsDati = fnScheda().lstTabelleMolti("SCHEDE_ARTICOLI")
        ' Inserting at position 1 takes id_Padre 7 from the parent record and the given um__A; the
        ' key data, not a column of these rows, raises no error. Later rows are renumbered, so
        ' nRiga reads 0,1,2, and a row added with Nothing goes last with nRiga 3.
        Dim r As DataRow = righe.newRow(1, New Dictionary(Of String, Object) From {{"um__A", "kg"}, {"data", Now}})
        Assert.True(righe.blnFiglio)
        Assert.Equal(7L, r("id_Padre"))
        Assert.Equal("kg", r("um__A"))
        Assert.Equal(DataRowState.Added, r.RowState)
        Assert.Equal(New Long() {70, r("id"), 71}, righe.lstRecord.Select(Function(x) CLng(x("id"))))
        Assert.Equal(New Integer() {0, 1, 2}, righe.lstRecord.Select(Function(x) CInt(x("nRiga"))))
        Assert.Equal(3, righe.newRow(Nothing)("nRiga"))
    End Sub

    <Fact> Public Sub lstRecordF_leavesOutDeletedRows()
        Dim righe As clsDati = fnScheda().lstTabelleMolti("schede_articoli")
        ' Deleting marks the row instead of removing it. lstRecord still counts 2 rows,
        ' lstRecordF(False) and fnExists(70, True) leave row 70 out, and fnExists(70, False) still
        ' finds it.
        righe.deleteRow(righe.getRowIndex(70))
        Assert.Equal(New Long() {71}, righe.lstRecordF(False).Select(Function(x) CLng(x("id"))))
        Assert.Equal(2, righe.lstRecord.Count)
        Assert.False(righe.fnExists(70, True))
        Assert.True(righe.fnExists(70, False))
        righe.deleteAllRows()
        Assert.Empty(righe.lstRecordF())
    End Sub

    <Fact> Public Sub serialization_keepsRecordRowsOrderAndDeleted()
        Dim dati As clsDati = fnScheda()
        Dim righe As clsDati = dati.lstTabelleMolti("schede_articoli")
        Dim nuova As DataRow = righe.newRow(0, Nothing)
        ' After the insert at 0 the order is new, 70, 71, so index 2 deletes row 71. The copy must
        ' keep that order, the deleted row, the Added state of the new row and the link to the
        ' parent.
        righe.deleteRow(2)
        Dim bf As New BinaryFormatter
        Dim ms As New MemoryStream
        bf.Serialize(ms, dati)
        ms.Position = 0
        Dim copia As clsDati = bf.Deserialize(ms)

        Assert.Equal(New Date(2024, 3, 1), copia.record("data"))
        Assert.Equal(New Byte() {1, 2, 3}, copia.record("firma"))
        Dim righeCopia As clsDati = copia.lstTabelleMolti("Schede_Articoli")
        Assert.True(righeCopia.blnFiglio)
        Assert.Equal(New Long() {nuova("id"), 70, 71}, righeCopia.lstRecord.Select(Function(x) CLng(x("id"))))
        Assert.Equal(New Long() {nuova("id"), 70}, righeCopia.lstRecordF(False).Select(Function(x) CLng(x("id"))))
        Assert.Equal(DataRowState.Added, righeCopia.record(0).RowState)
        Assert.Equal(7L, righeCopia.newRow(Nothing)("id_Padre"))
    End Sub
End Class
