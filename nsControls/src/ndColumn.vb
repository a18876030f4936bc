''' <summary>
''' Declares a column contract whose setCursor receives a message, editable and error flags, a
''' cursor and the mouse X offset within the column. ndColumn sizes its preferred width from its
''' cells, and ndCalendarColumn uses an ndCalendarCell template and rejects templates of any other
''' type.
''' </summary>
Public Interface iNdColumn
    Class clsSetCursorPar
        Public msg As String
        Public isEditable As Boolean
        Public isError As Boolean
        Public newCursor As Cursor
        Public mouseXInColumn As Integer
    End Class

    Sub setCursor(ByVal par As iNdColumn.clsSetCursorPar)

End Interface


Public Class ndColumn
    Inherits DataGridViewColumn
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal cellTemplate As DataGridViewCell)
        MyBase.New(cellTemplate)
    End Sub

    Public Overrides Function GetPreferredWidth(ByVal autoSizeColumnMode As System.Windows.Forms.DataGridViewAutoSizeColumnMode, ByVal fixedHeight As Boolean) As Integer
        Dim max As Integer
        ' The widest cell preferred width in this column is taken over rows from index 1 to the
        ' last, so zero or one row gives 0; the autosize mode and fixedHeight arguments are not
        ' consulted.
        For row As Integer = 1 To Me.DataGridView.RowCount - 1
            Dim x As Integer = Me.DataGridView.Rows(row).Cells(Me.Index).PreferredSize.Width
            If max < x Then max = x
        Next
        Return max
    End Function
End Class

Public Class ndCalendarColumn
    Inherits ndColumn


    Public Sub New()
        MyBase.New(New ndCalendarCell)
    End Sub

    Public Overrides Property CellTemplate() As DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set(ByVal value As DataGridViewCell)
            ' Ensure that the cell used for the template is a CalendarCell.

            If Not value Is Nothing AndAlso _
                Not GetType(ndCalendarCell).IsAssignableFrom(value.GetType()) Then

                Throw New InvalidCastException("Must be a CalendarCell")
            End If
            MyBase.CellTemplate = value
        End Set
    End Property
End Class
