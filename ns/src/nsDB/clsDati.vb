Imports System.Runtime.Serialization

Namespace nsDB
    ''' <summary>
    ''' The rows of a table as the server reads them and the client edits them: a record (one row)
    ''' with its child tables in lstTabelleMolti (blnFiglio, keyed by table name, case-insensitive),
    ''' each holding its rows ordered by nRiga. Rows are never removed: deleteRow sets their
    ''' "deleted" column, so that a save knows which rows to delete. A new row is RowState Added with
    ''' a temporary id, unique in its table here; the server gives it an id of its own when it
    ''' writes it. It crosses remoting, so it is serializable (DataRow is not: the rows travel in
    ''' their DataTable, lstRecord's order beside it).
    ''' </summary>
    <Serializable> Public Class clsDati
        Private _nomeTabella As String
        Private _dt As DataTable
        Private _padre As clsDati
        Private _lstTabelleMolti As New Dictionary(Of String, clsDati)(StringComparer.OrdinalIgnoreCase)
        <NonSerialized> Private _lstRecord As List(Of DataRow)
        Private _ordine As Integer()

        ''' <summary>The rows of dt, as they come; with padre, a child table of padre.</summary>
        Public Sub New(ByVal nomeTabella As String, ByVal dt As DataTable, Optional ByVal padre As clsDati = Nothing)
            _nomeTabella = nomeTabella
            _dt = dt
            If _dt.TableName = "" Then _dt.TableName = nomeTabella
            ' Rows already there take the default and keep their RowState.
            If Not _dt.Columns.Contains("deleted") Then _dt.Columns.Add(New DataColumn("deleted", GetType(Boolean)) With {.DefaultValue = False})
            _lstRecord = _dt.Rows.Cast(Of DataRow).ToList
            If padre IsNot Nothing Then
                _padre = padre
                padre._lstTabelleMolti.Add(nomeTabella, Me)
            End If
        End Sub

        Public ReadOnly Property nomeTabella As String
            Get
                Return _nomeTabella
            End Get
        End Property

        Public ReadOnly Property blnFiglio As Boolean
            Get
                Return _padre IsNot Nothing
            End Get
        End Property

        Public ReadOnly Property lstTabelleMolti As Dictionary(Of String, clsDati)
            Get
                Return _lstTabelleMolti
            End Get
        End Property

        Public ReadOnly Property lstRecord As List(Of DataRow)
            Get
                Return _lstRecord
            End Get
        End Property

        ''' <summary>The rows left out of deleted ones; with conCancellati, all the rows.</summary>
        Public Function lstRecordF(Optional ByVal conCancellati As Boolean = False) As List(Of DataRow)
            Return _lstRecord.Where(Function(r) conCancellati OrElse Not r("deleted")).ToList
        End Function

        Public Function get_lstRecordF(Optional ByVal conCancellati As Boolean = False) As List(Of DataRow)
            Return lstRecordF(conCancellati)
        End Function

        Public ReadOnly Property record(ByVal rowIndex As Integer) As DataRow
            Get
                Return _lstRecord(rowIndex)
            End Get
        End Property

        ''' <summary>A field of the record (the first row).</summary>
        Public Property record(ByVal colName As String) As Object
            Get
                Return _lstRecord(0)(colName)
            End Get
            Set(ByVal value As Object)
                _lstRecord(0)(colName) = If(value, DBNull.Value)
            End Set
        End Property

        Public ReadOnly Property id(Optional ByVal rowIndex As Integer = 0) As Long
            Get
                Return CLng(_lstRecord(rowIndex)("id"))
            End Get
        End Property

        ''' <summary>The position in lstRecord of the row with that id, -1 if none.</summary>
        Public Function getRowIndex(ByVal id As Long) As Integer
            Return _lstRecord.FindIndex(Function(r) CLng(r("id")) = id)
        End Function

        ''' <summary>Whether a row has that id; with soloNonCancellati, a row not deleted.</summary>
        Public Function fnExists(ByVal id As Long, ByVal soloNonCancellati As Boolean) As Boolean
            Dim i As Integer = getRowIndex(id)
            Return i >= 0 AndAlso Not (soloNonCancellati AndAlso _lstRecord(i)("deleted"))
        End Function

        ''' <summary>The first row whose colName holds value (as _object.ndIsEqual compares), or Nothing.</summary>
        Public Function fnFindDataRow(ByVal colName As String, ByVal value As Object, Optional ByVal ignoreCase As Boolean = True) As DataRow
            Return _lstRecord.FirstOrDefault(Function(r) _object.ndIsEqual(r(colName), value, ignoreCase))
        End Function

        ''' <summary>A new row after the last one.</summary>
        Public Function newRow(ByVal lstDefault As Dictionary(Of String, Object)) As DataRow
            Return newRow(_lstRecord.Select(Function(r) CInt(r("nRiga"))).DefaultIfEmpty(-1).Max + 1, lstDefault)
        End Function

        ''' <summary>
        ''' A new row at nRiga (the rows from nRiga on move down by one), with the defaults of the
        ''' columns it has, linked to the parent record.
        ''' </summary>
        Public Function newRow(ByVal nRiga As Integer, ByVal lstDefault As Dictionary(Of String, Object)) As DataRow
            Dim row As DataRow = _dt.NewRow
            If lstDefault IsNot Nothing Then
                For Each kv In lstDefault
                    If _dt.Columns.Contains(kv.Key) Then row(kv.Key) = If(kv.Value, DBNull.Value)
                Next
            End If
            row("id") = _lstRecord.Select(Function(r) CLng(r("id"))).DefaultIfEmpty(0).Max + 1
            If _padre IsNot Nothing Then row("id_Padre") = _padre.id
            row("deleted") = False
            Dim pos As Integer = _lstRecord.Count
            For i As Integer = _lstRecord.Count - 1 To 0 Step -1
                If _lstRecord(i)("nRiga") >= nRiga Then
                    _lstRecord(i)("nRiga") += 1
                    pos = i
                End If
            Next
            row("nRiga") = nRiga
            _dt.Rows.Add(row)
            _lstRecord.Insert(pos, row)
            Return row
        End Function

        Public Sub deleteRow(ByVal rowIndex As Integer)
            _lstRecord(rowIndex)("deleted") = True
        End Sub

        Public Sub deleteAllRows()
            For Each r As DataRow In _lstRecord
                r("deleted") = True
            Next
        End Sub

        Public Function getColInfo(ByVal colName As String) As iDatiGest.clsColInfo
            Return New iDatiGest.clsColInfo(_dt.Columns(colName))
        End Function

        ''' <summary>The table's columns by name (case-insensitive), without "deleted".</summary>
        Public Function getColumnsInfo() As Dictionary(Of String, iDatiGest.clsColInfo)
            Return _dt.Columns.Cast(Of DataColumn).Where(Function(c) c.ColumnName <> "deleted").
                ToDictionary(Function(c) c.ColumnName, Function(c) New iDatiGest.clsColInfo(c), StringComparer.OrdinalIgnoreCase)
        End Function

        <OnSerializing> Private Sub fnOnSerializing(ByVal context As StreamingContext)
            _ordine = _lstRecord.Select(Function(r) _dt.Rows.IndexOf(r)).ToArray
        End Sub

        <OnDeserialized> Private Sub fnOnDeserialized(ByVal context As StreamingContext)
            _lstRecord = _ordine.Select(Function(i) _dt.Rows(i)).ToList
        End Sub
    End Class
End Namespace
