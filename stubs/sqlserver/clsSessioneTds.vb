' Stand-in for SQL Server: one TDS 7.4 connection (public spec MS-TDS), unencrypted, answered from SQLite.
' Pre-login, login7, SQL batches, RPC sp_executesql, transaction-manager requests, attention.
Imports System.Globalization
Imports System.IO
Imports System.Net.Sockets
Imports System.Numerics
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading

Friend Class clsSessioneTds

    ''' <summary>Type of a result column: b bigint, i int, h smallint, y tinyint, x bit, m decimal, f float, d datetime, s nvarchar, v varbinary.</summary>
    Public Class clsColonna
        Public tipo As Char
        Public precisione As Byte = 38
        Public scala As Byte
        Public lunghezza As Integer = -1    ' characters (s) or bytes (v); -1 = max
    End Class

    Private Shared ReadOnly COLLAZIONE As Byte() = {&H9, &H4, &HD0, &H0, &H34}   ' Latin1_General_CI_AS, code page 1252
    Private Shared ReadOnly rxData As New Regex("^\d{4}-\d{2}-\d{2} \d{2}:\d{2}:\d{2}\.\d{3}$")
    Private Shared _ultimaTransazione As Long
    Private Shared _ultimoSpid As Integer = 50

    Private ReadOnly _s As NetworkStream
    Private ReadOnly _fileDb As String
    Private _db As clsSqlite
    Private _spid As Integer
    Private _pacchetto As Integer = 4096
    Private _o As New MemoryStream
    Private _w As BinaryWriter
    Private _posDone As Long = -1
    Private _transazione As Long
    Private _encoding1252 As Encoding

    Public Sub New(client As TcpClient, fileDb As String)
        client.NoDelay = True
        _s = client.GetStream()
        _fileDb = fileDb
        _w = New BinaryWriter(_o)
        _spid = Interlocked.Increment(_ultimoSpid)
        Try
            _encoding1252 = Encoding.GetEncoding(1252)
        Catch
            _encoding1252 = Encoding.GetEncoding(28591)
        End Try
    End Sub

    Public Sub fnServi()
        Try
            Do
                Dim reset As Boolean
                Dim tipo As Integer
                Dim msg = fnLeggiMessaggio(tipo, reset)
                If msg Is Nothing Then Exit Do
                If reset AndAlso _db IsNot Nothing Then
                    If _db.inTransazione Then _db.fnEsegui("ROLLBACK", Nothing)
                    _transazione = 0
                    ' Only the open SQLite transaction is rolled back on a connection reset. SQL
                    ' Server also resets the rest of the session state, such as SET options and
                    ' temporary tables.
                    fnEnvBytes(18, New Byte() {}, New Byte() {})
                End If
                Select Case tipo
                    Case &H12 : fnPrelogin()
                    Case &H10 : fnLogin(msg)
                    Case &H1 : fnEseguiBatch(Encoding.Unicode.GetString(msg, fnSaltaHeaders(msg), msg.Length - fnSaltaHeaders(msg)), Nothing, False)
                    Case &H3 : fnRpc(msg)
                    Case &HE : fnTransazione(msg)
                    ' Requests run to completion before the next message is read, so an attention
                    ' only gets its acknowledgement (DONE with status 0x20). SQL Server cancels a
                    ' request that is still running.
                    Case &H6 : fnDone(&HFD, &H20, 0, 0)
                    Case Else
                        fnErrore(50000, "unsupported TDS message " & tipo) : fnDone(&HFD, 2, 0, 0)
                End Select
                fnInvia()
            Loop
        Catch ex As IOException
        Catch ex As ObjectDisposedException
        Finally
            _s.Close()
            If _db IsNot Nothing Then _db.Dispose()
        End Try
    End Sub

    ' --- packets ---

    Private Function fnLeggi(n As Integer) As Byte()
        Dim b(n - 1) As Byte
        Dim letti = 0
        While letti < n
            Dim r = _s.Read(b, letti, n - letti)
            If r <= 0 Then Return Nothing
            letti += r
        End While
        Return b
    End Function

    Private Function fnLeggiMessaggio(ByRef tipo As Integer, ByRef reset As Boolean) As Byte()
        Dim ms As New MemoryStream
        reset = False
        Do
            Dim h = fnLeggi(8)
            If h Is Nothing Then Return Nothing
            tipo = h(0)
            If (h(1) And &H8) <> 0 Then reset = True
            Dim corpo = fnLeggi(h(2) * 256 + h(3) - 8)
            If corpo Is Nothing Then Return Nothing
            ms.Write(corpo, 0, corpo.Length)
            If (h(1) And &H1) <> 0 Then Return ms.ToArray()
        Loop
    End Function

    Private Sub fnInvia()
        Dim dati = _o.ToArray()
        Dim pos = 0, id = 1
        Do
            Dim n = Math.Min(_pacchetto - 8, dati.Length - pos)
            Dim p(n + 7) As Byte
            p(0) = 4
            p(1) = If(pos + n >= dati.Length, CByte(1), CByte(0))
            p(2) = CByte((n + 8) >> 8) : p(3) = CByte((n + 8) And &HFF)
            p(4) = CByte(_spid >> 8) : p(5) = CByte(_spid And &HFF)
            p(6) = CByte(id And &HFF)
            Array.Copy(dati, pos, p, 8, n)
            _s.Write(p, 0, p.Length)
            pos += n : id += 1
        Loop While pos < dati.Length
        _o.SetLength(0)
        _posDone = -1
    End Sub

    ' --- tokens ---

    Private Sub fnBVarchar(s As String)
        _w.Write(CByte(s.Length))
        _w.Write(Encoding.Unicode.GetBytes(s))
    End Sub

    Private Sub fnEnvTesto(tipo As Byte, nuovo As String, vecchio As String)
        _w.Write(CByte(&HE3))
        _w.Write(CUShort(3 + 2 * (nuovo.Length + vecchio.Length)))
        _w.Write(tipo)
        fnBVarchar(nuovo) : fnBVarchar(vecchio)
    End Sub

    Private Sub fnEnvBytes(tipo As Byte, nuovo As Byte(), vecchio As Byte())
        _w.Write(CByte(&HE3))
        _w.Write(CUShort(3 + nuovo.Length + vecchio.Length))
        _w.Write(tipo)
        _w.Write(CByte(nuovo.Length)) : _w.Write(nuovo)
        _w.Write(CByte(vecchio.Length)) : _w.Write(vecchio)
    End Sub

    Private Sub fnDone(token As Byte, stato As Integer, curCmd As Integer, righe As Long)
        _w.Write(token)
        _w.Flush()
        If token <> &HFE Then _posDone = _o.Position
        _w.Write(CUShort(stato))
        _w.Write(CUShort(curCmd))
        _w.Write(righe)
    End Sub

    Private Sub fnErrore(numero As Integer, msg As String)
        If msg.Length > 4000 Then msg = msg.Substring(0, 4000)
        Dim server = "sqlserver"
        _w.Write(CByte(&HAA))
        _w.Write(CUShort(4 + 1 + 1 + 2 + msg.Length * 2 + 1 + server.Length * 2 + 1 + 4))
        _w.Write(numero)
        _w.Write(CByte(1)) : _w.Write(CByte(16))
        _w.Write(CUShort(msg.Length)) : _w.Write(Encoding.Unicode.GetBytes(msg))
        fnBVarchar(server)
        fnBVarchar("")
        ' The line number is always 1, and class 16 and state 1 are fixed. SQL Server reports the
        ' real line, severity and state of each error.
        _w.Write(1)
    End Sub

    ' --- pre-login and login ---

    Private Sub fnPrelogin()
        ' options VERSION, ENCRYPTION (not supported), INSTOPT, MARS: 4 * 5 bytes + terminator, then the data
        Dim opzioni = {New Byte() {15, 0, 7, &HD0, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {0}}
        Dim tipi = {0, 1, 2, 4}
        Dim pos = opzioni.Length * 5 + 1
        For i = 0 To opzioni.Length - 1
            _w.Write(CByte(tipi(i)))
            _w.Write(CByte(pos >> 8)) : _w.Write(CByte(pos And &HFF))
            _w.Write(CByte(0)) : _w.Write(CByte(opzioni(i).Length))
            pos += opzioni(i).Length
        Next
        _w.Write(CByte(&HFF))
        For Each o In opzioni
            _w.Write(o)
        Next
    End Sub

    Private Sub fnLogin(msg As Byte())
        ' No user name or password is read or checked, so every login succeeds. SQL Server rejects
        ' bad credentials with error 18456 and an unknown database with error 4060. Here the same
        ' SQLite file serves whatever database name is asked for.
        Dim richiesto = BitConverter.ToInt32(msg, 8)
        Dim ib = BitConverter.ToUInt16(msg, 68), cch = BitConverter.ToUInt16(msg, 70)
        Dim database = If(cch > 0, Encoding.Unicode.GetString(msg, ib, cch * 2), "master")
        If _db Is Nothing Then _db = New clsSqlite(_fileDb)
        fnEnvTesto(1, database, "master")
        fnEnvBytes(7, COLLAZIONE, New Byte() {})
        fnEnvTesto(2, "us_english", "")
        Dim nome = "Microsoft SQL Server"
        _w.Write(CByte(&HAD))
        _w.Write(CUShort(1 + 4 + 1 + nome.Length * 2 + 4))
        _w.Write(CByte(1))
        _w.Write(New Byte() {&H74, 0, 0, 4})
        fnBVarchar(nome)
        _w.Write(New Byte() {15, 0, 7, &HD0})
        If richiesto >= 512 AndAlso richiesto <= 32767 Then
            fnEnvTesto(4, richiesto.ToString(), _pacchetto.ToString())
            _pacchetto = richiesto
        End If
        fnDone(&HFD, 0, 0, 0)
    End Sub

    Private Shared Function fnSaltaHeaders(msg As Byte()) As Integer
        Return BitConverter.ToInt32(msg, 0)
    End Function

    ' --- transactions ---

    Private Sub fnInizia()
        ' A second BEGIN while a transaction is open fails in SQLite with an error. SQL Server
        ' allows nested BEGIN TRANSACTION and only raises @@TRANCOUNT.
        _db.fnEsegui("BEGIN IMMEDIATE", Nothing)
        _transazione = Interlocked.Increment(_ultimaTransazione)
        fnEnvBytes(8, BitConverter.GetBytes(_transazione), New Byte() {})
    End Sub

    Private Sub fnTermina(commit As Boolean)
        ' COMMIT or ROLLBACK with no open transaction is silently acknowledged here. SQL Server
        ' raises error 3902 or 3903 in that case.
        If _db.inTransazione Then _db.fnEsegui(If(commit, "COMMIT", "ROLLBACK"), Nothing)
        fnEnvBytes(If(commit, CByte(9), CByte(10)), New Byte() {}, BitConverter.GetBytes(_transazione))
        _transazione = 0
    End Sub

    Private Sub fnTransazione(msg As Byte())
        Dim pos = fnSaltaHeaders(msg)
        Dim richiesta = BitConverter.ToUInt16(msg, pos)
        Try
            Select Case richiesta
                Case 5 : fnInizia()
                Case 7 : fnTermina(True)
                Case 8 : fnTermina(False)
                Case Else : Throw New NotSupportedException("transaction request " & richiesta)
            End Select
            fnDone(&HFD, 0, 0, 0)
        Catch ex As Exception
            fnErrore(fnNumeroErrore(ex), ex.Message)
            fnDone(&HFD, 2, 0, 0)
        End Try
    End Sub

    ' --- RPC ---

    Private Sub fnRpc(msg As Byte())
        Dim pos = fnSaltaHeaders(msg)
        Try
            Dim lunghezzaNome = BitConverter.ToUInt16(msg, pos) : pos += 2
            Dim proc As String
            If lunghezzaNome = &HFFFF Then
                proc = If(BitConverter.ToUInt16(msg, pos) = 10, "sp_executesql", "#" & BitConverter.ToUInt16(msg, pos)) : pos += 2
            Else
                proc = Encoding.Unicode.GetString(msg, pos, lunghezzaNome * 2) : pos += lunghezzaNome * 2
            End If
            pos += 2
            Dim valori As New List(Of Object)
            Dim parametri As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            While pos < msg.Length AndAlso msg(pos) <> &H80 AndAlso msg(pos) <> &HFF
                Dim nome = Encoding.Unicode.GetString(msg, pos + 1, msg(pos) * 2)
                ' The status byte of each parameter is skipped, so output parameters are never
                ' sent back. SQL Server returns them in RETURNVALUE tokens.
                pos += 1 + msg(pos) * 2 + 1
                Dim v = fnLeggiValore(msg, pos)
                valori.Add(v)
                If nome <> "" Then parametri(nome) = v
            End While
            ' Only sp_executesql, by name or by procedure id 10, is run. Any other procedure gets
            ' error 50000, where SQL Server would give 2812.
            If Not proc.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) OrElse valori.Count = 0 Then Throw New NotSupportedException("Could not find stored procedure '" & proc & "'.")
            fnEseguiBatch(CStr(valori(0)), parametri, True)
        Catch ex As Exception
            fnErrore(fnNumeroErrore(ex), ex.Message)
            ' The return status is always 0, unlike SQL Server, which returns the procedure's
            ' actual return value.
            _w.Write(CByte(&H79)) : _w.Write(0)
            fnDone(&HFE, 2, 0, 0)
        End Try
    End Sub

    Private Function fnLeggiValore(m As Byte(), ByRef pos As Integer) As Object
        Dim tipo = m(pos) : pos += 1
        Select Case tipo
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24   ' INTN, BITN, FLTN, MONEYN, DATETIMN, GUID
                pos += 1
                Dim n = m(pos) : pos += 1
                If n = 0 Then Return DBNull.Value
                pos += n
                Dim p = pos - n
                Select Case tipo
                    Case &H26
                        Select Case n
                            Case 1 : Return CInt(m(p))
                            Case 2 : Return BitConverter.ToInt16(m, p)
                            Case 4 : Return BitConverter.ToInt32(m, p)
                            Case Else : Return BitConverter.ToInt64(m, p)
                        End Select
                    Case &H68 : Return m(p) <> 0
                    Case &H6D : Return If(n = 4, CDbl(BitConverter.ToSingle(m, p)), BitConverter.ToDouble(m, p))
                    Case &H6E
                        If n = 4 Then Return BitConverter.ToInt32(m, p) / 10000D
                        Return (CLng(BitConverter.ToInt32(m, p)) << 32 Or BitConverter.ToUInt32(m, p + 4)) / 10000D
                    Case &H24 : Return New Guid(m.Skip(p).Take(16).ToArray()).ToString()
                    Case Else
                        If n = 4 Then Return New Date(1900, 1, 1).AddDays(BitConverter.ToUInt16(m, p)).AddMinutes(BitConverter.ToUInt16(m, p + 2))
                        Return New Date(1900, 1, 1).AddDays(BitConverter.ToInt32(m, p)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(m, p + 4) / 0.3))
                End Select
            Case &H6A, &H6C   ' DECIMALN, NUMERICN
                Dim scala = m(pos + 2) : pos += 3
                Dim n = m(pos) : pos += 1
                If n = 0 Then Return DBNull.Value
                Dim mag(n - 1) As Byte
                Array.Copy(m, pos + 1, mag, 0, n - 1)
                Dim d = CDec(New BigInteger(mag)) / CDec(10 ^ scala)
                If m(pos) = 0 Then d = -d
                pos += n
                Return d
            Case &H28   ' DATE
                Dim n = m(pos) : pos += 1
                If n = 0 Then Return DBNull.Value
                pos += 3
                Return New Date(1, 1, 1).AddDays(m(pos - 3) Or m(pos - 2) << 8 Or m(pos - 1) << 16)
            Case &HA7, &HAF, &HE7, &HEF, &HA5, &HAD   ' (n)(var)char, (var)binary
                Dim massimo = BitConverter.ToUInt16(m, pos) : pos += 2
                If tipo <> &HA5 AndAlso tipo <> &HAD Then pos += 5
                Dim b As Byte()
                If massimo = &HFFFF Then
                    Dim totale = BitConverter.ToUInt64(m, pos) : pos += 8
                    If totale = ULong.MaxValue Then Return DBNull.Value
                    Dim ms As New MemoryStream
                    Do
                        Dim c = BitConverter.ToInt32(m, pos) : pos += 4
                        If c = 0 Then Exit Do
                        ms.Write(m, pos, c) : pos += c
                    Loop
                    b = ms.ToArray()
                Else
                    Dim n = BitConverter.ToUInt16(m, pos) : pos += 2
                    If n = &HFFFF Then Return DBNull.Value
                    b = New Byte(n - 1) {}
                    Array.Copy(m, pos, b, 0, n) : pos += n
                End If
                If tipo = &HE7 OrElse tipo = &HEF Then Return Encoding.Unicode.GetString(b)
                If tipo = &HA7 OrElse tipo = &HAF Then Return _encoding1252.GetString(b)
                Return b
        End Select
        ' Types such as time, datetime2 and datetimeoffset end up here and fail. SQL Server
        ' accepts them as parameters.
        Throw New NotSupportedException("parameter type 0x" & tipo.ToString("X2") & " not supported")
    End Function

    ' --- execution ---

    Private Shared Function fnNumeroErrore(ex As Exception) As Integer
        Dim se = TryCast(ex, clsSqlite.SqliteException)
        If se Is Nothing Then Return 50000
        Select Case se.codice
            Case 137 : Return 137
            Case 2067, 1555 : Return 2627      ' unique, primary key
            Case 787 : Return 547              ' foreign key
            Case 1299 : Return 515             ' not null
            Case 5, 6, 261, 517 : Return 1222  ' busy, locked
            Case 1 : Return 102
        End Select
        Return 50000
    End Function

    Private Sub fnEseguiBatch(sql As String, parametri As Dictionary(Of String, Object), rpc As Boolean)
        Dim tokenDone As Byte = If(rpc, CByte(&HFF), CByte(&HFD))
        Dim errore = False
        Dim salta = False
        For Each tk In fnIstruzioni(sql, False)
            If salta Then salta = False : Continue For
            Try
                Dim ist = fnRiscrivi(tk, _db.fnColonneSchema())
                Select Case ist.tipo
                    Case "skip" : Continue For
                    Case "begin" : fnInizia()
                    Case "commit", "rollback" : fnTermina(ist.tipo = "commit")
                    Case "if" : salta = Convert.ToInt64(_db.fnEsegui(ist.sql, parametri).righe(0)(0)) = 0 : Continue For
                    Case Else
                        Dim r = _db.fnEsegui(ist.sql, parametri)
                        If r.nomi.Length > 0 Then
                            fnRisultato(r, ist.sql)
                            fnDone(tokenDone, &H11, &HC1, r.righe.Count)
                            Continue For
                        ElseIf ist.curCmd >= &HC3 Then
                            fnDone(tokenDone, &H11, ist.curCmd, r.modificate)
                            Continue For
                        End If
                End Select
                fnDone(tokenDone, 1, 0, 0)
            Catch ex As Exception
                Console.Error.WriteLine("sqlserver: " & ex.Message & " | " & sql)
                fnErrore(fnNumeroErrore(ex), ex.Message)
                fnDone(tokenDone, 3, 0, 0)
                errore = True
                ' The first failing statement ends the whole batch. SQL Server aborts only the
                ' statement for many errors, such as a key violation, and then goes on with the
                ' batch.
                Exit For
            End Try
        Next
        If rpc Then
            _w.Write(CByte(&H79)) : _w.Write(0)
            fnDone(&HFE, If(errore, 2, 0), 0, 0)
        ElseIf _posDone >= 0 Then
            _w.Flush()
            Dim buf = _o.GetBuffer()
            buf(CInt(_posDone)) = CByte(buf(CInt(_posDone)) And &HFE)
        Else
            fnDone(&HFD, 0, 0, 0)
        End If
    End Sub

    ''' <summary>TDS column type for a declared SQLite type (the T-SQL names kept by the rewriter), or Nothing.</summary>
    Public Shared Function fnTipoDichiarato(decl As String) As clsColonna
        If String.IsNullOrEmpty(decl) Then Return Nothing
        Dim d = decl.ToLowerInvariant()
        Dim nome = d.Split("("c)(0).Trim()
        Dim args = Regex.Matches(d, "\d+").Cast(Of Match)().Select(Function(x) CInt(Math.Min(CLng(x.Value), 100000))).ToArray()
        Dim c As New clsColonna
        ' A date column is reported and sent as datetime, with a time part. SQL Server sends date
        ' columns as the DATE type (0x28).
        If nome.StartsWith("datetime") OrElse nome = "date" OrElse nome = "smalldatetime" Then
            c.tipo = "d"c
        ElseIf nome = "bigint" OrElse nome = "integer" Then
            c.tipo = "b"c
        ElseIf nome = "int" Then
            c.tipo = "i"c
        ElseIf nome = "smallint" Then
            c.tipo = "h"c
        ElseIf nome = "tinyint" Then
            c.tipo = "y"c
        ElseIf nome = "bit" Then
            c.tipo = "x"c
        ElseIf nome.StartsWith("decimal") OrElse nome.StartsWith("numeric") OrElse nome.Contains("money") Then
            c.tipo = "m"c
            c.precisione = CByte(If(args.Length > 0, Math.Min(args(0), 38), 18))
            c.scala = CByte(If(args.Length > 1, Math.Min(args(1), c.precisione), 0))
        ElseIf nome = "float" OrElse nome = "real" OrElse nome = "double" Then
            c.tipo = "f"c
        ElseIf nome.Contains("binary") OrElse nome.Contains("blob") OrElse nome = "image" Then
            c.tipo = "v"c
            If args.Length > 0 AndAlso args(0) <= 8000 Then c.lunghezza = args(0)
        ElseIf nome.Contains("char") OrElse nome.Contains("text") OrElse nome = "xml" OrElse nome = "uniqueidentifier" OrElse nome = "sysname" Then
            c.tipo = "s"c
            If args.Length > 0 AndAlso args(0) <= 4000 AndAlso Not nome.EndsWith("_max") Then c.lunghezza = args(0)
        Else
            Return Nothing
        End If
        Return c
    End Function

    ''' <summary>Type of a column without declared type (an expression), from its values.</summary>
    Private Shared Function fnTipoDaValori(righe As List(Of Object()), i As Integer) As clsColonna
        Dim c As New clsColonna With {.tipo = "i"c, .scala = 2}
        Dim testi = 0, dateT = 0, reali = 0, interi = 0, blob = 0
        Dim grandi = False
        For Each r In righe
            Dim v = r(i)
            If TypeOf v Is Long Then
                interi += 1
                If CLng(v) > Integer.MaxValue OrElse CLng(v) < Integer.MinValue Then grandi = True
            ElseIf TypeOf v Is Double Then
                reali += 1
                Dim s = (Decimal.GetBits(fnDecimale(v))(3) >> 16) And &HFF
                c.scala = CByte(Math.Max(c.scala, Math.Min(s, 10)))
            ElseIf TypeOf v Is String Then
                testi += 1
                If rxData.IsMatch(CStr(v)) Then dateT += 1
            ElseIf TypeOf v Is Byte() Then
                blob += 1
            End If
        Next
        If blob > 0 Then
            c.tipo = "v"c
        ElseIf testi > 0 Then
            c.tipo = If(dateT = testi AndAlso reali + interi = 0, "d"c, "s"c)
        ElseIf reali > 0 Then
            ' Expression results that SQLite returns as doubles are reported as decimal, with a
            ' scale of up to 10. SQL Server would type such an expression from its operands, often
            ' as float.
            c.tipo = "m"c
        ElseIf grandi Then
            c.tipo = "b"c
        ElseIf interi = 0 Then
            Return Nothing
        End If
        Return c
    End Function

    Private Shared Function fnDecimale(v As Object) As Decimal
        If TypeOf v Is Double Then Return CDec(CDbl(v))
        If TypeOf v Is String Then Return Decimal.Parse(CStr(v), NumberStyles.Float, CultureInfo.InvariantCulture)
        Return Convert.ToDecimal(v, CultureInfo.InvariantCulture)
    End Function

    ''' <summary>A stored value in the column's type, or DBNull.</summary>
    Private Shared Function fnConverti(v As Object, c As clsColonna) As Object
        If IsDBNull(v) Then Return v
        Try
            Select Case c.tipo
                Case "b"c, "i"c, "h"c, "y"c, "x"c
                    Dim n As Long
                    If TypeOf v Is Long Then
                        n = CLng(v)
                    ElseIf TypeOf v Is String AndAlso Boolean.TryParse(CStr(v), Nothing) Then
                        n = If(Boolean.Parse(CStr(v)), 1, 0)
                    Else
                        n = CLng(Math.Round(fnDecimale(v)))
                    End If
                    Select Case c.tipo
                        Case "b"c : Return n
                        Case "i"c : Return CInt(n)
                        Case "h"c : Return CShort(n)
                        Case "y"c : Return CByte(n)
                        Case Else : Return n <> 0
                    End Select
                Case "m"c : Return Math.Round(fnDecimale(v), c.scala, MidpointRounding.AwayFromZero)
                Case "f"c : Return Convert.ToDouble(v, CultureInfo.InvariantCulture)
                Case "d"c
                    Dim d = clsSqlite.fnData(v)
                    If d Is Nothing Then Throw New FormatException()
                    Return d.Value
                Case "v"c
                    If TypeOf v Is Byte() Then Return v
                    Return Encoding.UTF8.GetBytes(CStr(v))
                Case Else
                    If TypeOf v Is Double Then Return CDbl(v).ToString("R", CultureInfo.InvariantCulture)
                    If TypeOf v Is Byte() Then Return Encoding.UTF8.GetString(DirectCast(v, Byte()))
                    Return Convert.ToString(v, CultureInfo.InvariantCulture)
            End Select
        Catch ex As Exception When Not TypeOf ex Is clsSqlite.SqliteException
            Throw New clsSqlite.SqliteException("Conversion failed when converting the value '" & v.ToString() & "' to the column type.", 245)
        End Try
    End Function

    Private Sub fnRisultato(r As clsSqlite.clsRisultato, sql As String)
        Dim n = r.nomi.Length
        Dim cols(n - 1) As clsColonna
        Dim statici As Dictionary(Of String, Char) = Nothing
        For i = 0 To n - 1
            cols(i) = If(fnTipoDichiarato(r.tipiDichiarati(i)), fnTipoDaValori(r.righe, i))
            If cols(i) IsNot Nothing Then Continue For
            ' no declared type and no value: the type of the expression, in this statement or in a view
            If statici Is Nothing Then statici = fnTipiEspressioni(sql, _db.fnColonneSchema())
            Dim t As Char
            If Not statici.TryGetValue(If(r.nomi(i), ""), t) AndAlso Not _db.tipiViste.TryGetValue(If(r.nomi(i), "").ToLowerInvariant(), t) Then t = "i"c
            cols(i) = New clsColonna With {.tipo = If(t = "?"c, "i"c, t), .scala = 2, .lunghezza = If(t = "s"c, 4000, -1)}
        Next
        Dim valori As New List(Of Object())
        For Each riga In r.righe
            Dim v(n - 1) As Object
            For i = 0 To n - 1
                v(i) = fnConverti(riga(i), cols(i))
                Dim c = cols(i)
                If c.lunghezza >= 0 AndAlso Not IsDBNull(v(i)) Then
                    Dim l = If(c.tipo = "s"c, CStr(v(i)).Length, If(c.tipo = "v"c, DirectCast(v(i), Byte()).Length, 0))
                    If l > c.lunghezza Then c.lunghezza = If(c.tipo = "s"c AndAlso l <= 4000, 4000, -1)
                End If
            Next
            valori.Add(v)
        Next
        ' metadata
        _w.Write(CByte(&H81))
        _w.Write(CUShort(n))
        For i = 0 To n - 1
            Dim c = cols(i)
            _w.Write(0UI)
            ' Every column is flagged nullable with user type 0. SQL Server reports each column's
            ' real nullability.
            _w.Write(CUShort(1))
            Select Case c.tipo
                Case "b"c : _w.Write(New Byte() {&H26, 8})
                Case "i"c : _w.Write(New Byte() {&H26, 4})
                Case "h"c : _w.Write(New Byte() {&H26, 2})
                Case "y"c : _w.Write(New Byte() {&H26, 1})
                Case "x"c : _w.Write(New Byte() {&H68, 1})
                Case "f"c : _w.Write(New Byte() {&H6D, 8})
                Case "d"c : _w.Write(New Byte() {&H6F, 8})
                Case "m"c : _w.Write(New Byte() {&H6A, fnByteDecimale(c.precisione), c.precisione, c.scala})
                Case "s"c
                    _w.Write(CByte(&HE7))
                    _w.Write(If(c.lunghezza < 0, UShort.MaxValue, CUShort(Math.Max(c.lunghezza, 1) * 2)))
                    _w.Write(COLLAZIONE)
                Case "v"c
                    _w.Write(CByte(&HA5))
                    _w.Write(If(c.lunghezza < 0, UShort.MaxValue, CUShort(Math.Max(c.lunghezza, 1))))
            End Select
            Dim nome = If(r.nomi(i), "")
            fnBVarchar(If(nome.Length > 128, nome.Substring(0, 128), nome))
        Next
        ' rows
        For Each v In valori
            _w.Write(CByte(&HD1))
            For i = 0 To n - 1
                fnScriviValore(v(i), cols(i))
            Next
        Next
    End Sub

    Private Shared Function fnByteDecimale(p As Byte) As Byte
        Return CByte(If(p <= 9, 5, If(p <= 19, 9, If(p <= 28, 13, 17))))
    End Function

    Private Sub fnScriviValore(v As Object, c As clsColonna)
        Dim nullo = IsDBNull(v)
        Select Case c.tipo
            Case "b"c, "i"c, "h"c, "y"c, "x"c, "f"c, "d"c
                If nullo Then _w.Write(CByte(0)) : Return
                Select Case c.tipo
                    Case "b"c : _w.Write(CByte(8)) : _w.Write(CLng(v))
                    Case "i"c : _w.Write(CByte(4)) : _w.Write(CInt(v))
                    Case "h"c : _w.Write(CByte(2)) : _w.Write(CShort(v))
                    Case "y"c : _w.Write(CByte(1)) : _w.Write(CByte(v))
                    Case "x"c : _w.Write(CByte(1)) : _w.Write(If(CBool(v), CByte(1), CByte(0)))
                    Case "f"c : _w.Write(CByte(8)) : _w.Write(CDbl(v))
                    Case Else
                        Dim d = CDate(v)
                        Dim giorni = (d.Date - New Date(1900, 1, 1)).Days
                        Dim tick = CLng(Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3))
                        If tick >= 25920000 Then giorni += 1 : tick = 0
                        _w.Write(CByte(8)) : _w.Write(giorni) : _w.Write(CUInt(tick))
                End Select
            Case "m"c
                If nullo Then _w.Write(CByte(0)) : Return
                Dim d = CDec(v)
                Dim intero = BigInteger.Parse(Math.Abs(d).ToString("F" & c.scala, CultureInfo.InvariantCulture).Replace(".", ""))
                Dim lunghezza = fnByteDecimale(c.precisione)
                Dim b = intero.ToByteArray()
                Dim mag(lunghezza - 2) As Byte
                Array.Copy(b, mag, Math.Min(b.Length, mag.Length))
                _w.Write(lunghezza)
                _w.Write(If(d < 0, CByte(0), CByte(1)))
                _w.Write(mag)
            Case Else
                Dim b As Byte() = Nothing
                If Not nullo Then b = If(c.tipo = "s"c, Encoding.Unicode.GetBytes(CStr(v)), DirectCast(v, Byte()))
                If c.lunghezza >= 0 Then
                    If nullo Then _w.Write(UShort.MaxValue) Else _w.Write(CUShort(b.Length)) : _w.Write(b)
                ElseIf nullo Then
                    _w.Write(ULong.MaxValue)
                Else
                    _w.Write(CULng(b.Length))
                    If b.Length > 0 Then _w.Write(b.Length) : _w.Write(b)
                    _w.Write(0)
                End If
        End Select
    End Sub
End Class
