' Two argument classes for grid events: one carries a cell's formatting state, the other a cell
' position plus menu items a handler can add. In each, the constructor sets the context, and the
' public fields are left open for a handler to change. For the formatting arguments, column name,
' row index, desired type and new-row flag are read-only after construction.
Imports ndCore.ndEnum
Imports ndCore.ndMain

Public Class clsCellFormattingEventArgs
    Inherits EventArgs
    Public cellStyle As DataGridViewCellStyle
    Public formattingApplied As Boolean
    Public value As Object
    ''' <summary>
    ''' Assigning 0 to a Boolean gives False, so both flags start cleared, and the constructor never
    ''' sets them.
    ''' </summary>
    Public isError As Boolean = 0
    Public isModified As Boolean = 0

    Private _isNewRow As Boolean = 0
    Private _colName As String
    Private _rowIndex As Integer
    ''' <summary>
    ''' It is exposed only through the read-only desideredType property, so a handler can read the
    ''' target type but not swap it.
    ''' </summary>
    Private _desideredType As Type

    Public Sub New(ByVal cellStyle As DataGridViewCellStyle, colName As String,
                   ByVal desideredType As Type,
                   ByVal formattingApplied As Boolean, ByVal rowIndex As Integer, value As Object, isNewRow As Boolean
                   )
        Me.cellStyle = cellStyle
        Me.formattingApplied = formattingApplied
        Me.value = value
        _colName = colName
        _rowIndex = rowIndex
        _desideredType = desideredType
        _isNewRow = isNewRow
    End Sub
    Public ReadOnly Property colName As String
        Get
            Return _colName
        End Get
    End Property
    Public ReadOnly Property rowIndex As Integer
        Get
            Return _rowIndex
        End Get
    End Property
    Public ReadOnly Property isNewRow As Boolean
        Get
            Return _isNewRow
        End Get
    End Property
    Public ReadOnly Property desideredType As Type
        Get
            Return _desideredType
        End Get
    End Property

End Class

''' <summary>
''' Unlike the formatting arguments, it does not inherit EventArgs, and the constructor sets every
''' one of its members directly.
''' </summary>
Public Class clsSetContextMenuEventArgs

    Public rowIndex As Integer
    Public colIndex As Integer
    Public colName As String

    ''' <summary>
    ''' customMenu starts as Nothing while lstCustomMenu starts as an empty list, so a handler can
    ''' add items without creating the list first.
    ''' </summary>
    Public customMenu As ToolStripMenuItem = Nothing
    Public lstCustomMenu As New List(Of ToolStripMenuItem)

    Public Sub New(rowIndex As Integer,
       colIndex As Integer,
       colName As String
       )
        Me.rowIndex = rowIndex
        Me.colIndex = colIndex
        Me.colName = colName

    End Sub

End Class
