' A DataGridView that shows and edits the many rows of one associated table through the
' clsGrigliaMolti helper held in _p, to which its data, filter, error and initial-value members
' forward. The grid's overrides turn its value, parsing, formatting, new-row and delete requests
' into calls on the helper, then into ev* events, so host forms can change defaults, parsed values
' and styles. The helper calls back through the private IGrigliaMolti members to resize the row
' count, set sort glyphs, build the context menu, change the cursor and raise events for it. A
' context menu that acts on the cell under the mouse when it opened, and row drag-and-drop that
' asks the helper to move rows, complete the control.
Imports ndCore
Imports ndBaseLibrary
Partial Public Class ndGrigliaMolti
    Inherits DataGridView
    Implements iCtlAssociatoMolti, IGrigliaMolti

    ''' <summary>
    ''' Qesta routine serve per indicare la riga di definizione dei filtri
    ''' Nella prima riga si inserisce un simbolo che indica la tipologia di ricerca 
    ''' (es: >  = maggiore , o =  uguale e cosi via)
    ''' Nella seconda si inserisce il valore che deve essere incluso nella ricerca
    ''' </summary>
    ''' <remarks></remarks>
    Protected Const numRigheFiltro As Integer = 2
    ''' <summary>
    ''' Index of the filter row that holds the comparison symbol; numRigaFilterText is the row of
    ''' the value, so together they cover the numRigheFiltro rows.
    ''' </summary>
    Protected Const numRigaFilterSymbol As Integer = 0
    Protected Const numRigaFilterText As Integer = 1

    ''' <summary>
    ''' Colours used by OnCellFormatting: colModified for a cell the helper reports as modified,
    ''' colError for a cell in error; the error colour is set last, so it wins over the modified
    ''' colour and over any colour a handler chose.
    ''' </summary>
    Protected Friend colModified As Object = Color.LightBlue
    Protected Friend colError As Object = Color.Red
    Protected Friend colFilter As Object = Color.LightGray

    ''' <summary>
    ''' The helper is built with this grid so it can call back through IGrigliaMolti; as a field
    ''' initialiser it exists before InitializeComponent runs in New.
    ''' </summary>
    Protected _p As New clsGrigliaMolti(Me)

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Eventi"
    ''' <summary>
    ''' Events raised to the host form; evDeletedRow, evSetCursor, evOrderByCompare and
    ''' evCellEmptyValueNeeded are raised through fnRaiseEvent at the helper's request, the others
    ''' by the overrides and methods below.
    ''' </summary>
    Public Event evUserAddedRow(ByVal e As clsUserAddedRowEventArgs)
    Public Event evDefaultValueNeeded(ByVal e As clsDefaultValueNeededEventArgs)
    Public Event evCellEmptyValueNeeded(ByVal e As clsCellEmptyValueNeededEventArgs)
    Public Event evDeletedRow(ByVal e As clsDeletedRowEventArgs)
    Public Event evCellIcoSfogliaClick(ByVal e As clsCellIcoSfogliaClickEventArgs)
    Public Event evCellValuePushed(ByVal e As clsCellValuePushedEventArgs)
    Public Event evCellParsing(ByVal e As clsCellParsingEventArgs)
    Public Event evMouseDown(ByVal e As clsMouseDownEventArgs)
    Public Event evMouseUp(ByVal e As clsMouseUpEventArgs)
    Public Event evRowEnter(ByVal e As clsRowEnterEventArgs)
    Public Event evEditingControlShowing(ByVal e As clsEditingControlShowingEventArgs)
    Public Event evCellFormatting(ByVal e As clsCellFormattingGMEventArgs)
    Public Event evSetCursor(ByVal e As iNdColumn.clsSetCursorPar)
    Public Event evCmsOpening(ByVal e As clsCmsOpeningArgs)
    ''' <summary>
    ''' Raised by onAssociaAllControlEnd with this grid as sender, once outer code reports that
    ''' association of all controls has ended.
    ''' </summary>
    Public Event evAssociaAllControlEnd(sender As Object, e As EventArgs) Implements iCtlAssociato.evAssociaAllControlEnd
    Public Event evOrderByCompare(e As clsOrderByCompareEventArgs)
#End Region

#Region "Overrides"
    ''' <summary>
    ''' In design mode the grid is first painted by the base class and then covered by a red fill of
    ''' the clip area.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        If ndDesignMode Then
            e.Graphics.FillRectangle(Brushes.Red, e.ClipRectangle)
        End If
    End Sub

    Protected Overrides Sub OnRowDirtyStateNeeded(ByVal e As System.Windows.Forms.QuestionEventArgs)
        MyBase.OnRowDirtyStateNeeded(e)
    End Sub
#End Region

#Region "Test"
    ''' <summary>
    ''' These Overloads properties only pass through to the base grid; they exist to carry
    ''' DefaultValue attributes, so the designer writes a value into the form's code only when it
    ''' differs from the given default.
    ''' </summary>
    <System.ComponentModel.DefaultValue(GetType(Color), "WhiteSmoke")> _
  Public Overloads Property BackgroundColor() As Color
        Get
            Return MyBase.BackgroundColor
        End Get
        Set(ByVal value As Color)
            MyBase.BackgroundColor = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(GetType(BorderStyle), "None")> _
    Public Overloads Property BorderStyle() As BorderStyle
        Get
            Return MyBase.BorderStyle
        End Get
        Set(ByVal value As BorderStyle)
            MyBase.BorderStyle = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(GetType(DataGridViewHeaderBorderStyle), "Single")> _
Public Overloads Property ColumnHeadersBorderStyle() As DataGridViewHeaderBorderStyle
        Get
            Return MyBase.ColumnHeadersBorderStyle
        End Get
        Set(ByVal value As DataGridViewHeaderBorderStyle)
            MyBase.ColumnHeadersBorderStyle = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(GetType(DataGridViewColumnHeadersHeightSizeMode), "DisableResizing")> _
    Public Overloads Property ColumnHeadersHeightSizeMode() As DataGridViewColumnHeadersHeightSizeMode
        Get
            Return MyBase.ColumnHeadersHeightSizeMode
        End Get
        Set(ByVal value As DataGridViewColumnHeadersHeightSizeMode)
            MyBase.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        End Set
    End Property

    <System.ComponentModel.DefaultValue(30)> _
    Public Overloads Property ColumnHeadersHeight() As Integer
        Get
            Return MyBase.ColumnHeadersHeight
        End Get
        Set(ByVal value As Integer)
            MyBase.ColumnHeadersHeight = value
        End Set
    End Property
    <System.ComponentModel.DefaultValue(False)> _
    Public Overloads Property EnableHeadersVisualStyles() As Boolean
        Get
            Return MyBase.EnableHeadersVisualStyles
        End Get
        Set(ByVal value As Boolean)
            MyBase.EnableHeadersVisualStyles = value
        End Set
    End Property
    <System.ComponentModel.DefaultValue(GetType(DataGridViewHeaderBorderStyle), "Single")> _
    Public Overloads Property RowHeadersBorderStyle() As DataGridViewHeaderBorderStyle
        Get
            Return MyBase.RowHeadersBorderStyle
        End Get
        Set(ByVal value As DataGridViewHeaderBorderStyle)
            MyBase.RowHeadersBorderStyle = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(True)> _
    Public Overloads Property AllowDrop() As Boolean
        Get
            Return MyBase.AllowDrop
        End Get
        Set(ByVal value As Boolean)
            MyBase.AllowDrop = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(True)> _
    Public Overloads Property AllowUserToOrderColumns() As Boolean
        Get
            Return MyBase.AllowUserToOrderColumns
        End Get
        Set(ByVal value As Boolean)
            MyBase.AllowUserToOrderColumns = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(False)> _
    Public Overloads Property MultiSelect() As Boolean
        Get
            Return MyBase.MultiSelect
        End Get
        Set(ByVal value As Boolean)
            MyBase.MultiSelect = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(GetType(DataGridViewRowHeadersWidthSizeMode), "DisableResizing")> _
    Public Overloads Property RowHeadersWidthSizeMode() As DataGridViewRowHeadersWidthSizeMode
        Get
            Return MyBase.RowHeadersWidthSizeMode
        End Get
        Set(ByVal value As DataGridViewRowHeadersWidthSizeMode)
            MyBase.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        End Set
    End Property

    <System.ComponentModel.DefaultValue(True)> _
    Public Overloads Property VirtualMode() As Boolean
        Get
            Return MyBase.VirtualMode
        End Get
        Set(ByVal value As Boolean)
            MyBase.VirtualMode = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(20)> _
   Public Overloads Property RowHeadersWidth() As Integer
        Get
            Return MyBase.RowHeadersWidth
        End Get
        Set(ByVal value As Integer)
            MyBase.RowHeadersWidth = value
        End Set
    End Property

#Region "ALTERNATINGROWSDEFAULTCELLSTYLE"

    'DESIGNER NON FUNZIONA E PERDE LE IMPOSTAZIONI
    'Funziona con le modifiche fatte al formattore

    ''La proprietà non è relativa alle colonne ma alle righe
    ''Possiamo quindi consentire la gestione solo dall'oggetto
    ''base senza toccare i columns
    <System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden), _
    System.ComponentModel.Browsable(False)>
    Public Overloads Property AlternatingRowsDefaultCellStyle As DataGridViewCellStyle
        Get
            Return MyBase.AlternatingRowsDefaultCellStyle
        End Get
        Set(value As DataGridViewCellStyle)
            MyBase.AlternatingRowsDefaultCellStyle = value
        End Set
    End Property

#End Region


#Region "COLUMNHEADERSDEFAULTCELLSTYLE"
    ''' <summary>
    ''' Like AlternatingRowsDefaultCellStyle, this style is hidden from the property window and
    ''' never serialised by the designer, so it has to be set in code.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden), _
       System.ComponentModel.Browsable(False)>
    Public Overloads Property ColumnHeadersDefaultCellStyle As DataGridViewCellStyle
        Get
            Return MyBase.ColumnHeadersDefaultCellStyle
        End Get
        Set(value As DataGridViewCellStyle)
            MyBase.ColumnHeadersDefaultCellStyle = value
        End Set
    End Property

#End Region

#Region "ROWHEADERSDEFAULTCELLSTYLE"
    <System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden), _
       System.ComponentModel.Browsable(False)>
    Public Overloads Property RowHeadersDefaultCellStyle As DataGridViewCellStyle
        Get
            Return MyBase.RowHeadersDefaultCellStyle
        End Get
        Set(value As DataGridViewCellStyle)
            MyBase.RowHeadersDefaultCellStyle = value
        End Set
    End Property

#End Region

#End Region

#Region "Key Management"
    ''' <summary>
    ''' Delete or Backspace with no whole row selected starts editing the current cell with its text
    ''' selected, so the key acts on the cell's text; with rows selected the key is left to the
    ''' grid. The return value is always the base class's answer.
    ''' </summary>
    Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
        Select Case keyData
            Case Keys.Delete, Keys.Back
                If SelectedRows.Count = 0 Then
                    BeginEdit(True)
                End If
        End Select
        Return MyBase.IsInputKey(keyData)
    End Function
#End Region

#Region "Definizioni"
    ''' <summary>
    ''' The table name lives in the helper, which uses it for the association with the data.
    ''' </summary>
    Public Property ndNomeTabella() As String Implements iCtlAssociato.ndNomeTabella
        Get
            Return p.ndNomeTabella
        End Get
        Set(ByVal value As String)
            p.ndNomeTabella = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Hidden from the designer so the helper is never serialised; subclasses and forms reach the
    ''' helper's own members through it.
    ''' </summary>
    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property p() As clsGrigliaMolti
        Get
            Return _p
        End Get
    End Property
    Public ReadOnly Property ndEndAssocia() As Object
        Get
            Return p.ndEndAssocia
        End Get
    End Property
    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ndDesignMode() As Boolean
        Get
            ' Design mode is taken from the module-level flag in ns._Modulo rather than from the
            ' control's own DesignMode.
            Return ns._Modulo.ndDesignMode
        End Get
    End Property
    Public ReadOnly Property ndGest() As clsMoltiGest
        Get
            Return _p.ndGest
        End Get
    End Property
    ''' <summary>
    ''' Filled by setContextMenu when the menu opens over a column; before the first such opening it
    ''' is Nothing.
    ''' </summary>
    Public ReadOnly Property ndContextMenuInfo() As clsContextMenuInfoRis
        Get
            Return Me._contextMenuInfo
        End Get
    End Property

#Region "Metodi"

#Region "Formattazioni Iniziali"
    ''' <summary>
    ''' Shorthand for a plain text column: no browse icon, typing allowed.
    ''' </summary>
    Public Sub fnAddColumn(ByVal nomeCampo As String, Optional ByVal headerText As String = "")
        Me.p.fnAddColumn(nomeCampo, False, True, headerText)
    End Sub

    Public Sub fnAddColumn(ByVal nomeCampo As String, ByVal icoSfoglia As Boolean, ByVal digitazioneConsentita As Boolean, Optional ByVal headerText As String = "")
        Me.p.fnAddColumn(nomeCampo, icoSfoglia, digitazioneConsentita, headerText)
    End Sub

    ''' <summary>
    ''' The one filter given is passed to the helper both as the autocomplete filter and as the
    ''' unformat filter.
    ''' </summary>
    Public Sub fnAddColumnTextList(ByVal nomeCampo As String, ByVal icoSfoglia As Boolean, ByVal digitazioneConsentita As Boolean, ByVal list As iSourceControlList, ByVal valueInList As Boolean, ByVal colValueName As String, Optional ByVal headerText As String = "", Optional filterAutoComplete As ns.iFilter = Nothing)
        Me.p.fnAddColumnTextList(nomeCampo, icoSfoglia, digitazioneConsentita, list, valueInList, colValueName, headerText, filterAutoComplete, filterAutoComplete)
    End Sub
    ''' <summary>
    ''' Same as the overload above but with separate autocomplete and unformat filters; note the
    ''' different parameter order, list first and column name later.
    ''' </summary>
    Public Sub fnAddColumnTextList(ByVal list As iSourceControlList, valueInList As Boolean, listColValueName As String, filterAutoComplete As ns.iFilter, filterUnformat As ns.iFilter, ByVal nomeCampo As String, ByVal icoSfoglia As Boolean, ByVal digitazioneConsentita As Boolean, ByVal headerText As String)
        Me.p.fnAddColumnTextList(nomeCampo, icoSfoglia, digitazioneConsentita, list, valueInList, listColValueName, headerText, filterAutoComplete, filterUnformat)
    End Sub


    ''' <summary>
    ''' As in the text-list overload, a single filterAutoComplete serves as both autocomplete and
    ''' unformat filter.
    ''' </summary>
    Public Sub fnAddColumnCombo(ByVal nomeCampo As String, ByVal list As iSourceControlList, valueInList As Boolean, ByVal colValueName As String, Optional headerText As String = "", Optional ByVal filterAutoComplete As ns.iFilter = Nothing, Optional ByVal colSortName As String = "", Optional ByVal distinct As Boolean = False)
        Me.p.fnAddColumnCombo(nomeCampo, list, valueInList, colValueName, headerText, filterAutoComplete, filterAutoComplete, colSortName, distinct)
    End Sub

    ''' <summary>
    ''' Overload with separate filters; the list's sort column and distinct flag are optional and
    ''' passed through unchanged.
    ''' </summary>
    Public Sub fnAddColumnCombo(list As iSourceControlList, valueInList As Boolean, listColValueName As String, filterAutoComplete As ns.iFilter, filterUnformat As ns.iFilter, ByVal nomeCampo As String, Optional ByVal listColSortName As String = "", Optional ByVal listDistinct As Boolean = False, Optional ByVal headerText As String = "")
        Me.p.fnAddColumnCombo(nomeCampo, list, valueInList, listColValueName, headerText, filterAutoComplete, filterUnformat, listColSortName, listDistinct)
    End Sub

    Public Sub fnAddColumnEmpty(ByVal nomeColonna As String, typeCategory As ns.enTypeCategory, Optional headerText As String = "")
        Me.p.fnAddColumnEmpty(nomeColonna, typeCategory, headerText)
    End Sub
    Public Sub fnAddColumnEmptyCheckBox(ByVal nomeColonna As String, typeCategory As ns.enTypeCategory, Optional ByVal headerText As String = "")
        Me.p.fnAddColumnEmptyCheckBox(nomeColonna, typeCategory, headerText)
    End Sub

    Public Sub fnAddColumnImage(ByVal nomeColonna As String, ByVal imageType As ndImageColumn.enType, Optional ByVal headerText As String = "")
        Me.p.fnAddColumnImage(nomeColonna, imageType, headerText)
    End Sub

    ''' <summary>
    ''' Any pending edit is committed first, so the value reaches the helper before rows move. The
    ''' ordering is reset and a left click on the header of colName is then simulated, so the result
    ''' is the same as one fresh header click. Afterwards the current row may hold another record,
    ''' so it is recorded again and evRowEnter is raised.
    ''' </summary>
    Public Sub fnOrderBy(ByVal colName As String)
        Me.EndEdit(DataGridViewDataErrorContexts.Commit)
        Me.p.fnResetOrderBy()
        Me.p.OnColumnHeaderMouseClick(MouseButtons.Left, colName)
        Dim rowE As clsRowEnterEventArgs
        If RowCount > 0 AndAlso Me.CurrentRow IsNot Nothing Then
            Me.p.setLastEnteredRow(Me.CurrentRow.Index)
            rowE = New clsRowEnterEventArgs(Me.CurrentRow.Index, Me.CurrentRow.Index = Me.NewRowIndex, Me)
            RaiseEvent evRowEnter(rowE)
        End If
    End Sub


#End Region

#Region "Gestione Errori"
    ''' <summary>
    ''' descr is passed by reference to the helper, which can fill it; OnCellBeginEdit calls the
    ''' helper with -1 as the row index for the new-row line.
    ''' </summary>
    Public Function isEditable(ByVal rowIndex As Integer, ByVal colName As String, ByRef descr As String) As Boolean
        Return p.isEditable(rowIndex, colName, descr)
    End Function
    Public Function isErrInterno(ByVal rowIndex As Integer, ByVal colName As String) As Boolean
        Return p.isErrInterno(rowIndex, colName)
    End Function
    Public Sub setFilter(ByVal colName As String, ByVal value As Object)
        p.setFilter(colName, value)
    End Sub

    Public Function getFilter() As ns.clsFilter
        Return p.getFilter()
    End Function
    Public Sub fnResync()
        p.fnResync()
    End Sub
#End Region

#Region "VALUE"
    ''' <summary>
    ''' Two lookups that differ only by parameter order and type: getValue(3, "Qta") reads the row
    ''' at view index 3, while getValue("Qta", 3L) reads the record whose id is 3.
    ''' </summary>
    Public Overridable Function getValue(ByVal rowIndex As Integer, ByVal colName As String) As Object
        Return p.getValue(rowIndex, colName)
    End Function
    Public Function getValue(ByVal colName As String, ByVal id As Long) As Object
        Return p.getValue(colName, id)
    End Function
    ''' <summary>
    ''' On the new-row line there is no data row yet, so fnNewRow makes one and rebuilds the grid
    ''' rows before the value is stored. No single cell needs invalidating there, because the rows
    ''' were just rebuilt. For an existing row the value is stored and only that cell is repainted
    ''' when blnInvalidateCell is True.
    ''' </summary>
    Public Sub setValue(ByVal rowIndex As Integer, ByVal colName As String, ByVal value As Object, Optional ByVal blnInvalidateCell As Boolean = True)
        If rowIndex = Me.NewRowIndex Then
            Me.fnNewRow()
            p.setValue(colName, rowIndex, value)
        Else
            p.setValue(colName, rowIndex, value)
            If blnInvalidateCell Then
                Me.InvalidateCell(Columns(colName).Index, rowIndex)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The helper's setValue takes id first here and column name first in the row-index form; the
    ''' two overloads are told apart by these argument types.
    ''' </summary>
    Public Sub setValue(ByVal colName As String, ByVal id As Long, ByVal value As Object)
        p.setValue(id, colName, value)
    End Sub
#End Region

    ''' <summary>
    ''' The public form always rebuilds the grid rows after creating the data row.
    ''' </summary>
    Public Sub fnNewRow()
        Me.fnNewRow(True)
    End Sub

    ''' <summary>
    ''' The helper supplies the new DataRow, then each column's current value is offered through
    ''' evDefaultValueNeeded, and whatever the handler leaves in value is written back. CurrentRow
    ''' and CurrentCell are read without checks, so a current cell must exist.
    ''' </summary>
    Private Function fnNewRow(ByVal blnResync As Boolean) As DataRow
        Dim rNew As Data.DataRow
        Dim col As Data.DataColumn
        Dim defaultValue As Object
        Dim colArgs As clsDefaultValueNeededEventArgs
        rNew = p.fnNewRow()

        For Each col In rNew.Table.Columns
            defaultValue = rNew(col.ColumnName)
            colArgs = New clsDefaultValueNeededEventArgs(col.ColumnName, defaultValue, Me)
            RaiseEvent evDefaultValueNeeded(colArgs)
            rNew(col.ColumnName) = colArgs.value
        Next
        ' Records the current row as the last entered one; ndLastEnteredRow reads it back from the
        ' helper.
        p.setLastEnteredRow(Me.CurrentRow.Index)
        ' Example with AllowUserToAddRows and three data rows: Rows.Count is 4 (the new-row line
        ' at index 3). setNumRows(4) makes 5 rows, so index 3 becomes the new data row, the
        ' new-row line moves to 4, and the saved coordinates put the current cell back on row 3.
        If blnResync Then
            Dim idxRow As Integer = Me.CurrentCell.RowIndex
            Dim idxCol As Integer = Me.CurrentCell.ColumnIndex
            Me.setNumRows(Me.Rows.Count)
            Me.CurrentCell = Me.Rows(idxRow).Cells(idxCol)
        End If
        Return rNew
    End Function

    ''' <summary>
    ''' Returns the row most recently recorded through setLastEnteredRow by the row-entry, sort,
    ''' drag, delete and new-row paths.
    ''' </summary>
    Public Function ndLastEnteredRow() As clsRow
        Return p.ndLastEnteredRow()
    End Function

    ''' <summary>
    ''' The column is passed by name and the flag tells the handler whether the click was on the
    ''' new-row line; the event goes through the overridable onEvCellIcoSfogliaClick.
    ''' </summary>
    Public Sub fnRaiseEventCellIcoSfogliaClick(ByVal colIndex As Integer, ByVal rowIndex As Integer)

        Dim e = New clsCellIcoSfogliaClickEventArgs(Columns(colIndex).Name, rowIndex, NewRowIndex = rowIndex, Me)
        Me.onEvCellIcoSfogliaClick(e)
    End Sub

    ''' <summary>
    ''' The onEv* methods are the only places these three events are raised, so a subclass can
    ''' override them to change the arguments or suppress the event.
    ''' </summary>
    Protected Overridable Sub onEvCellIcoSfogliaClick(ByVal e As clsCellIcoSfogliaClickEventArgs)
        RaiseEvent evCellIcoSfogliaClick(e)
    End Sub

    Protected Overridable Sub onEvCellParsing(ByVal e As clsCellParsingEventArgs)
        RaiseEvent evCellParsing(e)
    End Sub

    Protected Overridable Sub onEvCellFormatting(ByVal e As clsCellFormattingEventArgs)
        RaiseEvent evCellFormatting(e)
    End Sub

#End Region

#Region "Associa"


    Public Sub fnInitialize(dati As ns.nsDB.clsDati, datiInfo As ns.nsDB.clsDatiInfo) Implements iCtlAssociato.fnInitialize
        p.fnInitialize(dati, datiInfo)
    End Sub
    ''' <summary>
    ''' Overridable, so a subclass can act before or after the helper associates the data.
    ''' </summary>
    Public Overridable Sub fnAssocia(dati As ns.nsDB.clsDati, datiInfo As ns.nsDB.clsDatiInfo) Implements iCtlAssociatoMolti.fnAssocia
        p.fnAssocia(dati, datiInfo)
    End Sub
    ''' <summary>
    ''' Raises evAssociaAllControlEnd with this grid as sender and empty event data.
    ''' </summary>
    Public Sub onAssociaAllControlEnd() Implements iCtlAssociato.onAssociaAllControlEnd
        RaiseEvent evAssociaAllControlEnd(Me, New EventArgs)
    End Sub

#End Region

#Region "InitialValues e Modified"
    Public Sub setValoriIniziali() Implements iCtlAssociato.setValoriIniziali
        p.setValoriIniziali()
    End Sub
    ''' <summary>
    ''' Initial values keyed by record id, with one Object array per record, passed to the helper
    ''' for its modified-state checks.
    ''' </summary>
    Public Sub setValoriIniziali(ByVal initialValue As Dictionary(Of Long, Object())) Implements iCtlAssociatoMolti.setValoriIniziali
        p.setValoriIniziali(initialValue)
    End Sub
#End Region

#Region "Errori"
    Public Function getErr() As clsErrore Implements iCtlAssociato.getErr
        Return p.getErr()
    End Function
    Public Sub fnClearErr() Implements iCtlAssociato.fnClearErr
        p.fnClearErr()
    End Sub
    ''' <summary>
    ''' The delegate is kept by this control, not by the helper; setCursor invokes it with no check
    ''' for Nothing, so it must be assigned before the helper asks for a cursor change.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property ndVisualizzaMessaggio() As delVisualizzaMessaggio Implements iCtlAssociato.ndVisualizzaMessaggio
        Get
            Return _visualizzaMessaggio
        End Get
        Set(ByVal value As delVisualizzaMessaggio)
            _visualizzaMessaggio = value
        End Set
    End Property
    ''' <summary>
    ''' The errors are handed to the helper; with blnInvalidateControl the whole grid is repainted
    ''' so OnCellFormatting can apply colError.
    ''' </summary>
    Public Sub setErrEsterni(ByVal lstErr As List(Of ns.nsDB.clsCampoErrore), ByVal blnInvalidateControl As Boolean) Implements iCtlAssociatoMolti.setErrEsterni
        Me.p.setErrEsterni(lstErr)
        If blnInvalidateControl Then
            Me.Invalidate()
        End If
    End Sub

#End Region

#Region "Altro"
    ''' <summary>
    ''' The Unity Dependency attribute lets a Unity container inject the user info when it builds up
    ''' this control; the value itself is kept in the helper.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden), _
    Microsoft.Practices.Unity.Dependency(), _
    System.ComponentModel.Browsable(False)> _
    Public Property ndUserInfo() As clsUserInfo Implements iCtlAssociato.ndUserInfo
        Get
            Return p.ndUserInfo
        End Get
        Set(ByVal value As clsUserInfo)
            p.ndUserInfo = value
        End Set
    End Property

    ''' <summary>
    ''' The property always reads True; a value assigned to it is discarded.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden), _
    System.ComponentModel.Browsable(False)> _
    Public Property ndAggAutomatico() As Boolean Implements iCtlAssociato.ndAggAutomatico
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Only for external errors is the number of visible rows asked again from the helper's
    ''' manager. getNumRows leaves out the new-row line: with 7 visible rows and 8 grid rows (7 +
    ''' new-row line) nothing changes, while 6 visible rows make setNumRows(6) rebuild the grid to 7
    ''' rows. The grid is repainted for every reason. The local RowCount hides the grid property of
    ''' the same name.
    ''' </summary>
    Public Sub fnAggiornaAspetto(ByVal motivo As enAggiornaAspetto) Implements iCtlAssociato.fnAggiornaAspetto
        Dim RowCount As Integer

        If motivo = enAggiornaAspetto.erroriEsterni Then
            RowCount = p.ndGest.getRowsCount(clsMoltiGest.enRowsCount.visible)
            If Me.getNumRows <> RowCount Then
                Me.setNumRows(RowCount)
            End If
        End If
        Me.Invalidate()
    End Sub
#End Region

#Region "Implementazione iCtlAssociatoMolti"
    <System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden), _
    System.ComponentModel.Browsable(False)> _
Public ReadOnly Property ndDati() As ns.nsDB.clsDati Implements iCtlAssociato.ndDati
        Get
            Return p.ndDati
        End Get
    End Property

    <System.ComponentModel.Browsable(False), _
   System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ndDatiInfo() As ns.nsDB.clsDatiInfo
        Get
            Return p.ndDatiInfo
        End Get
    End Property
#End Region

#Region "ndReadOnly Implementation"
    ''' <summary>
    ''' The getter reads the grid's own ReadOnly. The setter also tells the helper and turns adding
    ''' and deleting rows off when read-only: setting True hides the new-row line, which changes the
    ''' extra row that setNumRows and getNumRows count.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden), _
    System.ComponentModel.Browsable(False)> _
    Public Property ndReadOnly() As Boolean Implements iCtlAssociatoMolti.ndReadOnly
        Get
            Return Me.ReadOnly
        End Get
        Set(ByVal value As Boolean)
            p.ndReadOnly = value
            Me.ReadOnly = value
            Me.AllowUserToAddRows = value = False
            Me.AllowUserToDeleteRows = value = False
        End Set
    End Property
#End Region

#Region "Campo isModified"
    <System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden), _
    System.ComponentModel.Browsable(False)>
    Public Function isModified() As Boolean Implements iCtlAssociato.isModified
        Return p.isModified
    End Function
#End Region

#Region "IGrigliaMolti Implementation"
    ''' <summary>
    ''' Private interface members let the helper read columns, design mode and name without widening
    ''' the grid's public surface.
    ''' </summary>
    Private ReadOnly Property IGrigliaMolti_columns() As System.Windows.Forms.DataGridViewColumnCollection Implements IGrigliaMolti.columns
        Get
            Return Me.Columns
        End Get
    End Property

    Private ReadOnly Property IGrigliaMolti_designMode() As Boolean Implements IGrigliaMolti.designMode
        Get
            Return Me.ndDesignMode
        End Get
    End Property

    Private ReadOnly Property IGrigliaMolti_name() As String Implements IGrigliaMolti.name
        Get
            Return Me.Name
        End Get
    End Property

    ''' <summary>
    ''' numRows counts data rows only; one is added for the new-row line when users may add rows, so
    ''' 3 becomes 4. Clearing and setting RowCount makes the grid ask for every cell again through
    ''' OnCellValueNeeded.
    ''' </summary>
    Private Sub setNumRows(ByVal numRows As Integer) Implements IGrigliaMolti.setNumRows
        If Me.AllowUserToAddRows Then
            numRows += 1
        End If
        Me.Rows.Clear()
        Me.RowCount = numRows
    End Sub

    ''' <summary>
    ''' Inverse of setNumRows: with adding allowed, RowCount 4 gives 3 data rows.
    ''' </summary>
    Private Function getNumRows() As Integer
        Dim num As Integer

        num = Me.RowCount
        If AllowUserToAddRows Then
            num -= 1
        End If
        Return num
    End Function


    ''' <summary>
    ''' Does nothing here; a subclass can override it to act when the helper calls it through
    ''' IGrigliaMolti.
    ''' </summary>
    Public Overridable Sub fnEndSetNumRows() Implements IGrigliaMolti.fnEndSetNumRows

    End Sub

    ''' <summary>
    ''' Every glyph is cleared first, then one is set for each entry, so several columns can show a
    ''' glyph at once. Each colName must be an existing column, since the name indexer of Columns
    ''' returns Nothing for an unknown name.
    ''' </summary>
    Private Sub setOrderBy(ByVal lstOrderBy As System.Collections.Generic.List(Of clsOrderBy)) Implements IGrigliaMolti.setOrderBy
        For i As Integer = 0 To Me.Columns.Count - 1
            Columns(i).HeaderCell.SortGlyphDirection = System.Windows.Forms.SortOrder.None
        Next

        For Each ordina As clsOrderBy In lstOrderBy
            If ordina.crescente Then
                Columns(ordina.colName).HeaderCell.SortGlyphDirection = System.Windows.Forms.SortOrder.Ascending
            Else
                Columns(ordina.colName).HeaderCell.SortGlyphDirection = System.Windows.Forms.SortOrder.Descending
            End If
        Next

        Me.Invalidate()

    End Sub

    ''' <summary>
    ''' The menu items are put back in a fixed order on every opening, with visibility decided by
    ''' admin, ndSalvaAspettoForUser and ndInviaExcel. Example: a non-admin with ndInviaExcel set
    ''' sees copy, the separator and export, but not save unless ndSalvaAspettoForUser is also set.
    ''' cmsOpeningInfo is read here, and cms_Opening fills it before calling the helper.
    ''' </summary>
    Private Function setContextMenu(ByVal admin As Boolean, ByVal lstMostra As System.Collections.Generic.List(Of String), ByVal lstFormattazioni As System.Collections.Generic.List(Of String)) As System.Windows.Forms.ContextMenuStrip Implements IGrigliaMolti.setContextMenu
        Dim mnu As ToolStripItem
        Dim str As String
        Dim colName As String
        Dim newRowMenu As Boolean

        cms.Items.Clear()
        cms.Items.AddRange(New ToolStripItem() {btnCopia, btnNascondiCol, btnMostraCol, btnAllineaCol, btnFormattaCol, ToolStripSeparator1, btnExpExcel, btnSalvaAspetto})

        btnCopia.Visible = True
        btnAllineaCol.Visible = admin
        btnFormattaCol.Visible = admin
        btnMostraCol.Visible = admin
        btnNascondiCol.Visible = admin
        ToolStripSeparator1.Visible = admin
        btnSalvaAspetto.Visible = admin

        If ndSalvaAspettoForUser Then
            ToolStripSeparator1.Visible = True
            btnSalvaAspetto.Visible = True
        End If

        If ndInviaExcel Then
            ToolStripSeparator1.Visible = True
            btnExpExcel.Visible = True
        Else
            btnExpExcel.Visible = False
        End If


        ' The old submenu items lose their click handler before the list is cleared, so each
        ' rebuild leaves one handler per new item.
        If admin Then
            'Gestione pulsante formatta
            For i As Integer = 0 To btnFormattaCol.DropDownItems.Count - 1
                mnu = btnFormattaCol.DropDownItems.Item(i)
                RemoveHandler mnu.Click, AddressOf btnFormattaCol_Click
            Next
            btnFormattaCol.DropDownItems.Clear()
            For Each formato As String In lstFormattazioni
                ' A "-" entry in lstFormattazioni becomes a separator; every other entry becomes
                ' an item whose text btnFormattaCol_Click passes to the helper as the format name.
                If formato = "-" Then
                    btnFormattaCol.DropDownItems.Add(New ToolStripSeparator)
                Else
                    mnu = btnFormattaCol.DropDownItems.Add(formato, Nothing, AddressOf btnFormattaCol_Click)
                End If
            Next

            'Gestione pulsante mostra (colonne nascoste)
            For i As Integer = 0 To btnMostraCol.DropDownItems.Count - 1
                mnu = btnMostraCol.DropDownItems.Item(i)
                RemoveHandler mnu.Click, AddressOf btnMostraCol_Click
            Next
            btnMostraCol.DropDownItems.Clear()
            For Each str In lstMostra
                mnu = btnMostraCol.DropDownItems.Add(str, Nothing, AddressOf btnMostraCol_Click)
            Next
        End If

        ' Context info is recorded and evCmsOpening raised only when the menu opens over a column;
        ' handlers get the strip itself, so they can add or hide items before it shows.
        If cmsOpeningInfo.ColumnIndex > -1 Then
            colName = Me.Columns(cmsOpeningInfo.ColumnIndex).Name
            newRowMenu = (cmsOpeningInfo.RowIndex = Me.NewRowIndex)
            _contextMenuInfo = New clsContextMenuInfoRis(cmsOpeningInfo.RowIndex, colName, newRowMenu)
            RaiseEvent evCmsOpening(New clsCmsOpeningArgs(admin, cmsOpeningInfo.RowIndex, colName, newRowMenu, cms, Me))
        End If


        Return cms
    End Function

    ''' <summary>
    ''' A Nothing cursor leaves the current cursor as it is; the message is always passed to
    ''' ndVisualizzaMessaggio.
    ''' </summary>
    Private Sub setCursor(ByVal cursor As Cursor, ByVal msg As String) Implements IGrigliaMolti.setCursor
        If Not IsNothing(cursor) Then
            Me.Cursor = cursor
        End If
        ndVisualizzaMessaggio.Invoke(msg)
    End Sub
    ''' <summary>
    ''' The record id is mapped to its view row by the helper, and -1 (the id is not among the
    ''' visible rows) raises an exception. Otherwise the cell's FormattedValue is returned, which
    ''' goes through OnCellValueNeeded and OnCellFormatting, so it is the text the user sees.
    ''' </summary>
    Private Function getFormattedValue(ByVal id As Long, ByVal colName As String) As Object Implements IGrigliaMolti.getFormattedValue
        Dim rowViewIndex As Integer = p.getRowViewIndex(id)
        If rowViewIndex = -1 Then
            Throw New Exception("Id non trovato nelle righe visibili")
        End If
        Return Rows(rowViewIndex).Cells(colName).FormattedValue
    End Function

    Private Property IGrigliaMolti_currentCell() As System.Windows.Forms.DataGridViewCell Implements IGrigliaMolti.currentCell
        Get
            Return Me.CurrentCell
        End Get
        Set(ByVal value As System.Windows.Forms.DataGridViewCell)
            Me.CurrentCell = value
        End Set
    End Property

    ''' <summary>
    ''' When set, the separator and the save-layout item are shown even to users who are not admin.
    ''' </summary>
    Private _salvaAspettoForUser As Boolean
    <System.ComponentModel.DefaultValue(False)> _
    Public Property ndSalvaAspettoForUser() As Boolean Implements IGrigliaMolti.ndSalvaAspettoForUser
        Get
            Return _salvaAspettoForUser
        End Get
        Set(ByVal value As Boolean)
            _salvaAspettoForUser = value
        End Set
    End Property

    ''' <summary>
    ''' The export item is shown only when this is set, for admins too.
    ''' </summary>
    Private _inviaExcel As Boolean
    <System.ComponentModel.DefaultValue(False)> _
    Public Property ndInviaExcel() As Boolean Implements IGrigliaMolti.ndInviaExcel
        Get
            Return _inviaExcel
        End Get
        Set(ByVal value As Boolean)
            _inviaExcel = value
        End Set
    End Property


    ''' <summary>
    ''' par arrives as Object and is converted to the event's own argument type, so the helper must
    ''' pass an object of the type the chosen event expects; enEvento values not listed raise
    ''' nothing.
    ''' </summary>
    Private Sub fnRaiseEvent(ByVal evento As IGrigliaMolti.enEvento, ByVal par As Object) Implements IGrigliaMolti.fnRaiseEvent
        Select Case evento
            Case IGrigliaMolti.enEvento.deletedRow
                RaiseEvent evDeletedRow(par)
            Case IGrigliaMolti.enEvento.setCursor
                RaiseEvent evSetCursor(par)
            Case IGrigliaMolti.enEvento.orderByCompare
                RaiseEvent evOrderByCompare(par)
            Case IGrigliaMolti.enEvento.cellEmptyValueNeeded
                RaiseEvent evCellEmptyValueNeeded(par)
        End Select
    End Sub

#End Region

#Region "Overrides"
    ''' <summary>
    ''' The pending edit is committed before the helper handles the click for that mouse button, so
    ''' the edited value is in the data before any reordering. Afterwards the current row is
    ''' recorded again and announced, since it may now show a different record.
    ''' </summary>
    Protected Overrides Sub OnColumnHeaderMouseClick(ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
        Dim colName As String
        Dim rowE As clsRowEnterEventArgs

        Me.EndEdit(DataGridViewDataErrorContexts.Commit)
        colName = Me.Columns(e.ColumnIndex).Name
        Me.p.OnColumnHeaderMouseClick(e.Button, colName)
        MyBase.OnColumnHeaderMouseClick(e)
        If RowCount > 0 And Not IsNothing(CurrentRow) Then
            Me.p.setLastEnteredRow(Me.CurrentRow.Index)
            rowE = New clsRowEnterEventArgs(Me.CurrentRow.Index, Me.CurrentRow.Index = Me.NewRowIndex, Me)
            RaiseEvent evRowEnter(rowE)
        End If
    End Sub

    ''' <summary>
    ''' The value is stored in the helper before evCellValuePushed is raised, so handlers already
    ''' read the new value back through getValue. The whole row is repainted afterwards, showing any
    ''' values the helper or the handlers changed in other columns.
    ''' </summary>
    Protected Overrides Sub OnCellValuePushed(ByVal e As DataGridViewCellValueEventArgs)
        Dim rowIndex As Integer
        Dim colName As String
        Dim value As Object

        rowIndex = e.RowIndex
        colName = Me.Columns(e.ColumnIndex).Name
        value = e.Value
        p.setValue(colName, e.RowIndex, e.Value)
        RaiseEvent evCellValuePushed(New clsCellValuePushedEventArgs(colName, rowIndex, value, Me))
        MyBase.OnCellValuePushed(e)
        Me.InvalidateRow(e.RowIndex)
    End Sub

    ''' <summary>
    ''' A handler replaces the typed value by setting newValue; Nothing means no change. Example: a
    ''' handler that sets newValue to 1.5 for the text "1,5" makes e.Value 1.5 with ParsingApplied
    ''' True, so the grid does no parsing of its own.
    ''' </summary>
    Protected Overrides Sub OnCellParsing(ByVal e As System.Windows.Forms.DataGridViewCellParsingEventArgs)
        Dim rowIndex As Integer
        Dim colName As String
        Dim value As Object
        Dim ce As clsCellParsingEventArgs

        rowIndex = e.RowIndex
        colName = Me.Columns(e.ColumnIndex).Name
        value = e.Value
        ce = New clsCellParsingEventArgs(colName, rowIndex, value, Nothing, Me)
        Me.onEvCellParsing(ce)

        If Not IsNothing(ce.newValue) Then
            e.Value = ce.newValue
            e.ParsingApplied = True
        End If

        MyBase.OnCellParsing(e)
    End Sub

    ''' <summary>
    ''' Existing rows are read from the helper by view index. The new-row line has no data row, so
    ''' it shows the helper's default for the column, offered through the same evDefaultValueNeeded
    ''' event that fnNewRow raises, so a handler can keep the shown defaults and the stored ones
    ''' alike.
    ''' </summary>
    Protected Overrides Sub OnCellValueNeeded(ByVal e As DataGridViewCellValueEventArgs)
        Dim colName As String
        Dim colArgs As clsDefaultValueNeededEventArgs

        colName = Me.Columns(e.ColumnIndex).Name
        If e.RowIndex <> Me.NewRowIndex Then
            e.Value = p.getValue(e.RowIndex, colName)
        Else
            e.Value = p.getDefaultValue(colName)
            colArgs = New clsDefaultValueNeededEventArgs(colName, e.Value, Me)
            RaiseEvent evDefaultValueNeeded(colArgs)
            e.Value = colArgs.value
        End If
        MyBase.OnCellValueNeeded(e)
    End Sub

    ''' <summary>
    ''' The helper formats first, then the host's evCellFormatting handler, and then style, value
    ''' and formattingApplied are copied back into the grid's event data.
    ''' </summary>
    Protected Overrides Sub OnCellFormatting(ByVal e As DataGridViewCellFormattingEventArgs)
        Dim colName As String
        colName = Me.Columns(e.ColumnIndex).Name
        Dim pe As New clsCellFormattingGMEventArgs(e.CellStyle, colName, e.DesiredType, e.FormattingApplied, e.RowIndex, e.Value, e.RowIndex = Me.NewRowIndex, Me)

        p.fnCellFormatting(pe)
        If pe.isModified Then
            e.CellStyle.BackColor = colModified
        End If
        Me.onEvCellFormatting(pe)
        e.CellStyle = pe.cellStyle
        e.Value = pe.value
        e.FormattingApplied = pe.formattingApplied
        If pe.isError Then
            e.CellStyle.BackColor = colError
        End If
        ' When the grid has no focus, selected rows are cleared and the selection colours are set
        ' equal to the normal ones, so an unfocused grid shows no highlight.
        If Not Me.Focused Then
            If Me.SelectedRows.Count > 0 Then
                Me.ClearSelection()
            End If
            e.CellStyle.SelectionBackColor = e.CellStyle.BackColor
            e.CellStyle.SelectionForeColor = e.CellStyle.ForeColor
        End If
        MyBase.OnCellFormatting(e)

    End Sub

    Protected Overrides Sub OnUserAddedRow(ByVal e As System.Windows.Forms.DataGridViewRowEventArgs)
        ' The grid has already added the visual row itself, so the data row is created without
        ' resizing the grid. Mono raises this as soon as the new row becomes current, adding no row,
        ' and its base would add another: under Mono the data row is made once an edit of the row
        ' begins (OnCellBeginEdit), as .NET makes it once the user types in the row, so a new row
        ' entered and left untouched makes none.
        _nuovaSenzaRiga = Type.GetType("Mono.Runtime") IsNot Nothing AndAlso e.Row.Index = Me.NewRowIndex
        If _nuovaSenzaRiga Then Return
        fnRigaAggiunta(False)
        MyBase.OnUserAddedRow(e)
    End Sub
    ''' <summary>
    ''' True only when OnUserAddedRow returned early under Mono for the new-row line;
    ''' OnCellBeginEdit clears it when it creates that row's data.
    ''' </summary>
    Private _nuovaSenzaRiga As Boolean

    ''' <summary>The data row of a row the user added; with blnResize the grid gets it, and the current cell stays on it.</summary>
    Private Sub fnRigaAggiunta(ByVal blnResize As Boolean)
        Dim row As DataRow = fnNewRow(blnResize)
        RaiseEvent evUserAddedRow(New clsUserAddedRowEventArgs(row, Me))
        ' The row is announced as not new, because it has just been given its data row.
        RaiseEvent evRowEnter(New clsRowEnterEventArgs(Me.CurrentRow.Index, False, Me))
    End Sub

    ''' <summary>
    ''' The base call runs first so handlers can cancel. Deleting the new-row line deletes the
    ''' helper row just before it: with NewRowIndex 5 the helper removes view row 4, and the current
    ''' cell is marked not dirty.
    ''' </summary>
    Protected Overrides Sub OnUserDeletingRow(ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs)
        MyBase.OnUserDeletingRow(e)
        If Not e.Cancel Then
            If e.Row.Index = Me.NewRowIndex Then
                p.fnDeleteRow(e.Row.Index - 1)
                NotifyCurrentCellDirty(False)
            Else
                p.fnDeleteRow(e.Row.Index)
            End If
        End If
    End Sub

    ''' <summary>
    ''' After the grid removes the row, the current row, or -1 when there is none, is recorded and
    ''' announced. With adding allowed, the row counts as new when the grid reports no new-row line
    ''' (-1) or the current row is that line.
    ''' </summary>
    Protected Overrides Sub OnUserDeletedRow(ByVal e As System.Windows.Forms.DataGridViewRowEventArgs)
        Dim rowE As clsRowEnterEventArgs
        MyBase.OnUserDeletedRow(e)

        rowE = Nothing

        If IsNothing(CurrentRow) Then
            p.setLastEnteredRow(-1)
            rowE = New clsRowEnterEventArgs(-1, False, Me)
        Else
            p.setLastEnteredRow(Me.CurrentRow.Index)
            Dim nuovo As Boolean = False
            If Me.AllowUserToAddRows Then
                nuovo = (NewRowIndex() = -1) OrElse (Me.CurrentRow.Index = Me.NewRowIndex)
            End If
            rowE = New clsRowEnterEventArgs(Me.CurrentRow.Index, nuovo, Me)
        End If
        RaiseEvent evRowEnter(rowE)
    End Sub

    ''' <summary>
    ''' The new-row line is passed to the helper as -1, and the edit is cancelled when the helper
    ''' says the cell isn't editable; descr isn't used here.
    ''' </summary>
    Protected Overrides Sub OnCellBeginEdit(ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs)
        Dim colName As String
        Dim descr As String
        Dim rowIndex As Integer

        colName = Me.Columns(e.ColumnIndex).Name
        descr = ""
        rowIndex = e.RowIndex
        If rowIndex = Me.NewRowIndex Then
            rowIndex = -1
        End If
        e.Cancel = Not p.isEditable(rowIndex, colName, descr)
        ' Example with three data rows: the edit on the new-row line (index 3) is cancelled,
        ' fnRigaAggiunta(True) rebuilds the grid to 5 rows with row 3 now a data row, and
        ' BeginEdit re-enters this method for row 3 with the flag cleared. Return skips the base
        ' call for the cancelled edit.
        If Not e.Cancel AndAlso rowIndex = -1 AndAlso _nuovaSenzaRiga Then
            ' Mono's new row (OnUserAddedRow), edited: this edit gives way to one on the data row made here
            _nuovaSenzaRiga = False
            fnRigaAggiunta(True)
            e.Cancel = True
            Me.BeginEdit(True)
            Return
        End If
        MyBase.OnCellBeginEdit(e)
    End Sub
    ''' <summary>
    ''' Cell hit by the last mouse press; OnMouseUp reports it and OnMouseMove uses its row as the
    ''' drag source. It is -1 when the press was outside a row or column.
    ''' </summary>
    Private _rowIndexFromMouseDown As Integer
    Private _colIndexFromMouseDown As Integer


    ''' <summary>
    ''' The cell under the pointer is recorded before the base class handles the press, so
    ''' evMouseDown and the later mouse-up and drag code all refer to where the press started.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim info As System.Windows.Forms.DataGridView.HitTestInfo
        Dim colName As String

        info = Me.HitTest(e.X, e.Y)
        _rowIndexFromMouseDown = info.RowIndex
        _colIndexFromMouseDown = info.ColumnIndex

        colName = ""
        If _colIndexFromMouseDown > -1 Then
            colName = Me.Columns(info.ColumnIndex).Name
        End If
        RaiseEvent evMouseDown(New clsMouseDownEventArgs(colName, _rowIndexFromMouseDown, Me, e))

        ' Mono: a click doesn't give back the focus lost to Escape, a modal window or Tab when the grid
        ' is still the form's ActiveControl, so typing and F2 wouldn't edit.
        If Not ContainsFocus AndAlso Type.GetType("Mono.Runtime") IsNot Nothing Then Focus()
        MyBase.OnMouseDown(e)
    End Sub

    ''' <summary>
    ''' Reports the cell where the press started, not the one under the pointer on release.
    ''' </summary>
    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim colName As String

        colName = ""
        If _colIndexFromMouseDown > -1 Then
            colName = Me.Columns(_colIndexFromMouseDown).Name
        End If
        RaiseEvent evMouseUp(New clsMouseUpEventArgs(colName, _rowIndexFromMouseDown, Me, e))
        MyBase.OnMouseUp(e)
    End Sub

    ''' <summary>
    ''' The helper sees every move with the cell under the pointer. With the left button held and
    ''' the press made on a data row (not a header and not the new-row line), a move-only drag of
    ''' that grid row starts; DoDragDrop returns only when the drag ends.
    ''' </summary>
    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim info As System.Windows.Forms.DataGridView.HitTestInfo
        Dim colName As String

        info = HitTest(e.X, e.Y)
        colName = ""
        If info.ColumnIndex > -1 Then
            colName = Columns(info.ColumnIndex).Name
        End If
        p.onMouseMove(info, e.X, colName, info.RowIndex() = Me.NewRowIndex)
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            If _rowIndexFromMouseDown > -1 And _rowIndexFromMouseDown <> Me.NewRowIndex Then
                Me.DoDragDrop(Me.Rows(_rowIndexFromMouseDown), DragDropEffects.Move)

            End If
        End If

        MyBase.OnMouseMove(e)
    End Sub

    ''' <summary>
    ''' Drag coordinates are in screen space, so they are converted before hit testing. A move is
    ''' allowed only over a data row and only when the dragged data is a grid row; GetData gives
    ''' Nothing for any other data, and that test then fails.
    ''' </summary>
    Private Sub ndGrigliaMolti_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver
        Dim pos As System.Drawing.Point
        Dim info As System.Windows.Forms.DataGridView.HitTestInfo
        Dim rowViewIndex As Integer

        pos = PointToClient(New Point(e.X, e.Y))
        info = HitTest(pos.X, pos.Y)
        rowViewIndex = info.RowIndex
        If rowViewIndex > -1 And rowViewIndex <> Me.NewRowIndex Then
            If TypeOf e.Data.GetData(GetType(DataGridViewRow)) Is DataGridViewRow Then
                e.Effect = DragDropEffects.Move
            Else
                e.Effect = DragDropEffects.None
            End If
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' The drop acts only when DragOver allowed a move. Example: dragging view row 2 onto row 5
    ''' calls fnMoveRow(2, 5). The grid is repainted so each row shows the record now at its index,
    ''' and the current row is recorded and announced again.
    ''' </summary>
    Private Sub ndGrigliaMolti_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        Dim pos As System.Drawing.Point
        Dim info As System.Windows.Forms.DataGridView.HitTestInfo
        Dim rowViewIndexTo As Integer
        Dim rowE As clsRowEnterEventArgs
        Dim row As DataGridViewRow

        pos = PointToClient(New Point(e.X, e.Y))
        info = HitTest(pos.X, pos.Y)
        rowViewIndexTo = info.RowIndex

        If e.Effect = DragDropEffects.Move Then
            row = e.Data.GetData(GetType(DataGridViewRow))
            Me.p.fnMoveRow(row.Index, rowViewIndexTo)
            Me.p.setLastEnteredRow(CurrentRow.Index)
            Me.Invalidate()
            rowE = New clsRowEnterEventArgs(Me.CurrentRow.Index, Me.CurrentRow.Index = Me.NewRowIndex, Me)
            RaiseEvent evRowEnter(rowE)
        End If
    End Sub

    ''' <summary>
    ''' When the grid is left with a dirty cell, the cell is marked not dirty once validation is
    ''' done.
    ''' </summary>
    Protected Overrides Sub OnValidated(ByVal e As System.EventArgs)
        MyBase.OnValidated(e)
        If IsCurrentCellDirty Then
            NotifyCurrentCellDirty(False)
        End If
    End Sub

    ''' <summary>
    ''' A dirty cell is marked not dirty before the new row is recorded, then evRowEnter is raised
    ''' before the base class's own RowEnter event.
    ''' </summary>
    Protected Overrides Sub OnRowEnter(ByVal e As DataGridViewCellEventArgs)
        Dim rowE As clsRowEnterEventArgs

        If IsCurrentCellDirty Then
            NotifyCurrentCellDirty(False)
        End If

        p.setLastEnteredRow(e.RowIndex)

        rowE = New clsRowEnterEventArgs(e.RowIndex, e.RowIndex = Me.NewRowIndex, Me)
        RaiseEvent evRowEnter(rowE)

        MyBase.OnRowEnter(e)
    End Sub

    ''' <summary>
    ''' Handlers get the editing control and its style before it is shown, with the current cell's
    ''' column index, row index and column name, so they can hook into the control's own events.
    ''' </summary>
    Protected Overrides Sub OnEditingControlShowing(ByVal e As DataGridViewEditingControlShowingEventArgs)
        Dim ce As clsEditingControlShowingEventArgs
        ce = New clsEditingControlShowingEventArgs(Me.CurrentCell.ColumnIndex, Me.CurrentRow.Index, Me.Columns(Me.CurrentCell.ColumnIndex).Name, e.CellStyle, e.Control, Me)
        RaiseEvent evEditingControlShowing(ce)
        MyBase.OnEditingControlShowing(e)
    End Sub

#Region "NEW ROW"
    Protected Overrides Sub OnDefaultValuesNeeded(ByVal e As System.Windows.Forms.DataGridViewRowEventArgs)
        MyBase.OnDefaultValuesNeeded(e)
    End Sub
    Protected Overrides Sub OnNewRowNeeded(ByVal e As System.Windows.Forms.DataGridViewRowEventArgs)
        MyBase.OnNewRowNeeded(e)
    End Sub
    Protected Overrides Sub OnRowsAdded(ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs)
        MyBase.OnRowsAdded(e)
    End Sub
#End Region

#End Region

#Region "CONTEXT MENU STRIP"
    ''' <summary>
    ''' Filled by cms_Opening at each opening; the menu handlers read its ColumnIndex and RowIndex,
    ''' so they act on the cell under the mouse at opening, not on the current cell. Either is -1
    ''' when the menu opened outside the cells.
    ''' </summary>
    Private cmsOpeningInfo As System.Windows.Forms.DataGridView.HitTestInfo = Nothing

    Private _contextMenuInfo As clsContextMenuInfoRis

    Private _visualizzaMessaggio As delVisualizzaMessaggio

#Region "Gestione CMS"
    ''' <summary>
    ''' The mouse position is in screen coordinates, so it is converted before the hit test; the
    ''' helper can cancel the opening through the ByRef blnCancel.
    ''' </summary>
    Private Sub cms_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cms.Opening
        Dim pos As System.Drawing.Point
        Dim blnCancel As Boolean
        Dim colName As String

        blnCancel = False
        pos = Me.PointToClient(Windows.Forms.Control.MousePosition)
        cmsOpeningInfo = Me.HitTest(pos.X, pos.Y)
        colName = ""
        If cmsOpeningInfo.ColumnIndex >= 0 Then
            colName = Me.Columns(cmsOpeningInfo.ColumnIndex).Name
        End If
        Me.p.fnCmsOpening(cmsOpeningInfo, colName, blnCancel)
        e.Cancel = blnCancel
    End Sub

    ''' <summary>
    ''' Hides the column the menu was opened on; btnMostraCol lists hidden columns for showing them
    ''' again.
    ''' </summary>
    Private Sub btnNascondiCol_Click(sender As Object, e As EventArgs) Handles btnNascondiCol.Click
        Me.Columns(cmsOpeningInfo.ColumnIndex).Visible = False
    End Sub

    ''' <summary>
    ''' Menu items carry header texts, so every column whose HeaderText equals the item text is
    ''' shown. Each is first moved to the last display position, then placed at 0 when the menu
    ''' opened outside a column, or just right of the column under the mouse. Example: opened on the
    ''' column displayed at 2, the shown column gets DisplayIndex 3.
    ''' </summary>
    Private Sub btnMostraCol_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim mnu As ToolStripItem
        Dim col As System.Windows.Forms.DataGridViewColumn

        mnu = DirectCast(sender, ToolStripItem)

        For i As Integer = 0 To Columns.Count - 1
            col = Columns(i)
            If col.HeaderText = mnu.Text Then
                col.DisplayIndex = Me.Columns.Count - 1
                If cmsOpeningInfo.ColumnIndex = -1 Then
                    col.DisplayIndex = 0
                Else
                    col.DisplayIndex = Columns(cmsOpeningInfo.ColumnIndex).DisplayIndex + 1
                End If
                col.Visible = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' The three alignment items change the default cell style of the column under the menu, so the
    ''' new alignment holds for all of its cells.
    ''' </summary>
    Private Sub btnAllineaSinistra_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAllineaSinistra.Click
        Dim col As System.Windows.Forms.DataGridViewColumn

        col = Columns(cmsOpeningInfo.ColumnIndex)
        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
    End Sub

    Private Sub btnAllineaDestra_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAllineaDestra.Click
        Dim col As System.Windows.Forms.DataGridViewColumn
        col = Columns(cmsOpeningInfo.ColumnIndex)
        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    End Sub

    Private Sub btnAllineaCentro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAllineaCentro.Click

        Dim col As System.Windows.Forms.DataGridViewColumn
        col = Columns(cmsOpeningInfo.ColumnIndex)
        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
    End Sub

    ''' <summary>
    ''' The item text is the format name from lstFormattazioni; the helper stores it for the column,
    ''' and the repaint shows the cells in the new format.
    ''' </summary>
    Private Sub btnFormattaCol_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim mnu As ToolStripItem
        Dim colName As String

        mnu = DirectCast(sender, ToolStripItem)
        colName = Me.Columns(cmsOpeningInfo.ColumnIndex).Name
        Me.p.setColFormat(colName, mnu.Text)

        Me.Invalidate()
    End Sub

    Private Sub btnCopia_Click(sender As Object, e As EventArgs) Handles btnCopia.Click
        Dim fv As Object

        ' The copied value is the cell's formatted text, as displayed after OnCellFormatting; with
        ' copy True it stays on the clipboard after the application exits.
        fv = Rows(cmsOpeningInfo.RowIndex).Cells(cmsOpeningInfo.ColumnIndex).FormattedValue

        Try
            Clipboard.SetDataObject(fv, True)

        Catch ex As Exception
            'In alcuni casi può capitare l'exception 
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' The export itself is done by the helper; this handler only passes True.
    ''' </summary>
    Private Sub btnExpExcel_Click(sender As Object, e As EventArgs) Handles btnExpExcel.Click
        p.ndExpExcel(True)
    End Sub

    ''' <summary>
    ''' The current grid layout is saved by the helper.
    ''' </summary>
    Private Sub btnSalvaAspetto_Click(sender As Object, e As EventArgs) Handles btnSalvaAspetto.Click
        p.fnSaveSettings()
    End Sub
#End Region
End Class
