''' <summary>
''' Describes a tabular data source read by row index and column name, where iDataSourceW adds
''' update, delete and insert, each reporting a clsEsitoQry. getRowIndex takes a Long id and returns
''' a row index, and the source accepts a filter and an ordering and refreshes asynchronously, with
''' evRefreshEnd carrying a clsEsitoQry. Sync requests arrive through iDataSync for one id or a
''' list, and evDataSync carries clsDataSyncEventArgs to listeners. getDistinctValues gathers a
''' column into a HashSet, optionally typed and narrowed by a delDataSourceFiltro row predicate,
''' while iDataAggregate counts rows and sums columns, optionally only where a column holds a given
''' value.
''' </summary>
Public Interface iDataSourceW
    Function updateValues(row As Integer, values As Dictionary(Of String, Object)) As clsEsitoQry
    Function deleteRow(row As Integer) As clsEsitoQry
    Function insertRow(values As Dictionary(Of String, Object)) As clsEsitoQry
End Interface


Public Interface iDataSource
    Inherits iDataSync, iDataAggregate

    Delegate Function delDataSourceFiltro(row As Object) As Boolean
    Delegate Sub evDataSyncEventHandler(sender As Object, e As clsDataSyncEventArgs)

    Function getValue(row As Integer, colName As String) As Object
    ReadOnly Property lstColInfo() As Dictionary(Of String, clsColInfo)

    Function getRowIndex(id As Long) As Integer

    Function getNumRows() As Integer
    Property ndIgnoreTop As Boolean
    Function getTopValue() As Integer
    Sub fnRefreshAsync()
    Sub setFilter(source As Object, filter As ns.iFilter)
    Sub setOrderBy(lstOrderBy As List(Of clsOrderBy))

    Event evRefreshEnd(sender As Object, e As clsEsitoQry)
    Event evDataSync As evDataSyncEventHandler

    Function getDistinctValues(colName As String) As HashSet(Of Object)
    Function getDistinctValues(colName As String, filtro As delDataSourceFiltro) As HashSet(Of Object)
    Function getDistinctValues(Of T)(colName As String) As HashSet(Of T)
    Function getDistinctValues(Of T)(colName As String, filtro As delDataSourceFiltro) As HashSet(Of T)
End Interface

Public Interface iDataSync
    Sub fnDataSync(type As enDataSyncType, id As Long)
    Sub fnDataSync(type As enDataSyncType, lstId As List(Of Long))
End Interface

Public Interface iDataAggregate
    Function fnCount() As Integer
    Function fnCount(filterColNameBoolean As String, filterColValue As Boolean) As Integer
    Function fnCount(filterColName As String, filterColValue As Object) As Integer


    Function fnSum(colName As String) As Decimal
    Function fnSum(colName As String, filterColNameBoolean As String, filterColValue As Boolean) As Decimal
End Interface
