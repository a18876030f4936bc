' Wraps a data-grid view and an iDataSource into one grid control. fnInitialize builds one column
' for each column the data source describes, adds a filter-type cell and a filter-value cell for
' each, then loads saved layout settings. Filter edits and header sorts come back from the view
' through setFilterText, setFilterSymbol and setOrderBy, which rebuild the data source's filter or
' ordering and call fnRefresh. The data source's refresh and sync events then resize the view,
' restore the current record and raise evDataChanged on the view's thread. Grid state (filters,
' sort list, combos, formats, disabled columns, export types) lives in the clsStato object that
' initialize creates, which must run before the members that use it. Layout is stored as a
' programmer-level binary blob and a user-level blob holding only differences from it, and
' fnExpExcel copies the rows into a new Excel workbook in display order.
Imports System.Runtime.InteropServices
Imports System.Reflection
Imports Microsoft.Office.Interop
Imports ns
Imports ns.ndEnum
Imports ns.nsDB
Imports ns.ndGen
''' <summary>
''' Implements iSettings through the settings property and iDataAggregate by forwarding every
''' aggregate to the data source.
''' </summary>
Public Class clsGriglia
    Implements iSettings, iDataAggregate
    ''' <summary>
    ''' _s stays Nothing until initialize runs; the constructor only creates lstPrgColSettings.
    ''' </summary>
    Protected _s As clsStato
    Private _formatGest As clsFormatGest
    Private _settingsGest As iSettingsGest
    Private _userInfo As clsUserInfo
#Region "Properties"
    ''' <summary>
    ''' Marked for Unity property injection, like ndSettingsGest and ndUserInfo; supplies the
    ''' formats used by the context menu, setColFormat, cell formatting and the Excel export.
    ''' </summary>
    <Microsoft.Practices.Unity.Dependency> Public Property ndFormatGest() As clsFormatGest
        Get
            Return _formatGest
        End Get
        Set(ByVal value As clsFormatGest)
            _formatGest = value
        End Set
    End Property
    ''' <summary>
    ''' Provides the key under which fnInitialize loads and fnSaveSettings saves this grid's
    ''' settings.
    ''' </summary>
    <Microsoft.Practices.Unity.Dependency> Public Property ndSettingsGest() As iSettingsGest
        Get
            Return _settingsGest
        End Get
        Set(ByVal value As iSettingsGest)
            _settingsGest = value
        End Set
    End Property
    ''' <summary>
    ''' isPrg on this object decides whether the context menu offers format choices.
    ''' </summary>
    <Microsoft.Practices.Unity.Dependency> Public Property ndUserInfo() As clsUserInfo
        Get
            Return _userInfo
        End Get
        Set(ByVal value As clsUserInfo)
            _userInfo = value
        End Set
    End Property

#Region "DataSourceProperty"
    ''' <summary>
    ''' WithEvents binds evDataSync and evRefreshEnd of whichever source is assigned to the handlers
    ''' below, and assigning a new source moves the binding to it.
    ''' </summary>
    Private WithEvents _dataSource As iDataSource
    ''' <summary>
    ''' Several methods also cast this view to Control or DataGridView, so the assigned object must
    ''' be both or those casts throw.
    ''' </summary>
    Friend WithEvents _view As IGriglia
    ''' <summary>The id of the record whose row was entered last (0: a filter row).</summary>
    Private _idCorrente As Int64
    ''' <summary>
    ''' Must be set before fnInitialize, which throws otherwise; its lstColInfo decides which
    ''' columns the grid gets.
    ''' </summary>
    Public Property ndDataSource() As iDataSource
        Get
            Return Me._dataSource
        End Get
        Set(ByVal value As iDataSource)
            Me._dataSource = value
        End Set
    End Property
#End Region
    Public ReadOnly Property s() As clsStato
        Get
            Return _s
        End Get
    End Property
#End Region
#Region "Events"
    Public Event evDoubleClickRecord(ByVal sender As Object, ByVal e As clsDoubleClickRecordEventArgs)
    Public Event evCellClick(ByVal sender As Object, ByVal e As clsCellClickEventArgs)
    Public Event evRowEnter(ByVal sender As Object, ByVal e As clsRowEnterEventArgs)
    Public Event evExcelFormatting(ByVal sender As Object, ByVal e As clsExcelFormattingEventArgs)
    Public Event evExcelFormattingColumn(ByVal sender As Object, ByVal e As clsExcelFormattingColumnEventArgs)
    Public Event evDataChanged(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Re-raised from the data source once the view has been resized, keeping the data source as
    ''' sender.
    ''' </summary>
    Public Event evDataSync(ByVal sender As Object, ByVal e As clsDataSyncEventArgs)
    ''' <summary>
    ''' Raised after any stored format has been applied, so handlers see the formatted cell and can
    ''' change it.
    ''' </summary>
    Public Event evCellFormatting(ByVal e As clsCellFormattingEventArgs)
    ''' <summary>
    ''' Signature of onDataChanged, used with Control.Invoke to raise evDataChanged on the view's
    ''' thread.
    ''' </summary>
    Private Delegate Sub delDataChanged(ByVal e As EventArgs)
#End Region
#Region "typesDecl"
    ''' <summary>
    ''' Passed with evRowEnter; id is read from the data source's id column at rowIndex.
    ''' </summary>
    Public Class clsRowEnterEventArgs
        Inherits EventArgs
        Public rowIndex As Int32
        Public id As Int64
        Public Sub New(ByVal rowIndex As Int32, ByVal id As Int64)
            Me.rowIndex = rowIndex
            Me.id = id
        End Sub
    End Class
    ''' <summary>
    ''' Passed with evDoubleClickRecord; built by onDoubleClickRecord from the row and column the
    ''' view reports.
    ''' </summary>
    Public Class clsDoubleClickRecordEventArgs
        Public rowIndex As Int32
        Public colIndex As Int32
        Public id As Int64
        Public colName As String
        Public Sub New(ByVal rowIndex As Int32, ByVal colIndex As Int32, ByVal id As Int64, ByVal colName As String)
            Me.rowIndex = rowIndex
            Me.colIndex = colIndex
            Me.id = id
            Me.colName = colName
        End Sub
    End Class
    Public Class clsCellClickEventArgs
        Public rowIndex As Int32
        Public colIndex As Int32
        Public id As Int64
        Public colName As String
        Public Sub New(ByVal rowIndex As Int32, ByVal colIndex As Int32, ByVal id As Int64, ByVal colName As String)
            Me.rowIndex = rowIndex
            Me.colIndex = colIndex
            Me.id = id
            Me.colName = colName
        End Sub
    End Class
    ''' <summary>
    ''' Passed once per cell of a formatted-export column during fnExpExcel, before any stored
    ''' format is applied.
    ''' </summary>
    Public Class clsExcelFormattingEventArgs
        Private _dgv As clsGriglia
        Public rowIndex As Int32
        Public colName As String
        ''' <summary>set the returned value, otherwise formatApplied = true</summary>
        Public value As Object
        Public formatApplied As Boolean
        Public Sub New(ByVal dgv As clsGriglia, ByVal rowIndex As Int32, ByVal colName As String, ByVal value As Object, ByVal formatApplied As Boolean)
            _dgv = dgv
            Me.rowIndex = rowIndex
            Me.colName = colName
            Me.value = value
            Me.formatApplied = formatApplied
        End Sub
        ''' <summary>
        ''' Default indexer: a handler can write e("someId") to read another column of the same row
        ''' through the grid, converted to Int64 on return.
        ''' </summary>
        Default Public ReadOnly Property id(ByVal colNameInt64 As String) As Int64
            Get
                Return _dgv.getValue(rowIndex, colNameInt64)
            End Get
        End Property
        ''' <summary>
        ''' Looks the view column up by colName each time it is read.
        ''' </summary>
        Public ReadOnly Property colIndex As Int32
            Get
                Return _dgv._view.columns.Item(Me.colName).Index
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Passed once per exported column after the data has been written, so handlers can format the
    ''' whole sheet column through columnRange.
    ''' </summary>
    Public Class clsExcelFormattingColumnEventArgs
        Public typeCategory As enTypeCategory
        Public column As DataGridViewColumn
        Public columnRange As Microsoft.Office.Interop.Excel.Range
        Public columnLetter As String
        Public sheet As Microsoft.Office.Interop.Excel.Worksheet
        Public Sub New(ByVal typeCategory As enTypeCategory, ByVal column As DataGridViewColumn, ByVal columnRange As Microsoft.Office.Interop.Excel.Range, ByVal columnLetter As String, ByVal sheet As Microsoft.Office.Interop.Excel.Worksheet)
            Me.typeCategory = typeCategory
            Me.column = column
            Me.columnRange = columnRange
            Me.columnLetter = columnLetter
            Me.sheet = sheet
        End Sub
    End Class
#Region "State"
    ''' <summary>
    ''' Holds the grid's mutable state; each dictionary keys by column name through
    ''' clsCaseInsensitiveEqualityComparer.
    ''' </summary>
    Public Class clsStato
        ''' <summary>
        ''' A filter on one grid column: value keeps what the user typed or the CheckState, while
        ''' the inherited ndPar holds the converted parameter, and fnSetFilterDS sends only filters
        ''' whose ndPar is set.
        ''' </summary>
        Public Class clsFilter
            Inherits ns.clsFilter

            Public Sub New(ByVal type As enFilterType, ByVal colName As String, ByVal par As Object, ByVal value As Object, ByVal valid As Boolean)
                MyBase.New(type, colName, par)
                Me.value = value
                Me.valid = valid
            End Sub
            Public value As Object
            Public valid As Boolean = True 'fase di validazione del valore dell'object
        End Class
        ''' <summary>
        ''' Keeps the ordered list of sort columns: add builds a multi-column sort, imposta replaces
        ''' it with a single column.
        ''' </summary>
        Public Class clsOrderByGest
            Private _lstOrderBy As List(Of clsOrderBy)
            Public Sub New()
                _lstOrderBy = New List(Of clsOrderBy)
            End Sub
            ''' <summary>restituisce se l'ordinamento è crescente o no</summary>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Function add(ByVal colName As String) As SortOrder
                ' Matching ignores case. Example: with [nome ascending], add("NOME") flips it to
                ' descending and returns Descending; add("codice") then appends codice ascending
                ' and returns Ascending.
                For Each orderBy As clsOrderBy In _lstOrderBy
                    If orderBy.colName.Equals(colName, StringComparison.OrdinalIgnoreCase) Then
                        orderBy.crescente = Not orderBy.crescente
                        Return fnSortOrder(orderBy.crescente)
                    End If
                Next
                _lstOrderBy.Add(New clsOrderBy(colName, True))
                Return SortOrder.Ascending
            End Function
            ''' <summary>restituisce se l'ordinamento è crescente o no</summary>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Function imposta(ByVal colName As String) As SortOrder
                ' Repeating the only sort column flips its direction; every other case, including
                ' a multi-column sort that contains colName, resets to colName ascending. Example:
                ' [a asc, b asc] then imposta("a") gives [a asc].
                If _lstOrderBy.Count = 1 AndAlso _lstOrderBy(0).colName.Equals(colName, StringComparison.OrdinalIgnoreCase) Then
                    _lstOrderBy(0).crescente = Not _lstOrderBy(0).crescente
                Else
                    _lstOrderBy.Clear()
                    _lstOrderBy.Add(New clsOrderBy(colName, True))

                End If
                Return fnSortOrder(_lstOrderBy(0).crescente)
            End Function
            Public ReadOnly Property lstOrderBy As List(Of clsOrderBy)
                Get
                    Return _lstOrderBy

                End Get
            End Property
            Private Function fnSortOrder(ByVal crescente As Boolean) As SortOrder
                If crescente Then
                    Return SortOrder.Ascending
                Else
                    Return SortOrder.Descending
                End If
            End Function
        End Class
        ''' <summary>
        ''' Registered by fnAddCombo: colNameFilter is the column used instead of the shown one for
        ''' ordering and filtering, while the other fields configure the ndComboColumn that
        ''' fnInitialize builds.
        ''' </summary>
        Public Class clsColComboInfo
            Public list As iSourceControlList
            Public listFilterAutoComplete As iFilter
            Public listFilterUnformat As iFilter
            Public listColValueName As String
            Public listColSortName As String
            Public colNameFilter As String
            Public Sub New(ByVal colNameFilter As String, ByVal list As iSourceControlList, ByVal listFilterAutoComplete As iFilter, ByVal listFilterUnformat As iFilter, ByVal listColValueName As String, ByVal listColSortName As String)
                Me.colNameFilter = colNameFilter
                Me.list = list
                Me.listFilterAutoComplete = listFilterAutoComplete
                Me.listFilterUnformat = listFilterUnformat
                Me.listColValueName = listColValueName
                Me.listColSortName = listColSortName
            End Sub
        End Class
        ''' <summary>
        ''' True while fnInitialize builds the columns; blnRefresh below is True only while the
        ''' refresh handler resizes the view.
        ''' </summary>
        Public blnInitializing As Boolean = False
        Public blnRefresh As Boolean = False
        Public blnIgnoreTop As Boolean = False
        Public cellClick As DataGridViewCell
        ''' <summary>
        ''' Keyed by grid column name, while each filter's own column name is the mapped filter
        ''' column from getColNameOrdFlt.
        ''' </summary>
        Public lstFiltri As Dictionary(Of String, clsFilter) = New Dictionary(Of String, clsFilter)(New clsCaseInsensitiveEqualityComparer)
        ''' <summary>
        ''' Used as a set: only the keys matter, every value is DBNull.
        ''' </summary>
        Public lstColDisable As Dictionary(Of String, DBNull) = New Dictionary(Of String, DBNull)(New clsCaseInsensitiveEqualityComparer)
        Public lstCombo As Dictionary(Of String, clsColComboInfo) = New Dictionary(Of String, clsColComboInfo)(New clsCaseInsensitiveEqualityComparer)
        ''' <summary>
        ''' Column name to format id from ndFormatGest; a column without an entry is shown
        ''' unformatted.
        ''' </summary>
        Public lstFormat As Dictionary(Of String, Int32) = New Dictionary(Of String, Int32)(New clsCaseInsensitiveEqualityComparer)
        ''' <summary>
        ''' Column name to export-type byte. setPrgSettings gives every view column an entry, and
        ''' fnExpExcel, fnCmsOpening and getUserSettings read it with Item, which throws for a
        ''' missing key.
        ''' </summary>
        Public lstColExpExcelType As Dictionary(Of String, Byte) = New Dictionary(Of String, Byte)(New clsCaseInsensitiveEqualityComparer)
        Public orderBy As New clsOrderByGest
    End Class
#End Region
#End Region
    ''' <summary>
    ''' Baseline values from the programmer-level settings; getUserSettings writes only what differs
    ''' from them and setUserSettings falls back to them.
    ''' </summary>
    Private Class clsPrgColSettings
        Public visible As Boolean
        Public width As Integer
        Public expExcelType As Byte
        Public Sub New(ByVal visible As Boolean, ByVal width As Integer, ByVal expExcelType As Byte)
            Me.visible = visible
            Me.width = width
            Me.expExcelType = expExcelType
        End Sub
    End Class
    ''' <summary>
    ''' Scratch record for one column read from a settings blob; fields not read keep their
    ''' defaults, so intestazione stays Nothing and formattazione 0 when they were not stored.
    ''' </summary>
    Private Class clsImpostazioniColonna
        Public nome As String
        Public disabilitata As Boolean
        Public visibile As Byte
        Public width As Int32
        Public expExcelType As Byte
        Public intestazione As String
        Public allineamento As Byte
        Public formattazione As Int32
    End Class
    ''' <summary>
    ''' Menu entry text; setColFormat compares against it ignoring case to remove a column's format.
    ''' </summary>
    Const strRimuoviFormattazioni As String = "Rimuovi formattazioni"
    ''' <summary>
    ''' Only the settings baseline is created here; the state comes from initialize.
    ''' </summary>
    Public Sub New()
        lstPrgColSettings = New Dictionary(Of String, clsPrgColSettings)
    End Sub
    ''' <summary>
    ''' Unity calls this after construction; a new clsStato drops every filter, sort, combo and
    ''' format held before.
    ''' </summary>
    <Microsoft.Practices.Unity.InjectionMethod> Public Overridable Sub initialize()
        _s = New clsStato()
    End Sub
#Region "Public"
    ''' <summary>
    ''' Order matters: combos must already be registered with fnAddCombo, because columns are typed
    ''' from lstCombo here, and the filter rows and settings are set up only after all columns are
    ''' added.
    ''' </summary>
    Public Sub fnInitialize(Optional ByVal blnLoadSettings As Boolean = True)
        Dim colInfo As clsColInfo
        Dim col As DataGridViewColumn
        s.blnInitializing = True
        If IsNothing(_dataSource) Then
            Throw New Exception("Impostare la proprietà ndDataSource del controllo ndGriglia")
        End If
        For Each colInfo In ndDataSource.lstColInfo.Values
            ' A combo registration takes priority over the column's data type.
            If s.lstCombo.ContainsKey(colInfo.name) Then
                Dim colCombo As clsStato.clsColComboInfo = s.lstCombo.Item(colInfo.name)
                'Se vogliamo autocompletamento dell'utente bisogna settare manualmente la proprietà AutoCompleteSource a tutte le Column
                col = New ndComboColumn(colCombo.list, True, colCombo.listColValueName, colCombo.listFilterAutoComplete, colCombo.listFilterUnformat, colCombo.listColSortName, False)
            Else
                Select Case colInfo.typeCategory
                    Case enTypeCategory.boolean
                        col = New ndChexBoxColumn
                        ' Nullable booleans get a three-state checkbox so that a null can be
                        ' shown.
                        If colInfo.nullable Then
                            CType(col, ndChexBoxColumn).ThreeState = True
                        Else
                            CType(col, ndChexBoxColumn).ThreeState = False
                        End If
                    Case enTypeCategory.date
                        col = New ndCalendarColumn()
                    Case enTypeCategory.image
                        col = New DataGridViewImageColumn
                        col.Visible = False 'non lo faccio vedere perchè c'è un baco strano
                    Case enTypeCategory.number, enTypeCategory.stringa, enTypeCategory.aFont
                        col = New ndTextColumn(False, True, Nothing, False, "", Nothing, Nothing)
                    ' Any other type category stops initialization with an exception.
                    Case Else
                        Throw New Exception("Tipo non gestito")
                End Select
            End If
            ' Programmatic mode keeps the view from sorting rows by itself, so order comes only
            ' from setOrderBy and the data source.
            col.SortMode = DataGridViewColumnSortMode.Programmatic
            ' The header is derived from the name by generaHeader; getPrgSettings uses the same
            ' derivation to tell whether a header was renamed.
            col.HeaderText = generaHeader(colInfo.name)
            col.Name = colInfo.name
            col.DataPropertyName = colInfo.name
            _view.addColumn(col)
        Next
        ' Fills lstFiltri with Add, so this can run only once per clsStato.
        Me.initializeRigheFiltri()
        If blnLoadSettings Then
            ' Skipping the load leaves lstColExpExcelType empty until settings are set through the
            ' settings property.
            ndSettingsGest.load(_settingsGest.getKey(_view), Me, False)
        End If
        _view.setInitialPosition()
        s.blnInitializing = False
    End Sub
    ''' <summary>
    ''' Async refresh works with any source, but a synchronous one only with clsDataSourceSQL; any
    ''' other source throws.
    ''' </summary>
    Public Sub fnRefresh()
        If _view.ndQueryAsync Then
            ndDataSource.fnRefreshAsync()
        Else
            If TypeOf ndDataSource Is clsDataSourceSQL Then
                CType(ndDataSource, clsDataSourceSQL).fnRefreshSync()
            Else
                Throw New Exception("queryAsync=false non supportato con questa sorgente dati")
            End If

        End If
    End Sub
    ''' <summary>
    ''' Registers a combo for colName. It has an effect only before fnInitialize, and registering
    ''' the same column twice throws.
    ''' </summary>
    Public Sub fnAddCombo(ByVal colName As String, ByVal colNameFilter As String, ByVal list As iSourceControlList, ByVal listColValueName As String, Optional ByVal listFilterAutoComplete As iFilter = Nothing, Optional ByVal listFilterUnformat As iFilter = Nothing, Optional ByVal listColSortName As String = "")
        s.lstCombo.Add(colName, New clsStato.clsColComboInfo(colNameFilter, list, listFilterAutoComplete, listFilterUnformat, listColValueName, listColSortName))
    End Sub
    ''' <summary>
    ''' The row count comes from fnCount on the data source, not from the view, and values are read
    ''' through getValue in data-source row order.
    ''' </summary>
    Public Function fnExpExcel() As Excel.Application
        Dim nRows As Int32 = Me.fnCount()
        ' Keyed by DisplayIndex, so the export follows the on-screen column order, and only
        ' visible columns are taken. Example: visible columns 0, 2, 3 with display indexes 2, 0, 1
        ' give the values 2, 3, 0.
        Dim lstColumn As SortedDictionary(Of Int32, Int32) = New SortedDictionary(Of Int32, Int32)
        For colIndex As Int32 = 0 To _view.columns.Count - 1
            If _view.columns(colIndex).Visible Then
                lstColumn.Add(_view.columns(colIndex).DisplayIndex, colIndex)
            End If
        Next
        Dim nColumns As Int32 = lstColumn.Count
        ' Row 0 holds the headers and rows 1 to nRows the data, so the array has nRows+1 rows;
        ' with zero rows only the header row remains.
        Dim arr(nRows - 1 + 1, nColumns - 1) As Object
        'poichè gli array bidimensionali vengono visti come monodimensionali 
        'dalle API Excel bisogna convertire in poolArray

        'Mi metto in posizione A1 dello array
        Dim colArray As Int32 = 0
        'copio l'header
        For Each colIndexSort As Int32 In lstColumn.Values
            'mettendo un apice davanti alla stringa non convertirà in numeri dove possibile
            arr(0, colArray) = "'" + _view.columns(colIndexSort).HeaderText
            colArray += 1
        Next
        ' rowIndexDS counts array rows from 1, and the data row read is rowIndexDS - 1.
        For rowIndexDS As Int32 = 1 To nRows - 1 + 1
            colArray = 0
            For Each colIndexSort As Int32 In lstColumn.Values
                Dim colName As String = _view.columns(colIndexSort).Name
                Dim value As Object = Me.getValue(rowIndexDS - 1, colName)
                ' colType decides below how the value is written into the array.
                Dim colType As enTypeCategory = ndDataSource.lstColInfo.Item(colName).typeCategory
                Dim formattingArg As clsExcelFormattingEventArgs
                ' The formatted export type means "export as formatted text". Handlers of
                ' evExcelFormatting may replace the value. If they leave formatApplied False,
                ' the column's own format from lstFormat is then applied.
                If s.lstColExpExcelType.Item(colName) = enExpExcelType.formatted Then
                    formattingArg = New clsExcelFormattingEventArgs(Me, rowIndexDS - 1, colName, value, False)
                    RaiseEvent evExcelFormatting(Me, formattingArg)
                    value = formattingArg.value
                Else
                    formattingArg = Nothing
                End If
                ' formattingArg is Nothing for non-formatted columns, so the stored format is
                ' applied only to formatted-export columns whose handlers left formatApplied
                ' False.
                If Not IsNothing(formattingArg) AndAlso formattingArg.formatApplied = False Then
                    'Formatto il valore 
                    If s.lstColExpExcelType.Item(colName) = enExpExcelType.formatted AndAlso s.lstFormat.ContainsKey(colName) Then
                        value = ndFormatGest.fnFormatValue(s.lstFormat.Item(colName), value)
                    End If
                End If
                ' Any formatted-type column goes out as text, whatever its data type.
                If s.lstColExpExcelType.Item(colName) = enExpExcelType.formatted Then
                    colType = enTypeCategory.stringa
                End If
                Select Case colType
                    Case enTypeCategory.stringa
                        ' The leading apostrophe makes Excel keep the text as typed, and CRLF
                        ' becomes LF for line breaks inside a cell; DBNull turns into an empty
                        ' string through ToString.
                        arr(rowIndexDS, colArray) = "'" + value.ToString.Replace(vbCrLf, vbLf)
                    Case enTypeCategory.date
                        ' A TimeSpan becomes a Date with the same ticks, so the cell gets a Date
                        ' value carrying that time of day.
                        If TypeOf (value) Is TimeSpan Then
                            Dim value2 As TimeSpan = value
                            arr(rowIndexDS, colArray) = New Date(value2.Ticks)
                        Else
                            arr(rowIndexDS, colArray) = value
                        End If
                    Case Else
                        arr(rowIndexDS, colArray) = value
                End Select
                colArray += 1
            Next
        Next
        ' Start Excel and get Application object.
        Dim oExcel As New Microsoft.Office.Interop.Excel.Application
        'Creazione Workbook
        Dim oBook As Microsoft.Office.Interop.Excel.Workbook = oExcel.Workbooks.Add
        ' Get a reference to the first sheet of the workbook.
        Dim oSheet As Microsoft.Office.Interop.Excel.Worksheet = oBook.Sheets(1)
        'copio l'array nel worksheet
        fnCopiaArray(arr, 1, 1, oSheet)
        'Allineo
        oSheet.Range(String.Format("A:{0}", fnColumnLetter(lstColumn.Count))).VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        ' Second pass over the same display-ordered columns: sheet column colArray+1 matches array
        ' column colArray.
        colArray = 0
        For Each colIndex As Int32 In lstColumn.Values
            'Allineo
            Dim colRange As String = fnColumnLetter(colArray + 1)
            ' Only the horizontal part of the view alignment is copied; NotSet and other values
            ' leave the Excel default.
            Select Case _view.columns(colIndex).DefaultCellStyle.Alignment
                Case DataGridViewContentAlignment.MiddleLeft, DataGridViewContentAlignment.BottomLeft, DataGridViewContentAlignment.TopLeft
                    oSheet.Range(String.Format("{0}:{0}", colRange)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlLeft
                Case DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.BottomRight, DataGridViewContentAlignment.TopRight
                    oSheet.Range(String.Format("{0}:{0}", colRange)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlRight
                Case DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.TopCenter, DataGridViewContentAlignment.BottomCenter
                    oSheet.Range(String.Format("{0}:{0}", colRange)).HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
            End Select
            'Events
            Dim formattingColArgs As clsExcelFormattingColumnEventArgs = New clsExcelFormattingColumnEventArgs(ndDataSource.lstColInfo(_view.columns(colIndex).Name).typeCategory, _view.columns(colIndex), oSheet.Range(String.Format("{0}:{0}", colRange)), colRange, oSheet)
            ' Handlers may format the whole sheet column through the range passed in the
            ' arguments.
            RaiseEvent evExcelFormattingColumn(Me, formattingColArgs)
            colArray += 1
        Next
        'Alignmento Header
        oSheet.Range("1:1").HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
        oSheet.Range("1:1").Font.Bold = True
        ' Excel is left open and visible, and the caller gets the Application to go on working
        ' with it.
        oExcel.Visible = True
        Return oExcel
    End Function
    ''' <summary>
    ''' Writes the array in a single Range assignment. Example: a 3x2 array at row 1, column 1 fills
    ''' A1:B3; a one-dimensional array counts as a single column.
    ''' </summary>
    Public Sub fnCopiaArray(ByVal arr As System.Array, ByVal rigaDestinazione As Int32, ByVal colDestinazione As Int32, ByVal sheet As Microsoft.Office.Interop.Excel.Worksheet)
        Dim nRows As Int32 = arr.GetLength(0)
        Dim nColumns As Int32
        If arr.Rank = 1 Then
            nColumns = 1
        Else
            nColumns = arr.GetLength(1)
        End If
        Dim _range As String = String.Format("{0}:{1}", fnColumnLetter(colDestinazione) & rigaDestinazione, fnColumnLetter(colDestinazione + nColumns - 1) & (rigaDestinazione + nRows - 1))
        sheet.Range(_range).Value = arr
        ' AutoFit runs on every column of the sheet, not only the written range.
        sheet.Columns.AutoFit()
    End Sub
    ''' <summary>
    ''' Converts a 1-based column number to at most two Excel letters. Examples: 1 gives A, 26 gives
    ''' Z, 28 gives AB because 27 \ 26 = 1 gives A and 27 Mod 26 = 1 gives B, and 52 gives AZ.
    ''' </summary>
    Public Shared Function fnColumnLetter(ByVal ColumnNumber As Int32) As String
        If ColumnNumber > 26 Then
            Return Chr(((ColumnNumber - 1) \ 26) + 64) & Chr(((ColumnNumber - 1) Mod 26) + 65)
        Else
            Return Chr(ColumnNumber + 64)
        End If
    End Function
    Public Function getSelectedRowIndex() As Int32
        Return _view.getSelectedRowIndex()
    End Function
    ''' <summary>
    ''' Returns -1 when no row is selected, otherwise the id column at the selected row.
    ''' </summary>
    Public Function getSelectedId() As Int64
        Dim rowIndex As Int32 = _view.getSelectedRowIndex()
        If rowIndex < 0 Then Return -1
        Return ndDataSource.getValue(rowIndex, "id")
    End Function
    ''' <summary>
    ''' Overridable so derived grids can supply values; fnExpExcel and clsExcelFormattingEventArgs
    ''' both read through it.
    ''' </summary>
    Public Overridable Function getValue(ByVal rowIndex As Int32, ByVal colName As String) As Object
        Return ndDataSource.getValue(rowIndex, colName)
    End Function
    Public Function getSelectedRows() As DataGridViewSelectedRowCollection
        Return _view.getSelectedRows()
    End Function
    ''' <summary>
    ''' Negative row indexes are ignored; the source must implement iDataSync or the DirectCast
    ''' throws.
    ''' </summary>
    Public Sub fnInvalidateData(ByVal rowindex As Int32)
        If rowindex > -1 Then
            Dim id As Int64 = _dataSource.getValue(rowindex, "id")
            DirectCast(_dataSource, iDataSync).fnDataSync(enDataSyncType.modified, id)
        End If
    End Sub
    ''' <summary>
    ''' Modal; passes the live column collection of the view and the disabled set.
    ''' </summary>
    Public Sub fnShowHeaderTextForm()
        Dim fr As frmCambiaIntestazioniColonne = New frmCambiaIntestazioniColonne(_view.columns, s.lstColDisable)
        fr.ShowDialog()
    End Sub
#End Region
#Region "EventHandlers"
    ''' <summary>
    ''' Added, deleted and modified records resize the grid. A modified record is then selected by the
    ''' first id in e.lstId, which must hold at least one id.
    ''' </summary>
    Private Sub _dataSource_evDataSync(ByVal sender As Object, ByVal e As clsDataSyncEventArgs) Handles _dataSource.evDataSync
        ' Resizing comes first, then evDataChanged is raised through Invoke on the view's thread,
        ' and evDataSync comes last.
        Select Case e.type
            Case enDataSyncType.created
                _view.setNumRows(ndDataSource.getNumRows())
            Case enDataSyncType.deleted
                _view.setNumRows(ndDataSource.getNumRows())
            Case enDataSyncType.modified
                _view.setNumRows(ndDataSource.getNumRows())
                _view.setSelectedRow(e.lstId.Item(0))
        End Select
        ' Invoke needs a window handle; before one exists, evDataChanged is not raised at all.
        If CType(_view, Control).IsHandleCreated Then
            CType(_view, Control).Invoke(New delDataChanged(AddressOf onDataChanged), New EventArgs)
        End If
        RaiseEvent evDataSync(sender, e)
    End Sub
    Private Sub _DataSource_evRefreshEnd(ByVal sender As Object, ByVal e As clsEsitoQry) Handles _dataSource.evRefreshEnd
        ' A query error leaves the view, the current record and the top indicator untouched, and
        ' raises no evDataChanged.
        If e.esito = enEsito.erroreQuery Then
            Try
            Catch ex As Exception
            End Try
        Else
            ' Copied before resizing, so the id used below is the current one from before the
            ' refresh.
            Dim id As Int64 = _idCorrente
            ' s.blnRefresh lets code that reacts to the resize tell that it comes from a refresh.
            s.blnRefresh = True
            _view.setNumRows(ndDataSource.getNumRows())
            s.blnRefresh = False
            ' The view keeps the row index, which may now show another record: the current record
            ' is found again by its id, or none is current when it is gone.
            If id > 0 AndAlso getSelectedId() <> id Then CType(_view, DataGridView).CurrentCell = Nothing : _view.setSelectedRow(id)
            ' When top limits are not ignored and the returned rows equal the top value, the
            ' view's top-filter indicator is switched on, otherwise off. Example: top 500 with 500
            ' rows turns it on, with 499 rows turns it off.
            If (Not ndDataSource.ndIgnoreTop) AndAlso ndDataSource.getNumRows = ndDataSource.getTopValue Then
                _view.setTopFilterActive(True)
            Else
                _view.setTopFilterActive(False)
            End If
            If CType(_view, Control).IsHandleCreated Then
                CType(_view, Control).Invoke(New delDataChanged(AddressOf onDataChanged), New EventArgs)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs on the view's thread through Invoke and raises evDataChanged with the grid as sender.
    ''' </summary>
    Private Sub onDataChanged(ByVal e As EventArgs)
        RaiseEvent evDataChanged(Me, New EventArgs)
    End Sub
    ''' <summary>
    ''' Called by the view; the id is read from the data source at rowIndex, so rowIndex must be a
    ''' data row.
    ''' </summary>
    Friend Sub onDoubleClickRecord(ByVal rowIndex As Int32, ByVal colIndex As Int32, ByVal colName As String)
        Dim id As Int64 = ndDataSource.getValue(rowIndex, "id")
        Dim e As clsDoubleClickRecordEventArgs = New clsDoubleClickRecordEventArgs(rowIndex, colIndex, id, colName)
        RaiseEvent evDoubleClickRecord(Me, e)
    End Sub
    Friend Sub onCellClick(ByVal rowIndex As Int32, ByVal colIndex As Int32, ByVal colName As String)
        Dim id As Int64 = ndDataSource.getValue(rowIndex, "id")
        Dim e As clsCellClickEventArgs = New clsCellClickEventArgs(rowIndex, colIndex, id, colName)
        RaiseEvent evCellClick(Me, e)
    End Sub
    ''' <summary>
    ''' Also stores the id in _idCorrente, which the refresh handler uses to select the same record
    ''' again.
    ''' </summary>
    Friend Sub onRowRecordEnter(ByVal rowIndex As Int32)
        Dim id As Int64 = ndDataSource.getValue(rowIndex, "id")
        Dim e As clsRowEnterEventArgs = New clsRowEnterEventArgs(rowIndex, id)
        _idCorrente = id
        RaiseEvent evRowEnter(Me, e)
    End Sub
    ''' <summary>
    ''' The stored format is applied first and evCellFormatting raised after, so handlers can change
    ''' the formatted result.
    ''' </summary>
    Friend Overridable Sub fnCellFormatting(ByVal e As clsCellFormattingEventArgs)
        If s.lstFormat.ContainsKey(e.colName) Then
            ndFormatGest.fnFormatCell(s.lstFormat.Item(e.colName), _view, e)
        End If
        RaiseEvent evCellFormatting(e)
    End Sub
    ''' <summary>
    ''' Only clicks on cells open the menu; headers and other areas set cancel. For programmer users
    ''' the list holds the remove entry when the column is formatted, then the formats for the
    ''' column's type; other users get an empty list.
    ''' </summary>
    Friend Sub fnCmsOpening(ByVal clickInfo As DataGridView.HitTestInfo, ByVal colName As String, ByRef cancel As Boolean)
        If clickInfo.Type <> DataGridViewHitTestType.Cell Then
            cancel = True
            Exit Sub
        End If
        Dim lstForm As List(Of String) = New List(Of String)
        If ndUserInfo.isPrg() Then
            Dim typeCol As enTypeCategory = _dataSource.lstColInfo.Item(colName).typeCategory
            If s.lstFormat.ContainsKey(colName) Then
                lstForm.Add(strRimuoviFormattazioni)
                lstForm.Add("-")
            End If
            Dim lstFormatApp As Boolean = True
            For Each iForm As iFormat In ndFormatGest.lstFormat(typeCol)
                ' A single separator goes before the first format with an id above 1000000,
                ' splitting the two id ranges. This relies on ndFormatGest.lstFormat returning them
                ' in that order.
                If iForm.id > 1000000 AndAlso lstFormatApp Then
                    lstFormatApp = False
                    lstForm.Add("-")
                End If
                lstForm.Add(iForm.descr)
            Next
        End If
        ' The view builds the menu from the user level, the disabled set, the format list and the
        ' column's export type.
        Dim cms As ContextMenuStrip = _view.setContextMenu(ndUserInfo.isPrg(), s.lstColDisable, lstForm, s.lstColExpExcelType.Item(colName), clickInfo, colName)
    End Sub
    ''' <summary>
    ''' The remove entry drops the column's format; otherwise the first format of the column's type
    ''' whose description equals the text is stored, and an unknown text changes nothing.
    ''' </summary>
    Friend Sub setColFormat(ByVal colName As String, ByVal format As String)
        If format.Equals(strRimuoviFormattazioni, StringComparison.OrdinalIgnoreCase) Then
            s.lstFormat.Remove(colName)
            Exit Sub
        End If
        Dim type As enTypeCategory = _dataSource.lstColInfo(colName).typeCategory
        For Each iformat In ndFormatGest.lstFormat(type)
            If iformat.descr = format Then
                If Not s.lstFormat.ContainsKey(colName) Then
                    s.lstFormat.Add(colName, iformat.id)
                Else
                    s.lstFormat.Item(colName) = iformat.id
                End If
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' disable adds the column to the set and throws if it is already there; show removes it when
    ''' present. Any other value does nothing.
    ''' </summary>
    Friend Sub setColVisibility(ByVal colName As String, ByVal colVisibility As enColVisibility)
        Select Case colVisibility
            Case enColVisibility.disable
                s.lstColDisable.Add(colName, System.DBNull.Value)
            Case enColVisibility.show
                If s.lstColDisable.ContainsKey(colName) Then
                    s.lstColDisable.Remove(colName)
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Item assignment adds the entry or replaces it.
    ''' </summary>
    Friend Sub setColExpExcelType(ByVal colName As String, ByVal expExcelType As Byte)
        s.lstColExpExcelType.Item(colName) = expExcelType
    End Sub
#End Region
#Region "iSettings"
    ''' <summary>
    ''' admin selects the programmer-level blob, otherwise the user-level one; both start with
    ''' version 2 and the column count.
    ''' </summary>
    Public Property settings(ByVal admin As Boolean) As Byte() Implements iSettings.settings
        Get
            If admin = True Then
                Return getPrgSettings()
            Else
                Return Me.getUserSettings()
            End If
        End Get
        Set(ByVal value As Byte())
            If admin = True Then
                Call setPrgSettings(value)
            Else
                Call Me.setUserSettings(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The settings manager is given this grid, which exposes its layout through the settings
    ''' property.
    ''' </summary>
    Public Sub fnSaveSettings()
        ndSettingsGest.save(_settingsGest.getKey(_view), Me)
    End Sub
    ''' <summary>
    ''' Column name to baseline; filled only by setPrgSettings and read with Item by getUserSettings
    ''' and setUserSettings.
    ''' </summary>
    Dim lstPrgColSettings As Dictionary(Of String, clsPrgColSettings)
    ''' <summary>
    ''' Per ogni colonna salvo
    ''' -nome
    ''' -larghezza
    ''' -visibilia'
    ''' </summary>
    ''' <remarks></remarks>
    Private Function getPrgSettings() As Byte()
        ' Writes version 2, the column count, then per column in display order: name, width,
        ' visible, alignment byte, disabled flag, a flag plus the header text if renamed, a flag
        ' plus the format id if formatted, and the export-type byte. setPrgSettings reads back in
        ' the same order.
        Dim colCount As Int16 = _view.columns.Count
        ' colIndexSort maps display position to column index, which needs display indexes running
        ' from 0 to count-1 without gaps, as DataGridView keeps them.
        Dim colIndexSort(colCount - 1) As Int32
        For colIndex As Int32 = 0 To colCount - 1
            colIndexSort(_view.columns.Item(colIndex).DisplayIndex) = colIndex
        Next
        Dim serial As ns.nsSerialize.clsBinaryWriter = New ns.nsSerialize.clsBinaryWriter
        serial.fnScrivi(CType(2, Int16))
        serial.fnScrivi(colCount)
        Dim colIndex2 As Int32
        For Each colIndex2 In colIndexSort
            Dim col As DataGridViewColumn = _view.columns.Item(colIndex2)
            serial.fnScrivi(col.Name)
            serial.fnScrivi(col.Width)
            serial.fnScrivi(col.Visible)
            serial.fnScrivi(CByte(col.DefaultCellStyle.Alignment))
            serial.fnScrivi(s.lstColDisable.ContainsKey(col.Name))
            ' The header text is stored only when it differs from the name-derived header.
            If col.HeaderText <> Me.generaHeader(col.Name) Then
                serial.fnScrivi(True)
                serial.fnScrivi(col.HeaderText)
            Else
                serial.fnScrivi(False)
            End If
            If s.lstFormat.ContainsKey(col.Name) Then
                serial.fnScrivi(True)
                serial.fnScrivi(s.lstFormat.Item(col.Name))
            Else
                serial.fnScrivi(False)
            End If
            serial.fnScrivi(s.lstColExpExcelType.Item(col.Name))
        Next
        Return serial.ndDati
    End Function
    ''' <summary>
    ''' Replaces the disabled set, formats and baselines with the blob's content; a Nothing blob or
    ''' an unknown version only assigns the default export types further down.
    ''' </summary>
    Private Sub setPrgSettings(ByVal dati As Byte())
        If Not IsNothing(dati) Then
            Me.s.lstColDisable.Clear()
            Me.s.lstFormat.Clear()
            lstPrgColSettings.Clear()
            Dim serial As ns.nsSerialize.clsBinaryReader = New ns.nsSerialize.clsBinaryReader(dati)
            Dim verArchivio As Int16
            serial.fnLeggi(verArchivio)
            Select Case verArchivio
                Case 2
                    Dim colCount As Int16 'Deve essere = a _view.columns.count
                    serial.fnLeggi(colCount)
                    ' Stored columns that still exist get consecutive display indexes in stored
                    ' order; stored names missing from the view are still read, so the stream
                    ' stays aligned.
                    Dim displayIndex As Int32 = 0
                    For colIndex As Int32 = 0 To colCount - 1
                        Dim col As clsImpostazioniColonna = New clsImpostazioniColonna
                        serial.fnLeggi(col.nome)
                        serial.fnLeggi(col.width)
                        serial.fnLeggi(col.visibile)
                        serial.fnLeggi(col.allineamento)
                        serial.fnLeggi(col.disabilitata)
                        Dim impostaIntestazione As Boolean
                        serial.fnLeggi(impostaIntestazione)
                        If impostaIntestazione Then
                            serial.fnLeggi(col.intestazione)
                        End If
                        Dim impostaFormattazione As Boolean
                        serial.fnLeggi(impostaFormattazione)
                        If impostaFormattazione Then
                            serial.fnLeggi(col.formattazione)
                        End If
                        serial.fnLeggi(col.expExcelType)
                        If _view.columns.Contains(col.nome) Then
                            Dim dgCol As DataGridViewColumn = _view.columns.Item(col.nome)
                            dgCol.DisplayIndex = displayIndex
                            displayIndex += 1
                            dgCol.Width = col.width
                            ' Any non-zero stored visibility counts as visible.
                            dgCol.Visible = col.visibile <> 0
                            dgCol.DefaultCellStyle.Alignment = CType(col.allineamento, DataGridViewContentAlignment)
                            ' A disabled column is hidden whatever its stored visibility.
                            If col.disabilitata Then
                                s.lstColDisable.Add(col.nome, System.DBNull.Value)
                                dgCol.Visible = False
                            End If
                            If Not IsNothing(col.intestazione) Then
                                dgCol.HeaderText = col.intestazione
                            End If
                            ' A format id of 0 or less means no format.
                            If col.formattazione > 0 Then
                                s.lstFormat.Add(col.nome, col.formattazione)
                            End If
                            s.lstColExpExcelType.Add(col.nome, col.expExcelType)
                            ' The baseline records the values after disabling, so a disabled
                            ' column has a hidden baseline.
                            lstPrgColSettings.Add(dgCol.Name, New clsPrgColSettings(dgCol.Visible, dgCol.Width, col.expExcelType))
                        End If
                    Next
            End Select
        End If
        ' Columns without a stored export type get defaults: booleans and strings export
        ' formatted, the others original, with a baseline of visible and width 150 rather than the
        ' column's current width.
        For Each col As DataGridViewColumn In _view.columns
            If Not s.lstColExpExcelType.ContainsKey(col.Name) Then
                Select Case ndDataSource.lstColInfo.Item(col.Name).typeCategory
                    Case enTypeCategory.boolean, enTypeCategory.stringa
                        s.lstColExpExcelType.Add(col.Name, enExpExcelType.formatted)
                        lstPrgColSettings.Add(col.Name, New clsPrgColSettings(True, 150, enExpExcelType.formatted))
                    Case Else
                        s.lstColExpExcelType.Add(col.Name, enExpExcelType.original)
                        lstPrgColSettings.Add(col.Name, New clsPrgColSettings(True, 150, enExpExcelType.original))
                End Select
            End If
        Next
    End Sub
#Region "UserSettings"
    ''' <summary>
    ''' Salvo solo le impostazioni se il valore è diverso dal prgSettings
    '''-larghezza
    '''-visibilia'
    ''' </summary>
    Private Function getUserSettings() As Byte()
        ' Same header as the programmer blob, but per column only name, width, visibility byte and
        ' export-type byte. Values equal to the baseline are written as width -1 and as &H80 for
        ' visibility and export type; each column needs a baseline entry or Item throws.
        Dim colCount As Int16 = _view.columns.Count
        Dim colIndexSort(colCount - 1) As Int32
        For colIndex As Int32 = 0 To colCount - 1
            colIndexSort(_view.columns.Item(colIndex).DisplayIndex) = colIndex
        Next
        Dim serial As ns.nsSerialize.clsBinaryWriter = New ns.nsSerialize.clsBinaryWriter
        serial.fnScrivi(CType(2, Int16))
        serial.fnScrivi(colCount)
        Dim colIndex2 As Int32
        For Each colIndex2 In colIndexSort
            Dim col As DataGridViewColumn = _view.columns.Item(colIndex2)
            serial.fnScrivi(col.Name)
            If col.Width = lstPrgColSettings.Item(col.Name).width Then
                serial.fnScrivi(-1)
            Else
                serial.fnScrivi(col.Width)
            End If
            If col.Visible = lstPrgColSettings.Item(col.Name).visible Then
                serial.fnScrivi(CByte(&H80))
            Else
                ' CByte of a Boolean gives 255 for True and 0 for False, the values
                ' setUserSettings reads.
                serial.fnScrivi(CByte(col.Visible))
            End If
            If lstPrgColSettings.Item(col.Name).expExcelType = s.lstColExpExcelType.Item(col.Name) Then
                serial.fnScrivi(CByte(&H80))
            Else
                serial.fnScrivi(s.lstColExpExcelType.Item(col.Name))
            End If
        Next
        Return serial.ndDati
    End Function
    ''' <summary>
    ''' Applies user overrides on top of the programmer settings, so setPrgSettings must have run
    ''' first. Disabled columns keep their programmer width, visibility and position.
    ''' </summary>
    Private Sub setUserSettings(ByVal dati As Byte())
        If IsNothing(dati) Then Exit Sub
        Dim serial As ns.nsSerialize.clsBinaryReader = New ns.nsSerialize.clsBinaryReader(dati)
        Dim verArchivio As Int16
        serial.fnLeggi(verArchivio)
        Select Case verArchivio
            Case 2
                Dim colCount As Int16 'Deve essere = a _view.columns.count
                serial.fnLeggi(colCount)
                Dim displayIndex As Int32 = 0
                For colIndex As Int32 = 0 To colCount - 1
                    Dim col As clsImpostazioniColonna = New clsImpostazioniColonna
                    serial.fnLeggi(col.nome)
                    serial.fnLeggi(col.width)
                    serial.fnLeggi(col.visibile)
                    serial.fnLeggi(col.expExcelType)
                    If _view.columns.Contains(col.nome) AndAlso Not s.lstColDisable.ContainsKey(col.nome) Then
                        Dim dgCol As DataGridViewColumn = _view.columns.Item(col.nome)
                        dgCol.DisplayIndex = displayIndex
                        displayIndex += 1
                        If col.width = -1 Then
                            dgCol.Width = lstPrgColSettings.Item(dgCol.Name).width
                        Else
                            dgCol.Width = col.width
                        End If
                        ' A stored &H80 restores the baseline visibility, 0 hides the column and
                        ' 255 shows it.
                        Select Case col.visibile
                            Case 0
                                dgCol.Visible = False
                            Case 255
                                dgCol.Visible = True
                            Case &H80
                                dgCol.Visible = lstPrgColSettings.Item(dgCol.Name).visible
                        End Select
                    End If
                    ' 128 keeps the current export type; any other stored value replaces it,
                    ' whether or not the column was matched above.
                    If col.expExcelType <> 128 Then
                        s.lstColExpExcelType.Item(col.nome) = col.expExcelType
                    End If
                Next
        End Select
    End Sub
#End Region
#End Region
#Region "iAggregate"
    ''' <summary>
    ''' Each aggregate forwards to the data source, which must implement iDataAggregate or the
    ''' DirectCast throws.
    ''' </summary>
    Public Function fnCount() As Integer Implements iDataAggregate.fnCount
        Return DirectCast(ndDataSource, iDataAggregate).fnCount()
    End Function
    Public Function fnCount(filterColNameBoolean As String, filterColValue As Boolean) As Integer Implements iDataAggregate.fnCount
        Return DirectCast(ndDataSource, iDataAggregate).fnCount(filterColNameBoolean, filterColValue)
    End Function
    Public Function fnCount(filterColName As String, filterColValue As Object) As Integer Implements iDataAggregate.fnCount
        Return DirectCast(ndDataSource, iDataAggregate).fnCount(filterColName, filterColValue)
    End Function
    Public Function fnSum(ByVal colName As String) As Decimal Implements iDataAggregate.fnSum
        Return DirectCast(ndDataSource, iDataAggregate).fnSum(colName)
    End Function
    Public Function fnSum(colName As String, filterColNameBoolean As String, filterColValue As Boolean) As Decimal Implements iDataAggregate.fnSum
        Return DirectCast(ndDataSource, iDataAggregate).fnSum(colName, filterColNameBoolean, filterColValue)
    End Function

#End Region
#Region "Private"
    ''' <summary>
    ''' Examples: "f@nome" gives "Nome"; "ab_descr", with the underscore at index 2, gives "Descr";
    ''' "codice" gives "Codice".
    ''' </summary>
    Private Function generaHeader(ByRef colName As String) As String
        Dim descr As String = ""
        If colName.StartsWith("f@") Then
            Return colName.Substring(2, 1).ToUpper + colName.Substring(3)
        End If
        'cerco il Tablename
        Dim indexTableName As Int32 = colName.IndexOf("_")
        If indexTableName = 2 Then
            Return colName.Substring(indexTableName + 1, 1).ToUpper + colName.Substring(indexTableName + 2)
        End If
        Return colName.Substring(0, 1).ToUpper + colName.Substring(1)
    End Function
#End Region
#Region "Protected"
    '13/04/2010 talvolta è necessario fare delle conversioni da formato video a formato db
    Protected Function fnConvert(ByVal colName As String, ByVal value As Object) As Object
        ' Converts a value typed in a filter cell to the column's data-source type; an
        ' InvalidCastException tells setFilterText that the value is invalid.
        Dim valueDB As Object
        Select Case ndDataSource.lstColInfo(colName).typeCategory
            Case enTypeCategory.date
                ' DBNull is accepted only for nullable date columns.
                If IsDBNull(value) Then
                    If ndDataSource.lstColInfo(colName).nullable Then
                        valueDB = value
                    Else
                        Throw New InvalidCastException("Valore vuoto per il campo data non permesso")
                    End If
                ElseIf TypeOf value Is Date Then
                    valueDB = value
                ElseIf TypeOf value Is String Then
                    ' CType parses the string with the current culture and throws
                    ' InvalidCastException for text it cannot parse.
                    valueDB = CType(value, Date)
                Else
                    Throw New InvalidCastException("Valore per il campo data non permesso")
                End If
            Case enTypeCategory.stringa 'Le stringhe vengono passate ai parametri senza convertirle provvede SqlClient
                Return value
            Case enTypeCategory.number, enTypeCategory.aFont
                If Not TypeOf value Is String Then
                    'Se si prova a inserire un qualsiasi valore non stringa lo si deve lasciare così
                    Return value
                End If
                ' Example: "  " gives DBNull for a nullable column and 0 otherwise, while "12"
                ' becomes the Decimal 12 through CType, and text that is not a number throws
                ' InvalidCastException.
                If value.Trim = "" Then
                    If ndDataSource.lstColInfo.Item(colName).nullable Then
                        Return System.DBNull.Value
                    Else
                        Return 0
                    End If
                Else
                    Return CType(value, Decimal)
                End If
            Case enTypeCategory.boolean
                ' The value 2 is mapped to DBNull and anything else is converted to Boolean by
                ' CType; the comparison is late-bound.
                If value = 2 Then
                    Return System.DBNull.Value 'in questo caso il producer passa solo il booleano assoluto
                Else
                    Return CType(value, Boolean)
                End If
            Case Else
                Throw New Exception("Conversione non gestita per questo tipo di colonna")
        End Select
        ' Only the date case reaches this line; every other case returns directly.
        Return valueDB
    End Function
#End Region
#Region "Filtertext"
    ''' <summary>
    ''' Raised before a header sort is applied; handlers may change the column or switch between
    ''' adding and replacing.
    ''' </summary>
    Public Event evSetOrderBy(ByVal sender As Object, ByVal e As clsSetOrderByArgs)
    Public Class clsSetOrderByArgs
        Inherits EventArgs
        Public colName As String
        Public blnAddOrderBy As Boolean
        Public Sub New(ByVal colName As String, ByVal blnAddOrderBy As Boolean)
            Me.colName = colName
            Me.blnAddOrderBy = blnAddOrderBy
        End Sub
    End Class
    ''' <summary>
    ''' The filter type comes from the mapped filter column's entry, while the returned value comes
    ''' from colName's own entry; other categories return Nothing.
    ''' </summary>
    Public Function getFilterText(ByVal colName As String) As Object
        Dim f As clsStato.clsFilter = s.lstFiltri(getColNameOrdFlt(colName))
        Dim typeProp As clsFilterType = nsDB._gen.ndFilterGest.getInfo(f.ndType)
        Select Case typeProp.category
            Case enFilterCategory.stringa, enFilterCategory.combo
                'evidentemente mi creo la cella e getValue dovrebbe prenderla il producer
                Return s.lstFiltri(colName).value
            Case Else
        End Select

        Return Nothing
    End Function
    ''' <summary>
    ''' Returns the symbol of the column's current filter type, from the same symbol list the
    ''' filter-type cell offers.
    ''' </summary>
    Public Function getFilterSymbol(ByVal colName As String) As Object
        Dim f As clsStato.clsFilter = s.lstFiltri(colName)
        Dim typeProp As clsFilterType = nsDB._gen.ndFilterGest.getInfo(f.ndType)
        Return typeProp.symbol()
    End Function
    ''' <summary>
    ''' Called by the view when a filter value changes. For a CheckState, Indeterminate clears the
    ''' parameter and Checked or Unchecked filter on True or False; for text, blank clears it and
    ''' string-category filters go through fnConvert. The data source filter is then rebuilt and
    ''' refreshed.
    ''' </summary>
    Friend Function setFilterText(ByVal colName As String, ByVal rowIndex As Int32, ByVal value As Object) As Object
        s.lstFiltri(colName).value = value
        If TypeOf value Is CheckState Then
            s.lstFiltri(colName).valid = True
            Select Case CType(value, CheckState)
                Case Windows.Forms.CheckState.Indeterminate
                    s.lstFiltri(colName).ndPar = Nothing
                Case Windows.Forms.CheckState.Checked
                    s.lstFiltri(colName).ndPar = CType(True, Object)
                Case Windows.Forms.CheckState.Unchecked
                    s.lstFiltri(colName).ndPar = CType(False, Object)
            End Select
        Else
            Dim f As clsStato.clsFilter = s.lstFiltri.Item(colName)
            f.valid = True
            ' Late-bound comparison; a non-empty value for a non-string category leaves ndPar as
            ' it was.
            If value <> "" Then
                Dim typeProp As clsFilterType = nsDB._gen.ndFilterGest.getInfo(f.ndType)
                Select Case typeProp.category
                    Case enFilterCategory.stringa
                        Dim valueConv As Object = Nothing
                        Try
                            ' The mapped column is converted, so a combo column's text is typed
                            ' like its filter column.
                            valueConv = fnConvert(Me.getColNameOrdFlt(colName), value)
                        Catch ex As InvalidCastException
                            f.valid = False
                        End Try
                        If f.valid AndAlso TypeOf valueConv Is Date Then
                            ' Years below 1800 are marked invalid.
                            If CType(valueConv, Date).Year < 1800 Then
                                'non consento anni troppo vecchi perchè poi ho problemi a convertire la data in stringhe 
                                f.valid = False
                            End If
                        End If
                        ' An invalid value keeps the previous ndPar, so the data source goes on
                        ' filtering by the last valid value.
                        If f.valid = True Then f.ndPar = valueConv
                    Case Else
                        'evidentemente mi creo la cella e getValue dovrebbe prenderla il producer
                End Select
            Else
                f.ndPar = Nothing
            End If
        End If
        ' Each filter edit rebuilds the whole AND filter and triggers a refresh.
        Call fnSetFilterDS()
        Call fnRefresh()
        Return value
    End Function
    ''' <summary>
    ''' value is a symbol from the filter-type cell; it is turned back into a filter type, then the
    ''' data source filter is rebuilt and refreshed.
    ''' </summary>
    Friend Function setFilterSymbol(ByVal colName As String, ByVal rowIndex As Int32, ByVal value As Object) As Object
        Dim typeFilter As clsFilterType = nsDB._gen.ndFilterGest.getInfo(DirectCast(value, String))
        s.lstFiltri(colName).ndType = typeFilter.type
        fnSetFilterDS()
        fnRefresh()
        Return value
    End Function
    ''' <summary>
    ''' blnErrore is only ever set to True here, so the caller must start it False; blnRowModified
    ''' is set when any filter, not only this column's, holds a valid value.
    ''' </summary>
    Friend Sub fnCellFormattingFilterText(ByVal colName As String, ByRef blnErrore As Boolean, ByRef blnRowModified As Boolean)
        If Not s.lstFiltri(colName).valid Then
            blnErrore = True
        End If
        For Each filter As clsStato.clsFilter In s.lstFiltri.Values
            If Not IsNothing(filter.value) AndAlso filter.valid Then
                'in modalità grid l'aggiunta della riga di inserimnento si fa se ho messo almeno un filtro e se è valido
                blnRowModified = True
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Replaces the whole sort with the given columns. Example: ("nome desc", "codice") gives nome
    ''' descending then codice ascending; the suffix check ignores case and needs exactly one space
    ''' before desc.
    ''' </summary>
    Sub setOrderBy(ByVal blnRefresh As Boolean, ByVal ParamArray colNameSort() As String)
        s.orderBy.lstOrderBy.Clear()
        For Each colName As String In colNameSort
            If colName.EndsWith(" desc", StringComparison.OrdinalIgnoreCase) Then
                Dim nomeColonna As String = colName.Substring(0, colName.Length - " desc".Length)
                s.orderBy.lstOrderBy.Add(New clsOrderBy(nomeColonna, False))
            Else
                s.orderBy.lstOrderBy.Add(New clsOrderBy(colName, True))
            End If
        Next
        _view.setOrderBy(s.orderBy.lstOrderBy)
        Me.ndDataSource_setOrderBy()
        If blnRefresh Then fnRefresh()
    End Sub
    ''' <summary>
    ''' With blnAddOrderBy False, sorting nome twice toggles it between ascending and descending;
    ''' with True, columns pile up into a multi-column sort.
    ''' </summary>
    Protected Friend Overridable Sub setOrderBy(ByVal colName As String, ByVal blnAddOrderBy As Boolean)
        Dim e As clsSetOrderByArgs = New clsSetOrderByArgs(colName, blnAddOrderBy)
        RaiseEvent evSetOrderBy(Me, e)
        colName = e.colName
        blnAddOrderBy = e.blnAddOrderBy
        If blnAddOrderBy Then
            s.orderBy.add(colName)
        Else
            s.orderBy.imposta(colName)
        End If
        _view.setOrderBy(s.orderBy.lstOrderBy)
        Me.ndDataSource_setOrderBy()
        fnRefresh()
    End Sub
    ''' <summary>
    ''' Sends a copy with combo columns replaced by their filter columns, so s.orderBy keeps the
    ''' shown names for the view.
    ''' </summary>
    Private Sub ndDataSource_setOrderBy()
        Dim lstOrderBy As List(Of clsOrderBy) = New List(Of clsOrderBy)
        For Each orderBy As clsOrderBy In s.orderBy.lstOrderBy
            lstOrderBy.Add(New clsOrderBy(getColNameOrdFlt(orderBy.colName), orderBy.crescente))
        Next
        ndDataSource.setOrderBy(lstOrderBy)
    End Sub
    ''' <summary>
    ''' Returns colName unchanged when no combo is registered for it.
    ''' </summary>
    Private Function getColNameOrdFlt(ByVal colName As String) As Object
        'in ordinamento e filtro devo sostituire le colonne visibili con la _id dei combo
        If s.lstCombo.ContainsKey(colName) Then
            Return s.lstCombo.Item(colName).colNameFilter
        Else
            Return colName
        End If
    End Function
    ''' <summary>
    ''' Combines every filter holding a parameter into one AND filter; isnotnull filters are
    ''' skipped, and any category other than combo or stringa throws. An empty AND is passed when no
    ''' filter has a parameter.
    ''' </summary>
    Private Sub fnSetFilterDS()
        Dim filterAnd As clsFilterAnd = New clsFilterAnd(New iFilter() {})
        For Each filter As clsStato.clsFilter In s.lstFiltri.Values
            Dim typeFilter As clsFilterType = nsDB._gen.ndFilterGest.getInfo(filter.ndType)
            Select Case typeFilter.category
                Case enFilterCategory.isnotnull 'non gestisco né ordinamento e né filtro per questo tipo di colonne
                Case enFilterCategory.combo, enFilterCategory.stringa
                    If Not IsNothing(filter.ndPar) Then
                        filterAnd.add(filter)
                    End If
                Case Else
                    Throw New Exception("La griglia non gestisce questo tipo di filtro")
            End Select
        Next
        ndDataSource.setFilter(Me, filterAnd)
    End Sub
    'imposta le combo del tipo del filtro e il controllo per inserire i valori del filtro!
    Private Sub initializeRigheFiltri()
        ' The default filter for each column is the first type available on its mapped filter
        ' column, so lstFiltriDisponibili must hold at least one entry.
        For Each colInfo As clsColInfo In ndDataSource.lstColInfo.Values
            Dim celIn As DataGridViewComboBoxCell = New DataGridViewComboBoxCell
            Dim ColInfoFiltro As clsColInfo = ndDataSource.lstColInfo(getColNameOrdFlt(colInfo.name))
            Dim defFiltCombo As enFilterType = ColInfoFiltro.lstFiltriDisponibili(0)
            Dim filter As clsStato.clsFilter = New clsStato.clsFilter(defFiltCombo, ColInfoFiltro.name, Nothing, Nothing, True)
            s.lstFiltri.Add(colInfo.name, filter) 'come filtro faccio un puntamento ad oggetto
            ' The type cell lists the symbols of the available types; setFilterSymbol later turns
            ' the chosen symbol back into a type.
            celIn.DataSource = nsDB._gen.ndFilterGest.getLstSymbol(ColInfoFiltro.lstFiltriDisponibili)
            celIn.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            celIn.FlatStyle = FlatStyle.Flat
            celIn.DisplayStyle = DataGridViewComboBoxDisplayStyle.ComboBox
            celIn.ValueType = GetType(String)
            _view.setFilterTypeCell(colInfo.name, celIn)
        Next
        For Each colInfo As clsColInfo In ndDataSource.lstColInfo.Values
            Dim filterValue As DataGridViewCell
            If ndDataSource.lstColInfo(colInfo.name).typeCategory = enTypeCategory.boolean Then
                ' The constructor argument True makes the checkbox three-state, so Indeterminate
                ' can clear the filter in setFilterText.
                filterValue = New DataGridViewCheckBoxCell(True)
            Else
                filterValue = New DataGridViewTextBoxCell
            End If
            _view.setFilterValueCell(colInfo.name, filterValue)
        Next
    End Sub
#End Region

End Class
