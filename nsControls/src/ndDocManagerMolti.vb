' A mostly invisible control that adds an attachments column to registered grids and colours that
' column by comparing the linked table's records against a saved snapshot. The expected order is
' as follows. fnInitialize hides the control and injects the Dependency properties through
' ui.BuildUp. fnAssocia stores the data. setValoriIniziali snapshots the records that are not
' deleted. Then isModified and the grid formatting compare live rows against that snapshot. All
' state lives in _s, which the nested clsColMulti instances read directly. getDocInfo serves
' "_doc" rows from a cache built from the id_Doc values of the current records.
Imports ns
Imports ns.nsDB
Imports ns.nsGen

Public Class ndDocManagerMolti
    Inherits Control
    Implements iCtlAssociatoMolti
    ''' <summary>
    ''' Shared with every clsColMulti, which reads _s.ds and _s.lstErr without going through the
    ''' manager's properties.
    ''' </summary>
    Friend _s As New clsStato


    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        ' Gives the control a visible caption on a design surface; at runtime fnInitialize hides
        ' it.
        e.Graphics.DrawString("Gestione documenti", Me.Font, Brushes.Black, e.ClipRectangle)
    End Sub

    Public Sub fnAdd(ByVal dgv As ndGrigliaMolti)
        ' Creating the wrapper immediately adds the "_allegati" column to the grid and hooks the
        ' grid's events; lstColMolti keeps a reference to each wrapper.
        _s.lstColMolti.Add(New clsColMulti(Me, dgv))
    End Sub

    ''' <summary>
    ''' Filled by ui.BuildUp during fnInitialize, and hidden from the property grid and from
    ''' designer serialization.
    ''' </summary>
    <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden), Microsoft.Practices.Unity.Dependency()> _
    Public Property ndDocGest() As clsDocGest
        Get
            Return _s.docGest
        End Get
        Set(ByVal value As clsDocGest)
            _s.docGest = value
        End Set
    End Property

    Private _db As clsSqlDb
    <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden), Microsoft.Practices.Unity.Dependency()> _
    Public Property db() As clsSqlDb
        Get
            Return _db
        End Get
        Set(ByVal value As clsSqlDb)
            _db = value
        End Set
    End Property

    <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden), ComponentModel.Browsable(False)> _
    Public ReadOnly Property ndDesignMode() As Boolean
        Get
            Return ns.ndDesignMode
        End Get
    End Property

    Private _docCache As Dictionary(Of Long, DataRow)
    ''' <summary>
    ''' A miss, or the absence of any cache, rebuilds the whole cache, so asking for an id not
    ''' referenced by any current record runs one query and then throws.
    ''' </summary>
    Friend Function getDocInfo(ByVal id As Long) As DataRow
        If IsNothing(_docCache) OrElse Not _docCache.ContainsKey(id) Then
            fnLoadDocInfo()
        End If
        If _docCache.ContainsKey(id) Then
            Return _docCache.Item(id)
        Else
            Throw New Exception("Documento non trovato")
        End If
    End Function

    Private Sub fnLoadDocInfo()
        ' The IN list comes from the id_Doc column of every record in lstRecord, including those
        ' flagged deleted.
        Dim strWhere As String = _ienumarable_datarow.ndToString(_s.ds.dati.lstTabelleMolti(ndNomeTabella).lstRecord, "id_Doc", Nothing, False)
        Dim dt As DataTable = db.fnExeDT("Select * from _doc where id in " & strWhere)
        ' The dictionary is replaced rather than merged, so documents no longer referenced drop
        ' out of the cache.
        _docCache = New Dictionary(Of Long, DataRow)
        For i As Integer = 0 To dt.Rows.Count - 1
            _docCache.Add(CLng(dt.Rows(i)("id")), dt.Rows(i))
        Next i
    End Sub

    Sub fnInitialize(ByVal dati As clsDati, ByVal datiInfo As clsDatiInfo) Implements iCtlAssociatoMolti.fnInitialize
        ' BuildUp assigns the Dependency-marked properties ndDocGest, db and ndUserInfo from the
        ' ui container.
        Me.Visible = False
        ui.BuildUp(Me)
    End Sub

    Public Sub fnAssocia(ByVal dati As clsDati, ByVal datiInfo As clsDatiInfo) Implements iCtlAssociatoMolti.fnAssocia
        ' Only references are stored; the baseline is taken separately by setValoriIniziali, which
        ' must run after this call.
        _s.ds.dati = dati
        _s.ds.datiInfo = datiInfo
    End Sub

    Public Event evAssociaAllControlEnd As iCtlAssociato.evAssociaAllControlEndEventHandler Implements iCtlAssociatoMolti.evAssociaAllControlEnd
    Public Sub onAssociaAllControlEnd() Implements iCtlAssociatoMolti.onAssociaAllControlEnd
        RaiseEvent evAssociaAllControlEnd(Me, New EventArgs())
    End Sub


    Sub setValoriIniziali() Implements iCtlAssociato.setValoriIniziali
        If _s.ds.dati.lstTabelleMolti(ndNomeTabella).lstRecord.Count > 0 Then
            ' The first record's table is kept so clsColMulti can resolve column ordinals from the
            ' snapshot; with no records, any earlier initialTable is left in place.
            _s.ds.initialTable = _s.ds.dati.lstTabelleMolti(ndNomeTabella).lstRecord.Item(0).Table
        End If
        ' A fresh dictionary on each call means a repeated call re-baselines the data instead of
        ' adding to it.
        _s.ds.initialValue = New Dictionary(Of Long, Object())
        For Each dr In _s.ds.dati.lstTabelleMolti(ndNomeTabella).lstRecord
            If dr("deleted") = False Then
                ' ItemArray returns a new array, so later edits to the row do not alter the
                ' snapshot; a duplicate id would make Add throw.
                _s.ds.initialValue.Add(dr("id"), dr.ItemArray)
            End If
        Next
    End Sub
    Sub setValoriIniziali(ByVal initialValue As Dictionary(Of Long, Object())) Implements iCtlAssociatoMolti.setValoriIniziali
        Throw New Exception("Funzione non implementata")
    End Sub

    Public Property ndNomeTabella() As String Implements iCtlAssociatoMolti.ndNomeTabella
        Get
            ' At runtime an empty table name defaults to the control's Name, for example a control
            ' named "righe" maps to table "righe"; in design mode the empty value is returned.
            If _s.ds.tableName = "" AndAlso Not ndDesignMode Then
                _s.ds.tableName = Me.Name
            End If
            Return _s.ds.tableName
        End Get
        Set(ByVal value As String)
            _s.ds.tableName = value
        End Set
    End Property


    <System.ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ndDati() As clsDati Implements iCtlAssociatoMolti.ndDati
        Get
            Return _s.ds.dati
        End Get
    End Property

    <System.ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Function isModified() As Boolean Implements iCtlAssociatoMolti.isModified
        With ndDati.lstTabelleMolti(ndNomeTabella)
            ' A different count means a change without comparing any values, for example a
            ' snapshot of 3 rows against 4 in lstRecordF returns True.
            If .lstRecordF.Count <> _s.ds.initialValue.Count Then
                Return True
            Else
                For i As Integer = 0 To .lstRecord.Count - 1
                    ' Deleted rows are skipped, matching setValoriIniziali, which never put them
                    ' in the snapshot.
                    If .record(i)("deleted") = False Then
                        Dim id As Long = .id(i)
                        If Not _s.ds.initialValue.ContainsKey(id) Then
                            Return True
                        Else
                            If isModified(_s.ds.initialValue(id), .record(i)) Then Return True
                        End If
                    End If
                Next
                Return False
            End If
        End With
    End Function

    ''' <summary>
    ''' Compares by column position, so the snapshot must share the live table's column order; nRiga
    ''' is ignored, so renumbering alone does not count as a change.
    ''' </summary>
    Private Function isModified(ByVal drOld As Object(), ByVal drNew As DataRow) As Boolean
        For i As Integer = 0 To drOld.Length - 1
            If Not drNew.Table.Columns(i).ColumnName.Equals("nRiga", StringComparison.OrdinalIgnoreCase) Then
                If Not _object.ndIsEqual(drOld(i), drNew(i), False) Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' The interface member is satisfied with no effect; the grids are recoloured through their own
    ''' CellFormatting instead.
    ''' </summary>
    Private Sub fnAggiornaAspetto(ByVal motivo As enAggiornaAspetto) Implements iCtlAssociato.fnAggiornaAspetto
    End Sub

    <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property ndAggAutomatico() As Boolean Implements iCtlAssociato.ndAggAutomatico
        Set(ByVal value As Boolean)

        End Set
        Get
            ' Always reports True, and assignments are discarded.
            Return True
        End Get
    End Property

    <System.ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden), Microsoft.Practices.Unity.Dependency()> _
    Public Property ndUserInfo() As clsUserInfo Implements iCtlAssociatoMolti.ndUserInfo
        Get
            Return _s.userInfo
        End Get
        Set(ByVal value As clsUserInfo)
            _s.userInfo = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property ndVisualizzaMessaggio() As delVisualizzaMessaggio Implements iCtlAssociatoMolti.ndVisualizzaMessaggio
        Get
            Return _s.visualizzaMessaggio
        End Get
        Set(ByVal value As delVisualizzaMessaggio)
            _s.visualizzaMessaggio = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property ndReadOnly() As Boolean Implements iCtlAssociatoMolti.ndReadOnly
        Get
            Return _s.readOnly
        End Get
        Set(ByVal value As Boolean)
            _s.readOnly = value
        End Set
    End Property


    Public Sub fnClearErr() Implements iCtlAssociatoMolti.fnClearErr
        _s.lstErr.Clear()
    End Sub

    Public Function getErr() As clsErrore Implements iCtlAssociatoMolti.getErr
        If _s.lstErr.Count > 0 Then
            ' Only the first stored error's description is reported, always typed as esterno; an
            ' empty list yields nessuno with empty text.
            Return New clsErrore(enTipoErrore.esterno, _s.lstErr(0).descr)
        Else
            Return New clsErrore(enTipoErrore.nessuno, "")
        End If
    End Function
    
    Public Sub setErrEsterni(ByVal lstErr As List(Of clsCampoErrore), ByVal blnInvalidateControl As Boolean) Implements iCtlAssociatoMolti.setErrEsterni
        ' Earlier errors are always dropped, so an empty input list simply clears them.
        _s.lstErr.Clear()
        If lstErr.Count = 0 Then Return

        Dim lstId As New HashSet(Of Long)
        ' Uses _s.ds.tableName directly, so the default to the control's Name applies only if
        ' ndNomeTabella was read beforehand.
        For Each dr In _s.ds.dati.lstTabelleMolti(_s.ds.tableName).lstRecord
            lstId.Add(dr("id"))
        Next

        For Each er In lstErr
            ' Errors whose id is not among this table's records, deleted ones included, are
            ' discarded.
            If lstId.Contains(er.id) Then
                _s.lstErr.Add(er)
            End If
        Next
    End Sub

   
    ''' <summary>
    ''' State is grouped here so the manager and its wrappers share a single instance.
    ''' </summary>
    Friend Class clsStato
        Public ds As New clsDS
        Public Class clsDS
            Public dati As clsDati
            Public datiInfo As clsDatiInfo
            Public tableName As String
            Public initialValue As New Dictionary(Of Long, Object())
            Public initialTable As DataTable
        End Class
        Public [readOnly] As Boolean
        Public visualizzaMessaggio As delVisualizzaMessaggio
        Public userInfo As clsUserInfo
        Public lstColMolti As New List(Of clsColMulti)
        Public docGest As clsDocGest
        Public lstErr As New List(Of clsCampoErrore)
    End Class


    ''' <summary>
    ''' Links one grid to the manager; the WithEvents fields route the grid's CellClick and
    ''' CellFormatting into the handlers below.
    ''' </summary>
    Friend Class clsColMulti
        WithEvents _dgv As ndGrigliaMolti
        Dim WithEvents _man As ndDocManagerMolti

        Public Sub New(ByVal manager As ndDocManagerMolti, ByVal dgv As ndGrigliaMolti)
            _man = manager
            _dgv = dgv

            ' The "_allegati" name is what both handlers match on.
            _dgv.fnAddColumnImage("_allegati", ndImageColumn.enType.allegati, "Allegati")
        End Sub

        Private Sub dgv_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles _dgv.CellClick
            ' An index of -1 marks a header click, which is ignored.
            If e.ColumnIndex = -1 OrElse e.RowIndex = -1 Then Return

            Dim nomeColonna As String = _dgv.Columns(e.ColumnIndex).Name

            If fnEquals(nomeColonna, "_allegati") Then
                ' The row is taken from CurrentRow rather than e.RowIndex; the new-row placeholder
                ' is skipped.
                If Not _dgv.Rows(_dgv.CurrentRow.Index).IsNewRow Then
                    ' The dialog opens read-only if either the grid or the manager is read-only,
                    ' and Using disposes it after the modal close.
                    Using frmAlle As New frmDocManagerMolti(_man, _dgv, _dgv.ReadOnly Or _man.ndReadOnly)
                        frmAlle.ShowDialog()
                    End Using
                End If
            End If
        End Sub


        Private Sub _dgv_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles _dgv.CellFormatting
            If e.ColumnIndex = -1 OrElse e.RowIndex = -1 OrElse e.RowIndex = _dgv.NewRowIndex Then Exit Sub

            Dim nomeColonna As String = _dgv.Columns(e.ColumnIndex).Name
            If fnEquals(nomeColonna, "_allegati") Then
                Dim id As Object = _dgv.getValue(e.RowIndex, "id")
                ' The link column is named after the grid's table: a grid on "ordini" filters the
                ' manager's records on "id_ordini" equal to the row's id.
                Dim nomeCampoFiltro As String = "id_" & _dgv.ndNomeTabella
                Dim idxFiltro As Integer
                ' The ordinal comes from the snapshot table when a snapshot exists, otherwise from
                ' the first live record; with neither, the cell is left uncoloured.
                If _man._s.ds.initialValue.Count > 0 Then
                    idxFiltro = _man._s.ds.initialTable.Columns(nomeCampoFiltro).Ordinal
                Else
                    If _man.ndDati.lstTabelleMolti(_man.ndNomeTabella).lstRecord.Count > 0 Then
                        idxFiltro = _man.ndDati.lstTabelleMolti(_man.ndNomeTabella).lstRecord(0).Table.Columns(nomeCampoFiltro).Ordinal
                    Else
                        Return
                    End If
                End If
                ' An error colour takes precedence over the modified colour.
                If isError(idxFiltro, id) Then
                    e.CellStyle.BackColor = _dgv.colError
                Else
                    If isModified(idxFiltro, id) Then
                        e.CellStyle.BackColor = _dgv.colModified
                    End If
                End If
            End If
        End Sub


        Private Function isError(ByVal idxFiltro As Integer, ByVal idFiltro As Long) As Boolean
            ' Collects the ids of all records linked to the grid row, deleted ones included, then
            ' reports True if any stored error targets one of them.
            Dim lstId As New HashSet(Of Long)
            For Each dr In _man._s.ds.dati.lstTabelleMolti(_man._s.ds.tableName).lstRecord
                If dr(idxFiltro) = idFiltro Then
                    lstId.Add(dr("id"))
                End If
            Next

            For Each er In _man._s.lstErr
                If lstId.Contains(er.id) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' A per-row version of the manager's isModified. For example, if the snapshot holds
        ''' children 7 and 8 of row 5 and 8 is now deleted, the counts are 1 against 2, so the
        ''' result is True.
        ''' </summary>
        Private Function isModified(ByVal idxFiltro As Integer, ByVal idFiltro As Long) As Boolean

            Dim initialValue As New Dictionary(Of Long, Object())
            For Each kvp In _man._s.ds.initialValue
                If kvp.Value(idxFiltro) = idFiltro Then
                    initialValue.Add(kvp.Key, kvp.Value)
                End If
            Next

            Dim lstRecord As New List(Of DataRow)
            For Each dr In _man._s.ds.dati.lstTabelleMolti(_man._s.ds.tableName).lstRecord
                ' Deleted rows are excluded, as in the snapshot, so that the two counts are
                ' comparable.
                If dr("deleted") = False AndAlso dr(idxFiltro) = idFiltro Then
                    lstRecord.Add(dr)
                End If
            Next


            If lstRecord.Count <> initialValue.Count Then
                Return True
            Else
                For i As Integer = 0 To lstRecord.Count - 1
                    If Not initialValue.ContainsKey(lstRecord(i)("id")) Then
                        Return True
                    Else
                        If isModified(initialValue(lstRecord(i)("id")), lstRecord(i)) Then Return True
                    End If
                Next
                Return False
            End If
            
        End Function

        ''' <summary>
        ''' Same positional comparison as the manager's, again ignoring nRiga.
        ''' </summary>
        Private Function isModified(ByVal drOld As Object(), ByVal drNew As DataRow) As Boolean
            For i As Integer = 0 To drOld.Length - 1
                If Not drNew.Table.Columns(i).ColumnName.Equals("nRiga", StringComparison.OrdinalIgnoreCase) Then
                    If Not _object.ndIsEqual(drOld(i), drNew(i), False) Then
                        Return True
                    End If
                End If
            Next
            Return False
        End Function
    End Class
End Class
