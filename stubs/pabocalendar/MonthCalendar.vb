' Stand-in for Pabo.Calendar: a month calendar built over the Windows Forms MonthCalendar, with
' the members that nsControls' frmSceltaData and its designer file use. A day clicked by the user
' raises DayClick; SelectDate selects a day from code without raising it.
Imports System.Drawing
Imports System.Globalization
Imports System.Windows.Forms

Public Enum mcSelectionMode
    One
End Enum

Public Enum mcExtendedSelectionKey
    None
End Enum

Public Class DayClickEventArgs
    Inherits EventArgs
    Public ReadOnly Property [Date] As Date
    Public Sub New(ByVal day As Date)
        Me.Date = day
    End Sub
End Class

''' <summary>The month on show.</summary>
Public Class ActiveMonth
    Private ReadOnly _cal As Windows.Forms.MonthCalendar
    Friend Sub New(ByVal cal As Windows.Forms.MonthCalendar)
        _cal = cal
    End Sub
    Public Property Month As Integer
        Get
            Return _cal.SelectionStart.Month
        End Get
        Set(ByVal value As Integer)
            Dim d As Date = _cal.SelectionStart
            _cal.SetDate(New Date(d.Year, value, 1))
        End Set
    End Property
    Public Property Year As Integer
        Get
            Return _cal.SelectionStart.Year
        End Get
        Set(ByVal value As Integer)
            Dim d As Date = _cal.SelectionStart
            _cal.SetDate(New Date(value, d.Month, 1))
        End Set
    End Property
End Class

''' <summary>Look of one part of the calendar (header, footer, days, week numbers).</summary>
Public Class CalendarPart
    Public Property Font As Font
    Public Property TextColor As Color
    Public Property DateFont As Font
    Public Property TextFont As Font
    Public Property BackgroundImage As Image
End Class

Public Class MonthCalendar
    Inherits UserControl

    Private WithEvents cal As New Windows.Forms.MonthCalendar()
    Private _selezione As Boolean

    Public Event DayClick(ByVal sender As Object, ByVal e As DayClickEventArgs)

    Public ReadOnly Property ActiveMonth As ActiveMonth
    Public ReadOnly Property SelectedDates As New List(Of Date)
    Public ReadOnly Property Header As New CalendarPart()
    Public ReadOnly Property Footer As New CalendarPart()
    Public ReadOnly Property Month As New CalendarPart()
    Public ReadOnly Property Weekdays As New CalendarPart()
    Public ReadOnly Property Weeknumbers As New CalendarPart()
    Public Property Culture As CultureInfo = CultureInfo.CurrentCulture
    Public Property ExtendedSelectionKey As mcExtendedSelectionKey
    Public Property SelectionMode As mcSelectionMode
    Public Property ImageList As ImageList
    Public Property ShowFooter As Boolean = True
    ' Kept as set; not applied, since the designer files carry a range that ended in 2017.
    Public Property MinDate As Date = Date.MinValue
    Public Property MaxDate As Date = Date.MaxValue

    Public Sub New()
        ActiveMonth = New ActiveMonth(cal)
        cal.MaxSelectionCount = 1
        cal.Dock = DockStyle.Fill
        Controls.Add(cal)
    End Sub

    ''' <summary>Selects the day (the only one, in mode One) and shows its month.</summary>
    Public Sub SelectDate(ByVal day As Date)
        _selezione = True
        Try
            cal.SetDate(day.Date)
        Finally
            _selezione = False
        End Try
        SelectedDates.Clear()
        SelectedDates.Add(day.Date)
    End Sub

    Private Sub cal_DateSelected(ByVal sender As Object, ByVal e As DateRangeEventArgs) Handles cal.DateSelected
        If _selezione Then Exit Sub
        SelectedDates.Clear()
        SelectedDates.Add(e.Start.Date)
        RaiseEvent DayClick(Me, New DayClickEventArgs(e.Start.Date))
    End Sub
End Class
