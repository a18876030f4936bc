Imports System.Collections.Generic
Imports Microsoft.Practices.Unity
Imports ns
Imports ns.nsDB
Imports ns.nsSerialize

Public Class clsGrigliaMolti
    Implements iSettings

    <Dependency()> Public Property ndFormatGest As clsFormatGest
    <Dependency()> Public Property ndSettingsGest As iSettingsGest
    <Dependency()> Public Property ndUserInfo As clsUserInfo

    'stato gestione gruglia
    Protected WithEvents _s As New clsStato()
    Private lstPrgColSettings As New Dictionary(Of String, clsPrgColSettings)
    'vista corrente
    Friend WithEvents _view As IGrigliaMolti
    'tasformer
    Private _gest As clsMoltiGest

    Private Const strRimuoviFormattazioni As String = "Rimuovi formattazioni"

#Region " Classi innestate "
#End Region

    Friend Sub New(ByVal view As IGrigliaMolti)
        _view = view
    End Sub

    ''' <summary>
    ''' Evento cambiamento dello stato di modifica
    ''' </summary>
    Public Event evModifiedChanged(sender As Object, e As System.EventArgs)
    Public Event evErrChanged(sender As Object, e As System.EventArgs)

#Region " Inizializzazione "

    ''' <remarks>
    ''' configuro la gestione dei legami verso l'esterno
    ''' </remarks>
    Public Sub fnInitialize(ByVal dati As clsDati, datiInfo As clsDatiInfo)
        ' BuildUp fills the Dependency properties. ndSettingsGest, ndFormatGest and ndUserInfo are
        ' Nothing until this runs.
        ns._Modulo.ui.BuildUp(Me)
        _gest = New clsMoltiGest(dati.lstTabelleMolti(Me.ndNomeTabella), datiInfo)
    End Sub

    ''' <summary>
    ''' Crea le colonne e le configura in base alla tabella collegata
    ''' </summary>
    ''' <param name="dati">Tabella che la griglia deve gestire</param>
    Public Sub fnAssocia(ByVal dati As clsDati, datiInfo As clsDatiInfo)

        'stabilizzo lo stato della griglia
        _view.currentCell = Nothing
        'carico le impostazioni
        If _view.ndSalvaAspettoForUser Then
            ' The third argument is always the opposite of ndSalvaAspettoForUser.
            Me.ndSettingsGest.load(Me.ndSettingsGest.getKey(_view), Me, False)
        Else
            Me.ndSettingsGest.load(Me.ndSettingsGest.getKey(_view), Me, True)
        End If

        'creo il gestore della griglia
        _gest = New clsMoltiGest(dati.lstTabelleMolti(Me.ndNomeTabella), datiInfo)

        'aggancio..
        Me._s.ndEndSetNumRows = False
        ' ndEndSetNumRows stays False while setNumRows runs, so ndEndAssocia reads False during
        ' the call. Putting it back to True raises evEndSetNumRows, which calls
        ' _view.fnEndSetNumRows.
        _view.setNumRows(_gest.getRowsCount(clsMoltiGest.enRowsCount.visible))
        Me._s.ndEndSetNumRows = True

    End Sub

#End Region

#Region " Proprieta' "
    ''' <summary>
    ''' I valori adesso inseriti entrano a far parte del set iniziale.
    ''' Vengono eliminati dall'elenco delle righe modificate e inseriti
    ''' tra quelle originali.
    ''' </summary>
    Public Sub setValoriIniziali()
        _gest.setValoriIniziali()
    End Sub
    Public Sub setValoriIniziali(ByVal inizialValue As Generic.Dictionary(Of Long, Object()))
        _gest.setValoriIniziali(inizialValue)
    End Sub
    Public ReadOnly Property isModified() As Boolean
        Get
            Return _gest.isModified
        End Get
    End Property
    Public ReadOnly Property ndDati() As clsDati
        Get
            Return _gest.ndDati
        End Get
    End Property
    Public ReadOnly Property ndDatiInfo() As clsDatiInfo
        Get
            Return _gest.ndDatiInfo
        End Get
    End Property
    Public Property ndReadOnly() As Boolean
        Get
            Return s.ndReadOnly
        End Get
        Set(ByVal Value As Boolean)
            s.ndReadOnly = Value
        End Set
    End Property
    Public Function getErr() As clsErrore
        Return _gest.getErr
    End Function
    Public Sub fnClearErr()
        setErrEsterni(Nothing)
    End Sub
    Public Property ndNomeTabella() As String
        Get
            ' The table name defaults to the view's name the first time it is read outside design
            ' mode, and that value is then kept.
            If _s.nomeTabella = "" AndAlso Not _view.designMode Then
                _s.nomeTabella = _view.name
            End If
            Return _s.nomeTabella
        End Get
        Set(ByVal value As String)
            _s.nomeTabella = value
        End Set
    End Property
    Public Sub setErrEsterni(ByVal lstErr As List(Of clsCampoErrore))
        _gest.setErrEsterni(lstErr)
    End Sub
    Private ReadOnly Property s() As clsStato
        Get
            Return _s
        End Get
    End Property

    Public ReadOnly Property ndEndAssocia()
        Get
            Return s.ndEndSetNumRows
        End Get
    End Property

#End Region

#Region " Aggiungi Colonna "

    ''' <summary>
    ''' riallinea la vista con il contenuto
    ''' </summary>
    ''' <remarks>
    ''' utile quando si inseriscono o si cancellano righe
    ''' </remarks>
    Public Sub fnResync()
        ' This is the same False/True bracket as in fnAssocia. The False step is needed because
        ' setting True again while it is already True raises no event.
        _s.ndEndSetNumRows = False
        _view.setNumRows(_gest.getRowsCount(clsMoltiGest.enRowsCount.visible))
        _s.ndEndSetNumRows = True
    End Sub


    ''' <summary>
    ''' Crea una colonna
    ''' </summary>
    ''' <param name="colName">
    ''' Nome del campo da utilizzare come nome della colonna, sorgente per 
    ''' i dati e sorgente per l'ordinamento. 
    ''' </param>
    ''' <param name="icoSfoglia">
    ''' Se vero significa che viene associata alla colonna un bottone per aprire
    ''' la form di gestione
    ''' </param>
    ''' <param name="digitazioneConsentita">
    ''' Se falso la colonna non è modificabile scrivendo nella cella
    ''' </param>
    ''' <param name="headerText">Nome da visualizzare nell'intestazione della colonna</param>
    Public Sub fnAddColumn(ByVal colName As String, ByVal icoSfoglia As Boolean, ByVal digitazioneConsentita As Boolean, headerText As String)

        Select Case _gest.getTypeCategoryCol(colName)
            Case enTypeCategory.boolean
                fnAddColumn(New ndChexBoxColumn, colName, enTypeCategory.boolean, headerText)

            Case enTypeCategory.calendar
                fnAddColumn(New ndCalendarColumn, colName, enTypeCategory.calendar, headerText)

            Case enTypeCategory.combo
                fnAddColumn(New ndTextColumn(icoSfoglia, digitazioneConsentita, Nothing, False, "", Nothing, Nothing), colName, enTypeCategory.combo, headerText)

            Case enTypeCategory.etichetta
                fnAddColumn(New ndTextColumn(icoSfoglia, digitazioneConsentita, Nothing, False, "", Nothing, Nothing), colName, enTypeCategory.etichetta, headerText)

            Case enTypeCategory.money
                fnAddColumn(New ndTextColumn(icoSfoglia, digitazioneConsentita, Nothing, False, "", Nothing, Nothing), colName, enTypeCategory.money, headerText)
            Case Else
                ' Categories other than these five (for example image) must go through
                ' fnAddColumnEmpty or fnAddColumnImage.
                Throw New Exception("tipo di colonna non gestito")

        End Select


    End Sub

    ''' <summary>
    ''' Crea una colonna associata a una lista
    ''' </summary>
    ''' <param name="icoSfoglia">
    ''' Vuol dire che deve essere collegato un bottone che permette
    ''' di inserire una nuova voce nella lista e se ho a che fare con una lista
    ''' con delle descrizioni vuol dire che permette di attivare la form per modificare
    ''' la lista
    ''' </param>
    ''' <param name="headerText">Nome da visualizzare nell'intestazione della colonna</param>
    Public Sub fnAddColumnTextList(ByVal nomeCampo As String, ByVal icoSfoglia As Boolean, ByVal digitazioneConsentita As Boolean, _
                            ByVal list As iSourceControlList, ByVal valueInList As Boolean, ByVal colValueName As String, _
                            ByVal headerText As String, ByVal filterAutoComplete As iFilter, ByVal filterUnformat As iFilter)

        fnAddColumn(New ndTextColumn(icoSfoglia, digitazioneConsentita, list, valueInList, colValueName, filterAutoComplete, filterUnformat), nomeCampo, enTypeCategory.combo, headerText)

    End Sub


    ''' <summary>
    ''' Crea una colonna Cobo
    ''' </summary>
    ''' <remarks>
    ''' verifica
    ''' </remarks>
    Public Sub fnAddColumnCombo(ByVal nomeCampo As String, ByVal list As iSourceControlList, ByVal valueInList As Boolean, _
                                ByVal colValueName As String, ByVal headerText As String, ByVal filterAutoComplete As iFilter, _
                                ByVal filterUnformat As iFilter, ByVal colSortName As String, ByVal distinct As Boolean)

        fnAddColumn(New ndComboColumn(list, valueInList, colValueName, filterAutoComplete, filterUnformat, colSortName, distinct), nomeCampo, enTypeCategory.combo, headerText)
        'Mi salvo l'info che è un combo, mi può servire in ordinamento
        Me._s.lstComboColumns.Add(nomeCampo, enTypeCategory.combo)
    End Sub


    ''' <summary>
    ''' Crea una colonna VUOTA. Utilizzabile dove c'è una colonna calcolabile o in generale
    ''' per quando si rendono necessarie delle colonne che non abbiano il riconoscimento automatico
    ''' dei dati
    ''' </summary>
    ''' <param name="headerText">Nome da visualizzare nell'intestazione della colonna</param>
    Public Sub fnAddColumnEmpty(ByVal nomeColonna As String, ByVal typeCategory As enTypeCategory, Optional ByVal headerText As String = "")
        Dim col As DataGridViewColumn

        Select Case typeCategory
            Case enTypeCategory.image
                col = New DataGridViewImageColumn
                DirectCast(col, DataGridViewImageColumn).ImageLayout = DataGridViewImageCellLayout.Stretch
            Case Else
                col = New DataGridViewColumn(New DataGridViewTextBoxCell)
                ' Non-image empty columns are read-only text. Their values come only from
                ' cellEmptyValueNeeded.
                col.ReadOnly = True
        End Select
        fnAddColumn(col, nomeColonna, typeCategory, headerText)
        Me._s.lstEmptyColumns.Add(nomeColonna, typeCategory)
    End Sub

    ''' <summary>
    ''' Crea una colonna di CheckBox VUOTA. 
    ''' Lo facciamo specificatamenta perchè altrimenti non è facile cliccare la singola selezione
    ''' sulle singole linee. Con questa classe in automatico veiene aggiunta una gestione che fa proprio ciò.
    ''' </summary>
    ''' <param name="headerText">Nome da visualizzare nell'intestazione della colonna</param>
    Public Sub fnAddColumnEmptyCheckBox(ByVal nomeColonna As String, ByVal typeCategory As enTypeCategory, Optional ByVal headerText As String = "")
        Dim col As DataGridViewColumn

        Select Case typeCategory
            Case Else
                col = New DataGridViewCheckBoxColumn
                col.CellTemplate.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                col.ReadOnly = True
        End Select
        fnAddColumn(col, nomeColonna, typeCategory, headerText)
        Me._s.lstEmptyColumns.Add(nomeColonna, typeCategory)
    End Sub
    Public Sub fnAddColumnImage(ByVal nomeColonna As String, ByVal imageCellType As ndImageColumn.enType, Optional ByVal headerText As String = "")
        Dim col As New ndImageColumn(imageCellType)
        fnAddColumn(col, nomeColonna, enTypeCategory.image, headerText)
        'stato
        Me._s.lstEmptyColumns.Add(nomeColonna, enTypeCategory.image)
    End Sub

#End Region

#Region " Accesso ai dati "

    ''' <summary>
    ''' Restituisce il valore della cella identificata dalla colonna col dato nome
    ''' </summary>
    ''' <returns>
    ''' Il cast lo devo fare a seconda della colonna (identificata dal nome
    ''' che lui mi passa, quindi posso solo restituire un oggetto
    ''' </returns>
    Public Function getValue(ByVal rowViewIndex As Integer, ByVal colname As String) As Object

        ' Empty columns have no field in the data, so their value is taken from the row through
        ' the cellEmptyValueNeeded event.
        If s.lstEmptyColumns.ContainsKey(colname) Then
            'mi prendo la riga e ricade come sotto
            Dim dr As DataRow = _gest.ndDati.lstRecord(_gest.getRowIndex(rowViewIndex))
            Return getValue(dr, colname)
        Else
            Return _gest.getValue(rowViewIndex, colname)
        End If
    End Function

    ''' <summary>
    ''' Restituisce il valore della cella identificata dalla colonna col dato nome
    ''' </summary>
    ''' <returns>
    ''' Il cast lo devo fare a seconda della colonna (identificata dal nome
    ''' che lui mi passa, quindi posso solo restituire un oggetto
    ''' </returns>
    Public Function getValue(ByVal colname As String, ByVal id As Long) As Object

        If s.lstEmptyColumns.ContainsKey(colname) Then
            'mi prendo la riga e ricade come sotto
            Dim dr As DataRow = _gest.ndDati.lstRecord(_gest.getRowIndexFromId(id))
            Return getValue(dr, colname)
        Else
            Return _gest.getValue(colname, id)
        End If
    End Function

    ''' <summary>
    ''' restituisce il valore della cella relativo alla riga e alla colonna indicati.
    ''' Serve quando ho a che fare con delle celle vuote e ho bisogno del DataRow 
    ''' </summary>
    Public Function getValue(ByVal dr As DataRow, ByVal colname As String) As Object
        If s.lstEmptyColumns.ContainsKey(colname) Then
            Dim e As New clsCellEmptyValueNeededEventArgs(dr, colname, Nothing, _view)
            _view.fnRaiseEvent(IGrigliaMolti.enEvento.cellEmptyValueNeeded, e)
            ' The result is whatever a handler put in e.value. It stays Nothing if no handler sets
            ' it.
            Return e.value
        Else
            Return _gest.getValue(colname, dr("id"))
        End If
    End Function

    Public Function getDefaultValue(ByVal colname As String) As Object
        If s.lstEmptyColumns.ContainsKey(colname) Then
            Return Nothing
        End If
        Return _gest.getDefaultValue(colname)
    End Function

    ''' <summary>
    ''' Setta il valore specificato
    ''' </summary>
    Public Sub setValue(ByVal colName As String, ByVal rowViewIndex As Integer, ByVal value As Object)

        'scrivo
        _gest.setValue(colName, rowViewIndex, value)

    End Sub

    ''' <summary>
    ''' Setta il valore specificato
    ''' </summary>
    Public Sub setValue(ByVal id As Long, ByVal colName As String, ByVal value As Object)

        'scrivo
        _gest.setValue(id, colName, value)

    End Sub

    ''' <summary>
    ''' Crea una nuova riga
    ''' </summary>
    Public Function fnNewRow() As DataRow
        Return _gest.fnNewRow
    End Function

    Public Sub fnDeleteRow(ByVal rowViewIndex As Integer)
        Dim id As Long
        Dim dr As DataRow

        ' The id and DataRow are captured before deletion so the deletedRow event can still carry
        ' them. The event is raised only after the row is gone.
        id = _gest.getValue(rowViewIndex, "id")
        dr = _gest.getRowById(id)
        'la riga viene eliminata sia dalla griglia che dal dataset
        Dim e As New clsDeletedRowEventArgs(id, dr, _view)
        'effettivo la cancellazione che viene in ogni caso effettuata, 
        'anche nel caso di inserimento da parte dell'utente eccheccazzo
        _gest.fnDeleteRow(rowViewIndex)
        _view.fnRaiseEvent(iGrigliaMolti.enEvento.deletedRow, e)
    End Sub

#End Region

#Region " Celle "

    Friend Function isEditable(ByVal rowViewIndex As Integer, ByVal colName As String, ByRef descr As String) As Boolean
        Return _gest.isEditable(rowViewIndex, colName, descr)
    End Function

    ''' <summary>
    ''' Controlla se ci sono degli errori interni
    ''' </summary>
    Public Function isErrInterno(ByVal rowViewIndex As Integer, ByVal colName As String) As Boolean
        Return _gest.isErrInterno(rowViewIndex, colName)
    End Function

    Friend Sub onMouseMove(ByVal hitInfo As DataGridView.HitTestInfo, ByVal mouseX As Integer, ByVal colName As String, ByVal blnNewRow As Boolean)
        setCursor(hitInfo, mouseX, colName, blnNewRow)
    End Sub


#End Region

#Region " Crud "

    Friend Sub fnMoveRow(ByVal rowToMove As Integer, rowToDrop As Integer)
        _gest.fnMoveRow(rowToMove, rowToDrop)
    End Sub


#End Region

#Region " Cursor "

    Private Sub setCursor(ByVal hitInfo As DataGridView.HitTestInfo, ByVal mouseX As Integer, ByVal colName As String, ByVal blnNewRow As Boolean)
        Dim par As iNdColumn.clsSetCursorPar

        'se sono in una cella
        If hitInfo.ColumnIndex > -1 And hitInfo.RowIndex > -1 Then
            par = New iNdColumn.clsSetCursorPar
            ' The X position is made relative to the left edge of the hovered column.
            par.mouseXInColumn = mouseX - hitInfo.ColumnX

            'nuova riga/vecchia riga
            If blnNewRow Then
                'nuova riga
                par.isError = False
                ' The new row has no row index yet, so -1 is passed and no error check is done.
                par.isEditable = _gest.isEditable(-1, colName, par.msg)
            Else
                'vecchia riga
                If _gest.isErr(hitInfo.RowIndex, colName) Then
                    par.isError = True
                    par.msg = _gest.getErr(hitInfo.RowIndex, colName)
                ElseIf _gest.isErr(hitInfo.RowIndex, "deleted") Then
                    par.isError = True
                    par.msg = _gest.getErr(hitInfo.RowIndex, "deleted")
                End If
                par.isEditable = _gest.isEditable(hitInfo.RowIndex, colName, par.msg)
            End If

            'colonna di sola lettura
            If _view.columns(hitInfo.ColumnIndex).ReadOnly Then
                par.isEditable = False
                par.msg = "Colonna di sola lettura"
            End If

            'lancio l'evento setcursor native sulla colonna interessata.
            If TypeOf _view.columns(hitInfo.ColumnIndex) Is iNdColumn Then
                CType(_view.columns(hitInfo.ColumnIndex), iNdColumn).setCursor(par)
            End If

            ' The column goes first and then the view's handlers. Either one may set newCursor to
            ' bypass the default choice below.
            _view.fnRaiseEvent(IGrigliaMolti.enEvento.setCursor, par)
            'Cursor
            If par.newCursor Is Nothing Then
                ' The default priority is error (Help cursor), then not editable (No cursor), then
                ' a normal arrow.
                If par.isError Then
                    'errore
                    _view.setCursor(Cursors.Help, par.msg)
                ElseIf Not par.isEditable Then
                    'sola lettura
                    _view.setCursor(Cursors.No, par.msg)
                Else
                    _view.setCursor(Cursors.Arrow, "")
                End If
            Else
                _view.setCursor(par.newCursor, par.msg)
            End If
        Else
            _view.setCursor(Cursors.Default, "")
        End If
    End Sub


#End Region

#Region " Id, rowViewIndex "

    Friend Function getRowViewIndex(ByVal id As Long) As Integer
        Return _gest.getRowViewIndex(id)
    End Function

#End Region

#Region " Tradimento "

    ''' <summary>
    ''' Restituisce il gestore dei dati della griglia
    ''' </summary>
    Public ReadOnly Property ndGest() As clsMoltiGest
        Get
            Return _gest
        End Get
    End Property
    ''' <summary>
    ''' dichiara in un volgare excel tutto quello che c'è visibile e ordinato
    ''' </summary>
    ''' <remarks>utilizzare solo per easter eggs</remarks>
    Public Function ndExpExcel(Optional ByVal blnApriExcel As Boolean = True) As Excel.Worksheet
        Dim nColonna, i As Integer
        Dim arr(,) As Object
        ' The dictionary is keyed by DisplayIndex, so the export follows the on-screen column
        ' order and skips hidden columns.
        Dim cols As New SortedDictionary(Of Integer, Integer)
        Dim xlApp As Excel.Application
        Dim xlWB As Excel.Workbook
        Dim xlSheet As Excel.Worksheet
        Dim nRighe, nCols, riga, col As Integer
        Dim dr As DataRow
        Dim fieldName As String
        Dim value As Object
        Dim colLetter As String
        Dim alignment As DataGridViewContentAlignment

        nRighe = ndGest.getRowsCount(clsMoltiGest.enRowsCount.visible)

        'intestazione + creazioni oggetti
        For i = 0 To _view.columns.Count - 1
            If _view.columns(i).Visible Then
                cols.Add(_view.columns(i).DisplayIndex, i)
            End If
        Next
        nCols = cols.Count
        ' Row 0 holds the headers and rows 1 to nRighe hold the data, so the first dimension has
        ' nRighe + 1 entries.
        ReDim arr(nRighe - 1 + 1, nCols - 1)
        'inserisco le intestazioni
        nColonna = 0
        For Each col In cols.Values
            ' The leading apostrophe makes Excel store the header as text.
            arr(0, nColonna) = "'" + _view.columns(col).HeaderText
            nColonna += 1
        Next

        For riga = 0 To nRighe - 1
            'intestazione colonne
            nColonna = 0
            For Each col In cols.Values
                fieldName = _view.columns(col).Name
                dr = _gest.ndDati.lstRecord(_gest.getRowIndex(riga))
                ' The export writes the view's formatted text, so it matches what the grid shows
                ' rather than the raw field values.
                value = _view.getFormattedValue(dr("id"), fieldName)
                'inserisco il valore della cella nell'array
                arr(riga + 1, nColonna) = value
                nColonna += 1
            Next
        Next


        'apertura, formattazione, creazione excel
        xlApp = New Excel.ApplicationClass
        xlWB = xlApp.Workbooks.Add
        xlSheet = xlWB.Sheets(1)
        'copio
        fnCopiaArray(arr, 1, 1, xlSheet)
        'formattazione
        xlSheet.Range(String.Format("A:{0}", fnColumnLetter(cols.Count))).VerticalAlignment = Excel.Constants.xlTop
        nColonna = 0
        '   allineamento colonne
        For Each col In cols.Values
            ' Spreadsheet columns follow the export order, so the n-th exported column gets letter
            ' n and not the grid index.
            colLetter = fnColumnLetter(nColonna + 1)
            alignment = _view.columns(col).DefaultCellStyle.Alignment
            Select Case alignment
                Case DataGridViewContentAlignment.BottomLeft, DataGridViewContentAlignment.MiddleLeft, DataGridViewContentAlignment.TopLeft
                    xlSheet.Range(String.Format("{0}:{0}", colLetter)).HorizontalAlignment = Excel.Constants.xlLeft

                Case DataGridViewContentAlignment.BottomRight, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.TopRight
                    xlSheet.Range(String.Format("{0}:{0}", colLetter)).HorizontalAlignment = Excel.Constants.xlRight

                Case DataGridViewContentAlignment.BottomCenter, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.TopCenter
                    xlSheet.Range(String.Format("{0}:{0}", colLetter)).HorizontalAlignment = Excel.Constants.xlCenter

            End Select

            nColonna += 1
        Next
        '   grassetto intestazione
        xlSheet.Range("1:1").HorizontalAlignment = Excel.Constants.xlCenter
        xlSheet.Range("1:1").Font.Bold = True

        If blnApriExcel Then
            xlApp.Visible = True
        End If

        Return xlSheet
    End Function

    ''' <summary>
    ''' Permette di copiare un array in un excel
    ''' </summary>
    ''' <param name="arr">l'array da copiare (caricato a righe, come in excel)</param>
    ''' <param name="rigaDestinazione">cella iniziale (riga)</param>
    ''' <param name="colDestinazione">cella id (colonna)</param>
    Public Sub fnCopiaArray(ByVal arr As System.Array, ByVal rigaDestinazione As Integer, ByVal colDestinazione As Integer, ByVal sheet As Excel.Worksheet)
        Dim nRighe, nCols As Integer
        Dim rangeDest As String


        'determina righe e colonne
        nRighe = arr.GetLength(0)
        If arr.Rank = 1 Then
            nCols = 1
        Else
            nCols = arr.GetLength(1)
        End If

        'range target
        rangeDest = String.Format("{0}:{1}", String.Concat(fnColumnLetter(colDestinazione), rigaDestinazione), String.Concat(fnColumnLetter(colDestinazione + nCols - 1), rigaDestinazione + nRighe - 1))
        'trasferimento
        sheet.Range(rangeDest).Value = arr
        sheet.Columns.AutoFit()
    End Sub

    ''' <summary>
    ''' Restituisce la lettera della colonna di excel associata
    ''' </summary>
    Public Shared Function fnColumnLetter(ByVal ColumnNumber As Integer) As String


        If ColumnNumber > 26 Then
            ' Columns past 26 get two letters, for example 28 gives (27 \ 26) + 64 = "A" and (27
            ' Mod 26) + 65 = "B", so "AB". The input is expected in the range 1 to 702, where 702
            ' gives "ZZ".
            Return Chr(((ColumnNumber - 1) \ 26) + 64) & Chr(((ColumnNumber - 1) Mod 26) + 65)
        Else
            Return Chr(ColumnNumber + 64)
        End If

    End Function

#End Region

#Region " Eventi "

    Friend Sub fnCmsOpening(ByVal clickInfo As System.Windows.Forms.DataGridView.HitTestInfo, ByVal colName As String, ByRef cancel As Boolean)
        Dim cms As ContextMenuStrip
        Dim lst As New List(Of String)
        Dim hasItems As Boolean


        ' The menu opens only over a cell or a row header. Everything else cancels it.
        If clickInfo.Type <> DataGridViewHitTestType.Cell AndAlso clickInfo.Type <> DataGridViewHitTestType.RowHeader Then
            cancel = True
            Exit Sub
        End If


        Dim lstColHideAndDisabled As New List(Of String)

        'visibilita'
        If ndUserInfo.isPrg Then
            Dim typeCategory As enTypeCategory
            typeCategory = Me.getTypeCategory(colName)
            ' "Rimuovi formattazioni" is offered only when the column already has a format.
            ' setColFormat matches this text without regard to case.
            If s.lstFormat.ContainsKey(colName) Then
                lst.Add(strRimuoviFormattazioni)
                lst.Add("-")
            End If

            hasItems = True
            For Each f As iFormat In Me.ndFormatGest.lstFormat(typeCategory)
                ' A single separator goes before the first format whose id is above 1000000.
                ' hasItems keeps it from repeating.
                If f.id > 1000000 AndAlso hasItems Then
                    hasItems = False
                    lst.Add("-")
                End If
                lst.Add(f.descr)
            Next

            'Ciclo tutte le colune e mi prendo il nome di tutte quelle che sono invisibili
            For Each col As DataGridViewColumn In _view.columns
                If Not col.Visible Then
                    lstColHideAndDisabled.Add(col.HeaderText)
                End If
            Next

        End If

        cms = _view.setContextMenu(ndUserInfo.isPrg, lstColHideAndDisabled, lst)

    End Sub

    ''' <summary>
    ''' deve fare la formattazione della cella
    ''' </summary>
    Friend Overridable Sub fnCellFormatting(e As clsCellFormattingGMEventArgs)
        Dim blnErr As Boolean

        'pulisce
        If e.isNewRow Then
            'aggiunta
            If s.lstFormat.ContainsKey(e.colName) Then
                ndFormatGest.fnFormatCell(s.lstFormat(e.colName), _view, e)
            End If
        Else
            'normale
            If Not _gest.isErrInterno(e.rowIndex, e.colName) Then

                If s.lstFormat.ContainsKey(e.colName) Then
                    ndFormatGest.fnFormatCell(s.lstFormat(e.colName), _view, e)
                End If


                ' An external error on the cell or on the row's "deleted" marker is flagged after
                ' formatting, so the format still applies.
                If _gest.isErrEsterno(e.rowIndex, e.colName) Then
                    e.isError = True
                ElseIf _gest.isErrEsterno(e.rowIndex, "deleted") Then
                    e.isError = True
                End If
            Else
                e.isError = True
            End If
            ' The modified mark is shown only when the cell has no error.
            If Not e.isError Then
                If _gest.isModified(e.rowIndex, e.colName) Then e.isModified = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' gestisce il tie up del click su un intestazione
    ''' </summary>
    ''' <param name="button">bottone</param>
    Friend Overridable Sub OnColumnHeaderMouseClick(ByVal button As MouseButtons, ByVal colName As String)
        Dim ind As Integer


        'no sulle colonne immagine
        If TypeOf _view.columns(colName) Is ndImageColumn Then Exit Sub

        If button = Windows.Forms.MouseButtons.Left Then
            'hyper orderby
            If s.lstOrderBy.Count = 1 _
               AndAlso s.lstOrderBy(0).colName = colName _
               Then
                'se c'e' sola l'unita' su cui ordinare e la colonna cliccata e' quella
                s.lstOrderBy(0).crescente = Not s.lstOrderBy(0).crescente
            Else
                s.lstOrderBy.Clear()
                'capisco se e' discendente
                If colName.EndsWith(" desc") Then
                    colName = colName.Substring(0, colName.Length - 5)
                    s.lstOrderBy.Add(New clsOrderBy(colName, False))
                Else
                    s.lstOrderBy.Add(New clsOrderBy(colName, True))
                End If
            End If
        ElseIf button = Windows.Forms.MouseButtons.Right Then
            'cerco in mezzo al mucchio se per caso c'e' gia'
            For ind = 0 To s.lstOrderBy.Count - 1
                If s.lstOrderBy(ind).colName = colName Then
                    'e' gia' presente
                    s.lstOrderBy(ind).crescente = Not s.lstOrderBy(ind).crescente
                    Exit For
                End If
            Next
            ' The For loop leaves ind equal to Count only when no key matched, because Exit For
            ' stops earlier.
            If ind = s.lstOrderBy.Count Then
                'non l'ho ancora trovato
                s.lstOrderBy.Add(New clsOrderBy(colName, True))
            End If
        End If

        ' The rows are re-sorted with the current key list and then the view is told the new keys.
        _gest.fnOrderBy(New clsComparerOrderBy(Me))

        _view.setOrderBy(s.lstOrderBy)

    End Sub


    Private Sub _s_evEndSetNumRows() Handles _s.evEndSetNumRows
        _view.fnEndSetNumRows()
    End Sub

#Region " Class clsPrgColSettings "

    ''' <summary>
    ''' Admin baseline for one column, filled only from setPrgSettings.
    ''' </summary>
    Private Class clsPrgColSettings
        Public visible As Boolean
        Public width As Integer
        Public alignment As Byte
        Public formattazione As Integer


        Public Sub New(ByVal visible As Boolean, ByVal width As Integer, ByVal alignment As Byte, ByVal formattazione As Integer)
            Me.visible = visible
            Me.width = width
            Me.alignment = alignment
            Me.formattazione = formattazione
        End Sub

    End Class

#End Region

#Region " class clsImpostazioniColonna "

    Private Class clsImpostazioniColonna
        Public nome As String
        Public visibile As Boolean
        Public width As Integer
        Public allineamento As Byte
        Public formattazione As Integer
    End Class

#End Region

#Region " Comparatori "

    ''' <summary>
    ''' gestore ordimanenti definiti dall'utente
    ''' </summary>
    Private Class clsComparerOrderBy
        Implements Generic.IComparer(Of DataRow)
        Private _dgv As clsGrigliaMolti
        Public Sub New(ByVal dgv As clsGrigliaMolti)
            _dgv = dgv
        End Sub
        ''' <summary>
        ''' gestore ordimanenti definiti dall'utente
        ''' </summary>
        Public Function Compare(ByVal dr1 As DataRow, ByVal dr2 As DataRow) As Integer Implements Generic.IComparer(Of DataRow).Compare
            Dim ord As String
            Dim ascendent As Boolean
            Dim v1 As Object
            Dim v2 As Object
            Dim i As Integer
            Dim e As clsOrderByCompareEventArgs
            Dim ris As Integer
            Dim col As ndTextColumn

            For i = 0 To _dgv.s.lstOrderBy.Count - 1
                ord = _dgv.s.lstOrderBy(i).colName
                ascendent = _dgv.s.lstOrderBy(i).crescente
                v1 = Nothing
                v2 = Nothing
                'capisce se la colonna
                e = New clsOrderByCompareEventArgs(dr1, dr2, ord, _dgv._view)
                ' A handler of orderByCompare may decide the comparison itself. The built-in
                ' lookup below is used only when it reports notImplement.
                _dgv._view.fnRaiseEvent(IGrigliaMolti.enEvento.orderByCompare, e)
                'not implement
                If e.ris = clsOrderByCompareEventArgs.enOrderByCompareRis.notImplement Then
                    ' Values are picked in this order: list-backed text column (list text), empty
                    ' column (event value), combo (formatted view value), table column (raw
                    ' value). If none applies, both stay Nothing.
                    If TypeOf _dgv._view.columns(ord) Is ndTextColumn Then
                        col = _dgv._view.columns(ord)
                        If Not IsNothing(col.ndList) Then
                            v1 = col._list.fnFormat(dr1.Item(ord), col.ndListColValueName)
                            v2 = col._list.fnFormat(dr2.Item(ord), col.ndListColValueName)
                        Else
                            v1 = dr1.Item(ord)
                            v2 = dr2.Item(ord)
                        End If
                    ElseIf _dgv.s.lstEmptyColumns.ContainsKey(ord) Then
                        v1 = _dgv.getValue(dr1, ord)
                        v2 = _dgv.getValue(dr2, ord)
                    ElseIf _dgv.s.lstComboColumns.ContainsKey(ord) Then
                        'i valori ci sono nella tabella figlia
                        v1 = _dgv._view.getFormattedValue(CLng(dr1.Item("id")), ord)
                        v2 = _dgv._view.getFormattedValue(CLng(dr2.Item("id")), ord)

                    ElseIf dr1.Table.Columns.Contains(ord) Then
                        v1 = dr1.Item(ord)
                        v2 = dr2.Item(ord)
                    End If
                    ris = ns._object.ndCompare(v1, v2, True)
                Else
                    ris = e.ris
                End If
                If ris <> 0 Then
                    If ascendent Then
                        Return ris
                    Else
                        Return ris * -1
                    End If
                End If
            Next
            ' All keys equal gives 0, so those rows keep no defined relative order from this
            ' comparer.
            Return 0

        End Function

    End Class


#End Region

    ''' <summary>
    ''' Restituisce le impostazioni dell'utente amministratore
    ''' </summary>
    Public Property settings(ByVal admin As Boolean) As Byte() Implements iSettings.settings
        Get
            If admin Then
                Return getPrgSettings()
            Else
                Return getUserSettings()
            End If
        End Get
        Set(ByVal value As Byte())
            If admin Then
                setPrgSettings(value)
            Else
                setUserSettings(value)
            End If

        End Set
    End Property
    Public Sub fnSaveSettings()
        ndSettingsGest.save(ndSettingsGest.getKey(_view), Me)
    End Sub

    ''' <summary>
    ''' Binary layout: Short version 1, Short column count, then per column in display order: name,
    ''' width, visible, alignment byte, a Boolean for "has format", and the format id only when that
    ''' Boolean is True. setPrgSettings reads exactly this sequence.
    ''' </summary>
    Private Function getPrgSettings() As Byte()
        Dim nCol As Short
        Dim nCol2, i As Integer
        Dim col As DataGridViewColumn
        Dim sw As clsBinaryWriter
        Dim arr() As Integer

        'Mi devo prendere tutte le colonne
        nCol = Me._view.columns.Count

        ReDim arr(nCol - 1)

        'Mi salvo l'ordine in cui sono state inserite, per altro sto già salvando caraatteristiche
        'Che sono coerenti con l'ordine originale
        For i = 0 To nCol - 1
            ' This inverts DisplayIndex so arr lists grid indexes in on-screen order. It needs
            ' DisplayIndex values that run from 0 to Count - 1 with no gaps.
            arr(_view.columns(i).DisplayIndex) = i
        Next


        sw = New clsBinaryWriter

        'versione
        sw.fnScrivi(CShort(1))
        'colonne
        sw.fnScrivi(nCol)
        'colonne nell'ordine del visualizzato
        For Each nCol2 In arr
            col = _view.columns(nCol2)
            sw.fnScrivi(col.Name)
            sw.fnScrivi(col.Width)
            sw.fnScrivi(col.Visible)
            sw.fnScrivi(CByte(col.DefaultCellStyle.Alignment))
            If s.lstFormat.ContainsKey(col.Name) Then
                sw.fnScrivi(True)
                sw.fnScrivi(s.lstFormat(col.Name))
            Else
                sw.fnScrivi(False)
            End If
        Next

        Return sw.ndDati

    End Function

    Private Sub setPrgSettings(ByVal dati() As Byte)
        Dim sr As clsBinaryReader
        Dim versione, nCols As Short
        Dim i As Integer
        Dim ic As clsImpostazioniColonna
        Dim col As DataGridViewColumn
        Dim isFormat As Boolean


        'impostazioni all'interno della vista
        If IsNothing(dati) Then Exit Sub

        ' Formats are rebuilt from the stored data, so any that are not stored are dropped.
        s.lstFormat.Clear()

        sr = New clsBinaryReader(dati)
        'versione
        sr.fnLeggi(versione)
        ' Any version other than 1 applies nothing, although lstFormat has already been cleared.
        Select Case versione
            Case 1
                'nCols
                sr.fnLeggi(nCols)
                i = 0
                For iCol As Integer = 0 To nCols - 1
                    ic = New clsImpostazioniColonna
                    sr.fnLeggi(ic.nome)
                    sr.fnLeggi(ic.width)
                    sr.fnLeggi(ic.visibile)
                    sr.fnLeggi(ic.allineamento)
                    ' The format id is present only when the flag is True. Otherwise formattazione
                    ' stays 0, which the check below treats as "no format".
                    sr.fnLeggi(isFormat)
                    If isFormat Then
                        sr.fnLeggi(ic.formattazione)
                    End If

                    ' Stored columns missing from the grid are still read in full, so the stream
                    ' stays aligned. They are skipped without using up a display position.
                    If _view.columns.Contains(ic.nome) Then
                        col = _view.columns(ic.nome)
                        col.DisplayIndex = i
                        i += 1
                        col.Width = ic.width
                        col.Visible = ic.visibile
                        col.DefaultCellStyle.Alignment = CType(ic.allineamento, DataGridViewContentAlignment)
                        If ic.formattazione > 0 Then
                            Me.s.lstFormat.Add(ic.nome, ic.formattazione)
                        End If

                        'Per capire cosa s'è toccato del generale
                        If Not Me.lstPrgColSettings.ContainsKey(col.Name) Then
                            Me.lstPrgColSettings.Add(col.Name, New clsPrgColSettings(col.Visible, col.Width, CType(col.DefaultCellStyle.Alignment, Byte), ic.formattazione))
                        Else
                            Me.lstPrgColSettings(col.Name) = New clsPrgColSettings(col.Visible, col.Width, CType(col.DefaultCellStyle.Alignment, Byte), ic.formattazione)
                        End If
                    End If


                Next

        End Select

    End Sub

    ''' <summary>
    ''' Same header and column order as getPrgSettings, but each value is stored only if it differs
    ''' from the admin baseline. Width -1, visible byte 128 and alignment byte 255 mean "same as
    ''' admin".
    ''' </summary>
    Private Function getUserSettings() As Byte()
        Dim nCol As Short
        Dim nCol2, i As Integer
        Dim col As DataGridViewColumn
        Dim sw As clsBinaryWriter
        Dim arr() As Integer

        'Mi devo prendere tutte le colonne
        nCol = Me._view.columns.Count
        ReDim arr(nCol - 1)

        'Mi salvo l'ordine in cui sono state inserite, per altro sto già salvando caraatteristiche
        'Che sono coerenti con l'ordine originale
        For i = 0 To nCol - 1
            arr(_view.columns(i).DisplayIndex) = i
        Next

        sw = New clsBinaryWriter
        'versione
        sw.fnScrivi(CShort(1))
        'colonne
        sw.fnScrivi(nCol)
        'colonne nell'ordine del visualizzato
        For Each nCol2 In arr
            col = _view.columns(nCol2)
            sw.fnScrivi(col.Name)
            Dim prg As clsPrgColSettings = Nothing
            Me.lstPrgColSettings.TryGetValue(col.Name, prg)

            'width
            If prg IsNot Nothing AndAlso col.Width = prg.width Then
                sw.fnScrivi(-1)
            Else
                sw.fnScrivi(col.Width)
            End If

            'Visible
            If prg IsNot Nothing AndAlso col.Visible = prg.visible Then
                'Niente
                sw.fnScrivi(CByte(128)) '0b10000000
            Else
                'E' diverso quindi lo segnalo
                sw.fnScrivi(CByte(col.Visible))
            End If

            'Allineamento
            If prg IsNot Nothing AndAlso CByte(col.DefaultCellStyle.Alignment) = prg.alignment Then
                'Niente
                sw.fnScrivi(CByte(255)) '0b11111111
            Else
                'E' diverso quindi lo segnalo
                sw.fnScrivi(CByte(col.DefaultCellStyle.Alignment))
            End If
            'id in cui sono state inserite, e il larghezza e visibilità

        Next

        Return sw.ndDati


    End Function

    Private Sub setUserSettings(ByVal dati() As Byte)
        Dim sr As clsBinaryReader
        Dim versione, nCols As Short
        Dim i As Integer
        Dim ic As clsImpostazioniColonna
        Dim col As DataGridViewColumn


        'impostazioni all'interno della vista
        If IsNothing(dati) Then Exit Sub

        sr = New clsBinaryReader(dati)
        'versione
        sr.fnLeggi(versione)
        Select Case versione
            Case 1
                'nCols
                sr.fnLeggi(nCols)
                i = 0
                For iCol As Integer = 0 To nCols - 1
                    ic = New clsImpostazioniColonna
                    sr.fnLeggi(ic.nome)
                    sr.fnLeggi(ic.width)
                    Dim vis As Byte
                    sr.fnLeggi(vis)
                    sr.fnLeggi(ic.allineamento)
                    If _view.columns.Contains(ic.nome) Then
                        col = _view.columns(ic.nome)
                        ' Display positions are given in stored order, counting only columns found
                        ' in the grid.
                        col.DisplayIndex = i
                        i += 1
                        Dim prg As clsPrgColSettings = Nothing
                        Me.lstPrgColSettings.TryGetValue(col.Name, prg)
                        ' Width -1 means the admin width is used, when a baseline entry exists
                        ' for the column.
                        If ic.width = -1 Then
                            If prg IsNot Nothing Then col.Width = prg.width
                        Else
                            col.Width = ic.width
                        End If
                        If vis = CByte(128) Then
                            If prg IsNot Nothing Then col.Visible = prg.visible
                        Else
                            col.Visible = (vis <> 0)
                        End If
                        ' Alignment 255 means the admin alignment is used.
                        If ic.allineamento = CByte(255) Then
                            If prg IsNot Nothing Then col.DefaultCellStyle.Alignment = CType(prg.alignment, DataGridViewContentAlignment)
                        Else
                            col.DefaultCellStyle.Alignment = CType(ic.allineamento, DataGridViewContentAlignment)
                        End If

                    End If


                Next

        End Select

    End Sub


#End Region
#Region " Colonne "

   Private Sub fnAddColumn(ByVal col As DataGridViewColumn, ByVal nomeCampo As String, ByVal typeCategory As enTypeCategory, headerText As String)
        col.Name = nomeCampo
        col.DataPropertyName = nomeCampo
        ' With no header text the field name is used with its first letter upper-cased, so
        ' nomeCampo must not be empty.
        If headerText = "" Then
            col.HeaderText = nomeCampo.Substring(0, 1).ToUpper + nomeCampo.Substring(1)
        Else
            col.HeaderText = headerText
        End If
        col.Width = 50
        ' Programmatic mode keeps the grid from sorting on header clicks by itself. Sorting goes
        ' through OnColumnHeaderMouseClick.
        col.SortMode = DataGridViewColumnSortMode.Programmatic

        Select Case typeCategory
            Case enTypeCategory.calendar
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                col.DefaultCellStyle.Format = "d/MM/yyyy"

            Case enTypeCategory.money
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' "#,#" shows grouped whole numbers: 1234.56 becomes "1,235" with culture
                ' separators, and zero shows as empty text.
                col.DefaultCellStyle.Format = "#,#"
        End Select

        'lo aggiungo alla griglia
        _view.columns.Add(col)
    End Sub

    ''' <summary>
    ''' Imposta il formato selezionato per una colonna
    ''' </summary>
    Friend Sub setColFormat(ByVal colName As String, ByVal format As String)
        Dim typeCategory As enTypeCategory
        If format.Equals(strRimuoviFormattazioni, StringComparison.OrdinalIgnoreCase) Then
            s.lstFormat.Remove(colName)
        Else
            typeCategory = getTypeCategory(colName)
            For Each f As iFormat In Me.ndFormatGest.lstFormat(typeCategory)
                ' Formats are matched by description. If two share a description, the last one's
                ' id is kept.
                If f.descr = format Then
                    If Not s.lstFormat.ContainsKey(colName) Then
                        s.lstFormat.Add(colName, f.id)
                    Else
                        s.lstFormat(colName) = f.id
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Restituisce la categoria relativamente a una colonna queste in particolare di 
    ''' tipo stringa
    ''' </summary>
    Private Function getTypeCategory(ByVal colName As String) As enTypeCategory
        If _s.lstEmptyColumns.ContainsKey(colName) Then
            Return _s.lstEmptyColumns(colName)
        ElseIf _s.lstComboColumns.ContainsKey(colName) Then
            Return _s.lstComboColumns(colName)
        Else
            Return _gest.getTypeCategoryCol(colName)
        End If
    End Function

#End Region

#Region " Filtro "

    Friend Sub setFilter(ByVal colName As String, ByVal value As Object)
        'stabilizzo lo stato della griglia
        _view.currentCell = Nothing
        _gest.setFilter(colName, value)

        'resetto l'order by
        s.lstOrderBy.Clear()

        ' Bracketing setNumRows this way makes the view get fnEndSetNumRows once the filtered row
        ' count is applied.
        Me._s.ndEndSetNumRows = False
        _view.setNumRows(_gest.getRowsCount(clsMoltiGest.enRowsCount.visible))
        Me._s.ndEndSetNumRows = True

        'lo metto a posto
        _view.setOrderBy(s.lstOrderBy)

        _view.currentCell = Nothing
    End Sub

    Friend Function getFilter() As clsFilter
        Return _gest.getFilter()
    End Function

#End Region

#Region " Row entered "
    ''' <summary>
    ''' Restituisce un oggetto che rappresenta l'ultima riga che è stata inserita da
    ''' un utente.
    ''' Nel caso di più utenti concorrenti è ovviamente quello che io ho visto
    ''' in griglia. Una volta ordinata la riga diventa una riferimento perso.
    ''' Viene mantenuta fino a una prossima riga che sia diversa o fino a quando 
    ''' è visibile.
    ''' </summary>
    Public Function ndLastEnteredRow() As clsRow
        Dim riga As clsRow
        Dim irv As Integer

        riga = New clsRow
        'mi ci segno dentro l'id che ho aggiunto per appuntarmelo se lavorero' ancora
        'con lui o se perdero' il riferimento
        irv = _gest.getRowViewIndex(s.ndLastRowId)
        ' -1 means the last entered row is not among the visible rows right now, for example after
        ' filtering.
        If irv = -1 Then
            'non visualizzata
            riga.id = -1
        Else
            riga.id = Me.getValue(irv, "id")
        End If

        Return riga

    End Function

    Friend Sub setLastEnteredRow(ByVal rowViewIndex As Integer)
        ' Any failure while reading the id stores -1, the same value as "no row".
        Try
            s.ndLastRowId = Me.getValue(rowViewIndex, "id")
        Catch ex As Exception
            s.ndLastRowId = -1
        End Try

    End Sub
#End Region

#Region " Resetta OrderBy "
    Friend Sub fnResetOrderBy()
        'reset order by
        s.lstOrderBy.Clear()

    End Sub
#End Region

#Region " Class clsStato "

    Public Class clsStato
        Public nomeTabella As String                                '[string] Nome della tabella che gestisce la griglia
        Public ndReadOnly As Boolean                                  '[bool] Gestione ReadOnly o meno
        Public ndLastRowId As Long = -1                              'l'ultima riga che è stata inserita
        Private _endSetNumRows As Boolean                   '[bollean] determina 
        Public lstFormat As Dictionary(Of String, Integer)
        Public lstEmptyColumns As Dictionary(Of String, enTypeCategory)    'riguarda tutte le colonne vuoto
        Public lstComboColumns As Dictionary(Of String, enTypeCategory)    'riguarda tutte le colonne combo
        Public lstOrderBy As New Generic.List(Of clsOrderBy)

        Public Event evEndSetNumRows()

        Public Sub New()
            lstFormat = New Dictionary(Of String, Integer)(New ns.ndGen.clsCaseInsensitiveEqualityComparer)
            lstEmptyColumns = New Dictionary(Of String, enTypeCategory)(New ns.ndGen.clsCaseInsensitiveEqualityComparer)
            lstComboColumns = New Dictionary(Of String, enTypeCategory)(New ns.ndGen.clsCaseInsensitiveEqualityComparer)
        End Sub


        Public Property ndEndSetNumRows() As Boolean
            Get
                Return _endSetNumRows
            End Get
            Set(ByVal value As Boolean)
                ' The event fires only on the change from False to True, so callers set False and
                ' then True around setNumRows to force exactly one evEndSetNumRows per resync.
                If value AndAlso Not _endSetNumRows Then
                    'transizione
                    _endSetNumRows = value
                    RaiseEvent evEndSetNumRows()
                Else
                    _endSetNumRows = value
                End If
            End Set
        End Property

    End Class

#End Region

End Class
