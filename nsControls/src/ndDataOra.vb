' A date-and-time input control built from two text boxes: txtData holds the date and txtOra the
' time. A label is drawn on the left and an icon on the right edge. The valueInternal getter joins
' both boxes around a " &$& " marker. unFormattaCampo splits on that marker and turns shorthand
' entry (today, weekday names, runs of digits) into date and time text joined by one space, the
' form the valueInternal setter splits back into the two boxes. fnAggiornaAspetto sets the font,
' layout, icon, colours and read-only state from ndStato and getErr, and Paint and the mouse
' handlers act on the icon it picks.
<System.ComponentModel.ToolboxItem(True)> Partial Public Class ndDataOra
    Inherits ndControlloSingolo

#Region "Eventi Esposti"

    ''' <summary>
    ''' Raised by the icon click when the calendar dialog closes without a chosen date.
    ''' </summary>
    Public Event evIcoSfogliaClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Overridable so a derived control can act on the icon event before or instead of raising it.
    ''' </summary>
    Protected Overridable Sub onEvIcoSfogliaClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent evIcoSfogliaClick(sender, e)
    End Sub

#End Region

#Region "Funzioni e Proprietà Controllo"

    ''' <summary>
    ''' evEnter is raised before the row check, so listeners hear about every entry, but the base
    ''' OnEnter runs only while a data row is bound.
    ''' </summary>
    Protected Overrides Sub OnEnter(ByVal e As EventArgs)
        RaiseEvent evEnter(Me, New EventArgs)
        If IsNothing(ndStato.origineDati.dr) Then Exit Sub
        MyBase.OnEnter(e)
    End Sub
    Public Event evEnter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Listeners get evLeave before the base class does its own leave handling.
    ''' </summary>
    Protected Overrides Sub OnLeave(ByVal e As EventArgs)
        RaiseEvent evLeave(Me, New EventArgs)
        MyBase.OnLeave(e)
    End Sub
    Public Event evLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
#End Region

#Region "Routine di gestione della clsTextBox"

#Region "Gestione eventi clsTextBox"

    Public Event evLostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Shared by both text boxes, so sender is used late-bound. With selectTextOnFocus off, the
    ''' caret collapses to the start instead of selecting the text, and the focus is then reported
    ''' as the control's own.
    ''' </summary>
    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtData.GotFocus, txtOra.GotFocus
        If Not ndStato.flag.selectTextOnFocus Then
            sender.SelectionStart = 0
            sender.SelectionLength = 0
        End If

        Me.OnGotFocus(e)
    End Sub

    Private Sub txtData_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtData.KeyDown
        ' Escape puts back origineDati.valoreIniziale only when a row is bound, there are no
        ' blocks and either typing or browsing is allowed.
        If Not IsNothing(ndStato.origineDati.dr) AndAlso ndStato.lstBlocchi.Count = 0 AndAlso (ndDigitazioneConsentita OrElse ndStato.flag.sfoglia) Then
            If e.KeyCode = Keys.Escape Then setDataValue(ndStato.origineDati.valoreIniziale)
        End If
        ' Reads the bound column through dr, and is skipped while no row is bound.
        If Not IsNothing(ndStato.origineDati.dr) AndAlso ndStato.origineDati.dr.Table.Columns(ndNomeCampo).DataType Is GetType(Date) Then
            ' Down adds a day and Up takes one away. For example, a value of the 10th becomes the
            ' 11th with Down. An internal error, a null value or a non-date value jumps to today's
            ' date instead of stepping.
            If e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down Then
                Dim dat As Date
                If getErr.tipo = enTipoErrore.interno OrElse IsDBNull(ndDataValue) OrElse Not IsDate(ndDataValue) Then
                    dat = Now.Date
                Else
                    dat = ndDataValue
                    If e.KeyCode = Keys.Down Then
                        dat = dat.AddDays(1)
                    ElseIf e.KeyCode = Keys.Up Then
                        dat = dat.AddDays(-1)
                    End If
                End If
                setDataValue(dat)
                ' Marks the key as used, so the text box does not also move its caret for the
                ' arrow.
                e.Handled = True
            End If
        End If

        ' Forwarded after the handling above, so the control's own KeyDown listeners see Handled
        ' already set.
        Me.OnKeyDown(e)
    End Sub

    ''' <summary>
    ''' The time box gets only the Escape restore, with no arrow stepping.
    ''' </summary>
    Private Sub txtOra_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOra.KeyDown
        If Not IsNothing(ndStato.origineDati.dr) AndAlso ndStato.lstBlocchi.Count = 0 AndAlso (ndDigitazioneConsentita OrElse ndStato.flag.sfoglia) Then
            If e.KeyCode = Keys.Escape Then setDataValue(ndStato.origineDati.valoreIniziale)
        End If
        Me.OnKeyDown(e)
    End Sub

    ''' <summary>
    ''' Only the date box's key presses are forwarded, because the Handles clause names txtData
    ''' alone.
    ''' </summary>
    Private Sub txt_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtData.KeyPress
        Me.OnKeyPress(e)
    End Sub

    Private Sub txt_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtData.KeyUp, txtOra.KeyUp
        If ndStato.lstBlocchi.Count = 0 AndAlso (ndDigitazioneConsentita OrElse ndStato.flag.sfoglia) Then
            If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
                ' Clears the value to DBNull only when typing is not allowed (browse mode), where
                ' fnAggiornaAspetto has made the boxes read-only. When typing is allowed, the text
                ' box edits the text itself.
                If Not ndDigitazioneConsentita Then setDataValue(DBNull.Value)
            End If
        End If

        Me.OnKeyUp(e)
    End Sub

    ''' <summary>
    ''' Only the date box raises evLostFocus.
    ''' </summary>
    Private Sub txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtData.LostFocus
        RaiseEvent evLostFocus(sender, e)
    End Sub

#End Region

#Region "Gestione aspetto clsTextBox"

    ''' <summary>
    ''' Tooltip precedence is error first, then the first block's description, then the read-only
    ''' hints. Each branch clears the old tooltips before setting new ones. The hints go only on
    ''' txtData and the control itself, not on txtOra.
    ''' </summary>
    Private Sub ndDataOra_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtData.MouseEnter, txtOra.MouseEnter, Me.MouseEnter
        Dim msg As String
        If getErr.tipo <> enTipoErrore.nessuno Then
            tlt.RemoveAll()
            tlt.SetToolTip(Me, getErr.descrizione)
            tlt.SetToolTip(Me.txtData, getErr.descrizione)
        Else
            If ndStato.lstBlocchi.Count <> 0 Then
                tlt.RemoveAll()
                msg = "Campo non modificabile: " & ndStato.lstBlocchi.Item(0).descrizione
                tlt.SetToolTip(Me, msg)
                tlt.SetToolTip(Me.txtData, msg)
            Else
                If Not ndStato.flag.digitazioneConsentita Then
                    tlt.RemoveAll()
                    If ndStato.flag.sfoglia Then
                        tlt.SetToolTip(Me.txtData, "Per modificare il campo premere l'icona alla sua destra")
                    Else
                        tlt.SetToolTip(Me.txtData, "Campo non modificabile dall'utente")
                    End If
                Else
                    tlt.RemoveAll()
                End If
            End If
        End If
    End Sub

    Private Sub ndDataOra_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        ' The rightmost 20 pixels are the icon area, the same strip where Paint draws the icon.
        ' The hand cursor shows only when an icon is set.
        If e.X > Me.Width - 20 Then
            If Not IsNothing(ndStato.icona) Then
                Me.Cursor = Cursors.Hand
            End If
            Exit Sub
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ndDataOra_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseClick
        If e.X > Me.Width - 20 Then
            If Not IsNothing(ndStato.icona) Then
                ' Only the browse-style icons react. The locked icon set by fnAggiornaAspetto
                ' falls through, and the only thing that happens is the cursor change.
                If ndStato.icona Is getIco("cercaobbligatorio") OrElse ndStato.icona Is getIco("sfoglia") OrElse ndStato.icona Is getIco("calendario") Then
                    If ndStato.origineDati.dr.Table.Columns(ndNomeCampo).DataType Is GetType(Date) Then
                        Dim frm As New frmSceltaData
                        frm.fnPosiziona(Me)
                        ' The dialog opens on the current date only when the value is a valid date
                        ' with no internal error.
                        If getErr.tipo <> enTipoErrore.interno AndAlso Not IsDBNull(ndDataValue) AndAlso IsDate(ndDataValue) Then frm.ndDataPartenza = CDate(ndDataValue)
                        frm.ShowDialog()
                        If frm.ndDataScelta.HasValue Then
                            Dim dat As Date = frm.ndDataScelta.Value
                            If IsDBNull(ndDataValue) OrElse Not IsDate(ndDataValue) Then
                                setDataValue(dat)
                            Else
                                Dim dat2 As Date = ndDataValue
                                ' Keeps the time of day of the current value and takes only the
                                ' date from the calendar. An empty or invalid value takes the
                                ' chosen date as it is.
                                dat = New Date(dat.Year, dat.Month, dat.Day, dat2.Hour, dat2.Minute, dat2.Second)
                                setDataValue(dat)
                            End If
                        Else
                            ' No date chosen (the dialog was dismissed) hands the click on to
                            ' evIcoSfogliaClick listeners.
                            onEvIcoSfogliaClick(Me, New EventArgs)
                        End If
                        ' A form shown with ShowDialog is not disposed when it closes, so it is
                        ' released here.
                        frm.Dispose()
                    End If
                End If
                Me.Cursor = Cursors.Hand
            End If
        End If
    End Sub

    Private Sub ndDataOra_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' The label text is drawn at y 5 from the left edge. The alignment dots are drawn at
        ' lblWidth - 4 with lblPuntiniFormat, and the icon sits 20 pixels from the right edge,
        ' matching the click zone.
        e.Graphics.DrawString(ndStato.lblText, ndPar.lblFont, ndPar.lblBrush, 0, 5)
        e.Graphics.DrawString(ndStato.lblPuntini, ndPar.lblFont, ndPar.lblBrush, ndStato.lblWidth - 4, 5, ndPar.lblPuntiniFormat)
        If Not IsNothing(ndStato.icona) Then
            e.Graphics.DrawIcon(ndStato.icona, Me.Width - 20, 0)
        End If
    End Sub

    ''' <summary>
    ''' Status message precedence is error, block, changed value, read-only hint, then an empty
    ''' message. A changed value shows the original: DBNull shows as empty, byte arrays are not
    ''' shown, and line breaks become " | ".
    ''' </summary>
    Private Sub txt_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtData.MouseMove, txtOra.MouseMove
        Dim obj As Object

        If getErr.tipo <> enTipoErrore.nessuno Then
            fnVisualizzaMessaggio(getErr.descrizione)
            Exit Sub
        End If
        If ndStato.lstBlocchi.Count <> 0 Then
            fnVisualizzaMessaggio("Campo non modificabile: " & ndStato.lstBlocchi.Item(0).descrizione)
            Exit Sub
        End If
        If ndStato.flag.cambiato Then
            obj = ndStato.origineDati.valoreIniziale
            If IsDBNull(obj) Then
                fnVisualizzaMessaggio("Valore originale: vuoto")
            ElseIf TypeOf (obj) Is Byte() Then
                fnVisualizzaMessaggio("Valore originale non visualizzabile")
            Else
                fnVisualizzaMessaggio("Valore originale: " & CStr(obj).Replace(vbCrLf, " | "))
            End If
            Exit Sub
        End If
        If Not ndStato.flag.digitazioneConsentita Then
            If ndStato.flag.sfoglia Then
                fnVisualizzaMessaggio("Per modificare il campo premere l'icona alla sua destra")
            Else
                fnVisualizzaMessaggio("Campo non modificabile dall'utente")
            End If
            Exit Sub
        End If
        fnVisualizzaMessaggio("")
    End Sub

    Private Sub txt_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles txtData.PreviewKeyDown, txtOra.PreviewKeyDown
        Me.OnPreviewKeyDown(e)
    End Sub

    ''' <summary>
    ''' A text change in either box goes through valueChanged.
    ''' </summary>
    Private Sub txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtData.TextChanged, txtOra.TextChanged
        Me.valueChanged()
    End Sub

#End Region

    ''' <summary>
    ''' Text exposes only the date box and is hidden from the designer and its serialization.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)> _
    Public Overrides Property Text() As String
        Get
            Return txtData.Text
        End Get
        Set(ByVal value As String)
            txtData.Text = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(True)> _
    Public Property ndSelectTextOnFocus() As Boolean
        Get
            Return ndStato.flag.selectTextOnFocus
        End Get
        Set(ByVal value As Boolean)
            ndStato.flag.selectTextOnFocus = value
        End Set
    End Property

    ''' <summary>
    ''' The setter aligns both boxes, while the getter reads only txtData.
    ''' </summary>
    <System.ComponentModel.DefaultValue(HorizontalAlignment.Left)> _
    Public Property ndTextAlign() As HorizontalAlignment
        Get
            Return txtData.TextAlign
        End Get
        Set(ByVal value As HorizontalAlignment)
            txtData.TextAlign = value
            txtOra.TextAlign = value
        End Set
    End Property

    ''' <summary>
    ''' Called when the state changes. The repaint at the end happens only when aggAutomatico is
    ''' set, so otherwise the caller must invalidate.
    ''' </summary>
    Public Overrides Sub fnAggiornaAspetto(ByVal motivo As enAggiornaAspetto)
        'setta le caratteristiche del carattere in base agli stati
        Dim vecchioFont As Font = ndPar.lblFont
        If ndStato.flag.obbligatorio Then
            ndPar.lblFont = New Font(ndStato.lblFont, Drawing.FontStyle.Bold)
        Else
            ndPar.lblFont = New Font(ndStato.lblFont, Drawing.FontStyle.Regular)
        End If
        ' The new font is built from ndStato.lblFont, so the old one is disposed unless it is that
        ' same object.
        If vecchioFont IsNot Nothing AndAlso vecchioFont IsNot ndStato.lblFont Then vecchioFont.Dispose()

        'setta i puntini per allineare eventuale label posta a sinistra
        ndStato.lblPuntini = puntiniLabel()

        'setta dimensione e posizione della data e del campo ora
        Dim larghezza As Integer = Me.Width - ndStato.lblWidth - 23
        ' The width left after the label and a 23-pixel icon margin is split 3/5 to the date and
        ' 2/5 to the time. For example, Width 223 and lblWidth 100 give 100, so the date box is 60
        ' wide and the time box 40 wide, starting at 160.
        txtData.Width = CInt(larghezza / 5 * 3)
        txtData.Left = ndStato.lblWidth
        txtOra.Width = CInt(larghezza / 5 * 2)
        txtOra.Left = ndStato.lblWidth + txtData.Width


        'aggiorna icona
        If ndDesignMode Then
            ndStato.icona = getIco("bloccatoCompleto")
        ElseIf ndStato.lstBlocchi.Count > 0 Then
            ndStato.icona = getIco("bloccatoCompleto")
        ElseIf Not ndStato.flag.digitazioneConsentita AndAlso ndStato.flag.sfoglia Then
            If ndStato.origineDati.dr.Table.Columns(ndNomeCampo).DataType Is GetType(Date) Then
                ndStato.icona = getIco("calendario")
            Else
                ndStato.icona = getIco("cercaobbligatorio")
            End If
        ElseIf ndStato.flag.sfoglia Then
            If ndStato.origineDati.dr.Table.Columns(ndNomeCampo).DataType Is GetType(Date) Then
                ndStato.icona = getIco("calendario")
            Else
                ndStato.icona = getIco("sfoglia")
            End If
        Else
            ndStato.icona = Nothing
        End If

        'setta background dei campi in funzione di quanto previsto dallo stato
        If getErr.tipo <> enTipoErrore.nessuno Then
            Me.txtData.BackColor = Color.OrangeRed
            Me.txtOra.BackColor = Color.OrangeRed
        ElseIf ndStato.flag.cambiato Then
            Me.txtData.BackColor = Color.LightBlue
            Me.txtOra.BackColor = Color.LightBlue
        Else
            Me.txtData.BackColor = Color.White
            Me.txtOra.BackColor = Color.White
        End If

        'setta tipo e colore cursore
        If ndStato.lstBlocchi.Count > 0 Or Not ndStato.flag.digitazioneConsentita Then
            Me.txtData.ReadOnly = True
            Me.txtData.Cursor = Cursors.No
            Me.txtOra.ReadOnly = True
            Me.txtOra.Cursor = Cursors.No
        Else
            Me.txtData.ReadOnly = False
            Me.txtData.Cursor = Cursors.IBeam
            Me.txtOra.ReadOnly = False
            Me.txtOra.Cursor = Cursors.IBeam
        End If

        'setta colore label figlia
        If Me.Enabled Then
            ndPar.lblBrush = Brushes.Black
        Else
            ndPar.lblBrush = Brushes.Gray
        End If

        If ndStato.flag.aggAutomatico Then Me.Invalidate()
    End Sub

    Protected Overrides Property valueInternal() As Object
        Get
            ' The " &$& " marker lets unFormattaCampo separate the parts. For example, "10:30" in
            ' the time box gives "<date> &$& 10:30".
            Return txtData.Text & " &$& " & txtOra.Text
        End Get
        Set(ByVal Value As Object)
            Dim dat As String = CStr(ns._object.nvl(Value, ""))

            dat = dat.Trim()

            ' Splits at the first space. Mid is 1-based, so Mid(dat, 1, ind) takes the ind
            ' characters before the space, and Mid(dat, ind + 2) starts just after it. Text with
            ' no space goes entirely into the date box and clears the time.
            Dim ind As Integer = dat.IndexOf(" ")
            If ind >= 0 Then
                txtData.Text = Mid(dat, 1, ind)
                txtOra.Text = Mid(dat, ind + 2)
            Else
                txtData.Text = dat
                txtOra.Text = ""
            End If
        End Set
    End Property
    Protected Overrides Sub setNegaLettura(ByVal Value As Boolean)
        If Value Then
            ' Masks both boxes with asterisks, and the Else branch removes the mask.
            Me.txtData.PasswordChar = "*"
            Me.txtOra.PasswordChar = "*"
        Else
            Me.txtData.PasswordChar = ""
            Me.txtOra.PasswordChar = ""
        End If
    End Sub
    Protected Overrides Sub unFormattaCampo(ByRef err As clsErrore, ByRef value As Object)
        MyBase.unFormattaCampo(err, value)
        ' Reformatting happens only without an internal error, for Date columns and string values,
        ' after the base class has run.
        If IsNothing(err) OrElse err.tipo <> enTipoErrore.interno Then
            If ndStato.origineDati.dr.Table.Columns(ndNomeCampo).DataType Is GetType(Date) Then
                If TypeOf (value) Is String Then
                    Dim dat As String = DirectCast(value, String).Trim.ToLower
                    ' Splits on the marker added by the valueInternal getter. The text is
                    ' lowercased first so that "oggi" and the weekday prefixes match whatever the
                    ' case typed.
                    Dim p1 As Integer = dat.IndexOf("&$&")
                    Dim d As String = dat.Substring(0, p1).Trim
                    Dim t As String = dat.Substring(p1 + 3).Trim

                    Select Case d
                        Case "oggi"
                            d = Now.Date.ToShortDateString()
                    End Select


                    'formattazione data
                    Dim domenica As Date = Now.Date.AddDays(0 - Now.Date.DayOfWeek)
                    ' It is the Sunday that starts the current week, because DayOfWeek counts
                    ' Sunday as 0. So "lun" gives +1 and "dom" gives the following Sunday, +7.
                    ' Only the first three letters are compared.
                    Select Case Mid(d, 1, 3)
                        Case "lun"
                            d = domenica.AddDays(1).ToShortDateString()
                        Case "mar"
                            d = domenica.AddDays(2).ToShortDateString()
                        Case "mer"
                            d = domenica.AddDays(3).ToShortDateString()
                        Case "gio"
                            d = domenica.AddDays(4).ToShortDateString()
                        Case "ven"
                            d = domenica.AddDays(5).ToShortDateString()
                        Case "sab"
                            d = domenica.AddDays(6).ToShortDateString()
                        Case "dom"
                            d = domenica.AddDays(7).ToShortDateString()
                    End Select

                    ' Pure digit runs get the culture date separator inserted. One or two digits
                    ' are a day in the current month, four are day and month, six and eight add a
                    ' two- or four-digit year, and other lengths are left as they are.
                    If isOnlyNumber(d) Then
                        Dim sep As String = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.DateSeparator
                        If d.Length = 2 OrElse d.Length = 1 Then
                            d = d & sep & Now.ToString("MM")
                        ElseIf d.Length = 4 Then
                            d = d.Substring(0, 2) & sep & d.Substring(2, 2)
                        ElseIf d.Length = 6 Then
                            d = d.Substring(0, 2) & sep & d.Substring(2, 2) & sep & d.Substring(4, 2)
                        ElseIf d.Length = 8 Then
                            d = d.Substring(0, 2) & sep & d.Substring(2, 2) & sep & d.Substring(4, 4)
                        End If
                    End If
                    If IsDate(d) Then
                        ' Any text that parses as a date is rewritten as day, month and four-digit
                        ' year.
                        d = CDate(d).ToString("dd/MM/yyyy")
                    End If

                    'formattazione ora
                    Dim sepO As String = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.TimeSeparator
                    Dim t2 As String = ""
                    ' Each non-digit character becomes the culture time separator. For example,
                    ' "10.30" becomes "10:30" where the separator is ":".
                    For i As Integer = 1 To t.Length
                        If isOnlyNumber(Mid(t, i, 1)) Then
                            t2 &= Mid(t, i, 1)
                        Else
                            t2 &= sepO
                        End If
                    Next
                    t = t2
                    ' Expands digit runs: "9" gives "9:00", "930" gives "9:30", "1030" gives
                    ' "10:30" and "103015" gives "10:30:15". Five digits are left unchanged.
                    If isOnlyNumber(t) Then
                        If t.Length = 2 OrElse t.Length = 1 Then
                            t = t & sepO & "00"
                        ElseIf t.Length = 3 Then
                            t = t.Substring(0, 1) & sepO & t.Substring(1, 2)
                        ElseIf t.Length = 4 Then
                            t = t.Substring(0, 2) & sepO & t.Substring(2, 2)
                        ElseIf t.Length = 6 Then
                            t = t.Substring(0, 2) & sepO & t.Substring(2, 2) & sepO & t.Substring(4, 2)
                        End If

                    End If
                    If IsDate(t) Then
                        ' Parsable times are rewritten with two-digit hours, minutes and seconds,
                        ' so "9:30" becomes "09:30:00".
                        t = CDate(t).ToString("HH") & sepO & CDate(t).ToString("mm") & sepO & CDate(t).ToString("ss")
                    End If

                    ' Joins the parts with one space, the split point used by the valueInternal
                    ' setter.
                    value = d & " " & t
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Accepts only the ASCII digits 0 to 9. An empty string returns False, so empty parts skip the
    ''' digit expansion above.
    ''' </summary>
    Private Function isOnlyNumber(ByVal s As String) As Boolean
        'controlla se una stringa è composta solo da numeri
        If s.Length = 0 Then Return False
        Dim c As String
        For i As Integer = 0 To s.Length - 1
            c = s.Substring(i, 1)
            If Asc(c) < Asc("0") OrElse Asc(c) > Asc("9") Then Return False
        Next
        Return True
    End Function


    Protected Overrides Sub formattaCampo(ByRef value As Object)
        MyBase.formattaCampo(value)
    End Sub
    ''' <summary>
    ''' Date columns turn on ndSfoglia before the base completes the binding, which makes
    ''' fnAggiornaAspetto choose the calendar icon.
    ''' </summary>
    Protected Overrides Sub fnAssociaEnd()
        If ndStato.origineDati.dr.Table.Columns(ndNomeCampo).DataType Is GetType(Date) Then
            ndSfoglia = True
        End If

        MyBase.fnAssociaEnd()
    End Sub
    Public Sub fnIcoSfogliaClick()
        ' Simulates a left click at Width - 10, inside the 20-pixel icon zone, so it follows
        ' exactly the same path as a real icon click.
        ndDataOra_MouseClick(Me, New System.Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, Me.Width - 10, 1, 0))
    End Sub

#End Region

    Private Sub ndDataOra_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The control's height always follows the date box's height.
        Me.Height = txtData.Height
    End Sub

    Private Sub ndDataOra_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            ' When the control is shown, both boxes take the control's font and the height is
            ' refitted to the resized text box.
            txtData.Font = Me.Font
            txtOra.Font = Me.Font
            Me.Height = txtData.Height
        End If
    End Sub

End Class
