' Implements a labelled text-entry control that wraps an inner text box, txt, draws its own label,
' leader dots and a right-hand icon, and forwards txt's key, focus and mouse events as its own.
' Typed text becomes a stored value in unFormattaCampo, either through a lookup in the optional
' list or through date shortcuts; formattaCampo turns a stored value back into text through the
' list. setList feeds autocomplete entries, which fnLoadList rebuilds only while _listChanged is
' set. That rebuild happens on entry, or after the mouse is released through a delayed background
' thread that calls back with Invoke. fnAggiornaAspetto picks fonts, layout, icon, colors and
' read-only state from ndStato, and the Paint handler draws the chosen label and icon.
Option Explicit On

imports System.ComponentModel
imports nsCore

<ToolboxItem(True)> <System.ComponentModel.DefaultEvent("evIcoSfogliaClick")> _
Public Class ndTextBox
    Inherits ndControlloSingolo

    Public Event evIcoSfogliaClick(sender As Object, e As System.EventArgs)
    ''' <summary>
    ''' Shadows the inherited events of the same name. evLostFocus is raised from txt's LostFocus,
    ''' and evEnter and evLeave are raised from OnEnter and OnLeave.
    ''' </summary>
    Public Shadows Event evLostFocus(sender As Object, e As System.EventArgs)
    Public Shadows Event evEnter(sender As Object, e As System.EventArgs)
    Public Shadows Event evLeave(sender As Object, e As System.EventArgs)
    ''' <summary>
    ''' The form is passed ByRef, so a handler can replace the default frmSceltaData with its own
    ''' instance before it is shown.
    ''' </summary>
    Public Event evGetFormSceltaData(ByRef frmSceltaData As frmSceltaData)
    
    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

    ''' <summary>
    ''' WithEvents lets _list_evClear react when the list raises evClear.
    ''' </summary>
    Private WithEvents _list As iSourceControlList
    Private _valueInList As Boolean
    ''' <summary>
    ''' Dirty flag for the autocomplete entries. setList and evClear set it, and fnLoadList clears
    ''' it before rebuilding, so repeated focus entries reuse the built collection.
    ''' </summary>
    Private _listChanged As Boolean = False
    Private _listFilterAutoComplete As ns.iFilter
    Private _listFilterUnformat As ns.iFilter
    Private _listColValueName As String
    Private _listDistinct As Boolean

    Protected Overridable Sub onEvIcoSfogliaClick(sender As Object, e As System.EventArgs)
        RaiseEvent evIcoSfogliaClick(sender, e)
    End Sub

    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overrides Property Text() As String
        Get
            ' Text is hidden from the designer and serialization and always reads and writes txt
            ' directly.
            Return txt.Text
        End Get
        Set(ByVal value As String)
            txt.Text = value
        End Set
    End Property

    Public Sub setList(list As iSourceControlList, Optional valueInList As Boolean = True)
        ' Uses "value" as the value column, with no filters and no distinct.
        setList(list, valueInList, "value", Nothing, Nothing, False)
    End Sub
    ''' <summary>
    ''' Only stores the settings. The autocomplete entries are rebuilt later by fnLoadList, because
    ''' _listChanged is set here. The distinct flag is stored, but no other code here reads it.
    ''' </summary>
    Public Sub setList(list As iSourceControlList, valueInList As Boolean, colValueName As String, Optional filterAutoComplete As ns.iFilter = Nothing, Optional filterUnformat As ns.iFilter = Nothing, Optional distinct As Boolean = False)
        _list = list
        _listChanged = True
        _listFilterAutoComplete = filterAutoComplete
        _listFilterUnformat = filterUnformat
        _listColValueName = colValueName
        _listDistinct = distinct
        _valueInList = valueInList
    End Sub

    <DefaultValue(False)> _
    Public Property ndMultiLine() As Boolean
        Get
            Return txt.Multiline
        End Get
        Set(ByVal Value As Boolean)
            txt.Multiline = Value
        End Set
    End Property

    <DefaultValue(True)> _
    Public Property ndSelectTextOnFocus() As Boolean
        Get
            Return ndStato.flag.selectTextOnFocus
        End Get
        Set(ByVal Value As Boolean)
            ndStato.flag.selectTextOnFocus = Value
        End Set
    End Property

    <DefaultValue(0)> _
    Public Property ndTextAlign() As HorizontalAlignment
        Get
            Return txt.TextAlign
        End Get
        Set(ByVal Value As HorizontalAlignment)
            txt.TextAlign = Value
        End Set
    End Property

    <DefaultValue(0)> _
    Public Property ndScrollBars() As ScrollBars
        Get
            Return txt.ScrollBars
        End Get
        Set(ByVal Value As ScrollBars)
            txt.ScrollBars = Value
        End Set
    End Property

    Public Overrides Sub fnAggiornaAspetto(motivo As enAggiornaAspetto)
        ' Keeps the previous label font so it can be disposed once it is replaced.
        Dim vecchioFont As Font = ndPar.lblFont
        If ndStato.flag.obbligatorio Then
            ndPar.lblFont = New Font(ndStato.lblFont, FontStyle.Bold)
        Else
            ndPar.lblFont = New Font(ndStato.lblFont, FontStyle.Regular)
        End If
        ' Disposes the old font only when it is not the ndStato.lblFont object itself, because
        ' that font is still used to build the next one.
        If vecchioFont IsNot Nothing AndAlso vecchioFont IsNot ndStato.lblFont Then vecchioFont.Dispose()

        ndStato.lblPuntini = puntiniLabel()

        ' Leaves a right margin of 23 pixels beyond the label width. The icon is drawn in the last
        ' 20 pixels, and clicks there are recognised.
        txt.Width = Me.Width - ndStato.lblWidth - 23
        txt.Left = ndStato.lblWidth

        ' Icon precedence: design mode or any block shows the lock. Browse without typing shows
        ' the calendar for date columns and the required-search icon otherwise. Browse with typing
        ' shows the calendar or the browse icon. Anything else shows no icon.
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

        ' Background precedence: any error shows orange-red, otherwise a changed value shows light
        ' blue, otherwise white.
        If getErr().tipo <> enTipoErrore.nessuno Then
            txt.BackColor = Color.OrangeRed
        ElseIf ndStato.flag.cambiato Then
            txt.BackColor = Color.LightBlue
        Else
            txt.BackColor = Color.White
        End If

        ' Both operands are evaluated here. The box is read-only when blocked or when typing is
        ' not allowed, even if browsing is allowed.
        If ndStato.lstBlocchi.Count > 0 Or Not ndStato.flag.digitazioneConsentita Then
            txt.ReadOnly = True
            txt.Cursor = Cursors.No
        Else
            txt.ReadOnly = False
            txt.Cursor = Cursors.IBeam
        End If

        If Me.Enabled Then
            ndPar.lblBrush = Brushes.Black
        Else
            ndPar.lblBrush = Brushes.Gray
        End If

        ' Repaints only when automatic refresh is enabled, so the label and icon chosen above are
        ' drawn by the Paint handler.
        If ndStato.flag.aggAutomatico Then Invalidate()
    End Sub

    Protected Overrides Property valueInternal() As Object
        Get
            Return txt.Text
        End Get
        Set(ByVal value As Object)
            ' TimeSpan values are written with their own ToString. Other values go through nvl
            ' with an empty-string fallback and then CStr.
            If TypeOf value Is TimeSpan Then
                txt.Text = CType(value, TimeSpan).ToString
            Else
                txt.Text = CStr(ns._object.nvl(value, ""))
            End If
        End Set
    End Property
    Protected Overrides Sub setNegaLettura(Value As Boolean)
        If Value Then
            txt.PasswordChar = "*"c
        Else
            ' A null character as PasswordChar turns off masking on a WinForms TextBox.
            txt.PasswordChar = ChrW(0)
        End If
    End Sub

    Protected Overrides Sub unFormattaCampo(ByRef err As clsErrore, ByRef value As Object)
        ' The base runs first. An internal error from it stops all further conversion, so the list
        ' lookup and date shortcuts only see input the base accepted.
        MyBase.unFormattaCampo(err, value)

        If Not IsNothing(err) AndAlso err.tipo = enTipoErrore.interno Then
            Exit Sub
        End If

        If Not IsNothing(_list) Then
            ' An empty string or DBNull means no selection and is left unchanged, even when
            ' valueInList is True.
            If IsDBNull(value) OrElse CStr(value) = "" Then
                'nessuna selezione
            Else
                ' Converts the displayed text to the stored code. When no code is found,
                ' valueInList decides the outcome: with it set, the result is an internal error;
                ' without it, the raw text is kept as the value.
                Dim cod = _list.fnUnFormat(CStr(value), _valueInList, _listFilterUnformat, _listColValueName)
                If IsNothing(cod) AndAlso _valueInList Then
                    err = New clsErrore(enTipoErrore.interno, "Valore non trovato nell'elenco")
                Else
                    If IsNothing(cod) Then
                        value = CStr(value)
                    Else
                        value = cod
                    End If
                End If
            End If

        ElseIf ndStato.origineDati.dr.Table.Columns(ndNomeCampo).DataType Is GetType(Date) Then
            If TypeOf value Is String Then
                Dim sValue As String = CStr(value).Trim.ToLower
                Select Case sValue
                    Case "oggi"
                        value = Now.Date
                End Select

                ' DayOfWeek is 0 for Sunday, so this is the Sunday starting the current week. If
                ' today is a Wednesday (3), it goes back three days. "ven" then gives Sunday+5,
                ' the Friday of this week, and "dom" gives Sunday+7, the next Sunday.
                Dim domenica As Date = Now.Date.AddDays(0 - Now.Date.DayOfWeek)

                ' Only the first three characters are compared, so longer day names also match.
                ' "oggi" gives "ogg", which matches no case, so today's date set above is kept.
                Select Case Mid(sValue, 1, 3)
                    Case "lun" : value = domenica.AddDays(1)
                    Case "mar" : value = domenica.AddDays(2)
                    Case "mer" : value = domenica.AddDays(3)
                    Case "gio" : value = domenica.AddDays(4)
                    Case "ven" : value = domenica.AddDays(5)
                    Case "sab" : value = domenica.AddDays(6)
                    Case "dom" : value = domenica.AddDays(7)
                End Select

                ' Digit-only input is regrouped into space-separated parts and left as a string
                ' for the caller. "26" becomes "26 " plus the current two-digit month. "2604"
                ' becomes "26 04". Six digits split 2-2-2, and eight digits split 2-2-4. Other
                ' lengths are left unchanged.
                If isOnlyNumber(sValue) Then
                    If sValue.Length = 2 Then
                        value = sValue & " " & Now.ToString("MM")
                    ElseIf sValue.Length = 4 Then
                        value = sValue.Substring(0, 2) & " " & sValue.Substring(2, 2)
                    ElseIf sValue.Length = 6 Then
                        value = sValue.Substring(0, 2) & " " & sValue.Substring(2, 2) & " " & sValue.Substring(4, 2)
                    ElseIf sValue.Length = 8 Then
                        value = sValue.Substring(0, 2) & " " & sValue.Substring(2, 2) & " " & sValue.Substring(4, 4)
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' True only for a non-empty string whose characters are all ASCII codes 48 to 57, the digits 0
    ''' to 9, so signs, spaces and separators make it False.
    ''' </summary>
    Private Function isOnlyNumber(s As String) As Boolean
        If s.Length = 0 Then
            Return False
        End If

        Dim k As String
        For i = 0 To s.Length - 1
            k = s.Substring(i, 1)
            If Asc(k) < 48 OrElse Asc(k) > 57 Then
                Return False
            End If
        Next

        Return True
    End Function

    Protected Overrides Sub formattaCampo(ByRef value As Object)
        ' With a list set, the stored code is first mapped to its display text, and then the base
        ' formatting runs on that text.
        If Not IsNothing(_list) Then
            value = _list.fnFormat(value, _listColValueName)
        End If

        MyBase.formattaCampo(value)
    End Sub

    Protected Overrides Sub fnAssociaEnd()
        ' Every Date column turns on browsing before the base finishes binding, so date fields
        ' always get the calendar icon.
        If ndStato.origineDati.dr.Table.Columns(ndNomeCampo).DataType Is GetType(Date) Then
            ndSfoglia = True
        End If

        MyBase.fnAssociaEnd()
    End Sub

    Public Sub fnIcoSfogliaClick()
        ' Simulates a left click at Width minus 10, which falls inside the 20-pixel icon area
        ' tested by ndTextBox_MouseClick.
        ndTextBox_MouseClick(Me, New MouseEventArgs(MouseButtons.Left, 1, Me.Width - 10, 1, 0))
    End Sub

    Private Sub ndTextBox_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        ' A single-line box fixes its own height, so the control snaps back to txt's height on
        ' every resize.
        If Not ndMultiLine Then
            Height = txt.Height
        End If
    End Sub

    Private Sub ndTextBox_VisibleChanged(sender As Object, e As System.EventArgs) Handles Me.VisibleChanged
        If Visible Then
            ' Copies the font to txt and then takes its new height, since the font changes that
            ' height; a multi-line txt fills the control instead (Mono's handle creation sets it back
            ' to the height it was given first).
            txt.Font = Font
            If ndMultiLine Then txt.Height = Height Else Height = txt.Height
        End If
    End Sub

    Private Sub _list_evClear() Handles _list.evClear
        ' Rebuilds the autocomplete entries right away only when a child control is active.
        ' Otherwise the entries stay as they were until the next call to fnLoadList.
        If Not IsNothing(ActiveControl) Then
            _listChanged = True
            fnLoadList()
        End If
    End Sub
    Private Delegate Sub delLoadList()
    ''' <summary>
    ''' Runs on a background thread started from txt_MouseUp. After a 300 ms pause, fnLoadList is
    ''' marshalled back to the UI thread with Invoke, because the autocomplete properties belong to
    ''' that thread.
    ''' </summary>
    Private Sub loadListDelayed()
        System.Threading.Thread.Sleep(300)
        If Not Me.IsDisposed Then
            Dim del As New delLoadList(AddressOf fnLoadList)
            Try
                Me.Invoke(del)
            Catch ex As InvalidOperationException When Me.IsDisposed OrElse Not Me.IsHandleCreated
                ' Control closed while waiting; nothing to load.
            End Try
        End If
    End Sub
    Private Sub fnLoadList()
        If _listChanged Then
            _listChanged = False
            ' The hash set from the list, filtered by the autocomplete filter, becomes the custom
            ' source. SuggestAppend fills in the best match when only list values are valid, while
            ' Suggest only shows the drop-down.
            Dim hash = _list.getHashSet(_listFilterAutoComplete, _listColValueName)
            txt.AutoCompleteSource = AutoCompleteSource.CustomSource
            If _valueInList Then
                txt.AutoCompleteMode = windows.forms.AutoCompleteMode.SuggestAppend
            Else
                txt.AutoCompleteMode = windows.forms.AutoCompleteMode.Suggest
            End If
            txt.AutoCompleteCustomSource = ns._IEnumerable.ndToAutoCompleteStringCollection(hash)
        End If
    End Sub

    Private Sub txt_GotFocus(sender As Object, e As System.EventArgs) Handles txt.GotFocus
        ' With select-on-focus turned off, the caret goes to the start and nothing is selected.
        If Not ndStato.flag.selectTextOnFocus Then
            txt.SelectionStart = 0
            txt.SelectionLength = 0
        End If
        Me.OnGotFocus(e)
    End Sub

    Private Sub txt_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt.KeyDown
        If Not IsNothing(ndStato.origineDati.dr) AndAlso ndStato.lstBlocchi.Count = 0 AndAlso (ndDigitazioneConsentita OrElse ndStato.flag.sfoglia) Then
            ' Escape restores the value the field had when its data was loaded.
            If e.KeyCode = Keys.Escape Then setDataValue(ndStato.origineDati.valoreIniziale)

            ' freccia su/giu, incremento/decremento data
            If ndStato.origineDati.dr.Table.Columns(ndNomeCampo).DataType Is GetType(Date) AndAlso _
                    (e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down) Then
                Dim newData As Date
                ' An internal error or a missing or non-date value resets the field to today
                ' without stepping. Otherwise Down adds one day and Up subtracts one, so pressing
                ' Down on the 10th gives the 11th.
                If getErr.tipo = enTipoErrore.interno OrElse IsDBNull(ndDataValue) OrElse Not IsDate(ndDataValue) Then
                    newData = Now.Date
                Else
                    newData = ndDataValue

                    If e.KeyCode = Keys.Down Then
                        newData = newData.AddDays(1)
                    ElseIf e.KeyCode = Keys.Up Then
                        newData = newData.AddDays(-1)
                    End If
                End If

                setDataValue(newData)
                ' Marks the arrow key as handled after the date changes, so txt does not also act
                ' on it.
                e.Handled = True
            End If
        End If

        Me.OnKeyDown(e)
    End Sub

    Private Sub txt_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt.KeyPress
        Me.OnKeyPress(e)
    End Sub

    Private Sub txt_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt.KeyUp
        'svuota campo con canc/delete
        If ndStato.lstBlocchi.Count = 0 AndAlso (ndDigitazioneConsentita OrElse ndStato.flag.sfoglia) Then
            ' Delete and Backspace clear the field to DBNull only when the field is browse-only,
            ' where typing is not allowed.
            If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
                If Not ndDigitazioneConsentita Then 'stranamente con txt.ReadOnly viene lo stesso azzerato il campo
                    setDataValue(DBNull.Value)
                End If
            End If
        End If
        Me.OnKeyUp(e)
    End Sub

    Private Sub txt_LostFocus(sender As Object, e As System.EventArgs) Handles txt.LostFocus
        RaiseEvent evLostFocus(sender, e)
    End Sub

    Private Sub ndTextBox_MouseEnter(sender As Object, e As System.EventArgs) Handles txt.MouseEnter, MyBase.MouseEnter
        ' Tooltip precedence matches the background colors: the error text first, then the first
        ' block's description, then the browse or read-only hint. Each branch clears the old tips
        ' first.
        If getErr().tipo <> enTipoErrore.nessuno Then
            tlt.RemoveAll()
            tlt.SetToolTip(Me, getErr.descrizione)
            tlt.SetToolTip(txt, getErr.descrizione)
        ElseIf ndStato.lstBlocchi.Count <> 0 Then
            tlt.RemoveAll()
            Dim msg = "Campo non modificabile: " & ndStato.lstBlocchi.Item(0).descrizione
            tlt.SetToolTip(Me, msg)
            tlt.SetToolTip(txt, msg)
        ElseIf Not ndStato.flag.digitazioneConsentita Then
            tlt.RemoveAll()
            If ndStato.flag.sfoglia Then
                tlt.SetToolTip(txt, "Per modificare il campo premere l'icona alla sua destra")
            Else
                tlt.SetToolTip(txt, "Campo non modificabile dall'utente")
            End If
        Else
            tlt.RemoveAll()
        End If
    End Sub

    Private Sub ndTextBox_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        ' The hand cursor appears only over the 20-pixel icon strip and only when an icon is set.
        If e.X > Me.Width - 20 Then
            If Not IsNothing(ndStato.icona) Then
                Cursor = Cursors.Hand
            End If
        Else
            Cursor = Cursors.Default
        End If
    End Sub

    Private Sub ndTextBox_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseClick
        If e.X > Me.Width - 20 Then
            If Not IsNothing(ndStato.icona) Then
                ' Lock icons and a missing icon do nothing here. Date columns open the date
                ' picker, and other columns raise evIcoSfogliaClick.
                If ndStato.icona Is getIco("cercaobbligatorio") Or ndStato.icona Is getIco("sfoglia") Or ndStato.icona Is getIco("calendario") Then
                    ' clic su icona apertura scelta data
                    If ndStato.origineDati.dr.Table.Columns(ndNomeCampo).DataType Is GetType(Date) Then
                        Dim frm As frmSceltaData = Nothing
                        ' Subscribers may swap in another form. The chosen form is positioned at
                        ' this control and preset with the current date when that date is valid.
                        onGetFormSceltaData(frm)

                        frm.fnPosiziona(Me)

                        If getErr.tipo <> enTipoErrore.interno AndAlso Not IsDBNull(ndDataValue) AndAlso IsDate(ndDataValue) Then
                            frm.ndDataPartenza = CDate(ndDataValue)
                        End If

                        frm.ShowDialog()

                        ' A date is applied only when the dialog returns one. The form is disposed
                        ' after every use.
                        If frm.ndDataScelta.HasValue Then
                            setDataValue(frm.ndDataScelta.Value)
                        End If
                        frm.Dispose()

                    Else
                        onEvIcoSfogliaClick(Me, New EventArgs())
                    End If
                End If
                Cursor = Cursors.Hand
            End If
        End If
    End Sub

    Public Overridable Sub onGetFormSceltaData(ByRef frm As frmSceltaData)
        ' Creates the default picker before raising evGetFormSceltaData, so frm is never Nothing
        ' when handlers run.
        frm = New frmSceltaData()
        RaiseEvent evGetFormSceltaData(frm)
    End Sub

    Private Sub ndTextBox_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        e.Graphics.DrawString(ndStato.lblText, ndPar.lblFont, ndPar.lblBrush, 0, 5)

        ' The leader dots are drawn at label width minus 4 with the shared string format, and the
        ' icon is drawn at Width minus 20, where clicks are recognised.
        e.Graphics.DrawString(ndStato.lblPuntini, ndPar.lblFont, ndPar.lblBrush, ndStato.lblWidth - 4, 5, ndPar.lblPuntiniFormat)

        If Not IsNothing(ndStato.icona) Then
            e.Graphics.DrawIcon(ndStato.icona, Me.Width - 20, 0)
        Else
        End If
    End Sub

    Private Sub txt_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles txt.MouseMove
        ' Status-bar message precedence: the error, then the block, then the original value when
        ' the field is changed, then the typing hints, and otherwise an empty message.
        If getErr.tipo <> enTipoErrore.nessuno Then
            fnVisualizzaMessaggio(getErr.descrizione)
        ElseIf ndStato.lstBlocchi.Count <> 0 Then
            fnVisualizzaMessaggio("Campo non modificabile: " & ndStato.lstBlocchi.Item(0).descrizione)
        ElseIf ndStato.flag.cambiato Then
            Dim origValue = ndStato.origineDati.valoreIniziale
            If IsDBNull(origValue) Then
                fnVisualizzaMessaggio("Valore originale: vuoto")
            ElseIf TypeOf origValue Is Byte() Then
                fnVisualizzaMessaggio("Valore originale non visualizzabile")
            ElseIf TypeOf origValue Is TimeSpan Then
                Dim t As TimeSpan = origValue
                fnVisualizzaMessaggio("Valore originale: " & t.ToString)
            Else
                fnVisualizzaMessaggio("Valore originale: " & CStr(origValue).Replace(vbCrLf, " | "))
            End If
        ElseIf Not ndStato.flag.digitazioneConsentita Then
            If ndStato.flag.sfoglia Then
                fnVisualizzaMessaggio("Per modificare il campo premere l'icona alla sua destra")
            Else
                fnVisualizzaMessaggio("Campo non modificabile dall'utente")
            End If
        Else
            fnVisualizzaMessaggio("")
        End If
    End Sub

    Private Sub txt_PreviewKeyDown(sender As Object, e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles txt.PreviewKeyDown
        Me.OnPreviewKeyDown(e)
    End Sub

    Private Sub txt_TextChanged(sender As Object, e As System.EventArgs) Handles txt.TextChanged
        ' Every edit in txt, including programmatic ones through Text or valueInternal, goes to
        ' valueChanged.
        valueChanged()
    End Sub

    ''' <summary>
    ''' Set by OnEnter when the field is entered with the left button held. The next mouse-up clears
    ''' it and starts the delayed list load once.
    ''' </summary>
    Private _blnMouseEnter As Boolean
    Private Sub txt_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles txt.MouseUp
        if _blnMouseEnter then
            _blnMouseEnter=false
            Dim s as New Threading.Thread(New Threading.ThreadStart(AddressOf loadListDelayed))
            s.IsBackground=true
            s.Start
        End If
        Me.OnMouseUp(e)
    End Sub

    Protected Overrides Sub OnEnter(e As System.EventArgs)
        RaiseEvent evEnter(Me, New EventArgs)
        ' With no bound row, evEnter has already been raised, but the method returns before
        ' loading the list and before MyBase.OnEnter.
        if isnothing(ndStato.origineDati.dr) then exit sub
        
        ' Keyboard entry loads the list at once. Mouse entry defers the load until the button is
        ' released, plus 300 ms.
        if (control.MouseButtons and MouseButtons.Left)=0 then
            fnLoadList()
        else
            _blnMouseEnter=true
        end if

        MyBase.OnEnter(e)
    End Sub

    Protected Overrides Sub OnLeave(e As System.EventArgs)
        ' evLeave is raised before the base leave handling runs.
        RaiseEvent evLeave(Me, New EventArgs)
        MyBase.OnLeave(e)
    End Sub
End Class
