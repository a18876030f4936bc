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


''' <summary>
''' Grid column whose template is an ndCalendarCell.
''' </summary>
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
