''' <summary>
''' A pop-up date picker: the caller can set ndDataPartenza and place the form with fnPosiziona
''' before showing it, then reads ndDataScelta after it closes. On load, the calendar mc preselects
''' the start date, or today when none is given. Clicking a day, or any of the yesterday, today,
''' tomorrow and end-of-previous-month buttons, stores that date and closes the form. Closing it any
''' other way leaves ndDataScelta at its previous value.
''' </summary>
Public Class frmSceltaData

    Public ndDataScelta As Date? = Nothing
    Public ndDataPartenza As Date? = Nothing

    Private Sub frmSceltaData_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If ndDataPartenza.HasValue Then
            mc.SelectDate(ndDataPartenza.Value)
        Else
            mc.SelectDate(Now.Date)
        End If

    End Sub

    Public Sub fnPosiziona(ByVal ContCheApre As Control)
        Dim yControllo As Integer
        Dim xControllo As Integer

        ' The anchor is the opener's right edge at half its height, in screen coordinates, so the
        ' form opens beside the control.
        yControllo = ContCheApre.PointToScreen(New Point(0, 0)).Y + ContCheApre.Height \ 2
        xControllo = ContCheApre.PointToScreen(New Point(0, 0)).X + ContCheApre.Width

        fnPosiziona(yControllo, xControllo)
    End Sub

    Public Sub fnPosiziona(ByVal yControllo As Integer, ByVal xControllo As Integer)

        Dim yForm As Integer
        Dim xForm As Integer
        Dim yEccesso As Integer
        Dim xEccesso As Integer
        Dim ScreenWidth As Integer = Windows.Forms.Screen.PrimaryScreen.Bounds.Width
        Dim ScreenHeight As Integer = Windows.Forms.Screen.PrimaryScreen.Bounds.Height
        Dim posiz As Point


        yForm = Me.Size.Height
        xForm = Me.Size.Width

        'posiziono il form solo se non supera la dimensione
        'dello schermo

        xEccesso = (xControllo + 2 + xForm) - ScreenWidth

        ' The form goes 2 pixels right of the anchor unless it would cross the primary screen's
        ' right edge, in which case it sits 30 pixels inside that edge; e.g. anchor 1800, width
        ' 200 and screen 1920 give an excess of 82, so X becomes 1690.
        If xEccesso >= 0 Then
            posiz.X = ScreenWidth - xForm - 30
        Else
            posiz.X = (xControllo + 2)
        End If

        ' Centres the form vertically on the anchor.
        posiz.Y = yControllo - yForm \ 2

        yEccesso = (posiz.Y + yForm) - ScreenHeight

        If yEccesso >= 0 Then
            posiz.Y = (ScreenHeight - yForm - 30)
        End If

        ' A form taller than the screen ends up with a negative Y after the previous step, so it
        ' is pinned 30 pixels below the top.
        If posiz.Y < 0 Then
            posiz.Y = 30
        End If

        ' Without Manual, the form's start position would override Location when it is shown.
        Me.StartPosition = FormStartPosition.Manual
        Me.Location = posiz
    End Sub

    Private Sub bttOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ndDataScelta = mc.SelectedDates(0)
    End Sub

    Private Sub btt1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btt1.Click
        'ieri
        mc.SelectDate(Now.Date.AddDays(-1))
        ndDataScelta = mc.SelectedDates(0)

        Me.Close()
    End Sub

    Private Sub btt2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btt2.Click
        'oggi
        mc.SelectDate(Now.Date)
        ndDataScelta = mc.SelectedDates(0)

        Me.Close()
    End Sub

    Private Sub btt3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btt3.Click
        'domani
        mc.SelectDate(Now.Date.AddDays(1))
        ndDataScelta = mc.SelectedDates(0)

        Me.Close()
    End Sub

    Private Sub btt4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btt4.Click
        'fine mese precedente
        Dim dDtl As Date
        ' The first day of this month minus one day gives the last day of the previous month, e.g.
        ' 15 March gives 28 or 29 February.
        dDtl = New Date(Now.Date.Year, Now.Date.Month, 1)
        mc.SelectDate(dDtl.AddDays(-1))
        ndDataScelta = mc.SelectedDates(0)

        Me.Close()
    End Sub

    Private Sub mc_DayClick(ByVal sender As System.Object, ByVal e As Pabo.Calendar.DayClickEventArgs) Handles mc.DayClick
        ' The clicked day is taken from the event rather than from the calendar's selection.
        ndDataScelta = CDate(e.Date)
        Me.Close()
    End Sub

End Class
