Imports System.Data.SqlClient

Namespace nsDB
    ''' <summary>A row written field by field (set_par), then inserted or updated by its id (fnEsegui).</summary>
    Public Interface IRowUpsert(Of T)
        Sub set_par(ByVal colName As String, ByVal value As Object)
        Sub fnEsegui(ByVal id As T)
    End Interface

    Public MustInherit Class clsSqlRowUpsert(Of T)
        Implements IRowUpsert(Of T)

        Protected _db As clsSqlDb
        Protected _tr As SqlTransaction
        Protected _tableName As String
        Protected _idCol As String
        Protected _values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>The row is written in tr (on its connection).</summary>
        Public Sub New(ByVal db As clsSqlDb, ByVal tr As SqlTransaction, ByVal tableName As String, ByVal idCol As String)
            _db = db
            _tr = tr
            _tableName = tableName
            _idCol = idCol
        End Sub

        Public Sub set_par(ByVal colName As String, ByVal value As Object) Implements IRowUpsert(Of T).set_par
            _values(colName) = value
        End Sub

        Public MustOverride Sub fnEsegui(ByVal id As T) Implements IRowUpsert(Of T).fnEsegui
    End Class

    Public Class clsSqlRowInsert(Of T)
        Inherits clsSqlRowUpsert(Of T)

        Public Sub New(ByVal db As clsSqlDb, ByVal tr As SqlTransaction, ByVal tableName As String, ByVal idCol As String)
            MyBase.New(db, tr, tableName, idCol)
        End Sub

        ''' <summary>Inserts the row with id in its id column.</summary>
        Public Overrides Sub fnEsegui(ByVal id As T)
            Dim values = {New KeyValuePair(Of String, Object)(_idCol, id)}.Concat(_values)
            _db.fnExeNonQuery(_db.fnCmdInsert(_tableName, values), _tr)
        End Sub
    End Class

    Public Class clsSqlRowUpdate(Of T)
        Inherits clsSqlRowUpsert(Of T)

        Public Sub New(ByVal db As clsSqlDb, ByVal tr As SqlTransaction, ByVal tableName As String, ByVal idCol As String)
            MyBase.New(db, tr, tableName, idCol)
        End Sub

        ''' <summary>Updates the fields set on the row with that id.</summary>
        Public Overrides Sub fnEsegui(ByVal id As T)
            _db.fnExeNonQuery(_db.fnCmdUpdate(_tableName, _idCol, id, _values), _tr)
        End Sub
    End Class
End Namespace
