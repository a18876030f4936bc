Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports System.Drawing.Drawing2D
Imports ndBaseLibrary.nsEnumerazioni
Imports ndCore.nsCoreGeneral
Imports ns
Imports ns._string
Imports ns._object
Imports ns._IEnumerable

''' <summary>
''' TextBox used as a DataGridView cell editor with autocomplete from a custom list. It is hidden
''' from the toolbox.
''' </summary>
<ToolboxItem(False)> _
Public Class ndTextEditingControl
    Inherits TextBox
    Implements IDataGridViewEditingControl


    Sub New()
        MyBase.New()
        ' These are only defaults; fnInitialize picks the mode for each cell.
        AutoCompleteMode = AutoCompleteMode.SuggestAppend
        AutoCompleteSource = AutoCompleteSource.CustomSource
    End Sub

    'implement your own inititalizer that initializes the values of the control
    'to those of the cell value. It should also set the value of _valueIsChanged
    'to False. This will be directly called by your cell.
    Friend Sub fnInitialize(ByVal list As iSourceControlList, _
                            ByVal listColValueName As String, _
                            ByVal listAutoComplete As AutoCompleteStringCollection, _
                            ByVal valueInList As Boolean)
        ' Reset on each edit so the flag and filter from a previous cell don't carry over.
        _valueIsChanged = False
        _filter = Nothing

        _list = list
        _listColValueName = listColValueName
        _listAutoComplete = listAutoComplete

        ' With valueInList, SuggestAppend completes the typed text inline. Otherwise Suggest only
        ' shows the dropdown and leaves free text untouched.
        If valueInList Then
            AutoCompleteMode = AutoCompleteMode.SuggestAppend
        Else
            AutoCompleteMode = AutoCompleteMode.Suggest
        End If

    End Sub
    Friend _filter As iFilter

    Private _list As iSourceControlList
    Private _listColValueName As String

    ''' <summary>
    ''' Needs fnInitialize first, since _list and _listColValueName are set there.
    ''' </summary>
    Public Sub setListFilter(filter As iFilter)
        _filter = filter
        ' Only stored here. AutoCompleteCustomSource is assigned from it in
        ' PrepareEditingControlForEdit, so the new suggestions apply from the next edit.
        _listAutoComplete = _list.getHashSet(filter, _listColValueName).ndToAutoCompleteStringCollection


    End Sub


    Private _listAutoComplete As AutoCompleteStringCollection

    'called when the editing control is created.
    'You get free Colors and Fonts!
    Public Sub ApplyCellStyleToEditingControl( _
        ByVal dataGridViewCellStyle As DataGridViewCellStyle _
        ) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
        Me.Font = dataGridViewCellStyle.Font
        Me.ForeColor = dataGridViewCellStyle.ForeColor
        Me.BackColor = dataGridViewCellStyle.BackColor
    End Sub
    'implement as getters and setters. All these parameters are 
    '_valueIsChanged is used in the batman dance that follows. 
    'I'll get to that in a minute.
    Private _dataGridViewControl As DataGridView

    Property EditingControlDataGridView() As DataGridView _
        Implements IDataGridViewEditingControl.EditingControlDataGridView
        Get
            Return _dataGridViewControl
        End Get
        Set(ByVal value As DataGridView)
            _dataGridViewControl = Value
        End Set
    End Property

    Property EditingControlFormattedValue() As Object _
        Implements IDataGridViewEditingControl.EditingControlFormattedValue
        Get
            Return Text
        End Get
        Set(ByVal value As Object)
            ' CStr of Nothing is Nothing, which the TextBox shows as an empty string.
            Text = CStr(value)
        End Set
    End Property


    Private _rowIndexNum As Integer

    Property EditingControlRowIndex() As Integer _
       Implements IDataGridViewEditingControl.EditingControlRowIndex
        Get
            Return _rowIndexNum
        End Get
        Set(ByVal value As Integer)
            _rowIndexNum = Value
        End Set
    End Property

    Private _valueIsChanged As Boolean
    Property EditingControlValueChanged() As Boolean _
        Implements IDataGridViewEditingControl.EditingControlValueChanged
        Get
            Return _valueIsChanged
        End Get
        Set(ByVal value As Boolean)
            _valueIsChanged = Value
        End Set
    End Property

    ''' <summary>
    ''' Returning False hands the key to the grid. Escape always goes to the grid, and Left or Right
    ''' leave the cell only at the text edges with nothing selected. Every other key stays in the
    ''' text box.
    ''' </summary>
    Public Function EditingControlWantsInputKey(ByVal key As Keys, ByVal dataGridViewWantsInputKey As Boolean) As Boolean _
        Implements IDataGridViewEditingControl.EditingControlWantsInputKey
        Select Case key And Keys.KeyCode
            Case Keys.Escape
                Return False
            Case Keys.Left
                If Me.SelectionStart = 0 And Me.SelectionLength = 0 Then Return False
            Case Keys.Right
                If Me.SelectionStart = Text.Length And Me.SelectionLength = 0 Then Return False
        End Select
        Return True
    End Function

    ReadOnly Property EditingPanelCursor() As Cursor _
        Implements IDataGridViewEditingControl.EditingPanelCursor
        Get
            Return MyBase.Cursor
        End Get
    End Property

    Public Function GetEditingControlFormattedValue(ByVal context As DataGridViewDataErrorContexts) As Object _
        Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
        Return Text
    End Function

    Public Overloads Sub PrepareEditingControlForEdit(ByVal selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
        'it formats the editing control to prepare for the edit. It's here that
        'you apply the _listAutoComplete list.
        Me.AutoCompleteCustomSource = _listAutoComplete
        ' Mono's grid leaves the focus to the editing control, as its own text box takes it here.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then Me.Focus()
        If selectAll Then
            ' Set the selection start to the first character 
            ' and set the selection length to the full length.
            MyBase.SelectionStart = 0
            ' The TextBox clamps the length to the text, so this selects everything.
            MyBase.SelectionLength = 9999
        Else
            'do nothing

        End If
    End Sub

    'are we repositioning the control within the cell. Just leave at False,
    ' as it makes everything look wigglessly weird...You've been warned.
    ReadOnly Property RepositionEditingControlOnValueChange() As Boolean _
       Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
        Get
            Return False
        End Get
    End Property


    ' Sets the _valueIsChanged flag when the text of the text box is changed.
    ' We need to raise the DataGridView.CellValueChanged event by ourselves
    ' here because this change was caused programmatically and the DataGridView doesn't
    ' know about it.
    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        _valueIsChanged = True
        ' Marks the cell dirty so the grid commits the text. It needs EditingControlDataGridView
        ' to be set first, or this throws.
        Me.EditingControlDataGridView.NotifyCurrentCellDirty(True)

        MyBase.OnTextChanged(e)
    End Sub


End Class
