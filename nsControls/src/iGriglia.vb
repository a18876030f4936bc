' Internal contract between the grid control and the code driving it. The driver sets up columns,
' filter cells, ordering and row count through it, invalidates rows and moves or reads the
' selection. It also builds a context menu from a hit test, reads the state of a row and ends
' editing.
Imports System.Windows.Forms

Friend Interface IGriglia

    ReadOnly Property columns() As DataGridViewColumnCollection
    Sub addColumn(ByVal col As DataGridViewColumn)
    Sub setFilterTypeCell(colName As String, cella As System.Windows.Forms.DataGridViewComboBoxCell)
    Sub setFilterValueCell(colName As String, cella As System.Windows.Forms.DataGridViewCell)

    Sub setOrderBy(lstOrderBy As List(Of clsOrderBy))
    Sub setNumRows(ByVal numRows As Integer)
    ''' <summary>
    ''' When called with no argument, rowIndex is -1. Each implementation decides what -1 means.
    ''' </summary>
    Sub fnInvalidate(Optional ByVal rowIndex As Integer = -1)

    Function getSelectedRowIndex() As Integer
    Sub setSelectedRow(id As Long)

    Function setContextMenu(prg As Boolean, lstColDisable As Dictionary(Of String, DBNull), lstFormattazioni As List(Of String), expExcelType As Byte, clickInfo As System.Windows.Forms.DataGridView.HitTestInfo, colName As String) As System.Windows.Forms.ContextMenuStrip
    Function getRowState(ByVal rowIndex As Integer) As enRowState
    Sub fnEndEdit()
    Function getSelectedRows() As System.Windows.Forms.DataGridViewSelectedRowCollection
    Sub setInitialPosition()

    Sub setTopFilterActive(ByVal state As Boolean)

    Property ndQueryAsync As Boolean


End Interface
