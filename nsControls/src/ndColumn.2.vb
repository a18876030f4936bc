Public Class ndColumn
    Inherits DataGridViewColumn
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal cellTemplate As DataGridViewCell)
        MyBase.New(cellTemplate)
    End Sub

    ''' <summary>
    ''' Returns the widest cell's preferred width, measured over rows from index 1 up. With fewer
    ''' than two rows the result is 0.
    ''' </summary>
    Public Overrides Function GetPreferredWidth(ByVal autoSizeColumnMode As System.Windows.Forms.DataGridViewAutoSizeColumnMode, ByVal fixedHeight As Boolean) As Integer
        Dim max As Integer
        For row As Integer = 1 To Me.DataGridView.RowCount - 1
            Dim x As Integer = Me.DataGridView.Rows(row).Cells(Me.Index).PreferredSize.Width
            If max < x Then max = x
        Next
        Return max
    End Function
End Class
