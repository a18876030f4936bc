Imports ns
Imports ns.nsSerialize

Public Class GenTests

    <Fact>
    Public Sub nvl_su_DBNull_e_Nothing()
        ' nvl substitutes the default only for DBNull and Nothing; an empty string counts as a
        ' value and is returned as it is.
        Assert.Equal(0, _object.nvl(DBNull.Value, 0))
        Assert.Equal("", _object.nvl(Nothing, ""))
        Assert.Equal(7D, _object.nvl(7D, 0))
        Assert.Equal("", _object.nvl("", "x"))
    End Sub

    ''' <summary>
    ''' Each case is checked both ways round for symmetry. Numbers match across types (5L with 5,
    ''' 5.0 with 5), and strings differing in case match only when ignoreCase is True.
    ''' </summary>
    <Theory>
    <InlineData(Nothing, Nothing, False, True)>
    <InlineData("a", Nothing, False, False)>
    <InlineData(5L, 5, False, True)>
    <InlineData(5.0, 5, False, True)>
    <InlineData(5L, 6L, False, False)>
    <InlineData("Abc", "aBC", True, True)>
    <InlineData("Abc", "aBC", False, False)>
    <InlineData(True, True, False, True)>
    <InlineData(True, False, False, False)>
    Public Sub ndIsEqual_sui_valori(a As Object, b As Object, ignoreCase As Boolean, atteso As Boolean)
        Assert.Equal(atteso, _object.ndIsEqual(a, b, ignoreCase))
        Assert.Equal(atteso, _object.ndIsEqual(b, a, ignoreCase))
    End Sub

    <Fact>
    Public Sub ndIsEqual_su_DBNull_Nothing_e_byte()
        ' DBNull and Nothing count as the same null, but a null never equals 0 or an empty string,
        ' even with ignoreCase. Byte arrays compare by content.
        Assert.True(_object.ndIsEqual(DBNull.Value, Nothing, False))
        Assert.True(_object.ndIsEqual(DBNull.Value, DBNull.Value, False))
        Assert.False(_object.ndIsEqual(DBNull.Value, 0, False))
        Assert.False(_object.ndIsEqual("", DBNull.Value, True))
        Assert.True(_object.ndIsEqual(New Byte() {1, 2}, New Byte() {1, 2}, False))
        Assert.False(_object.ndIsEqual(New Byte() {1, 2}, New Byte() {1, 3}, False))
    End Sub

    <Fact>
    Public Sub ndCompare_mette_prima_i_nulli()
        ' Nulls sort before any value and equal each other. Numbers of different types compare by
        ' value, so 2 comes before 10L. With True as the third argument, strings that differ only
        ' in case compare equal.
        Assert.True(_object.ndCompare(DBNull.Value, 1, True) < 0)
        Assert.True(_object.ndCompare("b", Nothing, True) > 0)
        Assert.Equal(0, _object.ndCompare(Nothing, DBNull.Value, True))
        Assert.True(_object.ndCompare(2, 10L, True) < 0)
        Assert.Equal(0, _object.ndCompare("abc", "ABC", True))
        Assert.True(_object.ndCompare(New Date(2024, 1, 1), New Date(2023, 1, 1), True) > 0)
    End Sub

    <Fact>
    Public Sub scrittura_e_lettura_binaria()
        Dim w As New clsBinaryWriter
        w.fnScrivi(CShort(2))
        w.fnScrivi(123456)
        w.fnScrivi("colònna")
        w.fnScrivi(True)
        w.fnScrivi(CByte(200))
        w.fnScrivi(False)
        w.fnScrivi(CShort(-5))
        Dim r As New clsBinaryReader(w.ndDati)
        Dim s As Short, i As Integer, t As String = Nothing, b As Boolean, y As Byte, visibile As Byte, ultimo As Short
        ' Values are read back in the order they were written. The False read into a Byte gives 0,
        ' and the following Short still reads -5, so a Boolean takes a Byte's space in the stream.
        r.fnLeggi(s) : r.fnLeggi(i) : r.fnLeggi(t) : r.fnLeggi(b) : r.fnLeggi(y)
        r.fnLeggi(visibile) ' a Boolean read into a Byte, as clsGriglia reads its "visibile"
        r.fnLeggi(ultimo)
        Assert.Equal({2S, -5S}, {s, ultimo})
        Assert.Equal(123456, i)
        Assert.Equal("colònna", t)
        Assert.True(b)
        Assert.Equal(CByte(200), y)
        Assert.Equal(CByte(0), visibile)
    End Sub

    <Fact>
    Public Sub dizionari_senza_maiuscole()
        ' Keys match regardless of case: lineafatt overwrites lineaFatt instead of adding a key,
        ' so after tipoFattura is added the count is 2.
        Dim d = "lineaFatt".ndToDictionary("E")
        Assert.Equal("E", d("LINEAFATT"))
        _dictionary.ndAddOrSet(Of String, Object)(d, "lineafatt", "G")
        _dictionary.ndAddOrSet(Of String, Object)(d, "tipoFattura", 3)
        Assert.Equal(2, d.Count)
        Assert.Equal("G", d("LineaFatt"))
        Assert.True(nsGen._string.fnEquals("_Allegati", "_allegati"))
    End Sub

    <Fact>
    Public Sub lista_di_id_per_IN()
        Dim dt As New DataTable
        dt.Columns.Add("id_Doc", GetType(Long))
        dt.Rows.Add(3L) : dt.Rows.Add(DBNull.Value) : dt.Rows.Add(12L)
        ' Rows with a null id_Doc are skipped, giving (3,12). An empty list gives (NULL), which
        ' SQL accepts after IN and which matches no row.
        Assert.Equal("(3,12)", _ienumarable_datarow.ndToString(dt.Rows.Cast(Of DataRow), "id_Doc", Nothing, False))
        Assert.Equal("(NULL)", _ienumarable_datarow.ndToString(New List(Of DataRow), "id_Doc", Nothing, False))
    End Sub
End Class
