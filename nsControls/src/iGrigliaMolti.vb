' Internal contract for a grid of many rows: columns, ordering, row count, context menu, cursor
' and the formatted value of a cell found by id and column name. The caller names one of the
' enEvento values and passes a payload as Object, and the grid raises the matching event through
' fnRaiseEvent.
Imports System.Windows.Forms

Friend Interface IGrigliaMolti

    ReadOnly Property columns() As DataGridViewColumnCollection
    Sub setNumRows(ByVal numRows As Integer)
    Sub setOrderBy(lstOrderBy As List(Of clsOrderBy))

    Function setContextMenu(prg As Boolean, lstMostra As List(Of String), lstFormattazioni As List(Of String)) As System.Windows.Forms.ContextMenuStrip
    Sub setCursor(cursor As Cursor, msg As String)

    Property currentCell As DataGridViewCell
    Function getFormattedValue(ByVal id As Long, ByVal colName As String) As Object

    Enum enEvento
        deletedRow
        setCursor
        orderByCompare
        cellEmptyValueNeeded
    End Enum
    ''' <summary>
    ''' par is untyped, so the caller and the implementer must agree on the payload for each evento
    ''' value.
    ''' </summary>
    Sub fnRaiseEvent(evento As enEvento, par As Object)

    Sub fnEndSetNumRows()

    Property ndSalvaAspettoForUser As Boolean
    Property ndInviaExcel As Boolean


    ReadOnly Property name() As String
    ReadOnly Property designMode() As Boolean

End Interface
