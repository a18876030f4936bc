' Stand-in for SQL Server: the SQLite side (libsqlite3 called directly), one connection per TDS connection,
' with the T-SQL functions that SQLite lacks (ROUND half away from zero, YEAR/MONTH/DAY, GETDATE, DATEADD, DATEDIFF, LEN).
Imports System.Globalization
Imports System.Runtime.InteropServices

Friend Class clsSqlite
    Implements IDisposable

    Private Const DLL As String = "sqlite3"
    Private Shared ReadOnly TRANSIENT As New IntPtr(-1)
    Public Const FORMATO_DATA As String = "yyyy-MM-dd HH:mm:ss.fff"

    <UnmanagedFunctionPointer(CallingConvention.Cdecl)>
    Private Delegate Sub fnSqlFunzione(ctx As IntPtr, n As Integer, args As IntPtr)

    <DllImport(DLL)> Private Shared Function sqlite3_open16(<MarshalAs(UnmanagedType.LPWStr)> f As String, ByRef db As IntPtr) As Integer
    End Function
    <DllImport(DLL)> Private Shared Function sqlite3_close_v2(db As IntPtr) As Integer
    End Function
    <DllImport(DLL)> Private Shared Function sqlite3_busy_timeout(db As IntPtr, ms As Integer) As Integer
    End Function
    <DllImport(DLL)> Private Shared Function sqlite3_prepare16_v2(db As IntPtr, <MarshalAs(UnmanagedType.LPWStr)> sql As String, n As Integer, ByRef st As IntPtr, ByRef tail As IntPtr) As Integer
    End Function
    <DllImport(DLL)> Private Shared Function sqlite3_step(st As IntPtr) As Integer
    End Function
    <DllImport(DLL)> Private Shared Function sqlite3_finalize(st As IntPtr) As Integer
    End Function
    <DllImport(DLL)> Private Shared Function sqlite3_column_count(st As IntPtr) As Integer
    End Function
    <DllImport(DLL)> Private Shared Function sqlite3_column_name16(st As IntPtr, i As Integer) As IntPtr
    End Function
    <DllImport(DLL)> Private Shared Function sqlite3_column_decltype16(st As IntPtr, i As Integer) As IntPtr
    End Function
    <DllImport(DLL)> Private Shared Function sqlite3_column_type(st As IntPtr, i As Integer) As Integer
    End Function
    <DllImport(DLL)> Private Shared Function sqlite3_column_int64(st As IntPtr, i As Integer) As Long
    End Function
    <DllImport(DLL)> Private Shared Function sqlite3_column_double(st As IntPtr, i As Integer) As Double
    End Function
    <DllImport(DLL)> Private Shared Function sqlite3_column_text16(st As IntPtr, i As Integer) As IntPtr
    End Function
    <DllImport(DLL)> Private Shared Function sqlite3_column_bytes16(st As IntPtr, i As Integer) As Integer
    End Function
    <DllImport(DLL)> Private Shared Function sqlite3_column_blob(st As IntPtr, i As Integer) As IntPtr
    End Function
    <DllImport(DLL)> Private Shared Function sqlite3_column_bytes(st As IntPtr, i As Integer) As Integer
    End Function
    <DllImport(DLL)> Private Shared Function sqlite3_bind_parameter_count(st As IntPtr) As Integer
    End Function
    <DllImport(DLL)> Private Shared Function sqlite3_bind_parameter_name(st As IntPtr, i As Integer) As IntPtr
    End Function
    <DllImport(DLL)> Private Shared Function sqlite3_bind_null(st As IntPtr, i As Integer) As Integer
    End Function
    <DllImport(DLL)> Private Shared Function sqlite3_bind_int64(st As IntPtr, i As Integer, v As Long) As Integer
    End Function
    <DllImport(DLL)> Private Shared Function sqlite3_bind_double(st As IntPtr, i As Integer, v As Double) As Integer
    End Function
    <DllImport(DLL)> Private Shared Function sqlite3_bind_text16(st As IntPtr, i As Integer, <MarshalAs(UnmanagedType.LPWStr)> v As String, n As Integer, d As IntPtr) As Integer
    End Function
    <DllImport(DLL)> Private Shared Function sqlite3_bind_blob(st As IntPtr, i As Integer, v As Byte(), n As Integer, d As IntPtr) As Integer
    End Function
    <DllImport(DLL)> Private Shared Function sqlite3_changes(db As IntPtr) As Integer
    End Function
    <DllImport(DLL)> Private Shared Function sqlite3_get_autocommit(db As IntPtr) As Integer
    End Function
    <DllImport(DLL)> Private Shared Function sqlite3_errmsg16(db As IntPtr) As IntPtr
    End Function
    <DllImport(DLL)> Private Shared Function sqlite3_extended_errcode(db As IntPtr) As Integer
    End Function
    <DllImport(DLL)> Private Shared Function sqlite3_create_function(db As IntPtr, <MarshalAs(UnmanagedType.LPStr)> nome As String, nArg As Integer, enc As Integer, app As IntPtr, f As fnSqlFunzione, s As IntPtr, fi As IntPtr) As Integer
    End Function
    <DllImport(DLL)> Private Shared Function sqlite3_value_type(v As IntPtr) As Integer
    End Function
    <DllImport(DLL)> Private Shared Function sqlite3_value_int64(v As IntPtr) As Long
    End Function
    <DllImport(DLL)> Private Shared Function sqlite3_value_double(v As IntPtr) As Double
    End Function
    <DllImport(DLL)> Private Shared Function sqlite3_value_text16(v As IntPtr) As IntPtr
    End Function
    <DllImport(DLL)> Private Shared Sub sqlite3_result_null(ctx As IntPtr)
    End Sub
    <DllImport(DLL)> Private Shared Sub sqlite3_result_int64(ctx As IntPtr, v As Long)
    End Sub
    <DllImport(DLL)> Private Shared Sub sqlite3_result_double(ctx As IntPtr, v As Double)
    End Sub
    <DllImport(DLL)> Private Shared Sub sqlite3_result_text16(ctx As IntPtr, <MarshalAs(UnmanagedType.LPWStr)> v As String, n As Integer, d As IntPtr)
    End Sub
    <DllImport(DLL)> Private Shared Sub sqlite3_result_error16(ctx As IntPtr, <MarshalAs(UnmanagedType.LPWStr)> v As String, n As Integer)
    End Sub

    ' the callbacks must live as long as the connection
    Private ReadOnly lstFunzioni As New List(Of fnSqlFunzione)
    Private _db As IntPtr

    ''' <summary>Result of one statement: column names, declared types, rows, changed rows.</summary>
    Public Class clsRisultato
        Public nomi As String()
        Public tipiDichiarati As String()
        Public righe As New List(Of Object())
        Public modificate As Integer
    End Class

    Public Class SqliteException
        Inherits Exception
        Public codice As Integer
        Public Sub New(msg As String, codice As Integer)
            MyBase.New(msg)
            Me.codice = codice
        End Sub
    End Class

    Public Sub New(file As String)
        Dim rc = sqlite3_open16(file, _db)
        If rc <> 0 Then Throw New SqliteException("cannot open " & file, rc)
        ' A statement blocked by another connection's lock waits at most 30 seconds here and then
        ' fails with a busy error; SQL Server by default waits for locks without a time limit.
        sqlite3_busy_timeout(_db, 30000)
        fnEsegui("PRAGMA journal_mode=WAL", Nothing)
        fnRegistraFunzioni()
    End Sub

    Public ReadOnly Property inTransazione As Boolean
        Get
            Return sqlite3_get_autocommit(_db) = 0
        End Get
    End Property

    ''' <summary>Runs one SQLite statement; parametri maps names (with @, any case) to values.</summary>
    Public Function fnEsegui(sql As String, parametri As Dictionary(Of String, Object)) As clsRisultato
        Dim st As IntPtr, tail As IntPtr
        fnControlla(sqlite3_prepare16_v2(_db, sql, -1, st, tail))
        Dim ris As New clsRisultato
        Try
            For i = 1 To sqlite3_bind_parameter_count(st)
                Dim nome = Marshal.PtrToStringAnsi(sqlite3_bind_parameter_name(st, i))
                Dim v As Object = Nothing
                If parametri Is Nothing OrElse Not parametri.TryGetValue(nome, v) Then Throw New SqliteException("Must declare the scalar variable """ & nome & """.", 137)
                fnControlla(fnBind(st, i, v))
            Next
            Dim n = sqlite3_column_count(st)
            ReDim ris.nomi(n - 1)
            ReDim ris.tipiDichiarati(n - 1)
            For i = 0 To n - 1
                ris.nomi(i) = Marshal.PtrToStringUni(sqlite3_column_name16(st, i))
                ris.tipiDichiarati(i) = Marshal.PtrToStringUni(sqlite3_column_decltype16(st, i))
            Next
            Do
                Dim rc = sqlite3_step(st)
                If rc = 101 Then Exit Do
                If rc <> 100 Then fnControlla(rc)
                Dim riga(n - 1) As Object
                For i = 0 To n - 1
                    riga(i) = fnValoreColonna(st, i)
                Next
                ris.righe.Add(riga)
            Loop
            ris.modificate = sqlite3_changes(_db)
        Finally
            sqlite3_finalize(st)
        End Try
        Return ris
    End Function

    Private Function fnBind(st As IntPtr, i As Integer, v As Object) As Integer
        If v Is Nothing OrElse IsDBNull(v) Then Return sqlite3_bind_null(st, i)
        Select Case Type.GetTypeCode(v.GetType())
            Case TypeCode.Boolean
                Return sqlite3_bind_int64(st, i, If(CBool(v), 1L, 0L))
            Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32, TypeCode.Int64
                Return sqlite3_bind_int64(st, i, Convert.ToInt64(v))
            Case TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                ' Decimal values are bound as doubles, so money and decimal amounts can lose exact
                ' digits here, while SQL Server stores decimals exactly.
                Return sqlite3_bind_double(st, i, Convert.ToDouble(v))
            Case TypeCode.DateTime
                Return fnBindTesto(st, i, CDate(v).ToString(FORMATO_DATA, CultureInfo.InvariantCulture))
        End Select
        If TypeOf v Is Byte() Then
            Dim b = DirectCast(v, Byte())
            Return sqlite3_bind_blob(st, i, b, b.Length, TRANSIENT)
        End If
        Return fnBindTesto(st, i, v.ToString())
    End Function

    Private Function fnBindTesto(st As IntPtr, i As Integer, s As String) As Integer
        Return sqlite3_bind_text16(st, i, s, s.Length * 2, TRANSIENT)
    End Function

    Private Shared Function fnValoreColonna(st As IntPtr, i As Integer) As Object
        Select Case sqlite3_column_type(st, i)
            Case 1 : Return sqlite3_column_int64(st, i)
            Case 2 : Return sqlite3_column_double(st, i)
            Case 3
                Dim p = sqlite3_column_text16(st, i)
                Return Marshal.PtrToStringUni(p, sqlite3_column_bytes16(st, i) \ 2)
            Case 4
                Dim p = sqlite3_column_blob(st, i)
                Dim b(sqlite3_column_bytes(st, i) - 1) As Byte
                If b.Length > 0 Then Marshal.Copy(p, b, 0, b.Length)
                Return b
        End Select
        Return DBNull.Value
    End Function

    Private Sub fnControlla(rc As Integer)
        If rc = 0 Then Return
        Throw New SqliteException(Marshal.PtrToStringUni(sqlite3_errmsg16(_db)), sqlite3_extended_errcode(_db))
    End Sub

    Private _versioneSchema As Long = -1
    Private _colonne As Dictionary(Of String, Char)
    Public tipiViste As Dictionary(Of String, Char)

    ''' <summary>Column name -> type letter of clsSessioneTds.clsColonna (? when tables disagree), over all tables and views;
    ''' tipiViste: the same for the expression columns of the views.</summary>
    Public Function fnColonneSchema() As Dictionary(Of String, Char)
        Dim v = Convert.ToInt64(fnEsegui("PRAGMA schema_version", Nothing).righe(0)(0))
        If v = _versioneSchema Then Return _colonne
        _colonne = New Dictionary(Of String, Char)
        tipiViste = New Dictionary(Of String, Char)
        Dim viste As New List(Of String)
        For Each t In fnEsegui("SELECT name, type, sql FROM sqlite_master WHERE type IN ('table','view')", Nothing).righe
            If CStr(t(1)) = "view" Then viste.Add(CStr(t(2)))
            For Each c In fnEsegui("PRAGMA table_info(""" & CStr(t(0)).Replace("""", """""") & """)", Nothing).righe
                Dim col = clsSessioneTds.fnTipoDichiarato(CStr(c(2)))
                If col Is Nothing Then Continue For
                Dim nome = CStr(c(1)).ToLowerInvariant()
                Dim prec As Char
                _colonne(nome) = If(_colonne.TryGetValue(nome, prec) AndAlso prec <> col.tipo, "?"c, col.tipo)
            Next
        Next
        For Each testoVista In viste
            For Each kv In fnTipiEspressioni(testoVista, _colonne)
                tipiViste(kv.Key) = kv.Value
            Next
        Next
        _versioneSchema = v
        Return _colonne
    End Function

    ' --- T-SQL functions ---

    Private Shared Function fnArg(args As IntPtr, i As Integer) As Object
        Dim v = Marshal.ReadIntPtr(args, i * IntPtr.Size)
        Select Case sqlite3_value_type(v)
            Case 1 : Return sqlite3_value_int64(v)
            Case 2 : Return sqlite3_value_double(v)
            Case 3, 4 : Return Marshal.PtrToStringUni(sqlite3_value_text16(v))
        End Select
        Return Nothing
    End Function

    Private Shared Sub fnRisultato(ctx As IntPtr, v As Object)
        If v Is Nothing Then
            sqlite3_result_null(ctx)
        ElseIf TypeOf v Is Long OrElse TypeOf v Is Integer Then
            sqlite3_result_int64(ctx, CLng(v))
        ElseIf TypeOf v Is Double Then
            sqlite3_result_double(ctx, CDbl(v))
        ElseIf TypeOf v Is Date Then
            Dim s = CDate(v).ToString(FORMATO_DATA, CultureInfo.InvariantCulture)
            sqlite3_result_text16(ctx, s, s.Length * 2, TRANSIENT)
        Else
            Dim s = v.ToString()
            sqlite3_result_text16(ctx, s, s.Length * 2, TRANSIENT)
        End If
    End Sub

    ''' <summary>A stored date (text in FORMATO_DATA, 'yyyymmdd' or similar) as Date, or Nothing.</summary>
    Public Shared Function fnData(v As Object) As Date?
        If v Is Nothing OrElse IsDBNull(v) Then Return Nothing
        If TypeOf v Is Date Then Return CDate(v)
        Dim s = v.ToString().Trim()
        Dim d As Date
        If Date.TryParseExact(s, {FORMATO_DATA, "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm", "yyyy-MM-dd", "yyyyMMdd", "yyyyMMdd HH:mm:ss", "yyyyMMdd HH:mm:ss.fff", "yyyyMMdd HH:mm", "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-ddTHH:mm:ss.fff"},
                              CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return d
        Return Nothing
    End Function

    Private Shared Function fnParteData(parte As String) As String
        Select Case parte.ToLowerInvariant()
            Case "year", "yy", "yyyy" : Return "y"
            Case "month", "mm", "m" : Return "M"
            Case "day", "dd", "d", "dayofyear", "dy", "y" : Return "d"
            Case "week", "wk", "ww" : Return "w"
            Case "hour", "hh" : Return "h"
            Case "minute", "mi", "n" : Return "n"
            Case "second", "ss", "s" : Return "s"
            Case "millisecond", "ms" : Return "ms"
        End Select
        Throw New ArgumentException("unknown date part " & parte)
    End Function

    Private Sub fnFunzione(nome As String, nArg As Integer, f As Func(Of Object(), Object))
        Dim cb As fnSqlFunzione =
            Sub(ctx, n, args)
                Try
                    Dim a(n - 1) As Object
                    For i = 0 To n - 1
                        a(i) = fnArg(args, i)
                    Next
                    fnRisultato(ctx, f(a))
                Catch ex As Exception
                    sqlite3_result_error16(ctx, ex.Message, -1)
                End Try
            End Sub
        lstFunzioni.Add(cb)
        fnControlla(sqlite3_create_function(_db, nome, nArg, 1, IntPtr.Zero, cb, IntPtr.Zero, IntPtr.Zero))
    End Sub

    Private Sub fnRegistraFunzioni()
        Dim arrotonda As Func(Of Object(), Object) =
            Function(a)
                If a(0) Is Nothing Then Return Nothing
                Dim cifre = If(a.Length > 1 AndAlso a(1) IsNot Nothing, CInt(a(1)), 0)
                If TypeOf a(0) Is Long Then
                    If cifre >= 0 Then Return a(0)
                    Return CLng(Math.Round(CDec(a(0)) / CDec(10 ^ -cifre), MidpointRounding.AwayFromZero) * CDec(10 ^ -cifre))
                End If
                Dim d = Convert.ToDecimal(Convert.ToDouble(a(0), CultureInfo.InvariantCulture))
                If cifre < 0 Then Return CDbl(Math.Round(d / CDec(10 ^ -cifre), MidpointRounding.AwayFromZero) * CDec(10 ^ -cifre))
                Return CDbl(Math.Round(d, Math.Min(cifre, 28), MidpointRounding.AwayFromZero))
            End Function
        fnFunzione("round", 1, arrotonda)
        fnFunzione("round", 2, arrotonda)
        ' GETDATE, like DATEADD, returns local time as text in FORMATO_DATA here, where SQL Server
        ' returns a datetime value.
        fnFunzione("getdate", 0, Function(a) Now)
        ' Text that fnData cannot parse, such as 'Jan 2 2020', makes YEAR, MONTH and DAY return
        ' NULL here; SQL Server reads many more date formats and raises a conversion error on text
        ' that is no date.
        fnFunzione("year", 1, Function(a) If(fnData(a(0))?.Year, Nothing))
        fnFunzione("month", 1, Function(a) If(fnData(a(0))?.Month, Nothing))
        fnFunzione("day", 1, Function(a) If(fnData(a(0))?.Day, Nothing))
        fnFunzione("len", 1, Function(a) If(a(0) Is Nothing, Nothing, CObj(CLng(a(0).ToString().TrimEnd(" "c).Length))))
        fnFunzione("dateadd", 3,
            Function(a)
                Dim d = fnData(a(2))
                If d Is Nothing OrElse a(1) Is Nothing Then Return Nothing
                ' CInt rounds a fractional count half to even, so DATEADD(day, 1.5, d) adds 2 days
                ' here, where SQL Server truncates the number and adds 1.
                Dim n = CInt(a(1))
                Select Case fnParteData(a(0).ToString())
                    Case "y" : Return d.Value.AddYears(n)
                    Case "M" : Return d.Value.AddMonths(n)
                    Case "d" : Return d.Value.AddDays(n)
                    Case "w" : Return d.Value.AddDays(7 * n)
                    Case "h" : Return d.Value.AddHours(n)
                    Case "n" : Return d.Value.AddMinutes(n)
                    Case "s" : Return d.Value.AddSeconds(n)
                    Case Else : Return d.Value.AddMilliseconds(n)
                End Select
            End Function)
        fnFunzione("datediff", 3,
            Function(a)
                Dim d1 = fnData(a(1)), d2 = fnData(a(2))
                If d1 Is Nothing OrElse d2 Is Nothing Then Return Nothing
                Dim x = d1.Value, y = d2.Value
                Select Case fnParteData(a(0).ToString())
                    Case "y" : Return CLng(y.Year - x.Year)
                    Case "M" : Return CLng((y.Year - x.Year) * 12 + y.Month - x.Month)
                    Case "d" : Return CLng((y.Date - x.Date).TotalDays)
                    Case "w" : Return CLng((y.Date.AddDays(-y.DayOfWeek) - x.Date.AddDays(-x.DayOfWeek)).TotalDays / 7)
                    Case "h" : Return CLng((y.Date.AddHours(y.Hour) - x.Date.AddHours(x.Hour)).TotalHours)
                    ' Minutes and seconds count whole elapsed units here, but SQL Server counts
                    ' boundaries crossed: from 10:00:59 to 10:01:00 SQL Server gives
                    ' DATEDIFF(minute) = 1, this code Floor(1/60) = 0.
                    Case "n" : Return CLng(Math.Floor((y - x).TotalMinutes))
                    Case "s" : Return CLng(Math.Floor((y - x).TotalSeconds))
                    Case Else : Return CLng((y - x).TotalMilliseconds)
                End Select
            End Function)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If _db = IntPtr.Zero Then Return
        If inTransazione Then
            Try
                fnEsegui("ROLLBACK", Nothing)
            Catch
            End Try
        End If
        sqlite3_close_v2(_db)
        _db = IntPtr.Zero
    End Sub
End Class
