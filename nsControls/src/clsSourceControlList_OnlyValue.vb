''' <summary>
''' Supplies the concrete value-only list sources: clsSourceControlListMdb_OnlyValue reads through
''' an ns.nsDB.clsMdbDb and clsSourceControlListSql_OnlyValue through an ns.nsDB.clsSqlDb. Both
''' constructors refuse a Nothing db, after the base has already stored the query. Their ndDt
''' getters run "Select * from (query) T", adding an order by clause when orderByColumns is not
''' empty, and cache the table in the inherited _dt until fnClear empties it. Unlike the key-value
''' loaders, they set no primary key, so the query needs no id column and duplicate values are kept.
''' </summary>
Public Class clsSourceControlListMdb_OnlyValue
    Inherits clsSourceControlList_OnlyValue

    Private _db As ns.nsDB.clsMdbDb

    Public Sub New(ByVal db As ns.nsDB.clsMdbDb, ByVal query As String, Optional ByVal orderByColumns As String = "")
        MyBase.New(query, orderByColumns)
        If IsNothing(db) Then Throw New Exception("Variabile db=nothing; il problema potrebbe essere dovuto alla New di una lista in un modulo prima di aver inizializzato il DB. Soluzione: fare le dim public senza new e creare una sub pubblica ndInitialize in cui vengono fatte le new. Chiamare la sub ndInitialize dopo aver settato la variabile DB (esempio in ndGest).")
        _db = db
    End Sub

    Public Overrides ReadOnly Property ndDt() As System.Data.DataTable
        Get
            If IsNothing(_dt) Then
                Dim stmp As String = ""
                If _orderByColumns <> "" Then stmp = " order by " & _orderByColumns
                _dt = _db.fnExeDT("Select * from (" & _query & ") T " & stmp)
            End If
            Return _dt
        End Get
    End Property
End Class

Public Class clsSourceControlListSql_OnlyValue
    Inherits clsSourceControlList_OnlyValue

    Private _db As ns.nsDB.clsSqlDb
    Public Sub New(ByVal db As ns.nsDB.clsSqlDb, ByVal query As String, Optional ByVal orderByColumns As String = "")
        MyBase.New(query, orderByColumns)
        If IsNothing(db) Then Throw New Exception("Variabile db=nothing; il problema potrebbe essere dovuto alla New di una lista in un modulo prima di aver inizializzato il DB. Soluzione: fare le dim public senza new e creare una sub pubblica ndInitialize in cui vengono fatte le new. Chiamare la sub ndInitialize dopo aver settato la variabile DB (esempio in ndGest).")
        _db = db
    End Sub

    Public Overrides ReadOnly Property ndDt() As System.Data.DataTable
        Get
            If IsNothing(_dt) Then
                Dim stmp As String = ""
                If _orderByColumns <> "" Then stmp = " order by " & _orderByColumns
                _dt = _db.fnExeDT("Select * from (" & _query & ") T " & stmp)
            End If
            Return _dt
        End Get
    End Property
End Class
