''' <summary>
''' Sottoclasse di clsDataSourceSQL che fornisce supporto anche alla scrittura
'''     Per ora supporto minimale
''' </summary>
Public Class clsDataSourceWSQL
    Inherits clsDataSourceSQL
    Implements iDataSourceW


    Private _TableName As String = ""

    ''' <summary>
    ''' Name of the table written by update, delete and insert. It may differ from the source query,
    ''' which is used only to read rows back.
    ''' </summary>
    Public Property ndTableName() As String
        Get
            Return _TableName
        End Get
        Set(ByVal value As String)
            _TableName = value
        End Set
    End Property



    ''' <summary>
    ''' update della row con i valori indicati
    ''' </summary>
    ''' <param name="row"></param>
    ''' <param name="values"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function updateValues(ByVal row As Integer, ByVal values As Dictionary(Of String, Object)) As clsEsitoQry Implements iDataSourceW.updateValues
        ' values must contain the key "id". It selects the row to update and the record reloaded
        ' below.
        Dim _cmd As SqlClient.SqlCommand = _DB.getCmdUpdate(ndTableName, "id", values)
        Try
            _DB.fnExeScalar(_cmd)
        Catch ex As Exception
            Return New clsEsitoQry(enEsito.erroreQuery, ex.Message)
        End Try

        ' The update is already written. If the reload fails, for example because the source query
        ' no longer returns the row, the row leaves the cache and the result stays ok.
        Try
            Me._records(row) = readRecord(CType(values("id"), Long))
        Catch ex As Exception
            Me._records.RemoveAt(row)
            Return New clsEsitoQry(enEsito.ok, ex.Message)
        End Try

        Return New clsEsitoQry(enEsito.ok, "")

    End Function

    ''' <summary>
    ''' ATTENZIONE: ;ipotizza sempre che ci sia un campo ID
    ''' </summary>
    ''' <param name="row"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function deleteRow(ByVal row As Integer) As clsEsitoQry Implements iDataSourceW.deleteRow
        ' The id comes from the cached record through the "id" column index, so the source query
        ' must return an id column.
        Dim id As Long = CType(_records(row)(Me.lstColInfo("id").idx), Long)
        Dim _cmd As New SqlClient.SqlCommand("delete " & ndTableName & " where id=" & id)
        Try
            _DB.fnExeScalar(_cmd)
        Catch ex As Exception
            Return New clsEsitoQry(enEsito.erroreQuery, ex.Message)
        End Try

        ' The cached row is removed only after the delete succeeds. On error the list is left
        ' unchanged.
        _records.RemoveAt(row)

        Return New clsEsitoQry(enEsito.ok, "")
    End Function

    ''' <summary>
    ''' ATTENZIONE: ;ipotizza sempre che ci sia un campo ID e l'ID deve essere come primo campo della stringa
    ''' </summary>
    ''' <param name="values"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function insertRow(ByVal values As Dictionary(Of String, Object)) As clsEsitoQry Implements iDataSourceW.insertRow
        Dim _cmd As SqlClient.SqlCommand = _DB.getCmdInsert(ndTableName, values, "id")
        ' Appending select @@identity lets the single scalar call return the id of the new row.
        _cmd.CommandText &= ";select @@identity"
        Dim id As Long
        Try
            id = CType(_DB.fnExeScalar(_cmd), Long)
        Catch ex As Exception
            Return New clsEsitoQry(enEsito.erroreQuery, ex.Message)
        End Try

        ' The new record is appended at the end of the cache, not at its sorted position.
        ' The insert is already committed. If the reload fails, for example because the source query
        ' filters the new row out, nothing is added to the cache and the result stays ok.
        Try
            Me._records.Add(readRecord(id))
        Catch ex As Exception
            Return New clsEsitoQry(enEsito.ok, ex.Message)
        End Try


        Return New clsEsitoQry(enEsito.ok, "")

    End Function

    Private Function readRecord(ByVal id As Long) As Object()
        ' The source query is wrapped as a derived table, so the reloaded row has the same columns
        ' and order as the loaded ones, e.g. "select * from (select ...) t where id=7".
        Dim _sqlu As String = "select * from (" & _Sql & ") t where id=" & id


        '-- uso la funzione generica ndgrigliaSQL di scaricamento record
        Dim lst As New List(Of Object())
        _DB.fnExeReader(lst, _sqlu, Nothing)
        ' Exactly one row is expected. Zero rows, because the source query filters the record out,
        ' or several rows both throw.
        If lst.Count <> 1 Then
            Throw New Exception("Record non trovato")
        End If

        Return lst.Item(0)
    End Function

    Public Sub New(ByVal db As ns.nsDB.clsSqlDb, ByVal tableName As String, ByVal sql As String, Optional ByVal topN As Integer = -1)
        MyBase.New(db, sql, topN)
        _TableName = tableName
    End Sub
End Class
