''' <summary>
''' Formats keys and unformats values for a named value column, returns filtered DataViews, sorted
''' and optionally distinct, or string HashSets, and is emptied through fnClear with an evClear
''' event.
''' </summary>
Public Interface iSourceControlList

    Function fnFormat(key As Object, colValueName As String) As Object
    Function fnUnFormat(value As Object, valueInList As Boolean, filter As ns.iFilter, colValueName As String) As Object

    Function getDataview(filter As ns.iFilter, colValueName As String, colSortName As String, distinct As Boolean) As DataView
    Function getHashSet(filter As ns.iFilter, colValueName As String) As HashSet(Of String)

    Sub fnClear()

    Event evClear()
End Interface
