Imports System.Data.SqlClient

Namespace nsDB
    ''' <summary>
    ''' SQL Server through SqlClient. Each call takes SQL text or a SqlCommand, and optionally a
    ''' transaction to run in. A command that already has its connection (and transaction) keeps
    ''' them; any other runs on the transaction given, or on a connection opened for the call.
    ''' </summary>
    Public Class clsSqlDb
        ''' <summary>
        ''' fnOpenCn opens a new connection with this string each time. Nothing in the class keeps a
        ''' connection open between calls.
        ''' </summary>
        Protected _connectionString As String

        Public Sub New(ByVal connectionString As String)
            _connectionString = connectionString
        End Sub

        ''' <summary>
        ''' The connection is returned already open, and the caller owns it and must close it.
        ''' fnEsegui does this with Using.
        ''' </summary>
        Public Function fnOpenCn() As SqlConnection
            Dim cn As New SqlConnection(_connectionString)
            cn.Open()
            Return cn
        End Function

        Protected Function fnEsegui(Of T)(ByVal cmd As SqlCommand, ByVal tr As SqlTransaction, ByVal azione As Func(Of SqlCommand, T)) As T
            ' A transaction overrides any connection the command had: the command moves onto the
            ' transaction's connection and joins the transaction. SqlClient refuses to run a
            ' command on a connection with a pending transaction unless the command carries that
            ' transaction.
            If tr IsNot Nothing Then
                cmd.Connection = tr.Connection
                cmd.Transaction = tr
            End If
            ' A connection that is already open belongs to the caller, so it is used and left
            ' open. A closed one is opened only for this action and closed again in Finally, even
            ' when the action throws.
            If cmd.Connection IsNot Nothing Then
                If cmd.Connection.State = ConnectionState.Open Then Return azione(cmd)
                cmd.Connection.Open()
                Try
                    Return azione(cmd)
                Finally
                    cmd.Connection.Close()
                End Try
            End If
            ' With no connection, one is opened just for this call. Finally detaches it from cmd
            ' before Using disposes it, so reusing the same cmd later takes this branch again
            ' instead of meeting a disposed connection.
            Using cn As SqlConnection = fnOpenCn()
                cmd.Connection = cn
                Try
                    Return azione(cmd)
                Finally
                    cmd.Connection = Nothing
                End Try
            End Using
        End Function

        Public Function fnExeDT(ByVal cmd As SqlCommand, Optional ByVal tr As SqlTransaction = Nothing) As DataTable
            ' The connection is already open here, so Fill leaves it open and fnEsegui decides
            ' when it closes. A query with no rows gives a table with its columns but no rows.
            Return fnEsegui(cmd, tr, Function(c)
                                         Dim dt As New DataTable
                                         Using da As New SqlDataAdapter(c)
                                             da.Fill(dt)
                                         End Using
                                         Return dt
                                     End Function)
        End Function

        ''' <summary>
        ''' Each string overload wraps the text in a new SqlCommand with no parameters and no
        ''' connection. So it always runs either on the transaction or on a connection opened for
        ''' the call.
        ''' </summary>
        Public Function fnExeDT(ByVal sql As String, Optional ByVal tr As SqlTransaction = Nothing) As DataTable
            Return fnExeDT(New SqlCommand(sql), tr)
        End Function

        ''' <summary>The first row of the result, or Nothing when there is none.</summary>
        Public Function fnExeDR(ByVal cmd As SqlCommand, Optional ByVal tr As SqlTransaction = Nothing) As DataRow
            ' The whole result is loaded just to take its first row. For example, a query
            ' returning 3 rows yields the first one, and the other two are dropped.
            Dim dt As DataTable = fnExeDT(cmd, tr)
            If dt.Rows.Count = 0 Then Return Nothing
            Return dt.Rows(0)
        End Function

        Public Function fnExeDR(ByVal sql As String, Optional ByVal tr As SqlTransaction = Nothing) As DataRow
            Return fnExeDR(New SqlCommand(sql), tr)
        End Function

        Public Function fnExeScalar(ByVal cmd As SqlCommand, Optional ByVal tr As SqlTransaction = Nothing) As Object
            ' ExecuteScalar gives the first column of the first row. The result is Nothing when no
            ' row comes back and DBNull when that value is null.
            Return fnEsegui(cmd, tr, Function(c) c.ExecuteScalar)
        End Function

        Public Function fnExeScalar(ByVal sql As String, Optional ByVal tr As SqlTransaction = Nothing) As Object
            Return fnExeScalar(New SqlCommand(sql), tr)
        End Function

        Public Function fnExeNonQuery(ByVal cmd As SqlCommand, Optional ByVal tr As SqlTransaction = Nothing) As Integer
            Return fnEsegui(cmd, tr, Function(c) c.ExecuteNonQuery)
        End Function

        Public Function fnExeNonQuery(ByVal sql As String, Optional ByVal tr As SqlTransaction = Nothing) As Integer
            Return fnExeNonQuery(New SqlCommand(sql), tr)
        End Function

        ''' <summary>Adds each row of the result to lst, as its values.</summary>
        Public Sub fnExeReader(ByVal lst As List(Of Object()), ByVal sql As String, ByVal tr As SqlTransaction)
            ' Rows are appended to the caller's lst, and what was already in it stays. Each array
            ' has FieldCount items, with DBNull for null fields. Returning lst only serves to fit
            ' the Func type.
            fnEsegui(New SqlCommand(sql), tr, Function(c)
                                                   Using r As SqlDataReader = c.ExecuteReader
                                                       Do While r.Read
                                                           Dim v(r.FieldCount - 1) As Object
                                                           r.GetValues(v)
                                                           lst.Add(v)
                                                       Loop
                                                   End Using
                                                   Return lst
                                               End Function)
        End Sub

        ''' <summary>An insert of the values but idCol, which the database gives.</summary>
        Public Function getCmdInsert(ByVal tableName As String, ByVal values As Dictionary(Of String, Object), ByVal idCol As String) As SqlCommand
            ' idCol is matched case-insensitively, so a key "ID" or "Id" is left out just the
            ' same.
            Return fnCmdInsert(tableName, values.Where(Function(kv) Not kv.Key.Equals(idCol, StringComparison.OrdinalIgnoreCase)))
        End Function

        ''' <summary>An update of the values of the row whose idCol is values(idCol).</summary>
        Public Function getCmdUpdate(ByVal tableName As String, ByVal idCol As String, ByVal values As Dictionary(Of String, Object)) As SqlCommand
            ' values(idCol) throws KeyNotFoundException when the dictionary has no such key. The
            ' id goes only into the where clause, never into the Set list.
            Return fnCmdUpdate(tableName, idCol, values(idCol), values.Where(Function(kv) Not kv.Key.Equals(idCol, StringComparison.OrdinalIgnoreCase)))
        End Function

        Friend Function fnCmdInsert(ByVal tableName As String, ByVal values As IEnumerable(Of KeyValuePair(Of String, Object))) As SqlCommand
            Dim cmd As New SqlCommand
            ' Parameters are named by position. For values {nome, citta}, the command gets @p0 and
            ' @p1, and the text is "Insert into T (nome,citta) Values (@p0,@p1)". ToList adds the
            ' parameters now, and values is enumerated again for the column names, so both passes
            ' must see the same order.
            Dim lstPar As List(Of String) = values.Select(Function(kv, i) fnAddPar(cmd, "@p" & i, kv.Value)).ToList
            cmd.CommandText = "Insert into " & tableName & " (" & String.Join(",", values.Select(Function(kv) kv.Key)) & ") Values (" & String.Join(",", lstPar) & ")"
            Return cmd
        End Function

        Friend Function fnCmdUpdate(ByVal tableName As String, ByVal idCol As String, ByVal id As Object, ByVal values As IEnumerable(Of KeyValuePair(Of String, Object))) As SqlCommand
            Dim cmd As New SqlCommand
            ' For {nome, citta} and id 5, the text is "Update T Set nome=@p0,citta=@p1 where
            ' id=@id". The id parameter is added last under @id, so it cannot clash with any @pN.
            Dim lstSet As List(Of String) = values.Select(Function(kv, i) kv.Key & "=" & fnAddPar(cmd, "@p" & i, kv.Value)).ToList
            cmd.CommandText = "Update " & tableName & " Set " & String.Join(",", lstSet) & " where " & idCol & "=" & fnAddPar(cmd, "@id", id)
            Return cmd
        End Function

        Private Shared Function fnAddPar(ByVal cmd As SqlCommand, ByVal name As String, ByVal value As Object) As String
            ' Nothing is sent as DBNull.Value, so the column becomes SQL NULL. AddWithValue infers
            ' the SQL type from the .NET value. The name is returned so callers can embed it in
            ' the command text.
            cmd.Parameters.AddWithValue(name, If(value, DBNull.Value))
            Return name
        End Function
    End Class
End Namespace
