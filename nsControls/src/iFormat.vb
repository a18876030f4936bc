''' <summary>
''' A numbered, typed format that formats grid cells and plain values.
''' </summary>
Public Interface iFormat
    Property id As Integer
    Property tipo As ns.enTypeCategory
    Property descr As String

    Sub formatCell(dgv As DataGridView, e As clsCellFormattingEventArgs)
    Function formatValue(value As Object) As Object

End Interface
