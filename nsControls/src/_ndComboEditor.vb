' Defines a grid column whose cells display values formatted through an iSourceControlList and
' edit them with a ndComboEditingControl2. The column holds the list and its settings, and each
' cell finds them by looking up its own column. A cell formats stored values with fnFormat for
' display and turns edited text back into a value with fnUnFormat. The column caches one DataView
' built from the list on first formatting, drops it when the list raises evClear, and hands it to
' the editing control on each edit.
Option Explicit On
Imports ns
Imports System
Imports System.Windows.Forms

Public Class ndComboColumn
    Inherits ndColumn
    ''' <summary>
    ''' Declared WithEvents so the column can drop its cached DataView when this list raises
    ''' evClear.
    ''' </summary>
    Friend WithEvents _list As iSourceControlList
    Friend _valueInList As Boolean
    Friend _listFilterAutoComplete As iFilter
    Friend _listFilterUnformat As iFilter
    Friend _listColValueName As String
    Friend _listColSortName As String
    Friend _listDistinct As Boolean
    ''' <summary>
    ''' Built lazily by the first cell GetFormattedValue call and reset to Nothing by evClear, so
    ''' the next formatting rebuilds it from the list.
    ''' </summary>
    Friend _listDataView As DataView

    Public Sub New(ByVal list As iSourceControlList, ByVal valueInList As Boolean, ByVal colValueName As String, ByVal filterAutoComplete As ns.iFilter, ByVal filterUnformat As ns.iFilter, ByVal colSortName As String, ByVal distinct As Boolean)
        ' Every column starts with a ndComboCell2 template, and the CellTemplate setter enforces
        ' that cell type afterwards.
        MyBase.New(New ndComboCell2())
        Me.ndSetList(list, valueInList, colValueName, filterAutoComplete, filterUnformat, colSortName, distinct)
    End Sub
    Private Sub ndSetList(ByVal list As iSourceControlList, ByVal valueInList As Boolean, ByVal colValueName As String, ByVal filterAutoComplete As ns.iFilter, ByVal filterUnformat As ns.iFilter, ByVal colSortName As String, ByVal distinct As Boolean)
        Me._list = list
        Me._listFilterAutoComplete = filterAutoComplete
        Me._listFilterUnformat = filterUnformat
        Me._listColValueName = colValueName
        Me._listColSortName = colSortName
        Me._listDistinct = distinct
        Me._valueInList = valueInList
    End Sub
    Public Function getListInfo() As clsListInfo
        ' Copies the list settings into a new clsListInfo; the cached DataView is not included.
        Dim ret As New clsListInfo
        ret.list = Me._list
        ret.valueInList = Me._valueInList
        ret.listFilterAutoComplete = Me._listFilterAutoComplete
        ret.listFilterUnformat = Me._listFilterUnformat
        ret.listColValueName = Me._listColValueName
        ret.listColSortName = Me._listColSortName
        ret.listDistinct = Me._listDistinct
        Return ret
    End Function
    Public Class clsListInfo
        Public list As iSourceControlList
        Public valueInList As Boolean
        Public listFilterAutoComplete As ns.iFilter
        Public listFilterUnformat As ns.iFilter
        Public listColValueName As String
        Public listColSortName As String
        Public listDistinct As Boolean
    End Class

    Public Overrides Property CellTemplate() As System.Windows.Forms.DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set(ByVal value As System.Windows.Forms.DataGridViewCell)
            ' Nothing is accepted; any other cell must be a ndComboCell2 or derive from it.
            If value IsNot Nothing AndAlso Not GetType(ndComboCell2).IsAssignableFrom(value.[GetType]()) Then Throw New InvalidCastException("Must be a ndComboCell")
            MyBase.CellTemplate = value
        End Set
    End Property
    Private Sub _list_evClear() Handles _list.evClear
        Me._listDataView = Nothing
    End Sub

End Class

Public Class ndComboCell2
    Inherits DataGridViewTextBoxCell

    Public Sub New()
        MyBase.New()
    End Sub
    Public Overrides ReadOnly Property EditType() As Type
        Get
            Return GetType(ndComboEditingControl2)
        End Get
    End Property
    Public Overrides Function ParseFormattedValue(ByVal formattedValue As Object, ByVal cellStyle As System.Windows.Forms.DataGridViewCellStyle, ByVal formattedValueTypeConverter As System.ComponentModel.TypeConverter, ByVal valueTypeConverter As System.ComponentModel.TypeConverter) As Object
        ' Both casts assume the cell sits in a ndComboColumn and the current editing control is a
        ' ndComboEditingControl2.
        Dim col As ndComboColumn = CType(Me.DataGridView.Columns(Me.ColumnIndex), ndComboColumn)
        Dim textBox As ndComboEditingControl2 = CType(Me.DataGridView.EditingControl, ndComboEditingControl2)
        Dim filter As iFilter = Nothing
        ' A filter held by the editing control takes precedence over the column's unformat filter.
        If IsNothing(textBox._filter) Then filter = col._listFilterUnformat Else filter = textBox._filter
        Dim value As Object = col._list.fnUnFormat(formattedValue, col._valueInList, filter, col._listColValueName)
        ' When fnUnFormat returns Nothing, the cell stores DBNull.
        If Not IsNothing(value) Then
            Return value
        Else
            Return DBNull.Value
        End If
    End Function
    Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As System.Windows.Forms.DataGridViewCellStyle)
        ' Mono's base puts a text box of its own in the grid in place of this cell's editing control
        ' (disposing it); there the grid itself gives the control its value and style.
        If Type.GetType("Mono.Runtime") Is Nothing Then MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
        Dim col As ndComboColumn = CType(Me.DataGridView.Columns(Me.ColumnIndex), ndComboColumn)
        Dim editingControl As ndComboEditingControl2 = CType(Me.DataGridView.EditingControl, ndComboEditingControl2)
        ' The cached DataView is passed as it is and is Nothing when no cell of the column has
        ' been formatted since the list was cleared.
        editingControl.fnInitialize(CStr(initialFormattedValue), col._list, col._listColValueName, col._listDataView, col._valueInList, col._listColSortName, col._listDistinct)
    End Sub
    Protected Overrides Sub OnMouseClick(ByVal e As DataGridViewCellMouseEventArgs)
        Dim drop As Boolean
        ' Checked before the base click handling, while IsInEditMode still shows the state before
        ' this click. A click in the right 20 pixels of a cell not yet being edited asks for the
        ' drop-down.
        If Not Me.IsInEditMode And e.X > (Me.DataGridView.Columns(Me.ColumnIndex).Width - 20) Then
            drop = True
        End If
        MyBase.OnMouseClick(e)
        If Not Me.IsInEditMode Then Me.DataGridView.BeginEdit(True)
        ' F4 is queued after BeginEdit, so it reaches the editing control the edit has just
        ' started.
        If drop Then System.Windows.Forms.SendKeys.Send("{F4}")
    End Sub
    Public Overrides Sub DetachEditingControl()
        MyBase.DetachEditingControl()
    End Sub

    Protected Overrides Function GetFormattedValue(ByVal value As Object, ByVal rowIndex As Integer, ByRef cellStyle As System.Windows.Forms.DataGridViewCellStyle, ByVal valueTypeConverter As System.ComponentModel.TypeConverter, ByVal formattedValueTypeConverter As System.ComponentModel.TypeConverter, ByVal context As System.Windows.Forms.DataGridViewDataErrorContexts) As Object
        Dim col As ndComboColumn = CType(Me.DataGridView.Columns(Me.ColumnIndex), ndComboColumn)
        If IsNothing(col._listDataView) Then
            ' Built once per column and shared by every cell of the column until evClear.
            col._listDataView = col._list.getDataview(col._listFilterAutoComplete, col._listColValueName, col._listColSortName, col._listDistinct)
        End If
        ' DBNull and Nothing reach the base unchanged; any other value is replaced with fnFormat's
        ' display form for the column's value name.
        If Not IsDBNull(value) AndAlso Not IsNothing(value) Then value = col._list.fnFormat(value, col._listColValueName)
        Return MyBase.GetFormattedValue(value, rowIndex, cellStyle, valueTypeConverter, formattedValueTypeConverter, context)
    End Function
End Class
