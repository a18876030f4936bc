' Extends the Windows Forms DataGridView into a virtual-mode grid whose first two rows hold
' per-column filter inputs (a symbol row and a text row), with the remaining rows showing records
' shifted down by numRigheFiltro. A clsGriglia resolved from the Unity container in fnInitialize
' supplies cell values, filter state, formatting, sorting and saved settings. The grid subtracts
' numRigheFiltro from grid row indexes before handing record indexes to that object, and adds it
' back when the object addresses rows. The context menu is rebuilt each time it opens, and the
' hit-test taken at opening is shared by every menu item handler. fnInitialize must run before any
' member that reads p, since _p is Nothing until then.
Imports System.ComponentModel
Imports ndQueryBuilderLight
Imports ndUtility
Imports ndWindowsFormsUtility
Imports vb = Microsoft.VisualBasic
Imports Microsoft.Practices.Unity

Public Class ndGriglia
    Inherits System.Windows.Forms.DataGridView
    Implements IGriglia, iSettings

    ''' <summary>
    ''' Number of filter rows above the records, so record n sits at grid row n + 2 and grid row 5
    ''' is record 3.
    ''' </summary>
    Public Const numRigheFiltro As Integer = 2
    ''' <summary>
    ''' Grid positions of the two filter rows; both are below numRigheFiltro, which is why
    ''' record-row checks throughout test "RowIndex &gt;= numRigheFiltro".
    ''' </summary>
    Public Const numRigaFilterSymbol As Integer = 0
    Public Const numRigaFilterText As Integer = 1
    ''' <summary>
    ''' Declared as Object but holding Color values, so assigning them to BackColor properties in
    ''' addColumn and OnCellFormatting relies on an implicit conversion from Object back to Color.
    ''' </summary>
    Protected colModified As Object = Color.LightBlue
    Protected colError As Object = Color.Red
    Protected colFilter As Object = Color.LightGray

    ''' <summary>
    ''' Background of the top-left header cell, applied in OnCellPainting and switched by
    ''' setTopFilterActive; it stays at Color's default value until setTopFilterActive is first
    ''' called.
    ''' </summary>
    Protected topLeftCellColor As Color

    ''' <summary>
    ''' Object that owns the data and filter logic for this grid; assigned only in fnInitialize,
    ''' which also gives it a back reference to this grid.
    ''' </summary>
    Protected WithEvents _p As clsGriglia
    ''' <summary>
    ''' Raised at the start of setContextMenu so listeners can supply customMenu or lstCustomMenu
    ''' items, which are placed at the top of the menu.
    ''' </summary>
    Public Event evSetContextMenu(ByVal sender As Object, ByVal e As clsSetContextMenuEventArgs)
    ''' <summary>
    ''' Hit-test of the mouse position taken in cms_Opening; every menu item handler reads its
    ''' RowIndex and ColumnIndex to know which cell or column was right-clicked.
    ''' </summary>
    Private cmsOpeningInfo As DataGridView.HitTestInfo = Nothing
    ''' <summary>
    ''' When True, _setNumRows clears the rows and rebuilds them around the two saved filter rows;
    ''' when False, it only resizes and repaints.
    ''' </summary>
    Private _queryAsync As Boolean = True
    ''' <summary>
    ''' Read by setContextMenu to show or hide the Excel export item.
    ''' </summary>
    Private _inviaExcel As Boolean = True

    ''' <summary>
    ''' Only builds the designer components; the presenter is created later in fnInitialize.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub


    ''' <summary>
    ''' These Shadows properties forward unchanged to the base grid; they exist to redeclare
    ''' DefaultValue so the designer treats these values as defaults. The attribute itself does not
    ''' set the value at run time.
    ''' </summary>
    <DefaultValue(GetType(Color), "Lavender")> _
    Public Shadows Property BackgroundColor() As Color
        Get
            Return MyBase.BackgroundColor
        End Get
        Set(ByVal value As Color)
            MyBase.BackgroundColor = value
        End Set
    End Property
    <DefaultValue(GetType(DataGridViewHeaderBorderStyle), "Single")> _
        Public Shadows Property ColumnHeadersBorderStyle() As DataGridViewHeaderBorderStyle
        Get
            Return MyBase.ColumnHeadersBorderStyle
        End Get
        Set(ByVal value As DataGridViewHeaderBorderStyle)
            MyBase.ColumnHeadersBorderStyle = value
        End Set
    End Property
    <DefaultValue(GetType(DataGridViewColumnHeadersHeightSizeMode), "AutoSize")> _
    Public Shadows Property ColumnHeadersHeightSizeMode() As DataGridViewColumnHeadersHeightSizeMode
        Get
            Return MyBase.ColumnHeadersHeightSizeMode
        End Get
        Set(ByVal value As DataGridViewColumnHeadersHeightSizeMode)
            MyBase.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        End Set
    End Property
    <DefaultValue(GetType(DataGridViewHeaderBorderStyle), "Single")> _
        Public Shadows Property RowHeadersBorderStyle() As DataGridViewHeaderBorderStyle
        Get
            Return MyBase.RowHeadersBorderStyle
        End Get
        Set(ByVal value As DataGridViewHeaderBorderStyle)
            MyBase.RowHeadersBorderStyle = value
        End Set
    End Property
    <DefaultValue(GetType(DataGridViewRowHeadersWidthSizeMode), "DisableResizing")> _
        Public Shadows Property RowHeadersWidthSizeMode() As DataGridViewRowHeadersWidthSizeMode
        Get
            Return MyBase.RowHeadersWidthSizeMode
        End Get
        Set(ByVal value As DataGridViewRowHeadersWidthSizeMode)
            MyBase.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        End Set
    End Property
    <DefaultValue(False)> _
      Public Shadows Property EnableHeadersVisualStyles() As Boolean
        Get
            Return MyBase.EnableHeadersVisualStyles
        End Get
        Set(ByVal value As Boolean)
            MyBase.EnableHeadersVisualStyles = value
        End Set
    End Property
    <DefaultValue(True)> _
        Public Shadows Property AllowUserToOrderColumns() As Boolean
        Get
            Return MyBase.AllowUserToOrderColumns
        End Get
        Set(ByVal value As Boolean)
            MyBase.AllowUserToOrderColumns = value
        End Set
    End Property
    <DefaultValue(False)> _
    Public Shadows Property MultiSelect() As Boolean
        Get
            Return MyBase.MultiSelect
        End Get
        Set(ByVal value As Boolean)
            MyBase.MultiSelect = value
        End Set
    End Property
    <DefaultValue(23)> _
        Public Shadows Property RowHeadersWidth() As Integer
            Get
                Return MyBase.RowHeadersWidth
            End Get
            Set(ByVal value As Integer)
                MyBase.RowHeadersWidth = value
            End Set
        End Property
    ''' <summary>
    ''' Virtual mode is what makes the grid raise CellValueNeeded and CellValuePushed, on which
    ''' OnCellValueNeeded and OnCellValuePushed depend for every cell.
    ''' </summary>
    <DefaultValue(True)> _
        Public Shadows Property VirtualMode() As Boolean
        Get
            Return MyBase.VirtualMode
        End Get
        Set(ByVal value As Boolean)
            MyBase.VirtualMode = value
        End Set
    End Property
    <DefaultValue(False)> _
        Public Shadows Property AllowUserToAddRows() As Boolean
        Get
            Return MyBase.AllowUserToAddRows
        End Get
        Set(ByVal value As Boolean)
            MyBase.AllowUserToAddRows = value
        End Set
    End Property
    <DefaultValue(False)> _
        Public Shadows Property AllowUserToDeleteRows() As Boolean
        Get
            Return MyBase.AllowUserToDeleteRows
        End Get
        Set(ByVal value As Boolean)
            MyBase.AllowUserToDeleteRows = value
        End Set
    End Property
    <DefaultValue(False)> _
      Public Shadows Property ShowCellToolTips() As Boolean
        Get
            Return MyBase.ShowCellToolTips
        End Get
        Set(ByVal value As Boolean)
            MyBase.ShowCellToolTips = value
        End Set
    End Property
    ''' <summary>
    ''' Read by _setNumRows to choose between rebuilding the rows and only repainting them.
    ''' </summary>
    <DefaultValue(True)> _
      Public Property ndQueryAsync() As Boolean Implements IGriglia.ndQueryAsync
        Get
            Return _queryAsync
        End Get
        Set(ByVal value As Boolean)
            _queryAsync = value
        End Set
    End Property
    ''' <summary>
    ''' Hidden from the property grid and from designer serialization, so these styles are never
    ''' written into a form's designer code.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property AlternatingRowsDefaultCellStyle() As DataGridViewCellStyle
        Get
            Return MyBase.AlternatingRowsDefaultCellStyle
        End Get
        Set(ByVal value As DataGridViewCellStyle)
            MyBase.AlternatingRowsDefaultCellStyle = value
        End Set
    End Property
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
      Public Shadows Property ColumnHeadersDefaultCellStyle() As DataGridViewCellStyle
        Get
            Return MyBase.ColumnHeadersDefaultCellStyle
        End Get
        Set(ByVal value As DataGridViewCellStyle)
            MyBase.ColumnHeadersDefaultCellStyle = value
        End Set
    End Property
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)> _
        Public Shadows Property RowHeadersDefaultCellStyle() As DataGridViewCellStyle
        Get
            Return MyBase.RowHeadersDefaultCellStyle
        End Get
        Set(ByVal value As DataGridViewCellStyle)
            MyBase.RowHeadersDefaultCellStyle = value
        End Set
    End Property

    ''' <summary>
    ''' With no whole row selected, Delete or Backspace opens the current cell's editor with its
    ''' text selected, so the key then clears that text. OnCellBeginEdit still cancels this on
    ''' record rows while _readOnly is True, so in practice it affects only the filter rows.
    ''' </summary>
    Protected Overrides Function IsInputKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Select Case keyData
            Case Keys.Delete, Keys.Back
                If Me.SelectedRows.Count = 0 Then
                    Me.BeginEdit(True)
                End If
            Case Else

        End Select
        Return MyBase.IsInputKey(keyData)
    End Function


    ''' <summary>
    ''' Unity calls this after building the control. It installs the built-in menu only when the
    ''' host has not set its own. It then resolves the presenter and links it back to this grid; _p
    ''' must be assigned first because p._view goes through it.
    ''' </summary>
    <InjectionMethod()> _
    Public Overridable Sub fnInitialize()
        If vb.IsNothing(Me.ContextMenuStrip) Then
            Me.ContextMenuStrip = cms
        End If
        Me._p = ns._Modulo.ui.Resolve(Of clsGriglia)()

        p._view = Me

    End Sub

    ''' <summary>
    ''' While True, OnCellBeginEdit cancels editing on record rows; subclasses override it to allow
    ''' record editing. Filter rows stay editable either way.
    ''' </summary>
    Protected Overridable ReadOnly Property _readOnly() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Controls only whether setContextMenu shows the Excel export item.
    ''' </summary>
    <DefaultValue(True)> _
    Public Property ndInviaExcel() As Boolean
        Get
            Return _inviaExcel
        End Get
        Set(ByVal value As Boolean)
            _inviaExcel = value
        End Set
    End Property
    Public ReadOnly Property p() As clsGriglia
        Get
            Return _p
        End Get
    End Property

    ''' <summary>
    ''' Delegate type used by setNumRows_vecchio to marshal the row-count update onto the control's
    ''' thread.
    ''' </summary>
    Private Delegate Sub delSetNumRows(ByVal numRows As Integer)
    ''' <summary>
    ''' Invoke runs _setNumRows synchronously on the thread that owns the handle, so this can be
    ''' called from any thread. Before the handle exists, the call does nothing.
    ''' </summary>
    Sub setNumRows_vecchio(ByVal numRows As Integer) Implements IGriglia.setNumRows
        If Me.IsHandleCreated Then
            Me.Invoke(New delSetNumRows(AddressOf _setNumRows), numRows)
        End If

    End Sub
    ''' <summary>
    ''' numRows arrives as a record count and becomes a grid row count: 10 records give 12 rows, or
    ''' 13 when the new-row line is enabled. Clearing the rows and resetting RowCount drops the
    ''' current cell and any open editor. The scroll position, the current cell, and the caret of an
    ''' editor open on the filter-text row are therefore saved first and restored afterwards, so
    ''' typing in a filter survives the refresh.
    ''' </summary>
    Private Sub _setNumRows(ByVal numRows As Integer)
        numRows += numRigheFiltro

        If Me.AllowUserToAddRows Then
            numRows += 1
        End If
        Dim CurrentCellAddress As Point = Me.CurrentCellAddress
        Dim FirstDisplayedScrollingRowIndex As Integer = Me.FirstDisplayedScrollingRowIndex

        Dim InEditing As Boolean
        If vb.IsNothing(Me.CurrentCell) Then
            InEditing = False
        Else
            ' Only an edit on the filter-text row is preserved; an edit in any other row is lost
            ' when the rows are rebuilt.
            InEditing = (Me.CurrentCell.IsInEditMode And CurrentRow.Index = numRigaFilterText)
        End If
        Dim SelectionStart As Integer
        Dim SelectionLength As Integer
        If InEditing Then
            If TypeOf EditingControl Is DataGridViewTextBoxEditingControl Then
                Dim textBox As DataGridViewTextBoxEditingControl = EditingControl
                SelectionStart = textBox.SelectionStart
                SelectionLength = textBox.SelectionLength

            End If

        End If

        ' The same row objects are re-added after Clear, so the custom filter cells and the styles
        ' set in addColumn and the setFilter*Cell methods stay at positions 0 and 1.
        Dim rowFilterSymbol As DataGridViewRow = Me.Rows(numRigaFilterSymbol)
        Dim rowFilterText As DataGridViewRow = Me.Rows(numRigaFilterText)
        If ndQueryAsync Then
            Me.Rows.Clear()
            Me.Rows.Add(rowFilterSymbol)
            Me.Rows.Add(rowFilterText)
        End If
        ' Setting RowCount after the two filter rows are back extends the grid with empty virtual
        ' rows for the records.
        Me.RowCount = numRows
        ' The old scroll position is kept only if it still exists; with 13 rows, a previous first
        ' row of 20 is ignored and the grid keeps its own scroll position.
        If FirstDisplayedScrollingRowIndex < numRows AndAlso FirstDisplayedScrollingRowIndex > -1 Then
            Me.FirstDisplayedScrollingRowIndex = FirstDisplayedScrollingRowIndex
        End If
        ' The current cell returns to the same row and column when that row still exists;
        ' otherwise the grid is left with no current cell.
        If CurrentCellAddress.Y < RowCount AndAlso CurrentCellAddress.Y >= 0 Then
            Me.CurrentCell = Me.Rows(CurrentCellAddress.Y).Cells(CurrentCellAddress.X)
        Else
            Me.CurrentCell = Nothing
        End If
        ' In the synchronous path the rows were not rebuilt, so the whole grid is repainted to
        ' fetch the new values through OnCellValueNeeded.
        If Not ndQueryAsync Then Me.Invalidate()
        ' BeginEdit(False) reopens the editor without selecting all its text, so the saved caret
        ' position and selection can be put back exactly.
        If InEditing Then
            Me.BeginEdit(False)
            If TypeOf EditingControl Is DataGridViewTextBoxEditingControl Then
                Dim ctrl As DataGridViewTextBoxEditingControl = EditingControl
                ctrl.SelectionStart = SelectionStart
                ctrl.SelectionLength = SelectionLength
            End If
        End If

    End Sub
    ''' <summary>
    ''' rowindex is a record index, shifted past the filter rows. -1 repaints the whole grid.
    ''' </summary>
    Public Sub fnInvalidate(Optional ByVal rowindex As Integer = -1) Implements IGriglia.fnInvalidate
        If rowindex = -1 Then
            Me.Invalidate()
        Else
            ' For example, record 3 repaints grid row 5.
            Me.InvalidateRow(rowindex + numRigheFiltro)
        End If

    End Sub
    ''' <summary>
    ''' The first column added also creates the two filter rows, and later columns find them already
    ''' present. Freezing the filter-text row freezes every row above it too, so both filter rows
    ''' stay on top while the records scroll. The filter rows are set editable and grey so they
    ''' stand apart from the records.
    ''' </summary>
    Public Sub addColumn(ByVal col As System.Windows.Forms.DataGridViewColumn) Implements IGriglia.addColumn
        Me.Columns.Add(col)
        If Me.Rows.Count < numRigheFiltro Then
            Me.Rows.Add(numRigheFiltro)
            Me.Rows(numRigaFilterText).Frozen = True
            Me.Rows(numRigaFilterSymbol).ReadOnly = False
            Me.Rows(numRigaFilterText).ReadOnly = False

            Me.Rows(numRigaFilterSymbol).HeaderCell.Style.BackColor = colFilter
            Me.Rows(numRigaFilterSymbol).DefaultCellStyle.BackColor = colFilter

            Me.Rows(numRigaFilterText).HeaderCell.Style.BackColor = colFilter
            Me.Rows(numRigaFilterText).DefaultCellStyle.BackColor = colFilter
        End If
    End Sub

    ''' <summary>
    ''' Puts the presenter's combo box cell into the symbol row for that column; the value the user
    ''' picks comes back through OnCellValuePushed to p.setFilterSymbol.
    ''' </summary>
    Public Sub setFilterTypeCell(ByVal colName As String, ByVal cella As System.Windows.Forms.DataGridViewComboBoxCell) Implements IGriglia.setFilterTypeCell
        Me.Rows(numRigaFilterSymbol).Cells(colName) = cella
        ' Mono's Cells(name) setter inserts the cell before the old one instead of replacing it: the
        ' old one goes, or the row has more cells than the grid has columns and can't be re-added.
        If Me.Rows(numRigaFilterSymbol).Cells.Count > Me.Columns.Count Then Me.Rows(numRigaFilterSymbol).Cells.RemoveAt(cella.ColumnIndex + 1)
    End Sub

    ''' <summary>
    ''' The filter value cell is styled bold italic and centred before it is placed in the
    ''' filter-text row, so filter entries look different from record values.
    ''' </summary>
    Public Sub setFilterValueCell(ByVal colName As String, ByVal cella As DataGridViewCell) Implements IGriglia.setFilterValueCell
        cella.Style.Font = New Font(Me.Font, FontStyle.Italic Or FontStyle.Bold)
        cella.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

        Me.Rows(numRigaFilterText).Cells(colName) = cella
        ' (Mono: as in setFilterTypeCell)
        If Me.Rows(numRigaFilterText).Cells.Count > Me.Columns.Count Then Me.Rows(numRigaFilterText).Cells.RemoveAt(cella.ColumnIndex + 1)

    End Sub

    ''' <summary>
    ''' All sort glyphs are cleared first, so columns missing from lstOrderBy show no arrow. A
    ''' column listed twice keeps the direction of its last entry.
    ''' </summary>
    Public Sub setOrderBy(ByVal lstOrderBy As System.Collections.Generic.List(Of clsOrderBy)) Implements IGriglia.setOrderBy
        For index = 0 To Me.Columns.Count - 1
            Me.Columns(index).HeaderCell.SortGlyphDirection = SortOrder.None
        Next
        For Each ord In lstOrderBy
            If ord.crescente Then
                Me.Columns(ord.colName).HeaderCell.SortGlyphDirection = SortOrder.Ascending
            Else
                Me.Columns(ord.colName).HeaderCell.SortGlyphDirection = SortOrder.Descending
            End If
        Next


    End Sub

    ''' <summary>
    ''' Rebuilds the shared menu cms for each opening. Listeners first get the clicked record index
    ''' (grid row minus 2), and custom items inserted at the previous opening are removed before any
    ''' new ones go in. The admin-only items, the formatting and show-column submenus, the Excel
    ''' check marks, the top-rows item and the email item are then set from the arguments and the
    ''' data source.
    ''' </summary>
    Public Function setContextMenu(ByVal admin As Boolean, ByVal lstColDisable As System.Collections.Generic.Dictionary(Of String, DBNull), ByVal lstFormattazioni As System.Collections.Generic.List(Of String), ByVal expExcelType As Byte, ByVal clickInfo As DataGridView.HitTestInfo, ByVal colName As String) As System.Windows.Forms.ContextMenuStrip Implements IGriglia.setContextMenu
        ' A Static local in an instance method keeps one flag per grid, recording whether a custom
        ' block from an earlier opening is still at the top of cms.
        Static menuCustomInserito As Boolean = False
        '--informa l'utente o l'implementazione che è il momento di costruire il context menu
        Dim evArgs As New clsSetContextMenuEventArgs(clickInfo.RowIndex - numRigheFiltro, clickInfo.ColumnIndex, colName)
        onSetContextMenu(evArgs)
        If menuCustomInserito Then
            menuCustomInserito = False
            ' Removes everything above the first separator and then the separator itself; this
            ' depends on the custom block always ending with the separator inserted below.
            While Not TypeOf cms.Items(0) Is ToolStripSeparator
                cms.Items.RemoveAt(0)
            End While
            cms.Items.RemoveAt(0)
        End If
        ' customMenu, when given, goes first, followed by lstCustomMenu and a separator. With
        ' customMenu and two list items, they take positions 0 to 2 and the separator takes 3.
        If Not vb.IsNothing(evArgs.customMenu) OrElse evArgs.lstCustomMenu.Count > 0 Then
            menuCustomInserito = True
            If Not vb.IsNothing(evArgs.customMenu) Then
                evArgs.lstCustomMenu.Insert(0, evArgs.customMenu)
            End If
            For index As Integer = 0 To evArgs.lstCustomMenu.Count - 1
                cms.Items.Insert(index, evArgs.lstCustomMenu.Item(index))
            Next
            cms.Items.Insert(evArgs.lstCustomMenu.Count, New ToolStripSeparator)
        End If
        ' Disabling columns, aligning, formatting and editing headers are offered only to admins.
        btnDisabilitaCol.Visible = admin
        btnAllineaCol.Visible = admin
        btnFormattaCol.Visible = admin
        btnModificaIntestazioni.Visible = admin

        If admin Then
            '--inizializza costruzione conttext menu formattazione
            For formatIndex = 0 To btnFormattaCol.DropDownItems.Count - 1
                Dim formatta As ToolStripItem = btnFormattaCol.DropDownItems(formatIndex)
                RemoveHandler formatta.Click, AddressOf btnFormattaCol_Click
            Next
            btnFormattaCol.DropDownItems.Clear()

            For Each f In lstFormattazioni
                If f = "-" Then
                    btnFormattaCol.DropDownItems.Add(New ToolStripSeparator)
                Else
                    Dim formatta As ToolStripItem = btnFormattaCol.DropDownItems.Add(f, Nothing, AddressOf btnFormattaCol_Click)
                End If
            Next
        End If
        '--inizializza costruzione conttext menu mostra colonne
        For showIndex = 0 To btnMostraCol.DropDownItems.Count - 1
            Dim show As ToolStripItem = btnMostraCol.DropDownItems(showIndex)
            RemoveHandler show.Click, AddressOf btnMostraCol_Click
        Next
        btnMostraCol.DropDownItems.Clear()
        btnMostraCol.Visible = False
        For index As Integer = 0 To Me.Columns.Count - 1
            If Not Columns(index).Visible Then
                Dim showColumn As Boolean = admin Or (Not admin And Not lstColDisable.ContainsKey(Columns(index).Name))
                If showColumn Then
                    btnMostraCol.Visible = True
                    Dim item As ToolStripItem = btnMostraCol.DropDownItems.Add(Columns(index).HeaderText)
                    AddHandler item.Click, AddressOf btnMostraCol_Click

                End If

            End If
        Next
        '--inizializza expExcel
        Select Case expExcelType
            Case fnConstants.enExpExcelType.original
                btnExpExcelFormatted.Checked = False
                btnExpExcelOriginal.Checked = True
            Case fnConstants.enExpExcelType.formatted
                btnExpExcelFormatted.Checked = True
                btnExpExcelOriginal.Checked = False
        End Select
        '--inizializza il top
        If p.ndDataSource.getTopValue = -1 Then
            btnTopFilter.Visible = False
        Else
            btnTopFilter.Visible = True
            If Not p.ndDataSource.ndIgnoreTop Then
                btnTopFilter.Text = "Mostra tutte le righe"
            Else
                btnTopFilter.Text = "Mostra solo le prime " & p.ndDataSource.getTopValue & " righe"
            End If
        End If
        '--controlla se permettere invio mail
        btnInviaEmail.Visible = False
        Try
            Dim valore As Object = Me.Rows(clickInfo.RowIndex).Cells(clickInfo.ColumnIndex).FormattedValue
            If TypeOf valore Is String AndAlso InStr(valore, "@") > 0 AndAlso InStr(valore, ".") > 0 Then
                btnInviaEmail.Visible = True
            End If
        Catch ex As Exception

        End Try
        '--esporta excel
        If ndInviaExcel Then
            btnExpExcel.Visible = True
        Else
            btnExpExcel.Visible = False
        End If

        Return cms
    End Function

    ''' <summary>
    ''' Exposes Columns to the presenter only through the IGriglia interface.
    ''' </summary>
    Private ReadOnly Property colonneGriglia() As System.Windows.Forms.DataGridViewColumnCollection Implements IGriglia.columns
        Get
            Return Me.Columns
        End Get
    End Property

    ''' <summary>
    ''' Converts the current grid row to a record index: grid row 5 gives 3, and the filter rows or
    ''' no current row give -1.
    ''' </summary>
    Public Function getSelectedRowIndex() As Integer Implements IGriglia.getSelectedRowIndex
        'determina la riga selezionata nella griglia
        If vb.IsNothing(Me.CurrentRow) Then Return -1 ' nessuna selezione
        If CurrentRow.Index < numRigheFiltro Then Return -1  '--nessuna selezione -1 or 0 or 1
        Return CurrentRow.Index - numRigheFiltro
    End Function

    ''' <summary>
    ''' Looks up the record index for id in the data source and moves the current cell to that
    ''' record's row in the first displayed scrolling column. An unknown id (-1) or no displayed
    ''' column leaves the selection unchanged.
    ''' </summary>
    Public Sub setSelectedRow(ByVal id As Long) Implements IGriglia.setSelectedRow
        '--in virtual mode seleziona la cella in base a id
        ' (FirstDisplayedCell stays Nothing on Mono; the grid has no frozen columns, so the first
        ' displayed scrolling column is the same column.)
        If Me.FirstDisplayedScrollingColumnIndex > -1 Then
            Dim indexToSet As Integer = p.ndDataSource.getRowIndex(id)
            If indexToSet > -1 Then
                Me.CurrentCell = Me.Rows(indexToSet + numRigheFiltro).Cells(Me.FirstDisplayedScrollingColumnIndex)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Places the cursor on the filter-text row in the first displayed column, ready for typing a
    ''' filter; subclasses may choose another start cell.
    ''' </summary>
    Protected Overridable Sub setInitialPosition()
        Me.CurrentCell = Rows(numRigaFilterText).Cells(Me.FirstDisplayedScrollingColumnIndex)
    End Sub
    Public Sub setInitialPosition_vecchio() Implements IGriglia.setInitialPosition
        '--in virtual mode after query seleziona la cella nella prima riga
        Me.setInitialPosition()
    End Sub

    ''' <summary>
    ''' rowIndex is a record index, so record 3 is checked as grid row 5. NewRowIndex is -1 when
    ''' user row adding is off, so newRow can be returned only with it enabled. editRow requires
    ''' both a dirty current row and that the row is the current one.
    ''' </summary>
    Friend Function getRowState(ByVal rowIndex As Integer) As enRowState Implements IGriglia.getRowState
        Dim row As Integer = rowIndex + numRigheFiltro
        If row = NewRowIndex Then Return enRowState.newRow
        If Me.IsCurrentRowDirty AndAlso row = Me.CurrentRow.Index Then
            Return enRowState.editRow
        End If
        Return enRowState.normalRow
    End Function

    Public Sub fnEndEdit() Implements IGriglia.fnEndEdit
        Me.EndEdit()
    End Sub
    Public Function getSelectedRows() As System.Windows.Forms.DataGridViewSelectedRowCollection Implements IGriglia.getSelectedRows
        Return Me.SelectedRows
    End Function

    ''' <summary>
    ''' Red marks the corner cell while the top filter is active and PaleTurquoise marks it while
    ''' inactive. InvalidateCell(-1, -1) repaints only that corner, and OnCellPainting applies the
    ''' new colour there.
    ''' </summary>
    Public Sub setTopFilterActive(ByVal state As Boolean) Implements IGriglia.setTopFilterActive
        If state Then
            topLeftCellColor = Color.Red
            Me.InvalidateCell(-1, -1)
        Else
            topLeftCellColor = Color.PaleTurquoise
            Me.InvalidateCell(-1, -1)
        End If

    End Sub

    ''' <summary>
    ''' Stored appearance settings are read and written by the presenter; admin selects which set is
    ''' meant.
    ''' </summary>
    Public Property settings(ByVal admin As Boolean) As Byte() Implements iSettings.settings
        Get
            Return p.settings(admin)
        End Get
        Set(ByVal value As Byte())
            p.settings(admin) = value
        End Set
    End Property
    '-----MENU RECORD ------
    Private Sub cms_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cms.Opening
        ' The menu's open position is not passed in, so the current mouse position is converted to
        ' grid coordinates and hit-tested. The result is kept for the item handlers, and colName
        ' stays empty outside any column. The presenter may cancel the opening through cancel.
        Dim cancel As Boolean = False
        Dim pos As Point = Me.PointToClient(Control.MousePosition)
        cmsOpeningInfo = Me.HitTest(pos.X, pos.Y)
        Dim colName As String = ""
        If cmsOpeningInfo.ColumnIndex > -1 Then colName = Columns(cmsOpeningInfo.ColumnIndex).Name
        p.fnCmsOpening(cmsOpeningInfo, colName, cancel)
        e.Cancel = cancel

    End Sub
    ''' <summary>
    ''' Hides the column on screen only; unlike btnDisabilitaCol_Click, nothing is recorded with the
    ''' presenter.
    ''' </summary>
    Private Sub btnNascondiCol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNascondiCol.Click
        Me.Columns(cmsOpeningInfo.ColumnIndex).Visible = False
    End Sub

    ''' <summary>
    ''' Hides the column and records it as disabled with the presenter.
    ''' </summary>
    Private Sub btnDisabilitaCol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisabilitaCol.Click
        Dim col As DataGridViewColumn = Me.Columns(cmsOpeningInfo.ColumnIndex)
        col.Visible = False
        p.setColVisibility(col.Name, enColVisibility.disable)

    End Sub

    ''' <summary>
    ''' The menu item carries only the header text, so columns are found by HeaderText, and every
    ''' column with that text is shown. Each one is moved just after the right-clicked column (after
    ''' display index 3 it gets 4), or to the end when the menu was opened outside a column.
    ''' </summary>
    Private Sub btnMostraCol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim es As ToolStripItem = sender

        For index As Integer = 0 To Me.Columns.Count - 1
            Dim col As DataGridViewColumn = Me.Columns(index)
            If col.HeaderText = es.Text Then
                col.DisplayIndex = Me.Columns.Count - 1
                If cmsOpeningInfo.ColumnIndex > -1 Then col.DisplayIndex = Me.Columns(cmsOpeningInfo.ColumnIndex).DisplayIndex + 1
                col.Visible = True
                p.setColVisibility(col.Name, enColVisibility.show)
            End If
        Next

    End Sub
    Private Sub btnModificaIntestazioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModificaIntestazioni.Click
        p.fnShowHeaderTextForm()
    End Sub
    ''' <summary>
    ''' Alignment changes set only the clicked column's DefaultCellStyle in this grid; the presenter
    ''' is not told.
    ''' </summary>
    Private Sub btnAllineaSinistra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllineaSinistra.Click
        Dim col As DataGridViewColumn = Me.Columns(cmsOpeningInfo.ColumnIndex)
        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

    End Sub
    Private Sub btnAllineaDestra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllineaDestra.Click
        Dim col As DataGridViewColumn = Me.Columns(cmsOpeningInfo.ColumnIndex)
        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

    End Sub
    Private Sub btnAllineaCentro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllineaCentro.Click
        Dim col As DataGridViewColumn = Me.Columns(cmsOpeningInfo.ColumnIndex)
        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

    End Sub

    ''' <summary>
    ''' The clicked item's text is the format name stored for the right-clicked column, and
    ''' repainting makes OnCellFormatting apply it at once.
    ''' </summary>
    Private Sub btnFormattaCol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim f As ToolStripItem = sender
        Dim colName As String = Columns(cmsOpeningInfo.ColumnIndex).Name
        p.setColFormat(colName, f.Text)

        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' FormattedValue copies the text as displayed; SetDataObject with True keeps the data on the
    ''' clipboard after the program exits, and a clipboard failure is ignored.
    ''' </summary>
    Private Sub btnCopia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopia.Click
        ' Copy to clipboard 
        Dim contenuto As Object = Rows(cmsOpeningInfo.RowIndex).Cells(cmsOpeningInfo.ColumnIndex).FormattedValue
        Try
            Clipboard.SetDataObject(contenuto, True)
        Catch ex As Exception
            ' Copy to clipboard failed. 
        End Try

    End Sub

    ''' <summary>
    ''' Repeats the test used to show the item, then hands a mailto address to the system's default
    ''' mail handler.
    ''' </summary>
    Private Sub btnInviaEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInviaEmail.Click
        Dim valore As Object = Rows(cmsOpeningInfo.RowIndex).Cells(cmsOpeningInfo.ColumnIndex).FormattedValue
        If TypeOf valore Is String AndAlso InStr(valore, "@") > 0 AndAlso InStr(valore, ".") > 0 Then
            Process.Start("mailto:" & valore)
        End If

    End Sub

    ''' <summary>
    ''' Stores the export style for the right-clicked column only.
    ''' </summary>
    Private Sub btnExpExcelFormatted_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpExcelFormatted.Click
        Dim f As ToolStripItem = sender
        Dim colName As String = Columns(cmsOpeningInfo.ColumnIndex).Name
        p.setColExpExcelType(colName, enExpExcelType.formatted)
    End Sub
    Private Sub btnExpExcelOriginal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpExcelOriginal.Click
        Dim f As ToolStripItem = sender
        Dim colName As String = Columns(cmsOpeningInfo.ColumnIndex).Name
        p.setColExpExcelType(colName, enExpExcelType.original)
    End Sub
    Private Sub btnExpExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpExcel.Click
        p.fnExpExcel()
    End Sub

    ''' <summary>
    ''' Toggles the data source's ignore-top flag and reloads; clicking the grid's top-left corner
    ''' cell calls this handler too.
    ''' </summary>
    Private Sub btnTopFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTopFilter.Click
        p.ndDataSource.ndIgnoreTop = Not (p.ndDataSource.ndIgnoreTop)
        p.fnRefresh()
    End Sub

    Private Sub btnSalvaAspetto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaAspetto.Click
        p.fnSaveSettings()
    End Sub
    '----------
    Protected Overrides Sub OnCellValuePushed(ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs)
        ' Filter edits go to the presenter, which returns the value to keep, and that value is
        ' written back into e.Value before the base class sees it. The index passed here is -2 for
        ' the symbol row and -1 for the text row.
        Dim colName As String = Me.Columns(e.ColumnIndex).Name
        Select Case e.RowIndex
            Case numRigaFilterSymbol
                e.Value = p.setFilterSymbol(colName, e.RowIndex - numRigheFiltro, e.Value)
            Case numRigaFilterText
                e.Value = p.setFilterText(colName, e.RowIndex - numRigheFiltro, e.Value)
        End Select
        MyBase.OnCellValuePushed(e)

    End Sub

    Protected Overrides Sub OnCurrentCellDirtyStateChanged(ByVal e As System.EventArgs)
        ' On the filter-text row every change is committed at once, so the value reaches
        ' OnCellValuePushed while the user types or toggles, without leaving the cell.
        If Me.CurrentRow.Index = numRigaFilterText Then Me.CommitEdit(DataGridViewDataErrorContexts.Commit)
        MyBase.OnCurrentCellDirtyStateChanged(e)
    End Sub

    Protected Overrides Sub OnCellValueNeeded(ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs)
        ' The filter rows read their values from the presenter's filter state; every other row
        ' asks for the record at the grid row minus 2.
        Dim colName As String = Me.Columns(e.ColumnIndex).Name
        Select Case e.RowIndex
            Case numRigaFilterSymbol
                e.Value = p.getFilterSymbol(colName)
            Case numRigaFilterText
                e.Value = p.getFilterText(colName)
            Case Else
                e.Value = p.getValue(e.RowIndex - numRigheFiltro, colName)
        End Select
        MyBase.OnCellValueNeeded(e)
    End Sub

    Protected Overrides Sub OnCellFormatting(ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs)
        ' The symbol row is left as it is. The filter-text row gets a red, blue or grey
        ' background, with error taking precedence over modified. Record rows are formatted by the
        ' presenter through a copy of the event data that also says whether the row is the new
        ' row, and the results are copied back.
        Dim colName As String = Me.Columns(e.ColumnIndex).Name
        Select Case e.RowIndex
            Case numRigaFilterSymbol
            Case numRigaFilterText
                Dim isError As Boolean = False
                Dim isModified As Boolean = False
                p.fnCellFormattingFilterText(colName, isError, isModified)
                If isError Then
                    e.CellStyle.BackColor = colError
                ElseIf isModified Then
                    e.CellStyle.BackColor = colModified
                Else
                    e.CellStyle.BackColor = colFilter
                End If
                ' A check box filter with no value would fail to format, so it is shown as
                ' Indeterminate.
                If vb.IsNothing(e.Value) AndAlso e.DesiredType Is GetType(CheckState) Then
                    e.Value = CheckState.Indeterminate
                    e.FormattingApplied = True
                End If
            Case Else
                Dim evArgs As New clsCellFormattingEventArgs(e.CellStyle, colName, e.DesiredType, e.FormattingApplied, e.RowIndex - numRigheFiltro, e.Value, e.RowIndex = NewRowIndex)
                p.fnCellFormatting(evArgs)
                e.CellStyle = evArgs.cellStyle
                e.Value = evArgs.value
                e.FormattingApplied = evArgs.formattingApplied
                ' An error colour set here overrides any back colour the presenter chose.
                If evArgs.isError Then
                    e.CellStyle.BackColor = colError
                End If
        End Select
        MyBase.OnCellFormatting(e)
    End Sub

    Protected Overrides Sub OnColumnHeaderMouseClick(ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
        Dim col As DataGridViewColumn = Me.Columns(e.ColumnIndex)
        ' Left and right clicks pass False and True respectively as the second argument of
        ' p.setOrderBy; the presenter decides what that flag means.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            p.setOrderBy(col.Name, False)
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            p.setOrderBy(col.Name, True)
        End If
        MyBase.OnColumnHeaderMouseClick(e)
    End Sub
    Protected Overrides Sub OnCellMouseDoubleClick(ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
        Dim colName As String = ""
        ' Only record rows are reported, not the filter rows or the new row; a double-click on the
        ' row header passes column -1 and an empty name.
        If e.RowIndex >= numRigheFiltro AndAlso e.RowIndex <> Me.NewRowIndex Then
            If e.ColumnIndex > -1 Then colName = Columns(e.ColumnIndex).Name
            p.onDoubleClickRecord(e.RowIndex - numRigheFiltro, e.ColumnIndex, colName)
        End If
        MyBase.OnCellMouseDoubleClick(e)
    End Sub

    Protected Overrides Sub OnCellClick(ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        ' Row and column -1 is the top-left corner cell, which toggles the top-rows filter like
        ' the menu item.
        If e.RowIndex = -1 AndAlso e.ColumnIndex = -1 Then btnTopFilter_Click(Me, New EventArgs)
        Dim colName As String = ""
        If e.RowIndex >= numRigheFiltro AndAlso e.RowIndex <> Me.NewRowIndex Then
            If e.ColumnIndex > -1 Then colName = Columns(e.ColumnIndex).Name
            p.onCellClick(e.RowIndex - numRigheFiltro, e.ColumnIndex, colName)
        End If

        MyBase.OnCellClick(e)
    End Sub

    Protected Overrides Sub OnCellPainting(ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs)
        ' The colour shows only while header visual styles are off, which the
        ' EnableHeadersVisualStyles default of False provides.
        If e.RowIndex = -1 AndAlso e.ColumnIndex = -1 Then e.CellStyle.BackColor = topLeftCellColor
        MyBase.OnCellPainting(e)

    End Sub

    Protected Overrides Sub OnCellBeginEdit(ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs)

        ' Editing is cancelled on every row from index 2 on while _readOnly is True; the two
        ' filter rows are always editable.
        If _readOnly AndAlso e.RowIndex >= numRigheFiltro Then
            e.Cancel = True
        End If
        MyBase.OnCellBeginEdit(e)
    End Sub

    Protected Overrides Sub OnRowEnter(ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        ' The presenter gets -1 whenever the entered row is a filter row or the new row, so it
        ' never receives a negative offset index.
        If e.RowIndex >= numRigheFiltro AndAlso e.RowIndex <> Me.NewRowIndex Then
            p.onRowRecordEnter(e.RowIndex - numRigheFiltro)
        Else
            p.onRowRecordEnter(-1)
        End If
        MyBase.OnRowEnter(e)

    End Sub

    ''' <summary>
    ''' Subclasses can override this to add menu items without subscribing to evSetContextMenu.
    ''' </summary>
    Protected Friend Overridable Sub onSetContextMenu(ByVal e As clsSetContextMenuEventArgs)
        RaiseEvent evSetContextMenu(Me, e)
    End Sub

    Private Sub ndGriglia_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' F5 reloads the data through the presenter.
        If e.KeyCode = Keys.F5 Then p.fnRefresh()
    End Sub

End Class
