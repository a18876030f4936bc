Imports Microsoft.Office.Interop

Namespace nsOffice
    ''' <summary>
    ''' A table of a Word document; rows and cells are numbered from 1, as in Word.
    ''' </summary>
    Public Class clsWordTable
        Private _table As Word.Table

        Public Sub New(ByVal table As Word.Table)
            _table = table
        End Sub

        ''' <summary>
        ''' Appends an empty row shaped like the last one.
        ''' </summary>
        Public Function fnAddRow() As clsWordTableRow
            Return New clsWordTableRow(_table.Rows.Add())
        End Function

        Public ReadOnly Property ndRow(ByVal index As Integer) As clsWordTableRow
            Get
                Return New clsWordTableRow(_table.Rows(index))
            End Get
        End Property
    End Class

    Public Class clsWordTableRow
        Private _row As Word.Row

        Public Sub New(ByVal row As Word.Row)
            _row = row
        End Sub

        Public ReadOnly Property ndBase As Word.Row
            Get
                Return _row
            End Get
        End Property

        Public ReadOnly Property ndCell(ByVal index As Integer) As clsWordTableCell
            Get
                Return New clsWordTableCell(_row.Cells(index))
            End Get
        End Property

        Public Sub fnDelete()
            _row.Delete()
        End Sub
    End Class

    Public Class clsWordTableCell
        Private _cell As Word.Cell

        Public Sub New(ByVal cell As Word.Cell)
            _cell = cell
        End Sub

        ''' <summary>
        ''' The cell's text without Word's end-of-cell mark (Chr(13) &amp; Chr(7)).
        ''' </summary>
        Public Property ndText As String
            Get
                Return _cell.Range.Text.TrimEnd(ChrW(7)).TrimEnd(ChrW(13))
            End Get
            Set(ByVal value As String)
                _cell.Range.Text = value
            End Set
        End Property
    End Class
End Namespace
