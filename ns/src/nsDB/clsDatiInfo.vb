Namespace nsDB
    ''' <summary>
    ''' What the server's rules say about a table for the edit screens: the default of new rows,
    ''' the required fields and the locked fields. Column names compare case-insensitively.
    ''' </summary>
    <Serializable> Public Class clsDatiInfo
        Public lstDefault As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Public lstCampiObbligatori As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        Public blocchi As New clsBlocchi

        ''' <summary>The locked fields, each with the reason shown to the user.</summary>
        <Serializable> Public Class clsBlocchi
            Private _lst As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

            Public Sub addBloccaCampo(ByVal colName As String, ByVal descr As String)
                _lst(colName) = descr
            End Sub

            ''' <summary>False for a locked field, with its reason in descr. A lock holds for every row.</summary>
            Public Function isEditable(ByVal colName As String, ByVal id As Long, ByVal dati As clsDati, ByRef descr As String) As Boolean
                Return Not _lst.TryGetValue(colName, descr)
            End Function
        End Class
    End Class
End Namespace
