' Presents a child-table data set (clsDati) as an editable grid. Rows can be addressed in three
' ways: by primary key "id", by position in _dati.lstRecord, or by view index, which counts only
' rows that are not deleted and match the optional equality filter. setValue converts input
' according to the column's type category. A failed conversion leaves the stored value unchanged
' and records an internal error that keeps the raw input, and getValue returns that input.
' External errors are loaded with setErrEsterni. isModified compares current rows against the
' snapshot taken by setValoriIniziali, so without that call every row counts as modified.
Imports ns.nsDB
Imports ns

Public Class clsMoltiGest

    ''' <summary>
    ''' The child data set. Every index, id lookup and record move in this class works on its
    ''' lstRecord.
    ''' </summary>
    Dim _dati As clsDati
    Dim _datiInfo As nsDB.clsDatiInfo
    Dim _lstErrori As clsLstErrori
    ''' <summary>
    ''' Keyed by row id. Values are read by column ordinal, so each array must follow the column
    ''' order of the rows' table.
    ''' </summary>
    Dim _valoriIniziali As New Dictionary(Of Long, Object()) 'Contenene i valori iniziali di ogni record
    ''' <summary>
    ''' Nothing means no filtering, so every non-deleted row is visible.
    ''' </summary>
    Dim _filter As clsFilter

    Sub New(ByVal datiMolti As clsDati, ByVal datiInfo As nsDB.clsDatiInfo)

        ' Rejects any clsDati whose blnFiglio is false.
        If Not datiMolti.blnFiglio Then Throw New Exception("datiMolti deve essere un clsDati relativo ad una tabella molti")

        _dati = datiMolti
        _datiInfo = datiInfo
        ' The error list is built on the same clsDati, so its existence checks (fnExists) look at
        ' the same rows as this class.
        _lstErrori = New clsLstErrori(_dati)
    End Sub

    ReadOnly Property ndDati() As clsDati
        Get
            Return _dati
        End Get
    End Property
    ReadOnly Property ndDatiInfo() As clsDatiInfo
        Get
            Return _datiInfo
        End Get
    End Property

    ''' <summary>
    ''' A tipo outside the two enum cases returns 0.
    ''' </summary>
    Function getRowsCount(ByVal tipo As enRowsCount) As Integer
        Dim cont As Integer = 0
        Select Case tipo
            Case enRowsCount.visible
                ' Walks every record and applies isVisible, so both deleted rows and rows outside
                ' the filter are excluded.
                For Each dr As DataRow In _dati.lstRecord
                    'Considero solo quelli visibili
                    If isVisible(dr) Then
                        cont = cont + 1
                    End If
                Next
            Case enRowsCount.notDeleted
                ' This count comes from lstRecordF(False) and ignores the filter.
                cont = _dati.lstRecordF(False).Count
        End Select

        Return cont
    End Function

    Function getRowById(ByVal id As Long) As DataRow
        Dim row As DataRow
        ' Throws "Riga non trovata" for an unknown id, unlike getValue(colName, id), which returns
        ' Nothing.
        Dim rowIndex As Integer = getRowIndexFromId(id)
        row = ndDati.record(rowIndex)
        Return row
    End Function

    'Ottiene il valore attuale sul db di quella cella
    Function getValue(ByVal colName As String, ByVal id As Long) As Object

        Dim rowIndex As Integer
        ' A missing id is swallowed here, so callers get Nothing instead of an exception.
        Try
            rowIndex = getRowIndexFromId(id)
        Catch ex As Exception
            Return Nothing
        End Try

        Return getValueFromRowIndex(rowIndex, colName)
    End Function

    Function getValue(ByVal rowViewIndex As Integer, ByVal colName As String) As Object
        ' The view index is mapped to a record index first. An index past the last visible row
        ' throws "Riga non trovata".
        Dim rowIndex As Integer = getRowIndex(rowViewIndex)

        Return getValueFromRowIndex(rowIndex, colName)
    End Function

    Private Function getValueFromRowIndex(ByVal rowIndex As Integer, ByVal colName As String) As Object
        Dim row As DataRow = _dati.record(rowIndex)

        ' While a cell has an internal error, the raw input that failed conversion is returned
        ' instead of the stored value. This lets the grid keep showing what was typed.
        If _lstErrori.isErrInterno(row("id"), colName) Then
            Return _lstErrori.getErrInterno(row("id"), colName).value
        Else
            Return row(colName)
        End If
    End Function

    Function getDefaultValue(ByVal colName As String) As Object
        ' Returns Nothing when the column has no default in lstDefault.
        If _datiInfo.lstDefault.ContainsKey(colName) Then
            Return _datiInfo.lstDefault(colName)
        Else
            Return Nothing
        End If
    End Function

    'Ottiene l'indice di riga (della dataview rowsVisible) data una chiave
    Function getRowViewIndex(ByVal id As Long) As Integer
        ' The counter starts at -1 so that the first visible row gets view index 0. Example:
        ' records [A visible, B deleted, C visible with id 7] give id 7 view index 1. Returns -1
        ' when the id is absent or its row is hidden.
        Dim rowViewIndex As Integer = -1
        For rowIndex As Integer = 0 To _dati.lstRecord.Count - 1
            If isVisible(_dati.record(rowIndex)) Then
                rowViewIndex = rowViewIndex + 1
                If _dati.id(rowIndex) = id Then
                    Return rowViewIndex
                End If
            End If
        Next
        Return -1
    End Function

    Private Function isVisible(ByVal dr As DataRow) As Boolean
        ' The deleted check comes first, so the filter is evaluated only on live rows.
        If dr("deleted") = True Then
            Return False
        ElseIf Not fnMatchFilter(dr) Then
            Return False
        Else
            Return True
        End If
    End Function

    Private Function fnMatchFilter(ByVal dr As DataRow) As Boolean
        ' With no filter set, every row matches, including deleted ones. Callers such as fnNewRow
        ' rely on this.
        If Not IsNothing(_filter) Then
            If _object.ndIsEqual(_filter.ndPar, dr(_filter.ndColName), True) = False Then
                Return False
            Else
                Return True
            End If
        End If
        Return True
    End Function

    'Data una riga di vista ottiene l'indice reale sulla collezione
    Function getRowIndex(ByVal rowViewIndex As Integer) As Integer
        ' This is the inverse of getRowViewIndex. Example: records [visible, deleted, visible] map
        ' view index 1 to record index 2. A negative or too-large view index throws.
        Dim rowViewIndex2 As Integer = -1
        For rowIndex As Integer = 0 To _dati.lstRecord.Count - 1
            If isVisible(_dati.record(rowIndex)) Then
                rowViewIndex2 = rowViewIndex2 + 1
                If rowViewIndex2 = rowViewIndex Then
                    Return rowIndex
                End If
            End If
        Next
        Throw New Exception("Riga non trovata")
    End Function

    'Ottiene la posizione di una riga data la chiave primaria
    Function getRowIndexFromId(ByVal id As Long) As Integer
        ' Linear scan over all records, including deleted and filtered-out ones.
        For rowIndex As Integer = 0 To _dati.lstRecord.Count - 1
            If _dati.record(rowIndex).Item("id") = id Then
                Return rowIndex
            End If
        Next
        'Raise Error
        Throw New Exception("Riga non trovata")
    End Function


    Function getTypeCategoryCol(ByVal colName As String) As enTypeCategory
        Return _dati.getColInfo(colName).typeCategory
    End Function
    'Errori intercettati:
    'InvalidCastException
    'OverflowException
    Sub setValue(ByVal id As Long, ByVal colName As String, ByVal value As Object)
        ' An unknown id throws here, before the conversion errors handled in setValueRowIndex are
        ' even reached.
        Dim rowIndex As Integer = getRowIndexFromId(id)
        setValueRowIndex(colName, rowIndex, value)
    End Sub
    'Errori intercettati:
    'InvalidCastException
    'OverflowException
    Sub setValue(ByVal colName As String, ByVal rowViewIndex As Integer, ByVal value As Object)
        Dim rowIndex As Integer = getRowIndex(rowViewIndex)
        setValueRowIndex(colName, rowIndex, value)
    End Sub

    ''' <summary>
    ''' Only InvalidCastException and OverflowException become internal errors. Any other exception
    ''' propagates, such as the generic one fnConvert throws for an unhandled column category. On
    ''' failure the row keeps its previous value.
    ''' </summary>
    Private Sub setValueRowIndex(ByVal colName As String, ByVal rowIndex As Integer, ByVal value As Object)
        Dim row As DataRow
        row = _dati.record(rowIndex)
        Try
            ' A successful assignment clears this column's internal and external errors, and also
            ' any error on "deleted" for the row.
            row(colName) = fnConvert(colName, value)
            'eventualmente elimino l'errore interno
            _lstErrori.removeErr(row("id"), colName)
            'Tolgo anche l'errore 
            _lstErrori.removeErr(row("id"), "deleted")
        Catch ex As InvalidCastException
            'aggiungo errore
            fnAddErrInterno(row("id"), colName, value, ex.Message)
        Catch ex As OverflowException
            ' The raw value is stored with the message so getValueFromRowIndex can show it again.
            fnAddErrInterno(row("id"), colName, value, ex.Message)
        End Try
    End Sub

    Friend Function fnNewRow() As DataRow
        'Imposto il nuovo record dopo l'ultimo record che soddisfa il filtro
        'Se non ce ne sono lo imposto dopo l'ultimo record

        Dim rowIndex As Integer = -1
        ' Tracks two maxima: the highest nRiga overall and the highest nRiga among rows that match
        ' the filter. Deleted rows count in both.
        Dim rowNRigaMassima As Integer = -1
        For Each dr As DataRow In _dati.lstRecord
            If dr.Item("nRiga") > rowNRigaMassima Then
                rowNRigaMassima = dr.Item("nRiga")
            End If
            If dr.Item("nRiga") > rowIndex Then
                If fnMatchFilter(dr) Then
                    rowIndex = dr.Item("nRiga")
                End If
            End If
        Next
        ' Example: nRiga values 0 to 4, with the filter matching only nRiga 1 and 2, gives the new
        ' row nRiga 3. If nothing matches, the overall maximum is used and the new row gets 5. An
        ' empty list yields nRiga 0.
        If rowIndex = -1 Then
            rowIndex = rowNRigaMassima
        End If

        Dim row As DataRow
        ' The new row is created with the data-info defaults.
        row = _dati.newRow(rowIndex + 1, _datiInfo.lstDefault)
        Return row
    End Function

    Friend Sub fnDeleteRow(ByVal rowViewIndex As Integer)
        ' Translates the view index first, so only visible rows can be deleted this way.
        Dim rowIndex As Integer = getRowIndex(rowViewIndex)
        _dati.deleteRow(rowIndex)
    End Sub

    'Usato dalla gestione delle opzioni del'order by
    Friend Sub fnOrderBy(ByVal comparer As IComparer(Of DataRow))

        'Assegno per ogni elemento il valore in ndriga attuale
        Dim lstId As New List(Of Long)
        ' Three parallel lists are collected in record order: the visible rows, their ids, and
        ' their current nRiga values. Sorting reorders only lstRows, so lstId and lstNRighe still
        ' describe the original slots.
        Dim lstRows As New List(Of DataRow)
        Dim lstNRighe As New List(Of Integer)
        For i As Integer = 0 To _dati.lstRecord.Count - 1
            Dim dr As DataRow
            dr = _dati.record(i)
            If isVisible(dr) Then
                lstNRighe.Add(_dati.record(i)("nRiga"))
                lstId.Add(_dati.id(i))
                lstRows.Add(dr)
            End If
        Next

        ' With no visible rows there is nothing to sort. Without this exit, lstId(0) below would
        ' fail.
        If lstId.Count = 0 Then Exit Sub

        lstRows.Sort(comparer)

        Dim k As Integer = 0
        ' Each slot that held a visible row receives the next sorted row and that slot's old
        ' nRiga, so hidden rows keep their positions. Example: A(nRiga 0, visible), B(1, hidden),
        ' C(2, visible) sorted as C, A leaves C at index 0 with nRiga 0 and A at index 2 with
        ' nRiga 2.
        For i As Integer = 0 To _dati.lstRecord.Count - 1
            If lstId(k) = _dati.id(i) Then
                'Avendo la stessa chiave posso salvare lo stesso campo NRiga
                lstRows(k)("nRiga") = lstNRighe(k)
                _dati.lstRecord(i) = lstRows(k)
                k = k + 1
                If lstId.Count = k Then
                    'Allora esce
                    Exit Sub
                End If
            End If
        Next
        ' Reached only if the second pass does not meet every collected id in order.
        Throw New Exception("Ordinamento non riuscito. Errore nell'algoritmo")
    End Sub

    Friend Function isEditable(ByVal rowViewIndex As Integer, ByVal colName As String, ByRef descr As String) As Boolean
        ' A view index of -1 means no specific row, and Long.MinValue is passed as the id. descr
        ' is passed by reference to blocchi.isEditable.
        If rowViewIndex = -1 Then
            Return _datiInfo.blocchi.isEditable(colName, Long.MinValue, _dati, descr)
        Else
            Dim rowIndex As Integer
            rowIndex = getRowIndex(rowViewIndex)
            Dim id As Long
            id = _dati.id(rowIndex)
            Return _datiInfo.blocchi.isEditable(colName, id, _dati, descr)
        End If
    End Function

    Friend Sub fnMoveRow(ByVal rowViewToMove As Integer, ByVal rowViewToDrop As Integer)
        'Estraggo la riga da spostare
        Dim rowIndexToMove As Integer
        Dim rowIndexToDrop As Integer
        ' Both positions are record indexes, so any hidden rows between them are shifted too.
        rowIndexToMove = getRowIndex(rowViewToMove)
        rowIndexToDrop = getRowIndex(rowViewToDrop)

        Dim row As DataRow
        row = _dati.record(rowIndexToMove)
        ' The drop row's nRiga is read before the shift, because the loops below change it.
        row("nRiga") = _dati.record(rowIndexToDrop)("nRiga")

        'Dopo aver mantenuto la posizione di ndRiga sposto gli altri valori
        If rowIndexToMove < rowIndexToDrop Then

            'devono scalare tutti di uno verso l'alto
            For i As Integer = rowIndexToMove + 1 To rowIndexToDrop
                Dim dr As DataRow
                dr = _dati.record(i)
                dr("nRiga") = dr("nRiga") - 1
                _dati.lstRecord(i - 1) = _dati.record(i)
            Next
        ElseIf rowIndexToMove > rowIndexToDrop Then
            'devono scalare tutti di uno verso il basso
            For i As Integer = rowIndexToMove - 1 To rowIndexToDrop Step -1
                Dim dr As DataRow
                dr = _dati.record(i)
                dr("nRiga") = dr("nRiga") + 1
                _dati.lstRecord(i + 1) = _dati.record(i)
            Next
        End If
        ' The saved row goes into the slot freed by the shift. When move and drop are equal, it
        ' simply returns to its own place.
        _dati.lstRecord(rowIndexToDrop) = row
    End Sub

    Friend Function getErrInterno(ByVal rowViewIndex As Integer, ByVal colName As String) As clsErrInterno
        Dim rowIndex As Integer
        rowIndex = getRowIndex(rowViewIndex)
        Dim id As Long
        id = _dati.id(rowIndex)
        ' Indexes the error dictionaries directly, so the cell must have an internal error. Check
        ' isErrInterno first.
        Return _lstErrori.getErrInterno(id, colName)
    End Function

    Friend Function isErrInterno(ByVal rowViewIndex As Integer, ByVal colName As String) As Boolean
        Dim rowIndex As Integer
        rowIndex = getRowIndex(rowViewIndex)
        Dim id As Long
        id = _dati.id(rowIndex)
        Return _lstErrori.isErrInterno(id, colName)
    End Function

    Friend Function isErrEsterno(ByVal rowViewIndex As Integer, ByVal colName As String) As Boolean
        Dim rowIndex As Integer
        rowIndex = getRowIndex(rowViewIndex)
        Dim id As Long
        id = _dati.id(rowIndex)
        Return isErrEsterno(colName, id)
    End Function
    Friend Function isErrEsterno(ByVal colName As String, ByVal id As Long) As Boolean
        Return _lstErrori.isErrEsterno(id, colName)
    End Function

    Friend Function isErr(ByVal rowViewIndex As Integer, ByVal colName As String) As Boolean
        ' Or evaluates both sides, so the view index is resolved twice.
        Return isErrInterno(rowViewIndex, colName) Or _
        isErrEsterno(rowViewIndex, colName)
    End Function
    Friend Function getErr(ByVal rowViewIndex As Integer, ByVal colName As String) As String
        Dim rowIndex As Integer
        rowIndex = getRowIndex(rowViewIndex)
        Dim id As Long
        id = _dati.id(rowIndex)
        Return getErr(colName, id)
    End Function

    Friend Function getErr(ByVal colName As String, ByVal id As Long) As String
        ' Internal errors take precedence over external ones. If neither exists, getErrEsterno
        ' throws because the key is missing, so call this only when isErr is true.
        If _lstErrori.isErrInterno(id, colName) Then
            Return _lstErrori.getErrInterno(id, colName).des
        Else
            Return _lstErrori.getErrEsterno(id, colName)
        End If
    End Function

    Friend Function getErr() As clsErrore
        ' Returns a summary for the whole set. Only errors whose row passes fnExists(id, True)
        ' count, and internal errors win over external ones.
        If _lstErrori.isErrInterno Then
            Return New clsErrore(enTipoErrore.interno, _lstErrori.getErrInterno.des)
        ElseIf _lstErrori.isErrEsterno Then
            Return New clsErrore(enTipoErrore.esterno, _lstErrori.getErrEsterno)
        Else
            Return New clsErrore(enTipoErrore.nessuno, "")
        End If
    End Function

    'Ottiene il valore iniziale per una cella già salvata
    'Non può gestire il caso di un record appena inserito 
    Function getInitialValue(ByVal colName As String, ByVal id As Long) As Object
        ' Returns DBNull for ids missing from the snapshot, such as rows inserted after
        ' setValoriIniziali.
        If Not _valoriIniziali.ContainsKey(id) Then
            Return DBNull.Value
        Else
            Dim index As Integer
            ' The ordinal is taken from the first record's table, so at least one record must
            ' exist. All rows share that table.
            index = _dati.record(0).Table.Columns(colName).Ordinal
            Return _valoriIniziali.Item(id).GetValue(index)
        End If
    End Function

    Friend Function isModified(ByVal rowViewIndex As Integer, ByVal colName As String) As Boolean
        Dim rowIndex As Integer
        rowIndex = getRowIndex(rowViewIndex)
        Dim dr As DataRow
        dr = _dati.record(rowIndex)

        ' A row missing from the snapshot is new, so every one of its cells counts as modified.
        If Not _valoriIniziali.ContainsKey(dr("id")) Then Return True

        ' A column unknown to the table is reported as not modified.
        If IsNothing(dr.Table.Columns(colName)) Then Return False

        Dim index As Integer
        index = dr.Table.Columns(colName).Ordinal
        If ns._object.ndIsEqual(dr(index), _valoriIniziali(dr("id")).GetValue(index), False) Then
            Return False
        Else
            Return True
        End If
    End Function
    Friend Function isModified() As Boolean

        'Se non ho records cancellati e lo stesso conteggio degli initial allora 
        If getRowsCount(enRowsCount.notDeleted) <> _valoriIniziali.Count Then
            Return True
        End If

        'Scandisco dati e per tutti i non cancellabili verifico che sia
        'presente nella lista dei valori iniziali e
        'che non sia modificato in alcun campo
        For rowIndex As Integer = 0 To _dati.lstRecord.Count - 1
            ' Equal counts are not enough, because one row may be added while another is deleted.
            ' Each live row must be in the snapshot with unchanged fields.
            If _dati.record(rowIndex)("deleted") = False Then
                If Not _valoriIniziali.ContainsKey(_dati.id(rowIndex)) Then
                    Return True
                End If
                If isModified(_valoriIniziali(_dati.id(rowIndex)), _dati.record(rowIndex)) Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function
    Private Function isModified(ByVal drOld() As Object, ByVal drNew As DataRow) As Boolean
        ' Compares by position up to the snapshot length.
        For i As Integer = 0 To drOld.Length - 1

            'salto le colonne di appoggio, di join con i figli e nRiga
            If Not drNew.Table.Columns(i).ColumnName.StartsWith("_notSave_", StringComparison.OrdinalIgnoreCase) AndAlso _
                Not drNew.Table.Columns(i).ColumnName.Equals("nRiga", StringComparison.OrdinalIgnoreCase) Then
                If Not ns._object.ndIsEqual(drOld(i), drNew(i), False) Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function
    Friend Sub setErrEsterni(ByVal lstErr As List(Of clsCampoErrore))
        ' Replaces all external errors. A row still marked deleted that has any external error is
        ' un-deleted, so it stays visible and can be corrected.
        _lstErrori.setErrEsterni(lstErr)
        'Ricalcolo i delete:
        'Metto deleted a falso se non corrisponde a quanto impostato dal db
        'Ed esiste ancora un errore 
        For Each row As DataRow In _dati.lstRecord
            If row("deleted") AndAlso _lstErrori.isErrEsterno(row("id")) Then
                'Se deve essere cancellato e c'è ancora un errore non lo cancello
                row("deleted") = False
            End If
        Next
    End Sub

    Friend Sub setValoriIniziali()
        ' A new dictionary is created each time. Add throws if two live rows share an id.
        _valoriIniziali = New Dictionary(Of Long, Object())
        For Each dr As DataRow In _dati.lstRecord
            If dr("deleted") = False Then
                _valoriIniziali.Add(dr("id"), dr.ItemArray)
            End If
        Next
    End Sub

    Friend Sub setValoriIniziali(ByVal inizialValue As Dictionary(Of Long, Object()))
        ' Keeps the caller's dictionary itself, so later changes the caller makes to it are seen
        ' by isModified and getInitialValue.
        _valoriIniziali = inizialValue
    End Sub

    Private Sub fnAddErrInterno(ByVal id As Long, ByVal colName As String, ByVal value As Object, ByVal desErr As String)
        _lstErrori.addErrInterno(id, colName, value, desErr)
    End Sub

    Private Function fnConvert(ByVal colName As String, ByVal value As Object) As Object
        ' The conversion rule depends on the column's type category.
        Dim t As enTypeCategory = _dati.getColInfo(colName).typeCategory
        Select Case t
            Case enTypeCategory.number, enTypeCategory.iDate
                ' For number and iDate, non-string values pass through unchanged. Blank or
                ' whitespace strings become DBNull, and other strings go through CDec. A
                ' non-numeric string raises InvalidCastException and an out-of-range one raises
                ' OverflowException, and both become internal errors.
                If Not TypeOf value Is String Then
                    Return value
                Else
                    If value.Trim = "" Then
                        Return DBNull.Value
                    Else
                        Return CDec(value)
                    End If
                End If
            Case enTypeCategory.boolean
                ' For boolean columns, a value of 2 stands for DBNull, and anything else goes
                ' through CBool.
                If value = 2 Then
                    Return DBNull.Value
                Else
                    Return CBool(value)
                End If

            ' For data columns, DBNull and Date pass through and strings go through CDate. Any
            ' other type gets an explicit InvalidCastException so that setValueRowIndex still
            ' catches it.
            Case enTypeCategory.data
                If IsDBNull(value) Then
                    Return DBNull.Value
                ElseIf TypeOf value Is Date Then
                    Return value
                ElseIf TypeOf value Is String Then
                    Return CDate(value)
                Else
                    Throw New InvalidCastException("Valore per il campo data non permesso")
                End If

            Case enTypeCategory.text
                Return value
            Case Else
                ' This exception is not caught by setValueRowIndex, so it reaches the caller.
                Throw New Exception("Conversione non gestita per questo tipo di colonna")
        End Select
    End Function
    'Implementato solo in gestId
    Sub setFilter(ByVal colName As String, ByVal value As Object)
        ' An empty column name clears the filter. Otherwise only an equal-to filter on one column
        ' is supported.
        If colName = "" Then
            _filter = Nothing
        Else
            _filter = New clsFilter(ndEnum.enFilterType.equalTo, colName, value)
        End If
    End Sub
    Function getFilter() As clsFilter
        Return _filter
    End Function

    'Gestisce tutti gli errori relativi alla molteplicita, esterni, e interni
    Private Class clsLstErrori

        ''' <summary>
        ''' Maps row id to column to an internal error, which holds the raw value and a message.
        ''' Entries may remain for rows that no longer exist, so the whole-set checks below filter
        ''' them with fnExists.
        ''' </summary>
        Dim _lstErrInt As New Dictionary(Of Long, Dictionary(Of String, clsErrInterno))
        ''' <summary>
        ''' Maps row id to column to an external error message. The inner dictionaries are created
        ''' case-insensitive by addErrEsterno.
        ''' </summary>
        Dim _lstErrEst As New Dictionary(Of Long, Dictionary(Of String, String))
        Dim _dati As clsDati

        Sub New(ByVal dati As clsDati)
            _dati = dati
        End Sub
        Function isErrInterno(ByVal id As Long, ByVal colName As String) As Boolean
            If _lstErrInt.ContainsKey(id) AndAlso _
                _lstErrInt(id).ContainsKey(colName) Then
                Return True
            Else
                Return False
            End If
        End Function
        Function isErrInterno() As Boolean
            'Cerco se esiste un errore interno 
            For Each kvp As KeyValuePair(Of Long, Dictionary(Of String, clsErrInterno)) In _lstErrInt
                ' Finds the first id with errors whose row passes fnExists(id, True).
                If _dati.fnExists(kvp.Key, True) Then
                    Return True
                End If
            Next
            Return False
        End Function
        Function getErrInterno() As clsErrInterno
            'Ottengo un generico errore interno
            For Each kvp As KeyValuePair(Of Long, Dictionary(Of String, clsErrInterno)) In _lstErrInt
                If _dati.fnExists(kvp.Key, True) = True Then
                    ' Returns the first error of the first qualifying row. It throws when there is
                    ' none, so getErr() calls isErrInterno() first.
                    Return _lstErrInt(kvp.Key).Values(0)
                End If
            Next
            Throw New Exception("Errore interno non trovato")
        End Function
        Function getErrEsterno() As String
            'Ottengo un generico errore esterno
            For Each kvp As KeyValuePair(Of Long, Dictionary(Of String, String)) In _lstErrEst
                If _dati.fnExists(kvp.Key, True) = True Then
                    ' Same selection as getErrInterno(), but over external errors.
                    Return _lstErrEst(kvp.Key).Values(0)
                End If
            Next
            Throw New Exception("Errore esterno non trovato")
        End Function
        Function isErrEsterno() As Boolean
            'Cerco se esiste un errore esterno 
            For Each kvp As KeyValuePair(Of Long, Dictionary(Of String, String)) In _lstErrEst
                If _dati.fnExists(kvp.Key, True) Then
                    Return True
                End If
            Next
            Return False
        End Function
        Function isErrEsterno(ByVal id As Long, ByVal colName As String) As Boolean
            If _lstErrEst.ContainsKey(id) AndAlso _
                _lstErrEst(id).ContainsKey(colName) Then
                Return True
            Else
                Return False
            End If
        End Function

        Function isErrEsterno(ByVal id As Long) As Boolean
            ' True if the row has an external error on any column. setErrEsterni uses this to
            ' revive deleted rows.
            If _lstErrEst.ContainsKey(id) Then Return True
            Return False
        End Function
        Function getErrInterno(ByVal id As Long, ByVal colName As String) As clsErrInterno
            Return _lstErrInt(id)(colName)
        End Function
        Function getErrEsterno(ByVal id As Long, ByVal colName As String) As String
            Return _lstErrEst(id)(colName)
        End Function

        'Rimuove un errore interno ed esterno 
        Sub removeErr(ByVal id As Long, ByVal colName As String)
            ' Both maps are cleaned, and an id left with no columns is removed. Otherwise
            ' isErrEsterno(id) and the whole-set checks would still report the row.
            If _lstErrInt.ContainsKey(id) Then
                If _lstErrInt(id).ContainsKey(colName) Then
                    _lstErrInt(id).Remove(colName)
                    If _lstErrInt(id).Count = 0 Then
                        _lstErrInt.Remove(id)
                    End If
                End If
            End If
            If _lstErrEst.ContainsKey(id) Then
                If _lstErrEst(id).ContainsKey(colName) Then
                    _lstErrEst(id).Remove(colName)
                    If _lstErrEst(id).Count = 0 Then
                        _lstErrEst.Remove(id)
                    End If
                End If
            End If
        End Sub

        Sub addErrInterno(ByVal id As Long, ByVal colName As String, ByVal value As Object, ByVal desErr As String)
            ' Per-row dictionaries use a case-insensitive comparer, so column names match
            ' regardless of case.
            If Not _lstErrInt.ContainsKey(id) Then
                'Se non esiste creo un nuovo dizionario
                _lstErrInt.Add(id, New Dictionary(Of String, clsErrInterno)(New ns.ndGen.clsCaseInsensitiveEqualityComparer))
            End If
            If Not _lstErrInt(id).ContainsKey(colName) Then
                _lstErrInt(id).Add(colName, Nothing)
            End If
            ' A later error on the same cell overwrites the earlier one.
            _lstErrInt(id)(colName) = New clsErrInterno(value, desErr)

        End Sub
        Sub addErrEsterno(ByVal id As Long, ByVal colName As String, ByVal desErr As String)
            If Not _lstErrEst.ContainsKey(id) Then
                'Se non esiste creo un nuovo dizionario
                _lstErrEst.Add(id, New Dictionary(Of String, String)(New ns.ndGen.clsCaseInsensitiveEqualityComparer))
            End If
            If Not _lstErrEst(id).ContainsKey(colName) Then
                _lstErrEst(id).Add(colName, Nothing)
            End If
            ' As with internal errors, the last message for a cell wins.
            _lstErrEst(id)(colName) = desErr
        End Sub
        Sub setErrEsterni(ByVal lstErr As List(Of clsCampoErrore))
            ' The old external errors are always discarded, and a Nothing list simply leaves none.
            _lstErrEst = New Dictionary(Of Long, Dictionary(Of String, String))
            If IsNothing(lstErr) Then Exit Sub

            'Invocato alla fine dell'invio al server
            'Potrebbe contenere un errore per un record cancellato perchè è stato 
            'cancellato un padre. In questo caso il dato non verrà visualizzato. 
            'Deve essere un campo senza indice. 
            'Potrebbe contentere un errore per il campo delete. 

            'lstErr contiene una lista di errori con colName, id e desErr
            Dim dicColInfo As Dictionary(Of String, nsDB.iDatiGest.clsColInfo)
            dicColInfo = _dati.getColumnsInfo
            For Each err As clsCampoErrore In lstErr
                ' Errors are kept only for columns listed by getColumnsInfo.
                If dicColInfo.ContainsKey(err.colName) Then
                    addErrEsterno(err.id, err.colName, err.descr)
                End If
                ' Errors on "deleted" are also kept when fnExists(id, False) finds the row. If
                ' "deleted" is itself a listed column, the second add just overwrites the first.
                If err.colName.Equals("deleted", StringComparison.OrdinalIgnoreCase) Then
                    If _dati.fnExists(err.id, False) Then
                        addErrEsterno(err.id, err.colName, err.descr)
                    End If
                End If
            Next

        End Sub

    End Class


    ''' <summary>
    ''' Selects which rows getRowsCount counts.
    ''' </summary>
    Enum enRowsCount
        visible = 1
        notDeleted = 2
    End Enum

    ''' <summary>
    ''' Holds the raw input that failed conversion and its error message, so the cell can show the
    ''' input until a valid value is set.
    ''' </summary>
    Friend Class clsErrInterno
        Public value As Object
        Public des As String
        Sub New(ByVal value As Object, ByVal des As String)
            Me.value = value
            Me.des = des
        End Sub
    End Class

End Class
