Imports ns

<System.ComponentModel.ToolboxItem(False)> _
Public Class ndComboEditingControl2
    Inherits System.Windows.Forms.ComboBox
    Implements System.Windows.Forms.IDataGridViewEditingControl

    Private _dataGridViewControl As System.Windows.Forms.DataGridView
    Private _rowIndexNum As Integer
    Private _valoreIniziale As String
    Private _valueIsChanged As Boolean
    Private _editingPreparing As Boolean
    Private _listDataView As System.Data.DataView
    Friend _filter As iFilter
    Private _list As iSourceControlList
    Private _listColValueName As String
    Private _listColSortName As String
    Private _listDistinct As Boolean

    Public Sub New()
        MyBase.New()
        AutoCompleteSource = AutoCompleteSource.ListItems
        DropDownStyle = ComboBoxStyle.DropDown
        ' Under Mono its own, so binding the list does not make the form's: Mono's grid ends the edit (and
        ' disposes this control) when the form's binding context appears.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then BindingContext = New BindingContext
    End Sub

    ''' <summary>
    ''' Must run before PrepareEditingControlForEdit, which binds _listDataView and restores
    ''' _valoreIniziale. It also resets the changed flag and filter for each new edit.
    ''' </summary>
    Friend Sub fnInitialize(ByVal valoreIniziale As String, _
                            ByVal list As iSourceControlList, _
                            ByVal listColValueName As String, _
                            ByVal listDataView As System.Data.DataView, _
                            ByVal valueInList As Boolean, _
                            ByVal listColSortName As String, _
                            ByVal listDistinct As Boolean)

        _valoreIniziale = valoreIniziale

        _valueIsChanged = False

        _filter = Nothing

        _list = list
        _listColValueName = listColValueName
        _listDataView = listDataView
        _listColSortName = listColSortName
        _listDistinct = listDistinct

        SelectedIndex = -1
        SelectedIndex = -1
        ' SuggestAppend writes the completion into the text when the value must come from the
        ' list. Suggest only shows matches, so free text is not overwritten.
        If valueInList Then
            AutoCompleteMode = AutoCompleteMode.SuggestAppend
        Else
            AutoCompleteMode = AutoCompleteMode.Suggest
        End If

    End Sub

    ''' <summary>
    ''' Replaces the bound view. It takes effect the next time PrepareEditingControlForEdit
    ''' binds the list.
    ''' </summary>
    Public Sub setListFilter(ByVal filter As iFilter)
        _filter = filter
        _listDataView = _list.getDataview(filter, _listColValueName, _listColSortName, _listDistinct)
    End Sub

#Region "Interfaccia del controllo"

    'Riceve lo stile della cella per personalizzare il controllo di modifica.
    Public Sub ApplyCellStyleToEditingControl(ByVal dataGridViewCellStyle As System.Windows.Forms.DataGridViewCellStyle) _
    Implements System.Windows.Forms.IDataGridViewEditingControl.ApplyCellStyleToEditingControl

        Me.Font = dataGridViewCellStyle.Font
        Me.ForeColor = dataGridViewCellStyle.ForeColor
        Me.BackColor = dataGridViewCellStyle.BackColor
    End Sub

    ' Implementa l'interfaccia IDataGridViewEditingControl.
    Public Property EditingControlDataGridView() As System.Windows.Forms.DataGridView _
    Implements System.Windows.Forms.IDataGridViewEditingControl.EditingControlDataGridView

        Get
            Return _dataGridViewControl
        End Get

        Set(ByVal value As System.Windows.Forms.DataGridView)
            _dataGridViewControl = value
        End Set
    End Property

    ' Implementa l'interfaccia IDataGridViewEditingControl.
    Public Property EditingControlFormattedValue() As Object _
    Implements System.Windows.Forms.IDataGridViewEditingControl.EditingControlFormattedValue

        Get
            Return Me.Text
        End Get

        Set(ByVal value As Object)
            Me.Text = CStr(value)
        End Set
    End Property

    ' Implementa l'interfaccia IDataGridViewEditingControl.
    Public Property EditingControlRowIndex() As Integer _
    Implements System.Windows.Forms.IDataGridViewEditingControl.EditingControlRowIndex

        Get
            Return _rowIndexNum
        End Get

        Set(ByVal value As Integer)
            _rowIndexNum = value
        End Set
    End Property

    ' Implementa l'interfaccia IDataGridViewEditingControl.
    Public Property EditingControlValueChanged() As Boolean _
    Implements System.Windows.Forms.IDataGridViewEditingControl.EditingControlValueChanged

        Get
            Return _valueIsChanged
        End Get

        Set(ByVal value As Boolean)
            _valueIsChanged = value
        End Set
    End Property

    ' Implementa l'interfaccia IDataGridViewEditingControl.
    Public Function EditingControlWantsInputKey( _
            ByVal key As System.Windows.Forms.Keys, _
            ByVal dataGridViewWantsInputKey As Boolean) As Boolean _
    Implements System.Windows.Forms.IDataGridViewEditingControl.EditingControlWantsInputKey
        ' Specifica i tasti che si desidera elaborare il controllo piuttosto che il partecipante alla griglia.
        Select Case key And System.Windows.Forms.Keys.KeyCode

            Case System.Windows.Forms.Keys.Escape
                Return False

            Case System.Windows.Forms.Keys.Left

                If Me.SelectionStart = 0 And Me.SelectionLength = 0 Then Return False

            Case System.Windows.Forms.Keys.Right

                If Me.SelectionStart = Me.Text.Length() And Me.SelectionLength = 0 Then Return False

        End Select

        Return True

    End Function

    ' Implementa l'interfaccia IDataGridViewEditingControl.
    Public ReadOnly Property EditingPanelCursor() As Cursor _
    Implements System.Windows.Forms.IDataGridViewEditingControl.EditingPanelCursor

        Get
            Return MyBase.Cursor
        End Get

    End Property

    ' Implementa l'interfaccia IDataGridViewEditingControl.
    Public Function GetEditingControlFormattedValue( _
            ByVal context As System.Windows.Forms.DataGridViewDataErrorContexts) _
                As Object _
    Implements System.Windows.Forms.IDataGridViewEditingControl.GetEditingControlFormattedValue

        Return Me.Text

    End Function

    ' Implementa l'interfaccia IDataGridViewEditingControl.
    Public Sub PrepareEditingControlForEdit(ByVal selectAll As Boolean) _
    Implements System.Windows.Forms.IDataGridViewEditingControl.PrepareEditingControlForEdit

        ' While this flag is set, TextChanged and SelectedIndexChanged do not mark the cell
        ' dirty during rebinding and the programmatic text reset.
        _editingPreparing = True

        Me.SuspendLayout()

        ' Unbinding first lets the member names change before the new view is attached.
        Me.DataSource = Nothing

        Me.DisplayMember = _listColValueName
        Me.ValueMember = _listColValueName

        Me.DataSource = _listDataView

        ' Binding can select the first row and replace the text. Clearing the selection lets
        ' the cell's own initial value be shown.
        Me.SelectedIndex = -1

        Me.Text = _valoreIniziale
        Me.SelectionStart = 0
        ' 9999 is longer than the text, so the whole text is selected and typing replaces it.
        Me.SelectionLength = 9999

        Me.ResumeLayout()
        ' Mono's grid leaves the focus to the editing control, as its own text box takes it here.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then Me.Focus()

        _editingPreparing = False

    End Sub

    ' Implementa l'interfaccia IDataGridViewEditingControl.
    Public ReadOnly Property RepositionEditingControlOnValueChange() As Boolean _
    Implements System.Windows.Forms.IDataGridViewEditingControl.RepositionEditingControlOnValueChange

        Get
            Return False
        End Get

    End Property

#End Region

    Protected Overrides Sub OnTextChanged(e As System.EventArgs)
        MyBase.OnTextChanged(e)

        ' Only text that differs from the initial value marks the cell dirty. Returning to the
        ' initial text does not clear the flag.
        If _editingPreparing Or IsNothing(_listDataView) Then Return

        If Me.Text <> _valoreIniziale Then
            _valueIsChanged = True
            Me.EditingControlDataGridView.NotifyCurrentCellDirty(True)
        End If

    End Sub

    ''' <summary>
    ''' Under Mono the autocomplete list of the combo's inner text box stays on screen when the
    ''' cell's edit ends, and a click on it then ends the program; it is closed here (the inner
    ''' text box is gone by LostFocus).
    ''' </summary>
    Protected Overrides Sub OnLeave(e As System.EventArgs)
        MyBase.OnLeave(e)
        If Type.GetType("Mono.Runtime") Is Nothing Then Return
        Dim testo = GetType(ComboBox).GetField("textbox_ctrl", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Me)
        If testo IsNot Nothing Then GetType(TextBox).GetMethod("HideAutoCompleteList", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(testo, Nothing)
    End Sub

    Private Sub ndComboEditingControl_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Typing closes the drop-down list. Suggestions while typing come from AutoComplete.
        MyBase.DroppedDown = False
    End Sub

    Private Sub ndComboEditingControl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SelectedIndexChanged
        If _editingPreparing Or IsNothing(_listDataView) Then Return
        ' Fare notificare alla griglia dello stato modificato ogni cambiamento
        ' del testo generi una risposta nella griglia invece che attende fino alla
        ' perdita di focus. 
        If Me.Text <> _valoreIniziale Then
            _valueIsChanged = True
            Me.EditingControlDataGridView.NotifyCurrentCellDirty(True)
        End If
        ' Runs the same comparison with the initial text for a selection made from the list.
        OnTextChanged(e)
    End Sub

    Private Sub ndComboEditingControl_TextUpdate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.TextUpdate
        ' Fare notificare alla griglia dello stato modificato ogni cambiamento
        ' del testo generi una risposta nella griglia invece che attende fino alla
        ' perdita di focus. 
        _valueIsChanged = True
        ' TextUpdate is raised for user typing, not for programmatic Text changes, so no
        ' _editingPreparing check is needed here.
        Me.EditingControlDataGridView.NotifyCurrentCellDirty(True)
    End Sub

End Class
