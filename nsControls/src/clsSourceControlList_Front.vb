''' <summary>
''' Turns a database query into an in-memory list: ndDt runs the query on its first read and caches
''' the DataTable in _dt, until fnClear sets the cache back to Nothing and raises evClear, after
''' which the next read reloads it. clsSourceControlList and its OleDb and SqlClient subclasses
''' treat the result as a key-value list keyed by an id primary key, mapping keys to values with
''' fnFormat and values back to keys with fnUnFormat. clsSourceControlList_OnlyValue has no key, so
''' its fnFormat returns its input unchanged, and its getDataview can build a distinct value list.
''' Filters arrive as ns.iFilter objects, whose ndToDT text becomes the DataView or Select filter
''' expression.
''' </summary>
Public MustInherit Class clsSourceControlList
    Implements iSourceControlList

    Protected _query As String
    Protected _orderByColumns As String
    ''' <summary>
    ''' Fixed to "id" by the base constructor; every key lookup, the primary key set in ndDt and the
    ''' single-value query in fnFormat use this column.
    ''' </summary>
    Protected _colKey As String
    ''' <summary>
    ''' Cached query result; Nothing means it has not been loaded yet or has been cleared, and ndDt
    ''' reloads it on the next read.
    ''' </summary>
    Protected _dt As DataTable

    Public MustOverride Function fnFormat(ByVal key As Object, ByVal colValueName As String) As Object Implements iSourceControlList.fnFormat
    ''' <summary>
    ''' The subclass getters load the query into _dt on first use and set the primary key on
    ''' _colKey, which the Rows.Find call in fnFind relies on.
    ''' </summary>
    Protected MustOverride ReadOnly Property ndDt() As DataTable

    Public Sub New(ByVal query As String, Optional ByVal orderByColumns As String = "")
        _query = query
        _orderByColumns = orderByColumns
        '======================= è Hardcoded, va bene così perché da spec SourceControlList====================================
        _colKey = "id"
    End Sub

    Public Event evClear() Implements iSourceControlList.evClear

    ''' <summary>
    ''' Reverse lookup: ANDs an equality test on colValueName with the caller's filter, applies it
    ''' to the current rows of the cached table, and returns the id of the first match or Nothing
    ''' when there is none; for example, value "B" over a row (id 4, "B") returns 4.
    ''' </summary>
    Public Function fnUnFormat(ByVal value As Object, ByVal valueInList As Boolean, ByVal filter As ns.iFilter, ByVal colValueName As String) As Object Implements iSourceControlList.fnUnFormat
        ' Only a value already in the list can be turned into a key, so free-text mode is refused
        ' with an exception.
        If valueInList = False Then
            Throw New Exception("InList=False non permesso in questa implementazione di iSourceControlList")
        End If
        Dim myFilter As New ns.clsFilterAnd(New ns.iFilter() {New ns.clsFilter(ns.ndEnum.enFilterType.uguale, colValueName, value), filter})
        Dim dv As New DataView(ndDt, myFilter.ndToDT(), "", DataViewRowState.CurrentRows)
        If dv.Count = 0 Then
            Return Nothing
        Else
            Return dv.Item(0).Item(_colKey)
        End If

    End Function
    ''' <summary>
    ''' Returns a live view of the cached table, filtered by the filter's ndToDT text or unfiltered
    ''' when filter is Nothing, and sorted by colSortName; distinct=True throws, because only the
    ''' OnlyValue branch builds distinct lists.
    ''' </summary>
    Public Function getDataview(ByVal filter As ns.iFilter, ByVal colValueName As String, ByVal colSortName As String, ByVal distinct As Boolean) As System.Data.DataView Implements iSourceControlList.getDataview
        If distinct = True Then
            Throw New Exception("Le liste chiave-valore non possono avere l'opzione distinct=true")
        End If
        If IsNothing(filter) Then
            getDataview = New DataView(ndDt, "", colSortName, DataViewRowState.CurrentRows)
        Else
            getDataview = New DataView(ndDt, filter.ndToDT, colSortName, DataViewRowState.CurrentRows)
        End If
    End Function
    ''' <summary>
    ''' Collects the distinct non-null values of colValueName, over all rows when filter is Nothing
    ''' and otherwise over the rows Select matches; each value is converted to String on assignment,
    ''' so the values "A", "B", "A" and DBNull yield the set {"A", "B"}.
    ''' </summary>
    Public Function getHashSet(ByVal filter As ns.iFilter, ByVal colValueName As String) As System.Collections.Generic.HashSet(Of String) Implements iSourceControlList.getHashSet
        getHashSet = New System.Collections.Generic.HashSet(Of String)
        Dim curValue As String = ""
        With ndDt
            If IsNothing(filter) Then
                For i = 0 To .Rows.Count - 1
                    If IsDBNull(.Rows(i).Item(colValueName)) Then Continue For
                    curValue = .Rows(i).Item(colValueName)
                    If Not getHashSet.Contains(curValue) Then
                        getHashSet.Add(curValue)
                    End If
                Next
            Else
                Dim dr() As DataRow = .Select(filter.ndToDT)
                For i = 0 To dr.Length - 1
                    If IsDBNull(dr(i).Item(colValueName)) Then Continue For
                    curValue = dr(i).Item(colValueName)
                    If Not getHashSet.Contains(curValue) Then
                        getHashSet.Add(curValue)
                    End If
                Next
            End If
        End With
    End Function

    Public Sub fnClear() Implements iSourceControlList.fnClear
        _dt = Nothing
        RaiseEvent evClear()
    End Sub

    Public ReadOnly Property ndQuery() As String
        Get
            Return _query
        End Get
    End Property
    Public ReadOnly Property ndOrderByColumns() As String
        Get
            Return _orderByColumns
        End Get
    End Property

    ''' <summary>
    ''' Finds a row by primary key; on a miss it clears the cache (raising evClear), reloads through
    ''' ndDt and tries once more, so a row added to the database since the last load can still be
    ''' found. A key still absent after the reload returns Nothing, and every such miss costs a full
    ''' reload.
    ''' </summary>
    Public Function fnFind(ByVal key As Long) As DataRow
        Dim dr As DataRow = ndDt.Rows.Find(key)
        If IsNothing(dr) Then
            fnClear()
            dr = ndDt.Rows.Find(key)
        End If
        Return dr
    End Function

End Class
Public Class clsSourceControlListMdb
    Inherits clsSourceControlList
    Private _db As ns.nsDB.clsMdbDb

    Public Sub New(ByVal db As ns.nsDB.clsMdbDb, ByVal query As String, Optional ByVal orderByColumns As String = "")
        MyBase.New(query, orderByColumns)
        If IsNothing(db) Then Throw New Exception("Variabile db=nothing; il problema potrebbe essere dovuto alla New di una lista in un modulo prima di aver inizializzato il DB. Soluzione: fare le dim public senza new e creare una sub pubblica ndInitialize in cui vengono fatte le new. Chiamare la sub ndInitialize dopo aver settato la variabile DB (esempio in ndGest).")
        _db = db
    End Sub
    ''' <summary>
    ''' Loads once, wrapping the query as a derived table: query "select id, name from t" with
    ''' orderByColumns "name" gives "Select * from (select id, name from t) T order by name".
    ''' </summary>
    Protected Overrides ReadOnly Property ndDt() As System.Data.DataTable
        Get
            If IsNothing(_dt) Then
                Dim stmp As String = ""
                If _orderByColumns <> "" Then stmp = " order by " & _orderByColumns
                _dt = _db.fnExeDT("Select * from (" & _query & ") T" & stmp)
                ' The query must return a unique id column, because this key is what Rows.Find in
                ' fnFind searches.
                _dt.PrimaryKey = New DataColumn() {_dt.Columns(_colKey)}
            End If
            Return _dt
        End Get
    End Property
    Public Overrides Function fnFormat(ByVal key As Object, ByVal colValueName As String) As Object
        If IsNothing(_dt) Then
            '=================== Per evitare di caricare tutta la lista
            Dim cmd As New System.Data.OleDb.OleDbCommand
            cmd.CommandText = "Select " & colValueName & " from (" & _query & ") T" & " where " & _colKey & "=@key"
            cmd.Parameters.AddWithValue("@key", key)
            Return _db.fnExeScalar(cmd)
        Else
            Dim dr As DataRow = Nothing
            If Not IsDBNull(key) Then dr = fnFind(key)
            If IsNothing(dr) Then
                Return Nothing
            Else
                Return dr.Item(colValueName)
            End If
        End If
    End Function
End Class
Public Class clsSourceControlListSql
    Inherits clsSourceControlList
    Private _db As ns.nsDB.clsSqlDb
    Public Sub New(ByVal db As ns.nsDB.clsSqlDb, ByVal query As String, Optional ByVal orderByColumns As String = "")
        MyBase.New(query, orderByColumns)
        If IsNothing(db) Then Throw New Exception("Variabile db=nothing; il problema potrebbe essere dovuto alla New di una lista in un modulo prima di aver inizializzato il DB. Soluzione: fare le dim public senza new e creare una sub pubblica ndInitialize in cui vengono fatte le new. Chiamare la sub ndInitialize dopo aver settato la variabile DB (esempio in ndGest).")
        _db = db
    End Sub
    Protected Overrides ReadOnly Property ndDt() As System.Data.DataTable
        Get
            If IsNothing(_dt) Then
                Dim stmp As String = ""
                If _orderByColumns <> "" Then stmp = " order by " & _orderByColumns
                _dt = _db.fnExeDT("Select * from (" & _query & ") T" & stmp)
                _dt.PrimaryKey = New DataColumn() {_dt.Columns(_colKey)}
            End If
            Return _dt
        End Get
    End Property
    Public Overrides Function fnFormat(ByVal key As Object, ByVal colValueName As String) As Object
        If IsNothing(_dt) Then
            '=================== Per evitare di caricare tutta la lista
            Dim cmd As New System.Data.SqlClient.SqlCommand
            cmd.CommandText = "Select " & colValueName & " from (" & _query & ") T" & " where " & _colKey & "=@key"
            cmd.Parameters.AddWithValue("@key", key)
            Return _db.fnExeScalar(cmd)
        Else
            Dim dr As DataRow = Nothing
            If Not IsDBNull(key) Then dr = fnFind(key)
            If IsNothing(dr) Then
                Return Nothing
            Else
                Return dr.Item(colValueName)
            End If
        End If
    End Function
End Class

''' <summary>
''' Value-only counterpart: its rows have no key column and no primary key, and each value stands
''' for itself.
''' </summary>
Public MustInherit Class clsSourceControlList_OnlyValue
    Implements iSourceControlList
    Protected _query As String
    Protected _dt As DataTable
    Protected _orderByColumns As String

    Public Sub New(ByVal query As String, ByVal orderByColumns As String)
        _query = query
        _orderByColumns = orderByColumns
    End Sub
    Public MustOverride ReadOnly Property ndDt() As DataTable

    Public Event evClear() Implements iSourceControlList.evClear

    Public Function fnFormat(ByVal value As Object, ByVal colValueName As String) As Object Implements iSourceControlList.fnFormat
        Return value
    End Function
    ''' <summary>
    ''' Searches colValueName for value under the caller's filter and, on a match, returns the
    ''' column's stored value; with no match it returns Nothing when valueInList is True, or the
    ''' input unchanged when it is False, so an unlisted "X" comes back as "X" only in free-text
    ''' mode.
    ''' </summary>
    Public Function fnUnFormat(ByVal value As Object, ByVal valueInList As Boolean, ByVal filter As ns.iFilter, ByVal colValueName As String) As Object Implements iSourceControlList.fnUnFormat
        Dim myFilter As New ns.clsFilterAnd(New ns.iFilter() {New ns.clsFilter(ns.ndEnum.enFilterType.uguale, colValueName, value), filter})
        Dim dv As New DataView(ndDt, myFilter.ndToDT(), "", DataViewRowState.CurrentRows)
        If dv.Count = 0 Then
            If valueInList Then Return Nothing Else Return value
        Else
            Return dv.Item(0).Item(colValueName)
        End If
    End Function
    ''' <summary>
    ''' Non-distinct requests get a live view of the cached table. Distinct requests copy the first
    ''' occurrences, in colSortName order, into a new one-column String table, so the sorted values
    ''' "A", "A", "B" give the rows "A", "B"; that snapshot does not follow later changes to the
    ''' cache.
    ''' </summary>
    Public Function getDataview(ByVal filter As ns.iFilter, ByVal colValueName As String, ByVal colSortName As String, ByVal distinct As Boolean) As System.Data.DataView Implements iSourceControlList.getDataview
        If distinct = False Then
            If IsNothing(filter) Then
                getDataview = New DataView(ndDt, "", colSortName, DataViewRowState.CurrentRows)
            Else
                Dim stmp As String = filter.ndToDT()
                getDataview = New DataView(ndDt, stmp, colSortName, DataViewRowState.CurrentRows)
            End If
        Else
            Dim dr() As DataRow
            If IsNothing(filter) Then
                dr = ndDt.Select("", colSortName)
            Else
                dr = ndDt.Select(filter.ndToDT, colSortName)
            End If
            Dim myDt As New DataTable
            myDt.Columns.Add(colValueName, GetType(String))
            Dim hshSet As New HashSet(Of String)
            Dim curValue As String
            For i = 0 To dr.Length - 1
                ' DBNull becomes Nothing, which the HashSet accepts once, so all null rows
                ' collapse into a single empty row.
                curValue = If(IsDBNull(dr(i).Item(colValueName)), Nothing, dr(i).Item(colValueName))
                If Not hshSet.Contains(curValue) Then
                    hshSet.Add(curValue)
                    myDt.Rows.Add(New Object() {curValue})
                End If
            Next
            ' The view needs no sort, because Select already returned the rows in colSortName
            ' order.
            getDataview = New DataView(myDt)
        End If
    End Function
    Public Function getHashSet(ByVal filter As ns.iFilter, ByVal colValueName As String) As System.Collections.Generic.HashSet(Of String) Implements iSourceControlList.getHashSet
        getHashSet = New System.Collections.Generic.HashSet(Of String)
        Dim curValue As String = ""
        With ndDt
            If IsNothing(filter) Then
                For i = 0 To .Rows.Count - 1
                    If IsDBNull(.Rows(i).Item(colValueName)) Then Continue For
                    curValue = .Rows(i).Item(colValueName)
                    If Not getHashSet.Contains(curValue) Then
                        getHashSet.Add(curValue)
                    End If
                Next
            Else
                Dim dr() As DataRow = .Select(filter.ndToDT)
                For i = 0 To dr.Length - 1
                    If IsDBNull(dr(i).Item(colValueName)) Then Continue For
                    curValue = dr(i).Item(colValueName)
                    If Not getHashSet.Contains(curValue) Then
                        getHashSet.Add(curValue)
                    End If
                Next
            End If
        End With
    End Function

    Public Sub fnClear() Implements iSourceControlList.fnClear
        _dt = Nothing
        RaiseEvent evClear()
    End Sub

    ''' <summary>
    ''' Returns every matching row as an array, which is empty when nothing matches; unlike the
    ''' key-based fnFind, it never clears or reloads the cache.
    ''' </summary>
    Public Function fnFind(ByVal colName As String, ByVal value As String, Optional ByVal filter As ns.iFilter = Nothing) As DataRow()
        Dim myFilter As New ns.clsFilterAnd(New ns.iFilter() {New ns.clsFilter(ns.ndEnum.enFilterType.uguale, colName, value), filter})
        Return ndDt.Select(myFilter.ndToDT(), "")
    End Function
    ''' <summary>
    ''' filter is used directly here, so it must not be Nothing.
    ''' </summary>
    Public Function fnFind(ByVal filter As ns.iFilter, Optional ByVal sort As String = "") As DataRow()
        Return ndDt.Select(filter.ndToDT(), sort)
    End Function
End Class
