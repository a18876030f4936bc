''' <summary>
''' One column of a sort: its name and whether it sorts ascending.
''' </summary>
Public Class clsOrderBy
    Public colName As String
    Public crescente As Boolean

    Public Sub New(ByVal colName As String, ByVal crescente As Boolean)
        Me.colName = colName
        Me.crescente = crescente
    End Sub
End Class
