Imports System.Data.SqlClient
Imports ns.nsDB

''' <summary>
''' The database of the program: a record with its child tables (the tables named
''' record's table &amp; "_" &amp; child, with id_Padre and nRiga) read, created, written and deleted.
''' </summary>
Public Class clsSqlDb_Tecnologia
    Inherits clsSqlDb

    Public Sub New(connectionString As String)
        MyBase.New(connectionString)
    End Sub

    ''' <summary>The child tables of tabella.</summary>
    Public Function fnTabelleFiglie(tabella As String, Optional tr As SqlTransaction = Nothing) As List(Of String)
        Dim lst As New List(Of String)
        For Each dr As DataRow In fnExeDT("select TABLE_NAME from INFORMATION_SCHEMA.TABLES", tr).Rows
            Dim nome As String = dr(0)
            If nome.StartsWith(tabella & "_", StringComparison.OrdinalIgnoreCase) AndAlso nome.IndexOf("_"c, tabella.Length + 1) < 0 Then lst.Add(nome)
        Next
        Return lst
    End Function

    ''' <summary>The default values of the columns of tabella, as the database computes them.</summary>
    Public Function fnDefaultColonne(tabella As String) As Dictionary(Of String, Object)
        Dim cmd As New SqlCommand("select COLUMN_NAME, COLUMN_DEFAULT from INFORMATION_SCHEMA.COLUMNS where TABLE_NAME=@tabella and COLUMN_DEFAULT is not null")
        cmd.Parameters.AddWithValue("@tabella", tabella)
        Dim lst As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Dim dt As DataTable = fnExeDT(cmd)
        If dt.Rows.Count = 0 Then Return lst
        Dim dr As DataRow = fnExeDR("select " & String.Join(",", dt.Rows.Cast(Of DataRow).Select(Function(r) r("COLUMN_DEFAULT") & " as [" & r("COLUMN_NAME") & "]")))
        For Each c As DataColumn In dr.Table.Columns
            lst(c.ColumnName) = dr(c)
        Next
        Return lst
    End Function

    Private Function fnLeggi(sql As String, id As Long, tr As SqlTransaction) As DataTable
        Dim cmd As New SqlCommand(sql)
        cmd.Parameters.AddWithValue("@id", id)
        Return fnExeDT(cmd, tr)
    End Function

    ''' <summary>The record id of tabella with its child rows, or Nothing when there is none.</summary>
    Public Function fnReadRecordEx(tabella As String, id As Long, Optional tr As SqlTransaction = Nothing) As clsDati
        Dim dt As DataTable = fnLeggi("select * from " & tabella & " where id=@id", id, tr)
        If dt.Rows.Count = 0 Then Return Nothing
        Dim dati As New clsDati(tabella, dt)
        For Each figlia As String In fnTabelleFiglie(tabella, tr)
            Dim tmp As New clsDati(figlia, fnLeggi("select * from " & figlia & " where id_Padre=@id order by nRiga", id, tr), dati)
        Next
        Return dati
    End Function

    ''' <summary>A new record id of tabella, not yet written, with its empty child tables.</summary>
    Public Function fnNewRecordEx(tabella As String, id As Long) As clsDati
        Dim dt As DataTable = fnLeggi("select * from " & tabella & " where id=@id and 1=0", id, Nothing)
        Dim dr As DataRow = dt.NewRow
        dr("id") = id
        dt.Rows.Add(dr)
        Dim dati As New clsDati(tabella, dt)
        For Each figlia As String In fnTabelleFiglie(tabella)
            Dim tmp As New clsDati(figlia, fnLeggi("select * from " & figlia & " where 1=0 and id_Padre=@id", id, Nothing), dati)
        Next
        Return dati
    End Function

    ''' <summary>The fields of a row to write: all but "deleted"; for an insert, not the empty ones, which take the column's default.</summary>
    Private Shared Function fnValori(dr As DataRow, blnInsert As Boolean) As Dictionary(Of String, Object)
        Dim lst As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        For Each c As DataColumn In dr.Table.Columns
            If c.ColumnName = "deleted" OrElse (blnInsert AndAlso IsDBNull(dr(c))) Then Continue For
            lst(c.ColumnName) = dr(c)
        Next
        Return lst
    End Function

    ''' <summary>
    ''' Writes the record inside t: the record itself (blnNuovo: an insert), then its child rows:
    ''' deleted ones are deleted, new ones get an id of their own and are inserted, changed ones are
    ''' updated.
    ''' </summary>
    Public Sub fnSalvaRecordEx(dati As clsDati, blnNuovo As Boolean, t As SqlTransaction, fnNewId As Func(Of Integer, Long))
        If blnNuovo Then
            fnExeNonQuery(getCmdInsert(dati.nomeTabella, fnValori(dati.record(0), True), ""), t)
        Else
            fnExeNonQuery(getCmdUpdate(dati.nomeTabella, "id", fnValori(dati.record(0), False)), t)
        End If
        For Each figlia As clsDati In dati.lstTabelleMolti.Values
            Dim lstNuove As List(Of DataRow) = figlia.lstRecordF(False).Where(Function(r) r.RowState = DataRowState.Added).ToList
            Dim nuovoId As Long = If(lstNuove.Count > 0, fnNewId(lstNuove.Count), 0)
            For Each dr As DataRow In figlia.lstRecordF(True)
                If dr.RowState = DataRowState.Added Then
                    If dr("deleted") Then Continue For
                    dr("id") = nuovoId : nuovoId += 1
                    dr("id_Padre") = dati.id
                    fnExeNonQuery(getCmdInsert(figlia.nomeTabella, fnValori(dr, True), ""), t)
                ElseIf dr("deleted") Then
                    Dim cmd As New SqlCommand("delete from " & figlia.nomeTabella & " where id=@id")
                    cmd.Parameters.AddWithValue("@id", dr("id"))
                    fnExeNonQuery(cmd, t)
                ElseIf dr.RowState = DataRowState.Modified Then
                    fnExeNonQuery(getCmdUpdate(figlia.nomeTabella, "id", fnValori(dr, False)), t)
                End If
            Next
        Next
    End Sub

    ''' <summary>Deletes the record and its child rows inside t.</summary>
    Public Sub fnEliminaRecordEx(dati As clsDati, t As SqlTransaction)
        For Each figlia As String In dati.lstTabelleMolti.Keys
            Dim cmd As New SqlCommand("delete from " & figlia & " where id_Padre=@id")
            cmd.Parameters.AddWithValue("@id", dati.id)
            fnExeNonQuery(cmd, t)
        Next
        Dim cmdPadre As New SqlCommand("delete from " & dati.nomeTabella & " where id=@id")
        cmdPadre.Parameters.AddWithValue("@id", dati.id)
        fnExeNonQuery(cmdPadre, t)
    End Sub

End Class
