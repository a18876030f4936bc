Namespace nsDB
    ''' <summary>An error on a field of a record's row, as the server's rules report it to the client.</summary>
    <Serializable> Public Class clsCampoErrore
        Public id As Long
        Public colName As String
        Public descr As String
    End Class
End Namespace
