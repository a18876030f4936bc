''' <summary>
''' Pairs an enDataSyncType with a list of Long ids, stored as given.
''' </summary>
Public Class clsDataSyncEventArgs
    Public type As enDataSyncType
    Public lstId As List(Of Long)

    Sub New(ByVal type As enDataSyncType, ByVal lstId As List(Of Long))
        Me.type = type
        Me.lstId = lstId
    End Sub
End Class
