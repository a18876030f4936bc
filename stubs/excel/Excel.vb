' Stand-in for Microsoft.Office.Interop.Excel (Excel can't be had here). It keeps the cells of its
' sheets in memory and, when the application is made visible, writes each sheet that holds cells
' as a CSV file in the temporary folder, says where on the console and lists it in CsvFiles.
Imports System.IO
Imports System.Text

Public Enum Constants
    xlCenter = -4108
    xlLeft = -4131
    xlRight = -4152
    xlTop = -4160
End Enum

Public Class Application
    Private ReadOnly _workbooks As New Workbooks()
    Private _visible As Boolean

    Public ReadOnly Property Workbooks As Workbooks
        Get
            Return _workbooks
        End Get
    End Property

    ''' <summary>Full names of the CSV files written when the application was made visible.</summary>
    Public ReadOnly Property CsvFiles As New List(Of String)

    Public Property Visible As Boolean
        Get
            Return _visible
        End Get
        Set(ByVal value As Boolean)
            _visible = value
            If Not value Then Exit Property
            For Each wb As Workbook In _workbooks.lst
                For Each ws As Worksheet In wb.Sheets.lst
                    If ws.cells.Count = 0 OrElse ws.CsvFile IsNot Nothing Then Continue For
                    ws.fnScriviCsv(Path.Combine(Path.GetTempPath(), String.Format("{0}_{1}_{2:yyyyMMdd_HHmmss_fff}.csv", wb.Name, ws.Name, Now)))
                    CsvFiles.Add(ws.CsvFile)
                    Console.WriteLine("Excel (stand-in): foglio scritto in " & ws.CsvFile)
                Next
            Next
        End Set
    End Property
End Class

''' <summary>The class that the interop lets callers create as well as Application.</summary>
Public Class ApplicationClass
    Inherits Application
End Class

Public Class Workbooks
    Friend ReadOnly lst As New List(Of Workbook)

    ''' <summary>A new workbook with one empty sheet.</summary>
    Public Function Add() As Workbook
        Dim wb As New Workbook("Cartel" & (lst.Count + 1))
        lst.Add(wb)
        Return wb
    End Function
End Class

Public Class Workbook
    Public ReadOnly Property Name As String
    Public ReadOnly Property Sheets As New Sheets()

    Friend Sub New(ByVal name As String)
        Me.Name = name
        Sheets.lst.Add(New Worksheet("Foglio1"))
    End Sub
End Class

Public Class Sheets
    Friend ReadOnly lst As New List(Of Worksheet)

    ''' <summary>1-based, as in Excel.</summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As Worksheet
        Get
            Return lst(index - 1)
        End Get
    End Property
End Class

Public Class Worksheet
    ' (row, column), both 1-based
    Friend ReadOnly cells As New Dictionary(Of Tuple(Of Integer, Integer), Object)
    Public ReadOnly Property Name As String
    ''' <summary>Where the sheet was written as CSV, Nothing until the application is made visible.</summary>
    Public Property CsvFile As String

    Friend Sub New(ByVal name As String)
        Me.Name = name
    End Sub

    ''' <summary>Address as "A1:D11", "B:B" or "1:1".</summary>
    Public Function Range(ByVal address As String) As Range
        Return New Range(Me, address)
    End Function

    Public ReadOnly Property Columns As Range
        Get
            Return New Range(Me, "A:XFD")
        End Get
    End Property

    Friend Sub fnScriviCsv(ByVal fileName As String)
        Dim sep As String = Globalization.CultureInfo.CurrentCulture.TextInfo.ListSeparator
        Dim maxRow, maxCol As Integer
        For Each k In cells.Keys
            maxRow = Math.Max(maxRow, k.Item1)
            maxCol = Math.Max(maxCol, k.Item2)
        Next
        Dim sb As New StringBuilder()
        For r As Integer = 1 To maxRow
            For c As Integer = 1 To maxCol
                If c > 1 Then sb.Append(sep)
                Dim v As Object = Nothing
                cells.TryGetValue(Tuple.Create(r, c), v)
                Dim s As String = If(v Is Nothing OrElse IsDBNull(v), "", Convert.ToString(v))
                If s.Contains(sep) OrElse s.Contains("""") OrElse s.Contains(vbLf) OrElse s.Contains(vbCr) Then s = """" & s.Replace("""", """""") & """"
                sb.Append(s)
            Next
            sb.Append(vbCrLf)
        Next
        File.WriteAllText(fileName, sb.ToString(), New UTF8Encoding(True))
        CsvFile = fileName
    End Sub
End Class

Public Class Range
    Private ReadOnly _sheet As Worksheet
    ' bounds, 1-based; 0 where the address leaves them open ("B:B" has no rows, "1:1" no columns)
    Private ReadOnly _row1, _col1, _row2, _col2 As Integer

    Public Property HorizontalAlignment As Object
    Public Property VerticalAlignment As Object
    Public ReadOnly Property Font As New Font()

    Friend Sub New(ByVal sheet As Worksheet, ByVal address As String)
        _sheet = sheet
        Dim parti() As String = address.ToUpperInvariant().Split(":"c)
        fnCella(parti(0), _row1, _col1)
        fnCella(parti(parti.Length - 1), _row2, _col2)
    End Sub

    Private Shared Sub fnCella(ByVal cella As String, ByRef row As Integer, ByRef col As Integer)
        Dim i As Integer = 0
        While i < cella.Length AndAlso Char.IsLetter(cella(i))
            col = col * 26 + (AscW(cella(i)) - 64)
            i += 1
        End While
        If i < cella.Length Then row = CInt(cella.Substring(i))
    End Sub

    ''' <summary>
    ''' A two-dimensional array fills the range from its top-left cell, a one-dimensional one
    ''' goes down a column; any other value goes in every cell of the range. A text starting with
    ''' an apostrophe is kept as text without the apostrophe, as Excel does.
    ''' </summary>
    Public Property Value As Object
        Get
            If _row1 = _row2 AndAlso _col1 = _col2 Then Return fnGet(_row1, _col1)
            Dim arr(,) As Object = CType(Array.CreateInstance(GetType(Object), New Integer() {_row2 - _row1 + 1, _col2 - _col1 + 1}, New Integer() {1, 1}), Object(,))
            For r As Integer = _row1 To _row2
                For c As Integer = _col1 To _col2
                    arr(r - _row1 + 1, c - _col1 + 1) = fnGet(r, c)
                Next
            Next
            Return arr
        End Get
        Set(ByVal value As Object)
            Dim arr As Array = TryCast(value, Array)
            If arr Is Nothing Then
                For r As Integer = _row1 To _row2
                    For c As Integer = _col1 To _col2
                        fnSet(r, c, value)
                    Next
                Next
            ElseIf arr.Rank = 1 Then
                For i As Integer = 0 To arr.Length - 1
                    fnSet(_row1 + i, _col1, arr.GetValue(arr.GetLowerBound(0) + i))
                Next
            Else
                For i As Integer = 0 To arr.GetLength(0) - 1
                    For j As Integer = 0 To arr.GetLength(1) - 1
                        fnSet(_row1 + i, _col1 + j, arr.GetValue(arr.GetLowerBound(0) + i, arr.GetLowerBound(1) + j))
                    Next
                Next
            End If
        End Set
    End Property

    Private Function fnGet(ByVal r As Integer, ByVal c As Integer) As Object
        Dim v As Object = Nothing
        _sheet.cells.TryGetValue(Tuple.Create(r, c), v)
        Return v
    End Function

    Private Sub fnSet(ByVal r As Integer, ByVal c As Integer, ByVal v As Object)
        Dim s As String = TryCast(v, String)
        If s IsNot Nothing AndAlso s.StartsWith("'") Then v = s.Substring(1)
        If v Is Nothing Then _sheet.cells.Remove(Tuple.Create(r, c)) Else _sheet.cells(Tuple.Create(r, c)) = v
    End Sub

    ''' <summary>A CSV file has no column widths: nothing to fit.</summary>
    Public Sub AutoFit()
    End Sub
End Class

Public Class Font
    Public Property Bold As Object
End Class
