' Defines a grid text column and its cell. The cell can format stored values through a list
' source, offer autocomplete from that list, and show a browse icon in the rightmost 20 pixels.
' The column holds the list, its filters and a lazily built autocomplete collection that all its
' cells share. GetFormattedValue builds and caches that collection, InitializeEditingControl hands
' it to the editing control, and fnSetList or the list's evClear event discard it so the next
' formatting rebuilds it. ParseFormattedValue turns edited text back into a stored value through
' the same list. Left clicks in the icon zone go to the owning ndGrigliaMolti grid when the icon
' is allowed.
Imports ns

Public Class ndTextColumn
    Inherits ndColumn
    Implements iNdColumn

    Public ndIcoSfoglia As Boolean
    Public ndDigitazioneConsentita As Boolean

    ''' <summary>
    ''' Declared WithEvents so the list's evClear event can discard the cached autocomplete
    ''' collection.
    ''' </summary>
    Friend WithEvents _list As iSourceControlList
    ''' <summary>
    ''' Passed to the list's fnUnFormat when parsing and to the editing control's fnInitialize.
    ''' </summary>
    Friend _valueInList As Boolean
    ''' <summary>
    ''' Filter for the values offered as autocomplete; read only when GetFormattedValue builds the
    ''' cache.
    ''' </summary>
    Friend _listFilterAutoComplete As iFilter
    ''' <summary>
    ''' Fallback filter for parsing edited text; a filter held by the editing control takes
    ''' precedence when set.
    ''' </summary>
    Friend _listFilterUnformat As iFilter
    Friend _listColValueName As String
    ''' <summary>
    ''' Cache shared by every cell of the column; Nothing means not built yet or discarded, and the
    ''' next GetFormattedValue rebuilds it.
    ''' </summary>
    Friend _listAutoComplete As System.Windows.Forms.AutoCompleteStringCollection

    Public Sub New(ByVal icoSfoglia As Boolean, _
                   ByVal digitazioneConsentita As Boolean, _
                   ByVal list As iSourceControlList, _
                   ByVal valueInList As Boolean, _
                   ByVal listColValueName As String, _
                   ByVal filterAutoComplete As iFilter, _
                   ByVal filterUnformat As iFilter)
        MyBase.New(New ndTextCell)
        ndIcoSfoglia = icoSfoglia
        ndDigitazioneConsentita = digitazioneConsentita
        _list = list
        _listFilterAutoComplete = filterAutoComplete
        _listFilterUnformat = filterUnformat
        _listColValueName = listColValueName
        _valueInList = valueInList
    End Sub

    ''' <summary>
    ''' Clearing the cache here makes the next formatted value rebuild autocomplete from the new
    ''' list and filter.
    ''' </summary>
    Public Sub fnSetList(ByVal list As iSourceControlList, _
                         ByVal valueInList As Boolean, _
                         ByVal listColValueName As String, _
                         ByVal filterAutoComplete As iFilter, _
                         ByVal filterUnformat As iFilter)
        _list = list
        _listFilterAutoComplete = filterAutoComplete
        _listFilterUnformat = filterUnformat
        _listColValueName = listColValueName
        _valueInList = valueInList
        _listAutoComplete = Nothing
    End Sub

    Public Overrides Property CellTemplate() As DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set(ByVal value As DataGridViewCell)
            ' Nothing is accepted; any other template must be an ndTextCell or derived from it, or
            ' an InvalidCastException is thrown.
            If (value IsNot Nothing) AndAlso _
               Not GetType(ndTextCell).IsAssignableFrom(value.GetType()) Then
                Throw New InvalidCastException("Must be a ndTextCell")
            End If
            MyBase.CellTemplate = value

        End Set
    End Property

    'Restituisce l'oggetto Cursor in base ai parametri ricevuti in ingresso
    Public Sub setCursor(ByVal par As iNdColumn.clsSetCursorPar) Implements iNdColumn.setCursor

        ' The icon zone is the rightmost 20 pixels: with Width 120, a mouseXInColumn of 100 or
        ' more gets the hand cursor. When typing is not allowed the cell becomes non-editable
        ' either way; only the message differs, pointing to the icon when the column has one and
        ' the mouse is left of its zone.
        If par.isEditable Then
            If ndIcoSfoglia AndAlso par.mouseXInColumn >= Me.Width - 20 Then
                par.newCursor = Cursors.Hand
            End If
            If Not ndDigitazioneConsentita Then
                If ndIcoSfoglia AndAlso par.mouseXInColumn < Me.Width - 20 Then
                    par.isEditable = False
                    par.msg = "Per modificare il campo premere l'icona sulla destra"
                Else
                    par.isEditable = False
                    par.msg = "Campo non modificabile scrivendo nella cella"
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The list's data was cleared, so the cached autocomplete values are dropped and rebuilt on
    ''' the next formatting.
    ''' </summary>
    Private Sub _list_evClear() Handles _list.evClear
        _listAutoComplete = Nothing
    End Sub

    ReadOnly Property ndList As iSourceControlList
        Get
            Return _list
        End Get

    End Property

    ReadOnly Property ndListColValueName As String
        Get
            Return _listColValueName
        End Get

    End Property

    ReadOnly Property ndListFilterAutoComplete As iFilter
        Get
            Return _listFilterAutoComplete
        End Get

    End Property

    ReadOnly Property ndListFilterUnformat As iFilter
        Get
            Return _listFilterUnformat
        End Get

    End Property

End Class

Public Class ndTextCell
    Inherits DataGridViewTextBoxCell

    Public Overrides ReadOnly Property EditType() As Type
        Get
            ' Without typing no editing control type is given, so the grid opens no text editor on
            ' this cell.
            If CType(DataGridView.Columns(ColumnIndex), ndTextColumn).ndDigitazioneConsentita Then
                Return GetType(ndTextEditingControl)
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public Overrides Function ParseFormattedValue(ByVal formattedValue As Object, ByVal cellStyle As DataGridViewCellStyle, ByVal formattedValueTypeConverter As System.ComponentModel.TypeConverter, ByVal valueTypeConverter As System.ComponentModel.TypeConverter) As Object
        ' Precondition: the grid's editing control is an ndTextEditingControl, which EditType
        ' supplies only when typing is allowed.
        Dim editControl As ndTextEditingControl = CType(Me.DataGridView.EditingControl, ndTextEditingControl)
        Dim column As ndTextColumn = CType(DataGridView.Columns(ColumnIndex), ndTextColumn)
        ' Mono's grid commits the editor's text though the user left it as it was, and that text is the
        ' formatted value (12,5 shown as "13"): there the cell keeps its value, as .NET commits a changed cell only.
        If Type.GetType("Mono.Runtime") IsNot Nothing AndAlso Not editControl.EditingControlValueChanged Then Return Me.Value
        If Not IsNothing(column._list) Then
            Dim listFilterUnformat As iFilter = Nothing
            ' The editing control's own filter, when set, wins over the column's unformat filter.
            If IsNothing(editControl._filter) Then
                listFilterUnformat = column._listFilterUnformat
            Else
                listFilterUnformat = editControl._filter
            End If
            Dim v As Object = column._list.fnUnFormat(formattedValue, column._valueInList, listFilterUnformat, column._listColValueName)
            ' Text that fnUnFormat cannot map returns Nothing and is stored as DBNull.Value; with
            ' no list the text is stored as typed.
            If Not IsNothing(v) Then
                Return v
            Else
                Return DBNull.Value
            End If
        Else
            Return formattedValue
        End If
    End Function

    Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
        ' Mono's base puts a text box of its own in the grid in place of this cell's editing control
        ' (disposing it); there the grid itself gives the control its style, and its value is given here
        ' (the grid sets the control's grid, which its text change needs, only after this).
        If Type.GetType("Mono.Runtime") Is Nothing Then MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
        Dim column As ndTextColumn = CType(Me.DataGridView.Columns(ColumnIndex), ndTextColumn)
        Dim editControl As ndTextEditingControl = CType(Me.DataGridView.EditingControl, ndTextEditingControl)
        editControl.EditingControlDataGridView = Me.DataGridView
        editControl.Text = CStr(initialFormattedValue)
        ' The column's autocomplete cache is passed as it stands, which may be Nothing after
        ' fnSetList or evClear.
        editControl.fnInitialize(column._list, column._listColValueName, column._listAutoComplete, column._valueInList)
    End Sub

    Protected Overrides Sub OnMouseClick(ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
        ' Same 20-pixel zone as setCursor: for a 100-pixel column, e.X beyond 80. The icon click
        ' is raised only outside full-row selection and edit mode and when allowIcoSfoglia agrees.
        ' That check only passes on an ndGrigliaMolti, so the cast is reached only for that grid
        ' type; otherwise the base handler gets the click.
        If e.Button = Windows.Forms.MouseButtons.Left _
        AndAlso (e.X > Me.DataGridView.Columns(e.ColumnIndex).Width - 20) _
        Then
            'Click su icona sfoglio
            If Me.DataGridView.SelectionMode <> DataGridViewSelectionMode.FullRowSelect _
            AndAlso Not Me.IsInEditMode _
            AndAlso allowIcoSfoglia(e.RowIndex) _
            Then
                CType(Me.DataGridView, ndGrigliaMolti).fnRaiseEventCellIcoSfogliaClick(e.ColumnIndex, e.RowIndex)
            Else
                MyBase.OnMouseClick(e)
            End If
        Else
            'Click non su icona sfoglio
            MyBase.OnMouseClick(e)
        End If
    End Sub

    ''' <summary>
    ''' Decides whether the icon is shown and clickable. Negative row indexes, a read-only grid or
    ''' cell, a column without the icon, and grids other than ndGrigliaMolti all answer False; the
    ''' rest defer to the grid's isEditable.
    ''' </summary>
    Private Function allowIcoSfoglia(ByVal rowIndex As Integer) As Boolean
        If rowIndex < 0 Then Return False
        If Me.DataGridView.ReadOnly OrElse (Me.GetInheritedState(rowIndex) And DataGridViewElementStates.ReadOnly) <> 0 Then Return False
        Dim column As ndTextColumn = CType(Me.DataGridView.Columns(Me.ColumnIndex), ndTextColumn)
        If Not column.ndIcoSfoglia Then Return False
        If TypeOf column.DataGridView Is ndGrigliaMolti Then
            Dim dgv As ndGrigliaMolti = CType(column.DataGridView, ndGrigliaMolti)
            ' The new row is queried as row -1.
            If rowIndex = dgv.NewRowIndex Then
                Return dgv.isEditable(-1, _
                                 column.Name, _
                                 "")
            Else
                Return dgv.isEditable(rowIndex, _
                                 column.Name, _
                                 "")
            End If
        Else
            Return False
        End If
    End Function

    Public Overrides Sub DetachEditingControl()
        MyBase.DetachEditingControl()
    End Sub

    Protected Overrides Function GetFormattedValue(ByVal value As Object, ByVal rowIndex As Integer, ByRef cellStyle As System.Windows.Forms.DataGridViewCellStyle, ByVal valueTypeConverter As System.ComponentModel.TypeConverter, ByVal formattedValueTypeConverter As System.ComponentModel.TypeConverter, ByVal context As System.Windows.Forms.DataGridViewDataErrorContexts) As Object

        Dim iColumn As ndTextColumn = CType(Me.DataGridView.Columns(Me.ColumnIndex), ndTextColumn)

        ' Only columns with a list reformat values; without one the base formatting receives the
        ' raw value.
        If Not IsNothing(iColumn._list) Then
            If IsNothing(iColumn._listAutoComplete) Then
                ' Built once from the list's hash set under the autocomplete filter and reused by
                ' all cells until cleared.
                iColumn._listAutoComplete = _IEnumerable.ndToAutoCompleteStringCollection(iColumn._list.getHashSet(iColumn._listFilterAutoComplete, _
                                                                                                                  iColumn._listColValueName))
            End If

            ' DBNull and Nothing skip fnFormat and reach the base formatting unchanged.
            If Not IsDBNull(value) AndAlso Not IsNothing(value) Then
                value = iColumn._list.fnFormat(value, iColumn._listColValueName)
            End If
        End If

        Return MyBase.GetFormattedValue(value, rowIndex, cellStyle, valueTypeConverter, formattedValueTypeConverter, context)

    End Function

    Protected Overrides Sub Paint(ByVal graphics As System.Drawing.Graphics, ByVal clipBounds As System.Drawing.Rectangle, ByVal cellBounds As System.Drawing.Rectangle, ByVal rowIndex As Integer, ByVal cellState As System.Windows.Forms.DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, ByVal errorText As String, ByVal cellStyle As System.Windows.Forms.DataGridViewCellStyle, ByVal advancedBorderStyle As System.Windows.Forms.DataGridViewAdvancedBorderStyle, ByVal paintParts As System.Windows.Forms.DataGridViewPaintParts)
        ' Base painting comes first so the icon is drawn over the cell content.
        MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, cellState, _
              value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts)
        If allowIcoSfoglia(rowIndex) Then
            Dim dgv As DataGridView = DataGridView
            ' Cursor.Position is in screen coordinates, hence PointToClient before the hit test.
            Dim pos As Point = Me.DataGridView.PointToClient(Cursor.Position)
            Dim hti As DataGridView.HitTestInfo = dgv.HitTest(pos.X, pos.Y)
            Dim isCurrentCell As Boolean = dgv.CurrentCellAddress.X = ColumnIndex And dgv.CurrentCellAddress.Y = rowIndex
            Dim isToBeShown As Boolean = hti.ColumnIndex = ColumnIndex And hti.RowIndex = rowIndex
            ' The icon shows on the current cell and on the cell under the mouse.
            If isCurrentCell Or isToBeShown Then
                Dim ico As Icon = getIco("sfoglia2")
                Dim r As Rectangle
                ' Right-aligned 2 pixels from the edge and centred vertically: a cell at X 0,
                ' width 100, height 22 with a 16x16 icon gives X 82 and a Y offset of 3.
                If cellBounds.Height >= ico.Height Then
                    r = New Rectangle(cellBounds.X + cellBounds.Width - ico.Width - 2, _
                                      cellBounds.Y + (cellBounds.Height - ico.Height) \ 2, _
                                      ico.Width, _
                                      ico.Height)
                Else
                End If
                graphics.DrawIcon(ico, r)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Repainting on mouse enter and leave and on focus enter lets Paint add or remove the icon as
    ''' hover and the current cell change.
    ''' </summary>
    Protected Overrides Sub OnMouseEnter(ByVal rowIndex As Integer)
        MyBase.OnMouseEnter(rowIndex)
        DataGridView.InvalidateCell(Me)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal rowIndex As Integer)
        MyBase.OnMouseLeave(rowIndex)
        DataGridView.InvalidateCell(Me)
    End Sub

    Protected Overrides Sub OnEnter(rowIndex As Integer, throughMouseClick As Boolean)
        MyBase.OnEnter(rowIndex, throughMouseClick)
        DataGridView.InvalidateCell(Me)
    End Sub

    Protected Overrides Sub OnLeave(rowIndex As Integer, throughMouseClick As Boolean)
        MyBase.OnLeave(rowIndex, throughMouseClick)
        ' Under Mono the cell left may be one the filter row has replaced, with a stale column index.
        If ColumnIndex < DataGridView.ColumnCount Then DataGridView.InvalidateCell(Me)
    End Sub
End Class
