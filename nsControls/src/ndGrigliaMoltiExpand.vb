' A grid that sets its own height to the height of the column header plus the height of every row.
' Each override calls the base handler first and then setHeight, so the base state is current
' before the height is measured. The triggers are rows added or removed, a row or header height
' change, and the end of fnEndSetNumRows.
Imports ns

Public Class ndGrigliaMoltiExpand
    Inherits nsControls.ndGrigliaMolti



    Protected Overrides Sub OnRowsAdded(ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs)
        MyBase.OnRowsAdded(e)
        setHeight()
    End Sub

    Protected Overrides Sub OnRowsRemoved(ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs)
        MyBase.OnRowsRemoved(e)
        setHeight()
    End Sub

    Protected Overrides Sub OnRowHeightChanged(ByVal e As System.Windows.Forms.DataGridViewRowEventArgs)
        MyBase.OnRowHeightChanged(e)
        setHeight()
    End Sub

    Protected Overrides Sub OnColumnHeadersHeightChanged(ByVal e As System.EventArgs)
        MyBase.OnColumnHeadersHeightChanged(e)
        setHeight()
    End Sub

    Public Overrides Sub fnEndSetNumRows()
        MyBase.fnEndSetNumRows()
        setHeight()
    End Sub

    Private Sub setHeight()
        ' Does nothing while ndEndAssocia is False, so row changes before that point do not resize
        ' the grid.
        If ndEndAssocia = False Then
            Exit Sub
        End If


        Dim newHeight As Integer
        newHeight = ColumnHeadersHeight
        For i = 0 To Rows.Count - 1
            newHeight += Rows(i).Height
        Next
        ' Example: a 23-pixel header, three 22-pixel rows and a 17-pixel visible scroll bar give
        ' 23 + 66 + 17 = 106.
        If HorizontalScrollBar.Visible Then newHeight += HorizontalScrollBar.Height
        If Me.Height <> newHeight Then Me.Height = newHeight
    End Sub

End Class
