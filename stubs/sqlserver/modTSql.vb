' Stand-in for SQL Server: turns the T-SQL that the program sends into SQLite SQL.
' A tokenizer and a few local rewrites, not a parser: TOP, DELETE without FROM, + between strings, ISNULL,
' CAST/CONVERT types, 'yyyymmdd' literals next to datetime columns, @@IDENTITY, T-SQL types in CREATE/ALTER TABLE.
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions

Friend Class clsToken
    Public tipo As Char   ' i identifier, s string, n number, p @param, v @@variable, o operator
    Public testo As String
    Public Sub New(tipo As Char, testo As String)
        Me.tipo = tipo
        Me.testo = testo
    End Sub
    ''' <summary>Identifier without brackets, lower case ("" for other tokens).</summary>
    Public ReadOnly Property nome As String
        Get
            If tipo <> "i"c Then Return ""
            Return testo.Trim("["c, "]"c, """"c).ToLowerInvariant()
        End Get
    End Property
    Public Function e(s As String) As Boolean
        Return If(tipo = "i"c, nome = s, tipo = "o"c AndAlso testo = s)
    End Function
End Class

''' <summary>One statement to run: tipo sql, begin, commit, rollback, if (condition for the next statement) or skip.</summary>
Friend Class clsIstruzione
    Public tipo As String = "sql"
    Public sql As String
    Public curCmd As Integer
End Class

Friend Module modTSql

    Private ReadOnly lstDivisori As New HashSet(Of String) From {"create", "drop", "alter", "insert", "delete", "update", "print", "use", "declare", "exec", "execute", "set", "if", "begin", "commit", "rollback", "save"}
    Private ReadOnly lstParoleChiave As New HashSet(Of String) From {"select", "from", "where", "and", "or", "not", "as", "on", "when", "then", "else", "end", "case", "is", "like", "in", "between", "order", "group", "by", "having", "union", "all", "join", "inner", "outer", "set", "values", "distinct", "top", "asc", "desc", "escape"}
    Private ReadOnly lstConfronti As New HashSet(Of String) From {"=", "<", ">", "<=", ">=", "<>", "!=", "!<", "!>"}
    Private ReadOnly lstFunzioniTesto As New HashSet(Of String) From {"ltrim", "rtrim", "upper", "lower", "substring", "left", "right", "replace", "char", "nchar", "str", "space", "replicate", "reverse"}

    Public Function fnTokens(sql As String) As List(Of clsToken)
        Dim lst As New List(Of clsToken)
        Dim i = 0, n = sql.Length
        While i < n
            Dim c = sql(i)
            Dim c2 = If(i + 1 < n, sql(i + 1), ChrW(0))
            Dim j = i + 1
            If Char.IsWhiteSpace(c) Then
                i += 1 : Continue While
            ElseIf c = "-"c AndAlso c2 = "-"c Then
                j = sql.IndexOf(vbLf, i) : i = If(j < 0, n, j + 1) : Continue While
            ElseIf c = "/"c AndAlso c2 = "*"c Then
                j = sql.IndexOf("*/", i + 2) : i = If(j < 0, n, j + 2) : Continue While
            ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso c2 = "'"c) Then
                Dim ini = If(c = "'"c, i, i + 1)
                j = ini + 1
                Do While j < n
                    If sql(j) = "'"c Then
                        If j + 1 < n AndAlso sql(j + 1) = "'"c Then j += 2 : Continue Do
                        Exit Do
                    End If
                    j += 1
                Loop
                j = Math.Min(j + 1, n)
                lst.Add(New clsToken("s"c, sql.Substring(ini, j - ini)))
            ElseIf c = "["c OrElse c = """"c Then
                j = sql.IndexOf(If(c = "["c, "]"c, """"c), i + 1)
                j = If(j < 0, n, j + 1)
                lst.Add(New clsToken("i"c, sql.Substring(i, j - i)))
            ElseIf c = "0"c AndAlso (c2 = "x"c OrElse c2 = "X"c) Then
                j = i + 2
                While j < n AndAlso Uri.IsHexDigit(sql(j)) : j += 1 : End While
                lst.Add(New clsToken("s"c, "X'" & sql.Substring(i + 2, j - i - 2) & "'"))
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso Char.IsDigit(c2)) Then
                While j < n AndAlso (Char.IsDigit(sql(j)) OrElse sql(j) = "."c) : j += 1 : End While
                If j < n AndAlso (sql(j) = "e"c OrElse sql(j) = "E"c) Then
                    j += 1
                    If j < n AndAlso (sql(j) = "+"c OrElse sql(j) = "-"c) Then j += 1
                    While j < n AndAlso Char.IsDigit(sql(j)) : j += 1 : End While
                End If
                lst.Add(New clsToken("n"c, sql.Substring(i, j - i)))
            ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c OrElse c = "@"c Then
                While j < n AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c OrElse sql(j) = "$"c OrElse sql(j) = "#"c OrElse sql(j) = "@"c) : j += 1 : End While
                Dim t = sql.Substring(i, j - i)
                lst.Add(New clsToken(If(t.StartsWith("@@"), "v"c, If(t.StartsWith("@"), "p"c, "i"c)), t))
            Else
                Dim due = c & c2
                If due = "<=" OrElse due = ">=" OrElse due = "<>" OrElse due = "!=" OrElse due = "||" OrElse due = "!<" OrElse due = "!>" Then j = i + 2
                lst.Add(New clsToken("o"c, sql.Substring(i, j - i)))
            End If
            i = j
        End While
        Return lst
    End Function

    ''' <summary>Splits a batch (or, with script, a file with GO lines) into statements and rewrites each.</summary>
    Public Function fnIstruzioni(sql As String, script As Boolean) As List(Of List(Of clsToken))
        Dim ris As New List(Of List(Of clsToken))
        Dim parti = If(script, Regex.Split(sql, "^\s*GO\s*;?\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase), {sql})
        For Each parte In parti
            Dim cur As New List(Of clsToken)
            Dim prof = 0
            For Each t In fnTokens(parte)
                If t.e("(") Then prof += 1
                If t.e(")") Then prof -= 1
                Dim dividi = prof = 0 AndAlso cur.Count > 0 AndAlso lstDivisori.Contains(t.nome)
                If dividi Then
                    Dim prec = cur(cur.Count - 1).nome
                    If prec = "on" OrElse ((prec = "delete" OrElse prec = "update") AndAlso t.nome = "set") OrElse (t.nome = "set" AndAlso cur(0).nome = "update") Then dividi = False
                    If cur(0).nome = "begin" AndAlso cur.Count = 1 Then dividi = False
                End If
                If dividi OrElse (prof = 0 AndAlso t.e(";")) Then
                    If cur.Count > 0 Then ris.Add(cur)
                    cur = New List(Of clsToken)
                End If
                If Not t.e(";") Then cur.Add(t)
            Next
            If cur.Count > 0 Then ris.Add(cur)
        Next
        Return ris
    End Function

    Public Function fnRiscrivi(tk As List(Of clsToken), colonne As Dictionary(Of String, Char)) As clsIstruzione
        Dim ist As New clsIstruzione
        Dim primo = tk(0).nome
        Select Case primo
            ' SET, PRINT, USE and SAVE are not run here: SET @variable and options like SET
            ' NOCOUNT have no effect, PRINT sends no message, USE changes no database and SAVE
            ' TRANSACTION makes no savepoint.
            Case "set", "print", "use", "save", "go"
                ist.tipo = "skip" : Return ist
            ' Every statement starting with BEGIN counts as a transaction start (fnScript runs
            ' BEGIN), so a BEGIN ... END block also opens a transaction here; in SQL Server BEGIN
            ' without TRAN only groups statements.
            Case "begin"
                ist.tipo = "begin" : Return ist
            Case "commit", "rollback"
                ist.tipo = primo : Return ist
            Case "select" : ist.curCmd = &HC1
            Case "insert" : ist.curCmd = &HC3
            Case "delete" : ist.curCmd = &HC4
            Case "update" : ist.curCmd = &HC5
        End Select
        tk = New List(Of clsToken)(tk)
        If primo = "if" Then
            ist.tipo = "if"
            tk.RemoveAt(0)
            tk.Insert(0, New clsToken("i"c, "SELECT CASE WHEN"))
            tk.Add(New clsToken("i"c, "THEN 1 ELSE 0 END"))
        End If
        If primo = "alter" AndAlso tk.Count > 4 AndAlso tk(3).e("add") Then
            ' Constraints added by ALTER TABLE are skipped, so SQL Server would enforce them and
            ' this database does not.
            If tk(4).e("constraint") OrElse tk(4).e("primary") OrElse tk(4).e("foreign") OrElse tk(4).e("unique") OrElse tk(4).e("check") Then ist.tipo = "skip" : Return ist
            fnColonnaDdl(tk, 4, tk.Count)
        ElseIf primo = "create" AndAlso tk.Count > 3 AndAlso tk(1).e("table") Then
            fnTabellaDdl(tk)
        ElseIf primo = "delete" AndAlso tk.Count > 1 AndAlso Not tk(1).e("from") Then
            tk.Insert(1, New clsToken("i"c, "FROM"))
        End If
        fnTop(tk)
        Dim o = fnPassoGenerale(tk)
        fnDate(o, colonne)
        fnPiu(o, colonne)
        Dim sb As New StringBuilder
        For Each t In o
            If sb.Length > 0 Then sb.Append(" "c)
            sb.Append(t.testo)
        Next
        ist.sql = sb.ToString()
        Return ist
    End Function

    ''' <summary>SQLite declared type for a T-SQL type; the names keep the T-SQL type readable for the result metadata.</summary>
    Private Function fnTipoSqlite(nome As String, args As String) As String
        Select Case nome
            ' Lengths and precisions stay only in the type names, which SQLite does not enforce:
            ' an over-long varchar value is stored whole instead of raising SQL Server's
            ' truncation error, and decimal_real has REAL affinity, so decimals are held as
            ' doubles rather than rounded to their scale.
            Case "decimal", "numeric" : Return "decimal_real" & If(args = "", "(18,0)", args)
            Case "money" : Return "decimal_real(19,4)"
            Case "smallmoney" : Return "decimal_real(10,4)"
            Case "datetime", "smalldatetime", "date", "datetime2" : Return "datetime_text"
            Case "varbinary", "binary", "image" : Return If(args = "" OrElse args.Contains("max"), "varbinary_blob", "varbinary_blob" & args)
            Case "char", "varchar", "nchar", "nvarchar", "text", "ntext", "sysname", "xml", "uniqueidentifier"
                Return If(args.Contains("max") OrElse nome.EndsWith("text") OrElse nome = "xml", nome & "_max", nome & args)
        End Select
        Return nome & args
    End Function

    Private Function fnTesto(tk As List(Of clsToken), da As Integer, a As Integer) As String
        Dim sb As New StringBuilder
        For i = da To a - 1
            sb.Append(tk(i).testo)
        Next
        Return sb.ToString().ToLowerInvariant()
    End Function

    Private Function fnChiusa(tk As List(Of clsToken), i As Integer) As Integer
        Dim prof = 0
        For j = i To tk.Count - 1
            If tk(j).e("(") Then prof += 1
            If tk(j).e(")") Then
                prof -= 1
                If prof = 0 Then Return j
            End If
        Next
        Return tk.Count - 1
    End Function

    Private Sub fnTabellaDdl(tk As List(Of clsToken))
        Dim ini = tk.FindIndex(Function(t) t.e("("))
        If ini < 0 Then Return
        Dim fine = fnChiusa(tk, ini)
        Dim i = fine - 1
        Dim finePezzo = fine
        Dim prof = 0
        ' walk backwards so that the indexes in front stay valid
        While i > ini
            If tk(i).e(")") Then prof += 1
            If tk(i).e("(") Then prof -= 1
            If prof = 0 AndAlso tk(i - 1).e(",") OrElse i - 1 = ini Then
                fnColonnaDdl(tk, i, finePezzo)
                finePezzo = i - 1
                i -= 1
            End If
            i -= 1
        End While
    End Sub

    ''' <summary>One column definition tk(da..a-1): maps the type, drops IDENTITY and COLLATE, makes text NOCASE.</summary>
    Private Sub fnColonnaDdl(tk As List(Of clsToken), da As Integer, a As Integer)
        If a - da < 2 OrElse tk(da).e("constraint") OrElse tk(da).e("primary") OrElse tk(da).e("unique") OrElse tk(da).e("foreign") OrElse tk(da).e("check") OrElse tk(da).e("index") Then Return
        If tk(da).e("column") Then da += 1
        Dim nomeTipo = tk(da + 1).nome
        Dim fineTipo = da + 2
        If fineTipo < a AndAlso tk(fineTipo).e("(") Then fineTipo = fnChiusa(tk, fineTipo) + 1
        Dim tipo = fnTipoSqlite(nomeTipo, fnTesto(tk, da + 2, fineTipo))
        Dim resto As New List(Of clsToken)
        Dim identita = False
        Dim j = fineTipo
        While j < a
            If tk(j).e("identity") Then
                identita = True
                If j + 1 < a AndAlso tk(j + 1).e("(") Then j = fnChiusa(tk, j + 1)
            ElseIf tk(j).e("collate") Then
                j += 1
            ElseIf tk(j).e("default") AndAlso j + 2 < a AndAlso tk(j + 1).tipo = "i"c AndAlso tk(j + 2).e("(") Then
                ' DEFAULT getdate() -> DEFAULT (getdate())
                Dim fine = fnChiusa(tk, j + 2)
                resto.Add(tk(j)) : resto.Add(New clsToken("o"c, "("))
                resto.AddRange(tk.GetRange(j + 1, fine - j))
                resto.Add(New clsToken("o"c, ")"))
                j = fine
            ElseIf Not tk(j).e("rowguidcol") Then
                resto.Add(tk(j))
                If identita AndAlso tk(j).e("key") Then resto.Add(New clsToken("i"c, "AUTOINCREMENT"))
            End If
            j += 1
        End While
        ' IDENTITY seed and increment are ignored, and an IDENTITY column that is not the primary
        ' key gets no automatic value here, unlike SQL Server, which numbers it on every insert.
        If identita Then tipo = "INTEGER"
        ' Every char and text column gets NOCASE and any COLLATE is dropped; NOCASE folds only
        ' ASCII letters and keeps trailing spaces significant, while case-insensitive SQL Server
        ' collations also fold accented letters and ignore trailing spaces in comparisons.
        If tipo.Contains("char") OrElse tipo.Contains("text") AndAlso Not tipo.StartsWith("datetime") Then resto.Insert(0, New clsToken("i"c, "COLLATE NOCASE"))
        resto.Insert(0, New clsToken("i"c, tipo))
        tk.RemoveRange(da + 1, a - da - 1)
        tk.InsertRange(da + 1, resto)
    End Sub

    ''' <summary>SELECT [DISTINCT] TOP n ... becomes ... LIMIT n at the end of that SELECT; TOP n PERCENT is dropped.</summary>
    Private Sub fnTop(tk As List(Of clsToken))
        For i = tk.Count - 1 To 1 Step -1
            If Not tk(i).e("top") OrElse Not (tk(i - 1).e("select") OrElse tk(i - 1).e("distinct") OrElse tk(i - 1).e("all")) OrElse i + 1 >= tk.Count Then Continue For
            Dim fineN = If(tk(i + 1).e("("), fnChiusa(tk, i + 1), i + 1)
            Dim n = tk.GetRange(i + 1, fineN - i)
            Dim finetop = fineN + 1
            ' PERCENT and WITH TIES are removed: a TOP PERCENT query returns all rows and WITH
            ' TIES stops at n rows here, where SQL Server returns that share of rows or adds rows
            ' tied with the last.
            Dim percento = finetop < tk.Count AndAlso tk(finetop).e("percent")
            If percento Then finetop += 1
            If finetop + 1 < tk.Count AndAlso tk(finetop).e("with") AndAlso tk(finetop + 1).e("ties") Then finetop += 2
            If Not percento Then
                Dim prof = 0, j = finetop
                While j < tk.Count
                    If tk(j).e("(") Then prof += 1
                    If tk(j).e(")") Then prof -= 1
                    If prof < 0 OrElse (prof = 0 AndAlso (tk(j).e("union") OrElse tk(j).e("except") OrElse tk(j).e("intersect"))) Then Exit While
                    j += 1
                End While
                tk.InsertRange(j, n)
                tk.Insert(j, New clsToken("i"c, "LIMIT"))
            End If
            tk.RemoveRange(i, finetop - i)
        Next
    End Sub

    Private Function fnTipoCast(tk As List(Of clsToken), i As Integer, ByRef fine As Integer) As String
        fine = i + 1
        If fine < tk.Count AndAlso tk(fine).e("(") Then fine = fnChiusa(tk, fine) + 1
        Select Case tk(i).nome
            ' Only the kind of type survives, so CAST and CONVERT to varchar(n) do not truncate,
            ' to decimal(p,s) do not round, to datetime do not convert, and text that is no number
            ' casts to 0 here instead of raising SQL Server's conversion error; a CONVERT style
            ' such as 112 is dropped too.
            Case "int", "bigint", "smallint", "tinyint", "bit", "integer" : Return "INTEGER"
            Case "decimal", "numeric", "money", "smallmoney", "float", "real" : Return "REAL"
            Case "varbinary", "binary", "image" : Return "BLOB"
        End Select
        Return "TEXT"
    End Function

    ''' <summary>Token-by-token rewrites that need no knowledge of the schema.</summary>
    Private Function fnPassoGenerale(tk As List(Of clsToken)) As List(Of clsToken)
        Dim o As New List(Of clsToken)
        Dim convert As New Stack(Of Object())   ' {depth, type, skipping}
        Dim prof = 0
        Dim i = 0
        While i < tk.Count
            Dim t = tk(i)
            Dim seg = If(i + 1 < tk.Count, tk(i + 1), New clsToken("o"c, ""))
            Dim nome = t.nome
            If nome = "dbo" AndAlso seg.e(".") Then
                i += 2 : Continue While
            ElseIf nome = "information_schema" AndAlso seg.e(".") AndAlso i + 2 < tk.Count AndAlso tk(i + 2).nome = "tables" Then
                ' INFORMATION_SCHEMA.TABLES lists only tables, with TABLE_NAME alone, and COLUMNS
                ' has only TABLE_NAME, COLUMN_NAME and COLUMN_DEFAULT; SQL Server's views also
                ' list views and carry more columns such as TABLE_TYPE and DATA_TYPE.
                o.Add(New clsToken("i"c, "(SELECT name AS TABLE_NAME FROM sqlite_master WHERE type='table')"))
                i += 3 : Continue While
            ElseIf nome = "information_schema" AndAlso seg.e(".") AndAlso i + 2 < tk.Count AndAlso tk(i + 2).nome = "columns" Then
                o.Add(New clsToken("i"c, "(SELECT m.name COLLATE NOCASE AS TABLE_NAME, p.name AS COLUMN_NAME, p.dflt_value AS COLUMN_DEFAULT FROM sqlite_master m, pragma_table_info(m.name) p WHERE m.type='table')"))
                i += 3 : Continue While
            ElseIf nome = "isnull" AndAlso seg.e("(") Then
                o.Add(New clsToken("i"c, "ifnull"))
            ElseIf t.tipo = "v"c AndAlso t.testo.ToLowerInvariant() = "@@identity" OrElse nome = "scope_identity" AndAlso seg.e("(") Then
                o.Add(New clsToken("i"c, "last_insert_rowid()"))
                If nome = "scope_identity" Then i += 2
            ElseIf (nome = "dateadd" OrElse nome = "datediff" OrElse nome = "datepart") AndAlso seg.e("(") AndAlso i + 2 < tk.Count AndAlso tk(i + 2).tipo = "i"c Then
                o.Add(t) : o.Add(seg) : o.Add(New clsToken("s"c, "'" & tk(i + 2).nome & "'"))
                prof += 1
                i += 3 : Continue While
            ElseIf nome = "object_id" AndAlso seg.e("(") AndAlso i + 2 < tk.Count AndAlso tk(i + 2).tipo = "s"c Then
                ' OBJECT_ID gives 1 for any table, view, index or trigger of that name, ignoring
                ' the schema part and any type argument; SQL Server returns the object id and,
                ' given a type, NULL for other object types.
                Dim nomeOggetto = tk(i + 2).testo.Trim("'"c).Replace("[", "").Replace("]", "")
                nomeOggetto = nomeOggetto.Substring(nomeOggetto.LastIndexOf("."c) + 1).Replace("'", "''")
                o.Add(New clsToken("i"c, "(SELECT 1 FROM sqlite_master WHERE name='" & nomeOggetto & "' COLLATE NOCASE)"))
                i = fnChiusa(tk, i + 1) + 1 : Continue While
            ElseIf nome = "as" AndAlso i + 1 < tk.Count AndAlso seg.tipo = "i"c AndAlso prof > 0 AndAlso fnFunzioneAperta(o) = "cast" Then
                Dim fine As Integer
                o.Add(t) : o.Add(New clsToken("i"c, fnTipoCast(tk, i + 1, fine)))
                i = fine : Continue While
            ElseIf nome = "convert" AndAlso seg.e("(") AndAlso i + 2 < tk.Count Then
                Dim fine As Integer
                Dim tipo = fnTipoCast(tk, i + 2, fine)
                If fine < tk.Count AndAlso tk(fine).e(",") Then
                    o.Add(New clsToken("i"c, "CAST")) : o.Add(seg)
                    prof += 1
                    convert.Push({prof, tipo, False})
                    i = fine + 1 : Continue While
                End If
                o.Add(t)
            ElseIf (nome = "clustered" OrElse nome = "nonclustered") Then
            ElseIf (nome = "on" OrElse nome = "textimage_on") AndAlso seg.nome = "primary" AndAlso Not (i + 2 < tk.Count AndAlso tk(i + 2).e("key")) Then
                i += 2 : Continue While
            ElseIf nome = "with" AndAlso seg.e("(") AndAlso o.Count > 0 AndAlso (o(o.Count - 1).tipo = "i"c OrElse o(o.Count - 1).e(")")) Then
                i = fnChiusa(tk, i + 1) + 1 : Continue While
            ElseIf t.e("(") Then
                prof += 1
                o.Add(t)
            ElseIf t.e(")") Then
                If convert.Count > 0 AndAlso CInt(convert.Peek()(0)) = prof Then
                    o.Add(New clsToken("i"c, "AS " & CStr(convert.Pop()(1))))
                End If
                prof -= 1
                o.Add(t)
            ElseIf t.e(",") AndAlso convert.Count > 0 AndAlso CInt(convert.Peek()(0)) = prof Then
                ' the style argument of CONVERT: skip it
                convert.Peek()(2) = True
            ElseIf convert.Count > 0 AndAlso CInt(convert.Peek()(0)) = prof AndAlso CBool(convert.Peek()(2)) Then
            Else
                o.Add(t)
            End If
            i += 1
        End While
        Return o
    End Function

    ''' <summary>Name of the function whose parenthesis is the innermost open one in o.</summary>
    Private Function fnFunzioneAperta(o As List(Of clsToken)) As String
        Dim prof = 0
        For j = o.Count - 1 To 1 Step -1
            If o(j).e(")") Then prof += 1
            If o(j).e("(") Then
                If prof = 0 Then Return o(j - 1).nome
                prof -= 1
            End If
        Next
        Return ""
    End Function

    Private Function fnCategoria(o As List(Of clsToken), j As Integer, colonne As Dictionary(Of String, Char)) As Char
        If j < 0 OrElse j >= o.Count OrElse o(j).tipo <> "i"c OrElse colonne Is Nothing Then Return " "c
        Dim c As Char
        If colonne.TryGetValue(o(j).nome, c) Then Return c
        Return " "c
    End Function

    ''' <summary>'yyyymmdd' (and 'yyyy-mm-dd') literals compared with or assigned to a datetime column become stored date text.</summary>
    Private Sub fnDate(o As List(Of clsToken), colonne As Dictionary(Of String, Char))
        ' INSERT INTO t (c1, c2, ...) VALUES (v1, v2, ...): the column of each lone value
        Dim colonnaInsert As New Dictionary(Of Integer, Integer)
        Dim ini = o.FindIndex(Function(t) t.e("("))
        Dim valori = o.FindIndex(Function(t) t.e("values"))
        If o(0).e("insert") AndAlso ini > 0 AndAlso valori > ini Then
            Dim nomi As New List(Of Integer)
            For j = ini + 1 To valori - 1
                If o(j).e(",") OrElse o(j).e(")") Then nomi.Add(j - 1)
            Next
            Dim prof = 0, n = 0
            For j = valori + 1 To o.Count - 1
                If o(j).e("(") Then prof += 1 : n = 0
                If o(j).e(")") Then prof -= 1
                If o(j).e(",") AndAlso prof = 1 Then n += 1
                If prof = 1 AndAlso o(j).tipo = "s"c AndAlso (o(j - 1).e(",") OrElse o(j - 1).e("(")) AndAlso j + 1 < o.Count AndAlso (o(j + 1).e(",") OrElse o(j + 1).e(")")) AndAlso n < nomi.Count Then colonnaInsert(j) = nomi(n)
            Next
        End If
        For k = 0 To o.Count - 1
            ' Only literals beside a column known as datetime are rewritten; a date literal
            ' compared with a parameter or expression stays as written and is compared as text, so
            ' '20200102' does not equal a stored '2020-01-02 00:00:00.000' there, where SQL Server
            ' converts to datetime.
            If o(k).tipo <> "s"c OrElse Not Regex.IsMatch(o(k).testo, "^'(\d{8}|\d{4}-\d{2}-\d{2})( \d{1,2}:\d{2}(:\d{2}(\.\d{1,3})?)?)?'$") Then Continue For
            Dim d = clsSqlite.fnData(o(k).testo.Trim("'"c))
            If d Is Nothing Then Continue For
            Dim prec = If(k > 0, o(k - 1).testo.ToLowerInvariant(), "")
            Dim data = ((lstConfronti.Contains(prec) OrElse prec = "between") AndAlso fnCategoria(o, k - 2, colonne) = "d"c) OrElse
                       (prec = "and" AndAlso k >= 4 AndAlso o(k - 3).e("between") AndAlso fnCategoria(o, k - 4, colonne) = "d"c) OrElse
                       (colonnaInsert.ContainsKey(k) AndAlso fnCategoria(o, colonnaInsert(k), colonne) = "d"c)
            If Not data AndAlso k + 2 < o.Count AndAlso lstConfronti.Contains(o(k + 1).testo) Then
                data = fnCategoria(o, If(k + 3 < o.Count AndAlso o(k + 3).e("."), k + 4, k + 2), colonne) = "d"c
            End If
            If data Then o(k) = New clsToken("s"c, "'" & d.Value.ToString(clsSqlite.FORMATO_DATA, CultureInfo.InvariantCulture) & "'")
        Next
    End Sub

    ''' <summary>True when the operand that ends (verso -1) or starts (verso 1) at j is text.</summary>
    Private Function fnOperandoTesto(o As List(Of clsToken), j As Integer, verso As Integer, colonne As Dictionary(Of String, Char)) As Boolean
        If j < 0 OrElse j >= o.Count Then Return False
        Dim t = o(j)
        If t.tipo = "s"c Then Return Not t.testo.StartsWith("X'")
        If t.tipo = "i"c Then
            If verso > 0 AndAlso j + 1 < o.Count AndAlso o(j + 1).e(".") Then Return fnCategoria(o, j + 2, colonne) = "t"c
            If verso > 0 AndAlso j + 1 < o.Count AndAlso o(j + 1).e("(") Then Return fnFunzioneTesto(o, j, fnChiusa(o, j + 1), colonne)
            Return fnCategoria(o, j, colonne) = "t"c
        End If
        If t.e(")") AndAlso verso < 0 Then
            Dim prof = 0
            For a = j To 0 Step -1
                If o(a).e(")") Then prof += 1
                If o(a).e("(") Then prof -= 1
                If prof = 0 Then Return a > 0 AndAlso o(a - 1).tipo = "i"c AndAlso fnFunzioneTesto(o, a - 1, j, colonne)
            Next
        End If
        Return False
    End Function

    ''' <summary>Whether the call o(nome)( ... o(chiusa) returns text.</summary>
    Private Function fnFunzioneTesto(o As List(Of clsToken), nome As Integer, chiusa As Integer, colonne As Dictionary(Of String, Char)) As Boolean
        Dim f = o(nome).nome
        If lstFunzioniTesto.Contains(f) Then Return True
        If f = "cast" Then Return o(chiusa - 1).e("text") AndAlso o(chiusa - 2).e("as")
        If f = "ifnull" OrElse f = "coalesce" Then
            ' text when an argument is a lone string literal or text column
            Dim prof = 0, ini = nome + 2
            For a = nome + 2 To chiusa
                If o(a).e("(") Then prof += 1
                If o(a).e(")") Then prof -= 1
                If prof <= 0 AndAlso (o(a).e(",") OrElse a = chiusa) Then
                    If a - ini = 1 AndAlso fnOperandoTesto(o, ini, 1, colonne) Then Return True
                    If a - ini = 3 AndAlso o(ini + 1).e(".") AndAlso fnCategoria(o, ini + 2, colonne) = "t"c Then Return True
                    ini = a + 1
                End If
            Next
        End If
        Return False
    End Function

    ''' <summary>A chain a + b + c at one depth becomes a || b || c when one of its operands is text.</summary>
    Private Sub fnPiu(o As List(Of clsToken), colonne As Dictionary(Of String, Char))
        Dim catene As New Stack(Of List(Of Integer))
        Dim testo As New Stack(Of Boolean)
        Dim chiudi = Sub()
                         Dim c = catene.Pop()
                         If testo.Pop() Then
                             For Each k In c
                                 o(k) = New clsToken("o"c, "||")
                             Next
                         End If
                     End Sub
        Dim apri = Sub()
                       catene.Push(New List(Of Integer)) : testo.Push(False)
                   End Sub
        apri()
        For k = 0 To o.Count - 1
            Dim t = o(k)
            If t.e("(") Then
                apri()
            ElseIf t.e(")") Then
                chiudi()
                If catene.Count = 0 Then apri()
            ElseIf t.e("+") AndAlso k > 0 AndAlso (o(k - 1).tipo <> "o"c OrElse o(k - 1).e(")")) AndAlso Not lstParoleChiave.Contains(o(k - 1).nome) Then
                catene.Peek().Add(k)
                If fnOperandoTesto(o, k - 1, -1, colonne) OrElse fnOperandoTesto(o, k + 1, 1, colonne) Then
                    testo.Pop() : testo.Push(True)
                End If
            ElseIf t.e(",") OrElse lstConfronti.Contains(t.testo) OrElse (lstParoleChiave.Contains(t.nome) AndAlso Not (k + 1 < o.Count AndAlso o(k + 1).e("("))) Then
                chiudi() : apri()
            End If
        Next
        While catene.Count > 0
            chiudi()
        End While
    End Sub
    ''' <summary>Types (letters of clsSessioneTds.clsColonna) of the named expression items of every select list in sql
    ''' (already SQLite SQL): used when a result has no value to tell the type of a column.</summary>
    Public Function fnTipiEspressioni(sql As String, colonne As Dictionary(Of String, Char)) As Dictionary(Of String, Char)
        Dim ris As New Dictionary(Of String, Char)(StringComparer.OrdinalIgnoreCase)
        Dim tk = fnTokens(sql)
        For i = 0 To tk.Count - 1
            If Not tk(i).e("select") Then Continue For
            Dim prof = 0, ini = i + 1
            For j = i + 1 To tk.Count
                Dim fine = j = tk.Count
                If Not fine Then
                    If tk(j).e("(") Then prof += 1
                    If tk(j).e(")") Then prof -= 1
                    fine = prof < 0 OrElse (prof = 0 AndAlso (tk(j).e("from") OrElse tk(j).e("union") OrElse tk(j).e("where") OrElse tk(j).e("order")))
                End If
                If fine OrElse (prof = 0 AndAlso tk(j).e(",")) Then
                    ' item ini..j-1: "expr AS alias" or "expr alias"
                    Dim n = j - ini
                    If n >= 2 AndAlso tk(j - 1).tipo = "i"c AndAlso Not tk(j - 2).e(".") Then
                        Dim fineEspr = If(tk(j - 2).e("as"), j - 2, j - 1)
                        Dim t = fnInferisci(tk.GetRange(ini, fineEspr - ini), colonne)
                        If t <> "?"c Then ris(tk(j - 1).nome) = t
                    End If
                    ini = j + 1
                End If
                If fine Then Exit For
            Next
        Next
        Return ris
    End Function

    ''' <summary>Static type of an expression: ? when unknown.</summary>
    Private Function fnInferisci(e As List(Of clsToken), colonne As Dictionary(Of String, Char)) As Char
        If e.Count = 0 Then Return "?"c
        Dim c As Char
        If e.Count = 1 Then
            Select Case e(0).tipo
                Case "s"c : Return If(e(0).testo.StartsWith("X'"), "v"c, "s"c)
                Case "n"c : Return If(e(0).testo.Contains("."), "m"c, "i"c)
                Case "i"c : Return If(colonne IsNot Nothing AndAlso colonne.TryGetValue(e(0).nome, c), c, "?"c)
            End Select
            Return "?"c
        End If
        If e.Count = 3 AndAlso e(1).e(".") Then Return fnInferisci(e.GetRange(2, 1), colonne)
        If e.Any(Function(t) t.e("||")) Then Return "s"c
        If e(0).e("case") Then
            Dim prof = 0, ini = -1
            For j = 1 To e.Count - 1
                If e(j).e("(") Then prof += 1
                If e(j).e(")") Then prof -= 1
                If prof <> 0 Then Continue For
                If ini >= 0 AndAlso (e(j).e("when") OrElse e(j).e("else") OrElse e(j).e("end")) Then
                    c = fnInferisci(e.GetRange(ini, j - ini), colonne)
                    If c <> "?"c Then Return c
                    ini = -1
                End If
                If e(j).e("then") OrElse e(j).e("else") Then ini = j + 1
            Next
            Return "?"c
        End If
        If e(0).tipo = "i"c AndAlso e(1).e("(") AndAlso fnChiusa(e, 1) = e.Count - 1 Then
            Dim arg = e.GetRange(2, e.Count - 3)
            Dim virgola = 0, prof = 0
            For j = 0 To arg.Count - 1
                If arg(j).e("(") Then prof += 1
                If arg(j).e(")") Then prof -= 1
                If prof = 0 AndAlso arg(j).e(",") AndAlso virgola = 0 Then virgola = j
            Next
            Dim primo = If(virgola > 0, arg.GetRange(0, virgola), arg)
            Select Case e(0).nome
                Case "count", "year", "month", "day", "datediff", "len", "length" : Return "i"c
                Case "avg" : Return "m"c
                Case "getdate", "dateadd" : Return "d"c
                Case "last_insert_rowid" : Return "b"c
                Case "sum", "max", "min", "abs", "round" : Return fnInferisci(primo, colonne)
                Case "ifnull", "coalesce"
                    c = fnInferisci(primo, colonne)
                    Return If(c = "?"c AndAlso virgola > 0, fnInferisci(arg.GetRange(virgola + 1, arg.Count - virgola - 1), colonne), c)
                Case "cast"
                    Select Case arg(arg.Count - 1).nome
                        Case "text" : Return "s"c
                        Case "integer" : Return "i"c
                        Case "real" : Return "m"c
                    End Select
            End Select
            Return If(lstFunzioniTesto.Contains(e(0).nome), "s"c, "?"c)
        End If
        If e(0).e("(") AndAlso fnChiusa(e, 0) = e.Count - 1 Then Return fnInferisci(e.GetRange(1, e.Count - 2), colonne)
        If e(0).e("-") OrElse e(0).e("+") Then Return fnInferisci(e.GetRange(1, e.Count - 1), colonne)
        ' arithmetic: the widest operand type
        Dim tipi As New List(Of Char)
        Dim p = 0, da = 0
        For j = 0 To e.Count
            If j < e.Count Then
                If e(j).e("(") Then p += 1
                If e(j).e(")") Then p -= 1
            End If
            If j = e.Count OrElse (p = 0 AndAlso j > da AndAlso (e(j).e("+") OrElse e(j).e("-") OrElse e(j).e("*") OrElse e(j).e("/") OrElse e(j).e("%"))) Then
                If j > da Then tipi.Add(fnInferisci(e.GetRange(da, j - da), colonne))
                da = j + 1
            End If
        Next
        For Each t In "smfdb"
            If tipi.Contains(t) Then Return t
        Next
        Return If(tipi.Count > 0 AndAlso tipi.All(Function(t) "ihyx".Contains(t)), "i"c, "?"c)
    End Function
End Module
