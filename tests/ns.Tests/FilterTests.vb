Imports System.Text.RegularExpressions
Imports ns
Imports ns.ndEnum

Public Class FilterTests

    ''' <summary>id, testo, n, d, flag</summary>
    Private Shared Function tabella() As DataTable
        ' The rows are chosen so each comparison has a near miss: row 1 is on 5 January at 10:00,
        ' row 3 on 4 January at 23:00, row 3 has a null flag, and row 4 has a null testo.
        Dim dt As New DataTable
        dt.Columns.Add("id", GetType(Long))
        dt.Columns.Add("testo", GetType(String))
        dt.Columns.Add("n", GetType(Decimal))
        dt.Columns.Add("d", GetType(Date))
        dt.Columns.Add("flag", GetType(Boolean))
        dt.Rows.Add(1L, "Fiat Panda", 5D, New Date(2024, 1, 5, 10, 0, 0), True)
        dt.Rows.Add(2L, "fiat 500", -3D, New Date(2024, 1, 6), False)
        dt.Rows.Add(3L, "Opel 50%", 0D, New Date(2024, 1, 4, 23, 0, 0), DBNull.Value)
        dt.Rows.Add(4L, DBNull.Value, 10D, New Date(2024, 1, 7), True)
        Return dt
    End Function

    Private Shared Function caso(ParamArray x() As Object) As Object()
        Return x
    End Function

    ''' <summary>
    ''' Date filters work in whole days. dataMaggiore with 5 January becomes &gt;= 6 January, so row
    ''' 1 (5 January, 10:00) drops out. dataMaggioreUguale drops the 15:00 of its value and keeps
    ''' row 1. dataMinoreUguale becomes &lt; 6 January.
    ''' </summary>
    Private Shared ReadOnly giorno As New Date(2024, 1, 5)

    ''' <summary>filter, ids its DataView expression keeps, SQL with parameters as @p, parameter values</summary>
    Public Shared ReadOnly Property casi As IEnumerable(Of Object())
        Get
            ' Builds a single-condition filter from type, column and value.
            Dim f = Function(t As enFilterType, c As String, v As Object) New clsFilter(t, c, v)
            ' fieldLike wraps the value in % and escapes the value's own %, giving %50\%%; Like_
            ' passes its pattern unchanged. isFalse counts row 3's null flag as false. Nothing and
            ' DBNull turn equality into IS NULL with no parameter. The Nothing and empty
            ' clsFilterAnd parts vanish from the And, and an empty And gives empty SQL and keeps
            ' every row.
            Return New List(Of Object()) From {
                caso(f(enFilterType.uguale, "n", 5), "1", "[n] = @p", New Object() {5}),
                caso(f(enFilterType.filEqual, "testo", "O'x"), "", "[testo] = @p", New Object() {"O'x"}),
                caso(f(enFilterType.fieldEquals, "flag", True), "1,4", "[flag] = @p", New Object() {True}),
                caso(f(enFilterType.uguale, "testo", Nothing), "4", "[testo] IS NULL", New Object() {}),
                caso(f(enFilterType.uguale, "testo", DBNull.Value), "4", "[testo] IS NULL", New Object() {}),
                caso(f(enFilterType.maggiore, "n", 0), "1,4", "[n] > @p", New Object() {0}),
                caso(f(enFilterType.maggioreUguale, "n", 0), "1,3,4", "[n] >= @p", New Object() {0}),
                caso(f(enFilterType.minoreUguale, "n", 0), "2,3", "[n] <= @p", New Object() {0}),
                caso(f(enFilterType.dataMaggiore, "d", giorno), "2,4", "[d] >= @p", New Object() {New Date(2024, 1, 6)}),
                caso(f(enFilterType.dataMaggioreUguale, "d", giorno.AddHours(15)), "1,2,4", "[d] >= @p", New Object() {giorno}),
                caso(f(enFilterType.dataMinore, "d", giorno), "3", "[d] < @p", New Object() {giorno}),
                caso(f(enFilterType.dataMinoreUguale, "d", giorno), "1,3", "[d] < @p", New Object() {New Date(2024, 1, 6)}),
                caso(f(enFilterType.fieldLike, "testo", "50%"), "3", "[testo] LIKE @p ESCAPE '\'", New Object() {"%50\%%"}),
                caso(f(enFilterType.Like_, "testo", "fiat%"), "1,2", "[testo] LIKE @p", New Object() {"fiat%"}),
                caso(f(enFilterType.isFalse, "flag", False), "2,3", "ISNULL([flag], 0) = @p", New Object() {False}),
                caso(New clsFilterOr(f(enFilterType.uguale, "n", 5), f(enFilterType.uguale, "n", -3)), "1,2", "([n] = @p) OR ([n] = @p)", New Object() {5, -3}),
                caso(New clsFilterAnd(New clsFilterOr(f(enFilterType.fieldLike, "testo", "fiat"), f(enFilterType.fieldLike, "testo", "opel")), Nothing, New clsFilterAnd(), f(enFilterType.maggiore, "n", 0)),
                    "1", "(([testo] LIKE @p ESCAPE '\') OR ([testo] LIKE @p ESCAPE '\')) AND ([n] > @p)", New Object() {"%fiat%", "%opel%", 0}),
                caso(New clsFilterAnd(), "1,2,3,4", "", New Object() {})
            }
        End Get
    End Property

    <Theory, MemberData(NameOf(casi))>
    Public Sub filtro_in_DataView_e_in_SQL(filtro As iFilter, idAttesi As String, sqlAtteso As String, parametriAttesi As Object())
        ' The DataView sorts by id, so the kept ids come out ascending, as in the expected
        ' strings. Like_ "fiat%" keeping both Fiat and fiat shows the DataView match is
        ' case-insensitive, as a DataTable is by default.
        Dim dv As New DataView(tabella(), filtro.ndToDT(), "id", DataViewRowState.CurrentRows)
        Assert.Equal(idAttesi, String.Join(",", dv.Cast(Of DataRowView).Select(Function(r) r("id").ToString)))

        Dim sql As clsFilterSQL = filtro.ndToSQL()
        ' Parameter names are @f followed by a number that changes between translations, so each
        ' is rewritten to @p before the text is compared.
        Assert.Equal(sqlAtteso, Regex.Replace(sql.ndStrSql, "@f\d+", "@p"))
        Assert.Equal(parametriAttesi, sql.ndParameters.Select(Function(p) p.Value).ToArray)
        ' every parameter named in the text, once
        Assert.Equal(sql.ndParameters.Select(Function(p) p.ParameterName), Regex.Matches(sql.ndStrSql, "@f\d+").Cast(Of Match).Select(Function(m) m.Value))
        Assert.Equal(sql.ndParameters.Count, sql.ndParameters.Select(Function(p) p.ParameterName).Distinct.Count)
    End Sub

    <Fact>
    Public Sub due_filtri_tradotti_a_parte_hanno_parametri_diversi()
        Dim a = New clsFilter(enFilterType.uguale, "n", 1).ndToSQL()
        Dim b = New clsFilter(enFilterType.uguale, "n", 1).ndToSQL()
        ' Equal filters translated separately must not share a parameter name, so their SQL can be
        ' joined into one command without a clash.
        Assert.NotEqual(a.ndParameters(0).ParameterName, b.ndParameters(0).ParameterName)
    End Sub
End Class
