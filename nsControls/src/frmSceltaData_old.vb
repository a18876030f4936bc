''' <summary>
''' Lets the user pick a date, stores it in ndDataScelta and closes the form. On Load, mc is set to
''' ndDataPartenza, or to today if none is given, so ndDataPartenza must be set before the form
''' loads. The two fnPosiziona overloads place the form beside a control or a screen point, kept
''' inside the primary screen. Shortcut buttons and a day click all end the same way: set
''' ndDataScelta, then close.
''' </summary>
Public Class frmSceltaData_old

    ''' <summary>
    ''' Stays Nothing if the form closes without a choice, so callers can tell a cancel from a pick.
    ''' </summary>
    Public ndDataScelta As DateTime? = Nothing
    Public ndDataPartenza As DateTime? = Nothing

    Private Sub frmSceltaData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'Mi posiziono sul giorno della data di partenza...
        If ndDataPartenza.HasValue Then
            mc.SelectDate(ndDataPartenza.Value)
        Else
            mc.SelectDate(Now.Date)
        End If

    End Sub

    Public Sub fnPosiziona(ByVal ContCheApre As Control)
        Dim y As Integer
        Dim x As Integer

        ' Vertical middle of the control in screen coordinates; a control at screen (100,200)
        ' sized 80x20 gives y=210.
        y = _
           ContCheApre.PointToScreen(New Point(0, 0)).Y + _
           ContCheApre.Height \ 2

        ' Right edge of the control, so the form opens just beside it: x=180 in the same example.
        x = _
           ContCheApre.PointToScreen(New Point(0, 0)).X + _
           ContCheApre.Width

        Call fnPosiziona(y, x)
    End Sub
    Public Sub fnPosiziona(ByVal yControllo As Integer, ByVal xControllo As Integer)

        Dim yScreen As Integer, xScreen As Integer
        Dim hForm As Integer, wForm As Integer
        Dim PuntoForm As Point

        'Ricava le dimensioni dello schermo
        yScreen = Screen.PrimaryScreen.Bounds.Height
        xScreen = Screen.PrimaryScreen.Bounds.Width

        'Ricava le dimensioni della Form
        hForm = Me.Size.Height
        wForm = Me.Size.Width

        'PuntoForm sarà il punto per posizionare la Form
        'vicino il punto di riferimento
        With PuntoForm
            'prima la X Orizzontale
            .X = xControllo + 2
            ' Centres the form vertically on the reference point.
            .Y = yControllo - hForm \ 2

            ' Pulls the form back inside the right edge: screen 1920 wide, form 300, X 1700 gives
            ' 2000 >= 1920, so X becomes 1590.
            If .X + wForm >= xScreen Then
                .X = xScreen - wForm - 30
            End If
            If .Y + hForm >= yScreen Then
                .Y = yScreen - hForm - 30
            End If
            ' Checked after the bottom clamp, so a form taller than the screen ends up at Y=30.
            If .Y < 0 Then
                .Y = 30
            End If

        End With

        ' Manual is needed for the Location set here to be used when the form is shown.
        Me.StartPosition = FormStartPosition.Manual
        Me.Location = PuntoForm

    End Sub
    Private Sub bttOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ndDataScelta = mc.SelectedDates(0)
    End Sub

    Private Sub btt1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btt1.Click
        mc.SelectDate(Now.Date.AddDays(-1))
        ndDataScelta = mc.SelectedDates(0)
        Me.Close()
    End Sub

    Private Sub btt2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btt2.Click
        mc.SelectDate(Now.Date)
        ndDataScelta = mc.SelectedDates(0)
        Me.Close()
    End Sub


    Private Sub btt3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btt3.Click
        mc.SelectDate(Now.Date.AddDays(+1))
        ndDataScelta = mc.SelectedDates(0)
        Me.Close()
    End Sub

    Private Sub btt4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btt4.Click
        ' The first day of the current month minus one day gives the last day of the previous
        ' month, including across a year change in January.
        Dim dt As New DateTime(Now.Date.Year, Now.Date.Month, 1)
        mc.SelectDate(dt.AddDays(-1))
        ndDataScelta = mc.SelectedDates(0)
        Me.Close()
    End Sub

    Private Sub mc_DayClick(ByVal sender As Object, ByVal e As Pabo.Calendar.DayClickEventArgs) Handles mc.DayClick
        ' The clicked day is taken straight from the event, without reading mc's selection.
        ndDataScelta = CDate(e.Date)
        Me.Close()
    End Sub

End Class
