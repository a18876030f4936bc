' A data-bound combo box built on ndControlloSingolo that shows a label and an optional icon and
' edits its value through an inner combo, cmb. A source list can be attached that supplies the
' items and converts values: setList stores the list settings and marks them changed, and
' fnLoadList builds the DataView later, on Enter, or at once if asked. formattaCampo and
' unFormattaCampo translate values through the list before the base class handles them.
' fnAggiornaAspetto derives font, width, read-only state, icon and colour from the shared ndStato.
' While binding or loading, ndStato.operazioneInCorso is set to associa so that TextChanged
' ignores the resulting text changes.
Imports ns
Imports ns.nsDB

<System.ComponentModel.DefaultEvent("evIcoSfogliaClick")> _
<System.ComponentModel.ToolboxItem(True)> _
Public Class ndComboBox
    Inherits ndControlloSingolo


    '*****************************************************************
    'STRUTTURE E ENUMERAZIONI
    '*****************************************************************
    Public Class clsListInfo
        ''' <summary>
        ''' Mirrors the private list settings one to one; getListInfo fills a fresh instance, so
        ''' callers get a snapshot of the current configuration.
        ''' </summary>
        Public list As iSourceControlList
        Public valueInList As Boolean
        Public listFilterAutoComplete As iFilter
        Public listFilterUnformat As iFilter
        Public listColValueName As String
        Public listColSortName As String
        Public listDistinct As Boolean
    End Class

    Public Enum enImpostaLista
        formatta = 0
        lista = 1
    End Enum

    '*****************************************************************
    'Events
    '*****************************************************************
    Event evIcoSfogliaClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Event evLostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    Event evEnter(ByVal sender As Object, ByVal e As System.EventArgs)


    '*****************************************************************
    'Raising Events
    '*****************************************************************

    ''Portale eventi verso l'esterno.
    Protected Overridable Sub onEvIcoSfogliaClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Overridable, so a derived control can intercept the browse-icon click before external
        ' handlers see it.
        RaiseEvent evIcoSfogliaClick(sender, e)
    End Sub


    '*****************************************************************
    'CTRL events
    '*****************************************************************

    Private Sub cmb_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles cmb.KeyDown
        ' The drop-down is closed on each key, before the lock check, so it closes even when
        ' editing is blocked.
        Me.cmb.DroppedDown = False
        ' Keys are ignored while any block is active, or when typing is not allowed and no browse
        ' is offered.
        If (ndStato.lstBlocchi.Count <> 0 OrElse (Not ndDigitazioneConsentita AndAlso Not ndStato.flag.sfoglia)) Then Exit Sub

        If e.KeyCode = Keys.Escape Then
            ' Escape restores the value the field had when it was loaded, through setDataValue.
            setDataValue(ndStato.origineDati.valoreIniziale)
            Exit Sub
        End If
    End Sub

    Private Sub cmb_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles cmb.KeyPress
    End Sub

    Private Sub cmb_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles cmb.KeyUp
    End Sub

    Private Sub cmb_Leave(sender As Object, e As System.EventArgs) Handles cmb.Leave
        ' Leaving the combo commits its text through valueChanged, as well as through the
        ' TextChanged path.
        Call valueChanged()
    End Sub

    Private Sub cmb_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb.LostFocus

        RaiseEvent evLostFocus(sender, e)


    End Sub

    Private Sub ndComboBox_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter, cmb.MouseEnter
        ' Tooltip priority is: error, then the first block's description, then a hint when typing
        ' is disallowed, otherwise none; each branch clears old tips first so stale text never
        ' remains.
        If Not getErr.tipo = enTipoErrore.nessuno Then
            tlt.RemoveAll()
            tlt.SetToolTip(Me, getErr.descrizione)
            tlt.SetToolTip(cmb, getErr.descrizione)
        ElseIf ndStato.lstBlocchi.Count Then
            tlt.RemoveAll()
            Dim msg As String = "Campo non modificabile: " & ndStato.lstBlocchi(0).descrizione
            tlt.SetToolTip(Me, msg)
            tlt.SetToolTip(cmb, msg)
        ElseIf Not (ndStato.flag.digitazioneConsentita) Then
            tlt.RemoveAll()
            If ndStato.flag.sfoglia Then
                tlt.SetToolTip(cmb, "Per modificare il campo premere l'icona alla sua destra")
            Else
                tlt.SetToolTip(cmb, "Campo non modificabile dall'utente")
            End If
        Else
            tlt.RemoveAll()
        End If
    End Sub

    Private Sub ndComboBox_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' The rightmost 20 pixels are the icon area drawn in Paint, and the hand cursor appears
        ' there only when an icon is set.
        If e.X > Me.Width - 20 Then
            If Not (IsNothing(ndStato.icona)) Then
                Me.Cursor = Cursors.Hand
            End If
        Else
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub ndComboBox_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' The label is drawn 5 px down at the left; the lblPuntini text is drawn starting 4 px
        ' before lblWidth, using lblPuntiniFormat.
        e.Graphics.DrawString(ndStato.lblText, ndPar.lblFont, ndPar.lblBrush, 0.0!, 5.0!)

        e.Graphics.DrawString(ndStato.lblPuntini, ndPar.lblFont, ndPar.lblBrush, ndStato.lblWidth - 4, 5, ndPar.lblPuntiniFormat)

        If Not (IsNothing(ndStato.icona)) Then
            ' The icon is drawn at Width - 20, the same zone that MouseMove and MouseClick test.
            e.Graphics.DrawIcon(ndStato.icona, Me.Width - 20, 0)
        End If
    End Sub

    Private Sub cmb_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmb.MouseMove
        ' Status message priority: error, block, then typing hints while the value is unchanged;
        ' once changed, it shows the original value, e.g. 5 gives "...il valore originale era 5",
        ' and DBNull is reported as empty.
        If Not getErr.tipo = enTipoErrore.nessuno Then
            fnVisualizzaMessaggio(getErr.descrizione)
        ElseIf ndStato.lstBlocchi.Count Then
            Dim msg As String = "Campo non modificabile: " & ndStato.lstBlocchi(0).descrizione
            fnVisualizzaMessaggio(msg)
        ElseIf Not ndStato.flag.cambiato Then
            If Not ndStato.flag.digitazioneConsentita Then
                If ndStato.flag.sfoglia Then
                    fnVisualizzaMessaggio("Per modificare il campo premere l'icona alla sua destra")
                Else
                    fnVisualizzaMessaggio("Campo non modificabile dall'utente")
                End If
            Else
                fnVisualizzaMessaggio("")
            End If
        Else
            Dim origVal As Object = ndStato.origineDati.valoreIniziale
            If IsDBNull(origVal) Then
                fnVisualizzaMessaggio("Il valore è stato modificato: il valore originale era vuoto")
            Else
                fnVisualizzaMessaggio("Il valore è stato modificato: il valore originale era " & CStr(origVal))
            End If
        End If
    End Sub

    Private Sub txt_ComboChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb.TextChanged
        ' fnAssocia and fnLoadList set associa while they fill the combo, so this check keeps
        ' bound or list-driven text from being treated as a user edit.
        If ndStato.operazioneInCorso = clsNdStato.enOpInCorso.associa Then Exit Sub
        Call valueChanged()
    End Sub

    Private Sub ndComboBox_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick

        If e.X > Me.Width - 20 Then
            'Click su sfoglia
            If Not (IsNothing(ndStato.icona)) Then
                ' Only the two browse icons raise the event, so a click on the lock icon does
                ' nothing; the comparison is by reference, so it matches only when getIco returns
                ' the same instances that fnAggiornaAspetto stored.
                If (ndStato.icona Is modulo.getIco("cercaobbligatorio") Or ndStato.icona Is modulo.getIco("sfoglia")) Then
                    Call onEvIcoSfogliaClick(Me, New System.EventArgs)
                End If
                Me.Cursor = Cursors.Hand
            End If
        End If
    End Sub

    Private Sub _list_evClear() Handles _list.evClear
    End Sub

    Public Overrides Property Text() As String
        Get
            Return (cmb.Text)
        End Get
        Set(ByVal value As String)
            cmb.Text = value
        End Set
    End Property

    '************************************************************************
    'Overrides Private e Protected
    '*************************************************************************

    Public Overrides Sub fnAggiornaAspetto(ByVal motivo As enAggiornaAspetto)

        'Aggiona i valori di larghezza e highlight che posso aver cambiato a runtime.
        Dim vecchioFont As Font = ndPar.lblFont
        ' A new label font is built on every call: bold for required fields, regular otherwise.
        If ndStato.flag.obbligatorio Then
            ndPar.lblFont = New Font(ndStato.lblFont, FontStyle.Bold)
        Else
            ndPar.lblFont = New Font(ndStato.lblFont, FontStyle.Regular)
        End If
        ' The previous derived font is disposed unless it is the shared ndStato.lblFont itself.
        If vecchioFont IsNot Nothing AndAlso vecchioFont IsNot ndStato.lblFont Then vecchioFont.Dispose()

        ndStato.lblPuntini = puntiniLabel()

        ' The combo fills the space right of the label and leaves 23 px for the icon; e.g. Width
        ' 300 and lblWidth 100 give 177. It is resized only when different, and the selection
        ' length is saved around the resize and restored.
        If Not cmb.Width = Me.Width - ndStato.lblWidth - 23 Then
            Dim selLen As Integer = cmb.SelectionLength
            cmb.Width = Me.Width - ndStato.lblWidth - 23
            cmb.SelectionLength = selLen
        End If

        cmb.Left = ndStato.lblWidth


        ' Icon and lock priority: design mode shows the lock; any block makes the field read-only
        ' with the lock; browse-only makes it read-only with the required-search icon; browse with
        ' typing keeps it editable; otherwise there is no icon.
        If ndDesignMode Then
            ndStato.icona = modulo.getIco("bloccatoCompleto")
        ElseIf ndStato.lstBlocchi.Count > 0 Then
            cmb.ReadOnly = True
            cmb.Cursor = Cursors.No
            ndStato.icona = modulo.getIco("bloccatoCompleto")
        ElseIf (Not ndStato.flag.digitazioneConsentita) AndAlso ndStato.flag.sfoglia Then
            cmb.ReadOnly = True
            cmb.Cursor = Cursors.No
            ndStato.icona = modulo.getIco("cercaobbligatorio")
        ElseIf ndStato.flag.sfoglia Then
            cmb.ReadOnly = False
            cmb.Cursor = Cursors.Default
            ndStato.icona = modulo.getIco("sfoglia")
        Else
            cmb.ReadOnly = False
            cmb.Cursor = Cursors.Default
            ndStato.icona = Nothing
        End If

        ' Background: an error gives orange-red, a changed value gives light blue, otherwise
        ' white.
        If Not getErr.tipo = enTipoErrore.nessuno Then
            cmb.BackColor = System.Drawing.Color.OrangeRed
        ElseIf ndStato.flag.cambiato Then
            cmb.BackColor = System.Drawing.Color.LightBlue
        Else
            cmb.BackColor = System.Drawing.Color.White
        End If

        If Me.Enabled Then
            ndPar.lblBrush = Brushes.Black
        Else
            ndPar.lblBrush = Brushes.Gray
        End If

        ' The repaint that shows the new label and icon happens only when aggAutomatico is set.
        If ndStato.flag.aggAutomatico Then Me.Invalidate()
    End Sub

    '**************************
    'PROPERTY
    '**************************

    Protected Overrides Property valueInternal() As Object
        Get
            Return (cmb.Text)
        End Get
        Set(ByVal value As Object)
            ' The value goes through ns._object.nvl with an empty-string default before it is
            ' placed in the combo.
            cmb.Text = ns._object.nvl(value, "")
        End Set
    End Property

    Protected Overrides Sub setNegaLettura(ByVal Value As Boolean)
        If Value = True Then
        Else

        End If
    End Sub

    Protected Overrides Sub fnAssocia(ByVal dati As clsDati, ByVal tabella As String, Optional ByVal numRecord As Integer = 0, Optional ByVal id As Long = -1)
        ' The previous operation is restored in Finally, so a failed bind cannot leave the control
        ' in associa, where TextChanged would ignore every user edit.
        Dim arm As ndControlloSingolo.clsNdStato.enOpInCorso = ndStato.operazioneInCorso
        ndStato.operazioneInCorso = clsNdStato.enOpInCorso.associa
        Try

        'Cerco la tabella.
        'se non la trovo devo lanciare un errore: 
        Dim tab As clsDati = Nothing
        ' The bind fails with an exception naming the table when fnFindTab cannot locate it in
        ' dati.
        If Not (clsDati_Controls.fnFindTab(dati, tabella, tab)) Then Throw New Exception("Tabella " & tabella & " non trovata.")
        cmb.Enabled = True

        MyBase.fnAssocia(dati, tabella, numRecord, id)

        Finally
            ndStato.operazioneInCorso = arm
        End Try
    End Sub

    ''' <summary>
    ''' Settings written by setList; _listChanged tells fnLoadList that the DataView must be
    ''' rebuilt.
    ''' </summary>
    Private WithEvents _list As iSourceControlList
    Private _valueInList As Boolean
    Private _listChanged As Boolean = False
    Private _listFilterAutoComplete As iFilter
    Private _listFilterUnformat As iFilter
    Private _listColValueName As String
    Private _listColSortName As String
    Private _listDistinct As Boolean

    Protected Overloads Overrides Sub unFormattaCampo(ByRef err As clsErrore, ByRef value As Object)

        ' List translation runs only when a list is attached and no internal error is already
        ' pending; err may be Nothing here.
        If Not IsNothing(_list) AndAlso Not (Not IsNothing(err) AndAlso err.tipo = enTipoErrore.interno) Then

            ' fnUnFormat maps the displayed text back to the stored value, and Nothing means it
            ' found no match.
            Dim unfrVal As Object = _list.fnUnFormat(value, _valueInList, _listFilterUnformat, _listColValueName)
            If Not IsNothing(unfrVal) Then
                value = unfrVal
            Else
                ' Unmatched empty text passes unchanged; unmatched non-empty text becomes an
                ' internal error only when valueInList is set, otherwise the typed text is kept.
                If CStr(value) <> "" Then
                    If _valueInList Then
                        err = New clsErrore(enTipoErrore.interno, "Elemento non presente nella lista")
                    End If
                End If
            End If
        End If

        ' The base class always runs, with the value or error possibly replaced above.
        MyBase.unFormattaCampo(err, value)

    End Sub

    Protected Overrides Sub formattaCampo(ByRef value As Object)
        ' DBNull skips list formatting but still reaches the base formatter.
        If Not IsDBNull(value) Then

            If Not IsNothing(_list) Then
                value = _list.fnFormat(value, _listColValueName)
            End If
        End If

        MyBase.formattaCampo(value)

    End Sub
    '*******************************************************
    'Overrides Protected
    '*******************************************************
    Protected Overrides Sub OnEnter(ByVal e As System.EventArgs)
        ' evEnter is raised before the list loads, so handlers can call setList and have it loaded
        ' in this same Enter.
        RaiseEvent evEnter(Me, New System.EventArgs)

        ' Setting DataSource can move the combo to a list item, so the text is saved and written
        ' back; that write runs outside associa and so goes through valueChanged.
        Dim oldText As String = Me.Text

        Call fnLoadList()


        If Me.Text <> oldText Then
            Me.Text = oldText
        End If

        MyBase.OnEnter(e)
    End Sub

    Private Sub fnLoadList()
        ' The list is rebuilt only after setList; the flag is cleared before the Try, so a failing
        ' getDataview is not retried on every Enter.
        If (_listChanged) Then
            _listChanged = False
            Dim arm As ndControlloSingolo.clsNdStato.enOpInCorso = ndStato.operazioneInCorso
            ndStato.operazioneInCorso = clsNdStato.enOpInCorso.associa
            Try
                ' The DataView is built with the autocomplete filter, value column, sort column
                ' and distinct option; associa keeps the DataSource change from counting as an
                ' edit.
                Dim rowSource As DataView = _list.getDataview(_listFilterAutoComplete, _listColValueName, _listColSortName, _listDistinct)
                cmb.DataSource = rowSource
            Finally
                ndStato.operazioneInCorso = arm
            End Try
        End If
    End Sub

    Public Sub setList(ByVal list As iSourceControlList, Optional ByVal valueInList As Boolean = True)

        ' Defaults: value column "value", no filters, sort by "value", not distinct, and the list
        ' is loaded lazily on the next Enter.
        Call setList(list, valueInList, "value", Nothing, Nothing, "value", False, False)

    End Sub

    Public Sub setList(ByVal list As iSourceControlList, ByVal valueInList As Boolean, ByVal colValueName As String, Optional ByVal filterAutoComplete As iFilter = Nothing, Optional ByVal filterUnformat As iFilter = Nothing, Optional ByVal colSortName As String = "", Optional ByVal distinct As Boolean = False, Optional ByVal loadList As Boolean = False)

        _list = list
        ' The list is only marked changed here; its items reach the combo in fnLoadList.
        _listChanged = True
        _listFilterAutoComplete = filterAutoComplete
        _listFilterUnformat = filterUnformat
        _listColValueName = colValueName
        _listColSortName = colSortName
        _listDistinct = distinct
        _valueInList = valueInList

        ' Autocompletion draws on the combo's own items. SuggestAppend completes text inline when
        ' the value must be in the list, while Suggest only proposes items, so free text stays as
        ' typed.
        If cmb.AutoCompleteSource <> Windows.Forms.AutoCompleteSource.ListItems Then
            cmb.AutoCompleteSource = Windows.Forms.AutoCompleteSource.ListItems
        End If

        If valueInList Then
            If cmb.AutoCompleteMode <> AutoCompleteMode.SuggestAppend Then
                cmb.AutoCompleteMode = AutoCompleteMode.SuggestAppend
            End If

        Else

            If cmb.AutoCompleteMode <> AutoCompleteMode.Suggest Then
                cmb.AutoCompleteMode = AutoCompleteMode.Suggest
            End If
        End If

        ' The display and value members both use the value column, so the shown text is that
        ' column's content. They are assigned only when they differ.
        If _listColValueName <> cmb.DisplayMember Then
            cmb.DisplayMember = _listColValueName
        End If
        If _listColValueName <> cmb.ValueMember Then
            cmb.ValueMember = _listColValueName
        End If

        ' With loadList the DataView is built now; otherwise it waits for the next Enter.
        If loadList Then
            fnLoadList()
        End If
    End Sub

    Public Function getListInfo() As clsListInfo

        Dim info As New ndComboBox.clsListInfo

        With info
            .list = _list
            .valueInList = _valueInList
            .listFilterAutoComplete = _listFilterAutoComplete
            .listFilterUnformat = _listFilterUnformat
            .listColValueName = _listColValueName
            .listColSortName = _listColSortName
            .listDistinct = _listDistinct
        End With

        Return info
    End Function

    Private Function fnNomeListaDaNomeControllo(ByVal nomeCampo As String) As String
        ' Drops the first three characters of the control name and cuts at the first double
        ' underscore; e.g. "cmbCitta__2" gives "Citta". Names shorter than three characters make
        ' Substring throw.
        Dim nomeLista As String = nomeCampo.Substring(3)
        If nomeLista.Contains("__") Then
            Return nomeLista.Substring(0, nomeLista.IndexOf("__"))
        Else
            Return nomeLista
        End If
    End Function

End Class
