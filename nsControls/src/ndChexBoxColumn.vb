''' <summary>
''' Check-box column whose preferred width is the widest preferred cell width among rows from index
''' 1 onward, never below 34 pixels; the auto-size mode and fixedHeight arguments are not used.
''' </summary>
Public Class ndChexBoxColumn
    Inherits DataGridViewCheckBoxColumn
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal threestate As Boolean)
        MyBase.New(threestate)
    End Sub
    Public Overrides Function GetPreferredWidth(ByVal autoSizeColumnMode As System.Windows.Forms.DataGridViewAutoSizeColumnMode, ByVal fixedHeight As Boolean) As Integer
        Dim max As Integer
        For row As Integer = 1 To Me.DataGridView.RowCount - 1
            Dim x As Integer = Me.DataGridView.Rows(row).Cells(Me.Index).PreferredSize.Width
            If max < x Then max = x
        Next
        Return Math.Max(max, 34)
    End Function
End Class
