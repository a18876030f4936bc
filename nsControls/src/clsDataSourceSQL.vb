Imports System.Data.SqlClient

''' <summary>
''' Sorgente dati in sola lettura per le griglie: la query di base viene racchiusa come tabella
''' derivata T, a cui si aggiungono top, filtri (per parametri) e ordinamento:
''' "select top 50 * from (select * from clienti) T where ... order by [nome]".
''' I record letti restano in memoria; conteggi, somme e valori distinti lavorano su di essi.
''' </summary>
Public Class clsDataSourceSQL
    Implements iDataSource

    Protected _DB As ns.nsDB.clsSqlDb
    Protected _Sql As String
    Protected _records As New List(Of Object())
    Private _topN As Integer = -1
    Private _ignoreTop As Boolean = False
    Private _lstColInfo As Dictionary(Of String, clsColInfo)
    Private _lstOrderBy As New List(Of clsOrderBy)
    ''' <summary>
    ''' Un filtro per ogni sorgente (la griglia, ogni controllo filtro): sono messi in AND.
    ''' </summary>
    Private _lstFilter As New Dictionary(Of Object, ns.iFilter)
    Private _nRefresh As Integer = 0
    Private _nSync As Integer = 0

    Public Event evRefreshEnd(sender As Object, e As clsEsitoQry) Implements iDataSource.evRefreshEnd
    Public Event evDataSync As iDataSource.evDataSyncEventHandler Implements iDataSource.evDataSync

    ''' <summary>
    ''' topN = -1: nessun limite di righe. parametri: i valori dei parametri della query (@nome).
    ''' </summary>
    Public Sub New(ByVal db As ns.nsDB.clsSqlDb, ByVal sql As String, Optional ByVal topN As Integer = -1, Optional ByVal parametri As Dictionary(Of String, Object) = Nothing)
        _DB = db
        If parametri IsNot Nothing Then _parametri = parametri
        fnAssocia(sql, topN)
    End Sub
    Private ReadOnly _parametri As New Dictionary(Of String, Object)

    ''' <summary>cmd con i parametri della query di base.</summary>
    Private Function fnConParametri(ByVal cmd As SqlCommand) As SqlCommand
        For Each kv In _parametri
            cmd.Parameters.AddWithValue(kv.Key, kv.Value)
        Next
        Return cmd
    End Function

    ''' <summary>
    ''' Imposta la query di base e legge le colonne che restituisce (nessun record).
    ''' </summary>
    Public Sub fnAssocia(ByVal sql As String, ByVal topN As Integer)
        _Sql = sql
        _topN = topN
        _records = New List(Of Object())
        Dim lst As New Dictionary(Of String, clsColInfo)(StringComparer.OrdinalIgnoreCase)
        Using cn As SqlConnection = _DB.fnOpenCn, rd As SqlDataReader = fnConParametri(New SqlCommand("select top 0 * from (" & _Sql & ") T", cn)).ExecuteReader
            Dim schema As DataTable = rd.GetSchemaTable
            For i As Integer = 0 To rd.FieldCount - 1
                Dim cat As ns.enTypeCategory = fnTypeCategory(rd.GetFieldType(i))
                lst.Add(rd.GetName(i), New clsColInfo(rd.GetName(i), CType(Type.GetTypeCode(rd.GetFieldType(i)), ns.enType), cat, CBool(schema.Rows(i)("AllowDBNull")), fnFiltriDisponibili(cat), i))
            Next
        End Using
        _lstColInfo = lst
    End Sub

    Private Shared Function fnTypeCategory(ByVal t As Type) As ns.enTypeCategory
        Select Case Type.GetTypeCode(t)
            Case TypeCode.Boolean
                Return ns.enTypeCategory.boolean
            Case TypeCode.DateTime
                Return ns.enTypeCategory.date
            Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32, TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                Return ns.enTypeCategory.number
        End Select
        If t Is GetType(TimeSpan) OrElse t Is GetType(DateTimeOffset) Then Return ns.enTypeCategory.date
        If t Is GetType(Byte()) Then Return ns.enTypeCategory.image
        Return ns.enTypeCategory.stringa
    End Function

    ''' <summary>
    ''' Il primo filtro della lista è quello proposto dalla riga filtri della griglia.
    ''' </summary>
    Private Shared Function fnFiltriDisponibili(ByVal cat As ns.enTypeCategory) As List(Of ns.ndEnum.enFilterType)
        Select Case cat
            Case ns.enTypeCategory.stringa
                Return New List(Of ns.ndEnum.enFilterType) From {ns.ndEnum.enFilterType.testoFrase, ns.ndEnum.enFilterType.uguale}
            Case ns.enTypeCategory.number
                Return New List(Of ns.ndEnum.enFilterType) From {ns.ndEnum.enFilterType.uguale, ns.ndEnum.enFilterType.maggiore, ns.ndEnum.enFilterType.maggioreUguale, ns.ndEnum.enFilterType.minoreUguale}
            Case ns.enTypeCategory.date
                Return New List(Of ns.ndEnum.enFilterType) From {ns.ndEnum.enFilterType.dataMaggioreUguale, ns.ndEnum.enFilterType.dataMinoreUguale, ns.ndEnum.enFilterType.dataMaggiore, ns.ndEnum.enFilterType.dataMinore, ns.ndEnum.enFilterType.uguale}
            Case Else
                Return New List(Of ns.ndEnum.enFilterType) From {ns.ndEnum.enFilterType.uguale}
        End Select
    End Function

    ''' <summary>
    ''' La query completa. conFiltri aggiunge il where dei filtri attivi; perSubQuery toglie top e
    ''' order by, perché il comando possa essere racchiuso come tabella derivata dal chiamante.
    ''' </summary>
    Public Function getSqlCommand(ByVal conFiltri As Boolean, ByVal perSubQuery As Boolean) As SqlCommand
        Dim cmd As SqlCommand = fnConParametri(New SqlCommand)
        Dim sql As String = "select " & If(perSubQuery OrElse _ignoreTop OrElse _topN < 0, "", "top " & _topN & " ") & "* from (" & _Sql & ") T"
        If conFiltri Then sql &= fnWhere(cmd, "")
        If Not perSubQuery AndAlso _lstOrderBy.Count > 0 Then
            sql &= " order by " & String.Join(",", _lstOrderBy.Select(Function(o) "[" & o.colName & "]" & If(o.crescente, "", " desc")))
        End If
        cmd.CommandText = sql
        Return cmd
    End Function

    ''' <summary>
    ''' " where (filtri) and (altro)" con i parametri dei filtri aggiunti a cmd; "" se non c'è
    ''' alcuna condizione.
    ''' </summary>
    Private Function fnWhere(ByVal cmd As SqlCommand, ByVal altro As String) As String
        Dim lst As New List(Of String)
        Dim f = New ns.clsFilterAnd(_lstFilter.Values.ToArray).ndToSQL()
        If Not String.IsNullOrEmpty(f.ndStrSql) Then
            lst.Add("(" & f.ndStrSql & ")")
            cmd.Parameters.AddRange(f.ndParameters.ToArray())
        End If
        If altro <> "" Then lst.Add("(" & altro & ")")
        If lst.Count = 0 Then Return ""
        Return " where " & String.Join(" and ", lst)
    End Function

    Private Function fnLeggi(ByVal cmd As SqlCommand) As List(Of Object())
        Dim lst As New List(Of Object())
        Using cn As SqlConnection = _DB.fnOpenCn
            cmd.Connection = cn
            Using rd As SqlDataReader = cmd.ExecuteReader
                Do While rd.Read
                    Dim rec(rd.FieldCount - 1) As Object
                    rd.GetValues(rec)
                    lst.Add(rec)
                Loop
            End Using
        End Using
        Return lst
    End Function

    Public Sub fnRefreshSync()
        _nRefresh += 1
        _records = fnLeggi(getSqlCommand(True, False))
        RaiseEvent evRefreshEnd(Me, New clsEsitoQry(enEsito.ok, ""))
    End Sub

    ''' <summary>
    ''' La query gira su un altro thread; evRefreshEnd arriva sul thread che l'ha chiesta (quello
    ''' della finestra). Il risultato di una query superata da una più recente viene scartato;
    ''' quello di una query partita prima di un fnDataSync (che non lo contiene) viene riletto.
    ''' </summary>
    Public Sub fnRefreshAsync() Implements iDataSource.fnRefreshAsync
        Dim ctx As Threading.SynchronizationContext = Threading.SynchronizationContext.Current
        Dim cmd As SqlCommand = getSqlCommand(True, False)
        _nRefresh += 1
        Dim n As Integer = _nRefresh
        Dim nSync As Integer = _nSync
        Task.Run(Sub()
                     Dim esito As clsEsitoQry
                     Dim lst As List(Of Object()) = Nothing
                     Try
                         lst = fnLeggi(cmd)
                         esito = New clsEsitoQry(enEsito.ok, "")
                     Catch ex As Exception
                         esito = New clsEsitoQry(enEsito.erroreQuery, ex.Message)
                     End Try
                     Dim fine As Threading.SendOrPostCallback = Sub()
                                                                   If n <> _nRefresh Then Exit Sub
                                                                   If nSync <> _nSync Then fnRefreshAsync() : Exit Sub
                                                                   If lst IsNot Nothing Then _records = lst
                                                                   RaiseEvent evRefreshEnd(Me, esito)
                                                               End Sub
                     If ctx Is Nothing Then fine(Nothing) Else ctx.Post(fine, Nothing)
                 End Sub)
    End Sub

    Public Sub setFilter(ByVal source As Object, ByVal filter As ns.iFilter) Implements iDataSource.setFilter
        If filter Is Nothing Then
            _lstFilter.Remove(source)
        Else
            _lstFilter(source) = filter
        End If
    End Sub

    Public Sub setOrderBy(ByVal lstOrderBy As List(Of clsOrderBy)) Implements iDataSource.setOrderBy
        _lstOrderBy = New List(Of clsOrderBy)(lstOrderBy)
    End Sub

    ''' <summary>
    ''' Nothing per una riga che non è un record (le righe filtro e la riga nuova della griglia: -1).
    ''' </summary>
    Public Function getValue(ByVal row As Integer, ByVal colName As String) As Object Implements iDataSource.getValue
        If row < 0 OrElse row >= _records.Count Then Return Nothing
        Return _records(row)(_lstColInfo(colName).idx)
    End Function

    Public ReadOnly Property lstColInfo() As Dictionary(Of String, clsColInfo) Implements iDataSource.lstColInfo
        Get
            Return _lstColInfo
        End Get
    End Property

    ''' <summary>
    ''' -1 se il record non è fra quelli letti.
    ''' </summary>
    Public Function getRowIndex(ByVal id As Long) As Integer Implements iDataSource.getRowIndex
        Dim idx As Integer = _lstColInfo("id").idx
        Return _records.FindIndex(Function(r) Not IsDBNull(r(idx)) AndAlso CLng(r(idx)) = id)
    End Function

    Public Function getNumRows() As Integer Implements iDataSource.getNumRows
        Return _records.Count
    End Function

    ''' <summary>
    ''' True: la prossima lettura ignora il limite di righe.
    ''' </summary>
    Public Property ndIgnoreTop As Boolean Implements iDataSource.ndIgnoreTop
        Get
            Return _ignoreTop
        End Get
        Set(ByVal value As Boolean)
            _ignoreTop = value
        End Set
    End Property

    Public Function getTopValue() As Integer Implements iDataSource.getTopValue
        Return _topN
    End Function

#Region "Valori distinti"
    ''' <summary>
    ''' I valori non nulli della colonna fra i record letti; filtro riceve l'indice della riga.
    ''' </summary>
    Public Function getDistinctValues(Of T)(ByVal colName As String, ByVal filtro As iDataSource.delDataSourceFiltro) As HashSet(Of T) Implements iDataSource.getDistinctValues
        Dim hs As New HashSet(Of T)
        For row As Integer = 0 To _records.Count - 1
            Dim v As Object = getValue(row, colName)
            If Not IsDBNull(v) AndAlso (filtro Is Nothing OrElse filtro(row)) Then hs.Add(CType(v, T))
        Next
        Return hs
    End Function
    Public Function getDistinctValues(Of T)(ByVal colName As String) As HashSet(Of T) Implements iDataSource.getDistinctValues
        Return getDistinctValues(Of T)(colName, Nothing)
    End Function
    Public Function getDistinctValues(ByVal colName As String, ByVal filtro As iDataSource.delDataSourceFiltro) As HashSet(Of Object) Implements iDataSource.getDistinctValues
        Return getDistinctValues(Of Object)(colName, filtro)
    End Function
    Public Function getDistinctValues(ByVal colName As String) As HashSet(Of Object) Implements iDataSource.getDistinctValues
        Return getDistinctValues(Of Object)(colName, Nothing)
    End Function
#End Region

#Region "iDataSync"
    ''' <summary>
    ''' Allinea i record letti dopo una modifica fatta altrove: i cancellati escono, i creati e
    ''' modificati sono riletti (con i filtri attivi: chi non li passa più esce; i nuovi vanno in
    ''' fondo). Poi evDataSync.
    ''' </summary>
    Public Sub fnDataSync(ByVal type As enDataSyncType, ByVal lstId As List(Of Long)) Implements iDataSync.fnDataSync
        _nSync += 1
        Dim idx As Integer = _lstColInfo("id").idx
        Dim letti As New Dictionary(Of Long, Object())
        If type <> enDataSyncType.deleted AndAlso lstId.Count > 0 Then
            Dim cmd As SqlCommand = fnConParametri(New SqlCommand)
            Dim lstPar As New List(Of String)
            For i As Integer = 0 To lstId.Count - 1
                cmd.Parameters.AddWithValue("@idSync" & i, lstId(i))
                lstPar.Add("@idSync" & i)
            Next
            cmd.CommandText = "select * from (" & _Sql & ") T" & fnWhere(cmd, "id in (" & String.Join(",", lstPar) & ")")
            For Each rec As Object() In fnLeggi(cmd)
                letti(CLng(rec(idx))) = rec
            Next
        End If
        For Each id As Long In lstId
            Dim row As Integer = getRowIndex(id)
            If letti.ContainsKey(id) Then
                If row < 0 Then _records.Add(letti(id)) Else _records(row) = letti(id)
            ElseIf row >= 0 Then
                _records.RemoveAt(row)
            End If
        Next
        RaiseEvent evDataSync(Me, New clsDataSyncEventArgs(type, lstId))
    End Sub
    Public Sub fnDataSync(ByVal type As enDataSyncType, ByVal id As Long) Implements iDataSync.fnDataSync
        fnDataSync(type, New List(Of Long) From {id})
    End Sub
#End Region

#Region "iDataAggregate"
    Public Function fnCount() As Integer Implements iDataAggregate.fnCount
        Return _records.Count
    End Function
    Public Function fnCount(ByVal filterColNameBoolean As String, ByVal filterColValue As Boolean) As Integer Implements iDataAggregate.fnCount
        Return fnCount(filterColNameBoolean, CObj(filterColValue))
    End Function
    ''' <summary>
    ''' Righe in cui la colonna vale filterColValue (DBNull conta i nulli).
    ''' </summary>
    Public Function fnCount(ByVal filterColName As String, ByVal filterColValue As Object) As Integer Implements iDataAggregate.fnCount
        Return Enumerable.Range(0, _records.Count).Count(Function(row) fnUguale(getValue(row, filterColName), filterColValue))
    End Function
    ''' <summary>
    ''' Somma dei valori non nulli della colonna.
    ''' </summary>
    Public Function fnSum(ByVal colName As String) As Decimal Implements iDataAggregate.fnSum
        Return Enumerable.Range(0, _records.Count).Select(Function(row) getValue(row, colName)).Where(Function(v) Not IsDBNull(v)).Sum(Function(v) CDec(v))
    End Function
    Public Function fnSum(ByVal colName As String, ByVal filterColNameBoolean As String, ByVal filterColValue As Boolean) As Decimal Implements iDataAggregate.fnSum
        Return Enumerable.Range(0, _records.Count).Where(Function(row) fnUguale(getValue(row, filterColNameBoolean), filterColValue)).Select(Function(row) getValue(row, colName)).Where(Function(v) Not IsDBNull(v)).Sum(Function(v) CDec(v))
    End Function
    Private Shared Function fnUguale(ByVal v As Object, ByVal valore As Object) As Boolean
        If IsDBNull(v) OrElse IsDBNull(valore) OrElse valore Is Nothing Then Return IsDBNull(v) AndAlso Not valore Is Nothing AndAlso IsDBNull(valore)
        Return v = valore
    End Function
#End Region
End Class
