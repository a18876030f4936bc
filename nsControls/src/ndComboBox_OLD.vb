' A labelled combo box, built on ndControlloSingolo, binds one field of a data table and fills its
' drop-down from a DataView with configurable display and stored columns. The list is set either
' directly through fnImpostaLista or on demand through evImpostaLista. That event is raised on
' enter, on a click on the browse icon, and when a stored id has no match in the current list.
' formattaCampo turns the stored value into display text, and unFormattaCampo maps typed text back
' to the stored column. Every rebinding runs with ndStato.operazioneInCorso set to associa, so
' TextChanged does not report it as a user edit, and the previous operation is put back
' afterwards. fnAggiornaAspetto derives lock state, icon, colors and width from ndStato, and the
' Paint handler draws the label, the dots and the icon.
Imports ns.nsFunzioni.clsFunzioni
Imports ns.nsDB.ndDBForm
Imports ns._object
Imports nsControls.clsNdParamComp
Imports nsControls.ndControlloSingolo.clsNdStato
Imports ns.nsStringhe.clsStringhe
Imports System.ComponentModel
Imports ns.nsDB.clsDati_Controls
Imports ns.nsApp.clsApp

Partial Public Class ndComboBox_OLD
    Inherits ndControlloSingolo

#Region "Eventi"

    ''' <summary>
    ''' Raised by a click in the right-hand icon area, but only while the icon shown is the browse
    ''' icon or the mandatory-search icon.
    ''' </summary>
    Public Event evIcoSfogliaClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event evLostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Handlers fill dt by reference. With lista the id is 0 and dt's DefaultView replaces the
    ''' list. With formatta the id is the stored value, and the first row's display column gives the
    ''' text.
    ''' </summary>
    Public Event evImpostaLista(ByVal impostaLista As enImpostaLista, ByRef dt As System.Data.DataTable, ByVal id As Long)

#End Region

#Region "Property"

    ''' <summary>
    ''' Text is passed straight to and from the inner combo, so it is the typed or shown text, not
    ''' the stored value.
    ''' </summary>
    Public Overrides Property Text() As String
        Get
            Return cmb.Text
        End Get

        Set(ByVal value As String)
            cmb.Text = value
        End Set
    End Property


    Public Property nomeLista() As String
        Get
            ' At run time an empty list name is derived once from the control's Name and cached.
            ' For example, the name cmbCliente__fatt gives the list name Cliente.
            If myNomeLista = "" And Not ndDesignMode Then
                myNomeLista = fnNomeListaDaNomeControllo(Name)
            End If
            Return myNomeLista
        End Get
        Set(ByVal value As String)
            myNomeLista = value
        End Set
    End Property
    Private myNomeLista As String

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
    Browsable(False)> _
    Public Property campoVisualizzato() As String
        Get
            ' At run time the display column defaults to "valore" and is cached. In design mode it
            ' stays empty.
            If myCampoVisualizzato = "" And Not ndDesignMode Then
                myCampoVisualizzato = "valore"
            End If
            Return myCampoVisualizzato
        End Get
        Set(ByVal value As String)
            myCampoVisualizzato = value
        End Set
    End Property
    Private myCampoVisualizzato As String

    <Browsable(False), _
    System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property campoRegistrato() As String
        Get
            ' There is no default here. fnAssocia fills the stored column from the bound field's
            ' type when it is still empty.
            Return myCampoRegistrato
        End Get
        Set(ByVal value As String)
            myCampoRegistrato = value
        End Set
    End Property
    Private myCampoRegistrato As String

    ''' <summary>
    ''' The value is nullable so that fnAssocia can tell an explicit choice from an unset one. True
    ''' gives SuggestAppend; False or Nothing (If treats a null Boolean as False) gives Suggest.
    ''' </summary>
    Public Property obbligatorioInLista() As Boolean?
        Get
            Return myObbligatorioInLista
        End Get
        Set(ByVal value As Boolean?)
            myObbligatorioInLista = value

            If value Then
                cmb.AutoCompleteMode = Windows.Forms.AutoCompleteMode.SuggestAppend
            Else
                cmb.AutoCompleteMode = Windows.Forms.AutoCompleteMode.Suggest
            End If
        End Set
    End Property
    Private myObbligatorioInLista As System.Nullable(Of Boolean)

    <Browsable(False), _
    System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property dv() As DataView
        Get
            ' The list currently bound to the combo. It is replaced by fnImpostaLista and by
            ' raiseImpostaLista.
            Return myDv
        End Get
    End Property
    Private myDv As DataView

#End Region

#Region "Enumerativi"

    Public Enum enImpostaLista
        formatta = 0
        lista = 1
    End Enum

#End Region

    ''' <summary>
    ''' Aggiorna l'aspetto del controllo in base allo stato aggiornato dopo una selezione
    ''' </summary>
    ''' <remarks>Per informazioni sull'uso di motivo per differenziare l'aggiornamento 
    ''' dell'aspetto guarda il commento alla sub fnAggiornaStatoControlloSingolo</remarks>
    Public Overrides Sub fnAggiornaAspetto(ByVal motivo As enAggiornaAspetto)
        If ndStato.flag.obbligatorio Then
            ndPar.lblFont = New Font(ndStato.lblFont, FontStyle.Bold)
        Else
            ndPar.lblFont = New Font(ndStato.lblFont, FontStyle.Regular)
        End If

        ndStato.lblPuntini = puntiniLabel()

        ' The combo fills the space between the label and a 23-pixel right margin, where the icon
        ' is drawn at Width - 20. For example, Width 200 and lblWidth 80 give a combo 97 wide.
        ' SelectionLength is saved and restored around the resize so that the user's selection
        ' length is kept.
        If cmb.Width <> Width - ndStato.lblWidth - 23 Then
            Dim t As Integer
            t = cmb.SelectionLength
            cmb.Width = Width - ndStato.lblWidth - 23
            cmb.SelectionLength = t
        End If


        cmb.Left = ndStato.lblWidth

        ' The branches are checked in priority order: design mode, then any block, then
        ' browse-only (no typing), then browse with typing, then plain. In design mode only the
        ' icon is set, and ReadOnly and the cursor are left as they are.
        If ndDesignMode Then
            ndStato.icona = getIco("bloccatoCompleto")
        ElseIf ndStato.lstBlocchi.Count > 0 Then
            cmb.ReadOnly = True
            cmb.Cursor = Cursors.No
            ndStato.icona = getIco("bloccatoCompleto")
        ElseIf Not ndStato.flag.digitazioneConsentita AndAlso ndStato.flag.sfoglia Then
            cmb.ReadOnly = True
            cmb.Cursor = Cursors.No
            ndStato.icona = getIco("cercaobbligatorio")
        ElseIf ndStato.flag.sfoglia Then
            cmb.ReadOnly = False
            cmb.Cursor = Cursors.Default
            ndStato.icona = getIco("sfoglia")
        Else
            cmb.ReadOnly = False
            cmb.Cursor = Cursors.Default
            ndStato.icona = Nothing
        End If

        ' An error color wins over the changed color, which wins over the normal white.
        If getErr.tipo <> enTipoErrore.nessuno Then
            cmb.BackColor = Color.OrangeRed
        ElseIf ndStato.flag.cambiato Then
            cmb.BackColor = Color.LightBlue
        Else
            cmb.BackColor = Color.White
        End If

        If Enabled Then
            ndPar.lblBrush = Brushes.Black
        Else
            ndPar.lblBrush = Brushes.Gray
        End If

        ' The repaint is requested only when automatic update is on, so the label changes made
        ' above are otherwise drawn at the next paint.
        If ndStato.flag.aggAutomatico Then Invalidate()

    End Sub

#Region "Valorizzazione dei diversi componenti del controllo"

    ''' <summary>
    ''' Valorizza la casella di testo del combo
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Property valueInternal() As Object
        Get
            Return cmb.Text
        End Get
        Set(ByVal value As Object)
            ' Nothing becomes an empty string before it reaches the combo text.
            cmb.Text = nvl(value, "")
        End Set
    End Property

    Protected Overrides Sub setNegaLettura(ByVal Value As Boolean)
        ' The method has no effect for either value.
        If Value Then Return
    End Sub

    ''' <summary>
    ''' Association runs in the associa state so that the DataSource and text changes below do not
    ''' fire valueChanged. An unknown table throws an exception naming it.
    ''' </summary>
    Protected Overloads Overrides Sub fnAssocia(ByVal dati As ns.nsDB.clsDati, ByVal tabella As String, Optional ByVal numRecord As Integer = 0, Optional ByVal id As Long = -1)
        Dim op As enOpInCorso = ndStato.operazioneInCorso
        Dim trovato As Boolean
        Dim dTab As ns.nsDB.clsDati = Nothing

        ndStato.operazioneInCorso = enOpInCorso.associa

        trovato = fnFindTab(dati, tabella, dTab)
        If trovato = False Then Throw New Exception("Tabella " & tabella & " non trovata.")

        ' The column type is read from the first record's table, so the table found must hold at
        ' least one record.
        Dim dt As DataTable = dTab.lstRecord(0).Table

        ' An Int16 field defaults to storing the "chiave" column and to requiring a value from the
        ' list. Any other type defaults to storing "valore" as free text. Values already set are
        ' kept.
        If dt.Columns(ndNomeCampo).DataType.Name.ToLower = "int16" Then
            If campoRegistrato = "" Then
                campoRegistrato = "chiave"
            End If
            If Not obbligatorioInLista.HasValue Then
                obbligatorioInLista = True
            End If
        Else
            If campoRegistrato = "" Then
                campoRegistrato = "valore"
            End If
            If Not obbligatorioInLista.HasValue Then
                obbligatorioInLista = False
            End If
        End If

        cmb.Enabled = True
        cmb.AutoCompleteSource = Windows.Forms.AutoCompleteSource.ListItems
        ' dv is still Nothing at this point unless fnImpostaLista or raiseImpostaLista has already
        ' supplied a list.
        cmb.DataSource = dv
        cmb.DisplayMember = campoVisualizzato
        cmb.ValueMember = campoRegistrato

        MyBase.fnAssocia(dati, tabella, numRecord, id)

        ndStato.operazioneInCorso = op
    End Sub

    ''' <summary>
    ''' Converts typed text to the stored value, and is skipped when an internal error is already
    ''' present. An exact match takes that row's stored column: for a row with chiave 3 and valore
    ''' Roma, typing Roma gives 3. Non-matching, non-empty text is an error only when the list is
    ''' mandatory, and empty text passes through unchanged.
    ''' </summary>
    Protected Overloads Overrides Sub unFormattaCampo(ByRef err As clsErrore, ByRef value As Object)

        If IsNothing(err) OrElse err.tipo <> enTipoErrore.interno Then
            If cmb.FindStringExact(value.ToString) > -1 Then
                value = CType(cmb.Items(cmb.FindStringExact(value.ToString)), DataRowView)(campoRegistrato)
            ElseIf CStr(value) <> "" AndAlso obbligatorioInLista.Value Then
                err = New clsErrore(enTipoErrore.interno, "Elemento non presente nella lista")
            End If
        End If

        MyBase.unFormattaCampo(err, value)

    End Sub

    Protected Overrides Sub formattaCampo(ByRef value As Object)
        Dim tabella As DataTable

        ' Selecting by stored value lets the combo find the row. When it matches, the combo's own
        ' text becomes the formatted value.
        cmb.SelectedValue = value


        If Not IsNothing(cmb.SelectedValue) Then
            value = cmb.Text
        ElseIf Not IsDBNull(value) AndAlso isIdValore() Then
            tabella = Nothing

            RaiseEvent evImpostaLista(enImpostaLista.formatta, tabella, CLng(value))

            If Not tabella Is Nothing AndAlso tabella.Rows.Count > 0 Then
                value = tabella.Rows(0).Item(campoVisualizzato)
            End If
        End If
        MyBase.formattaCampo(value)

    End Sub

    Protected Overrides Sub OnEnter(ByVal e As System.EventArgs)
        ' The list is refreshed before the base handling of entering the control.
        raiseImpostaLista()
        MyBase.OnEnter(e)
    End Sub

    ''' <summary>
    ''' When no handler returns a table, the current list is kept. Otherwise the text is saved and
    ''' restored because reassigning DataSource can change it, and the associa state keeps that
    ''' change from counting as an edit.
    ''' </summary>
    Private Sub raiseImpostaLista()
        Dim tabella As DataTable = Nothing
        RaiseEvent evImpostaLista(enImpostaLista.lista, tabella, 0)
        If Not tabella Is Nothing Then
            myDv = tabella.DefaultView
            Dim op As enOpInCorso = ndStato.operazioneInCorso
            ndStato.operazioneInCorso = enOpInCorso.associa
            Dim s As String = cmb.Text
            cmb.DataSource = dv
            cmb.Text = s
            ndStato.operazioneInCorso = op
        End If
    End Sub

    Private Function isIdValore() As Boolean
        ' True when the stored and displayed columns differ, for example chiave and valore,
        ' meaning the stored value is an id that needs a lookup to be shown.
        Return (campoRegistrato <> campoVisualizzato)
    End Function

#End Region

#Region "Modifica dei valori della lista (anche dopo associazione)"
    ''' <summary>
    ''' Modifica dei valori della lista (anche dopo associazione)
    ''' </summary>
    ''' <param name="dv">dataview contenente i dati da visualizzare (potrebbe essere anche be stessa su cui fa la bind </param>
    ''' <param name="campoVisualizzato">Che cosa vedrà e sceglierà l'utente dalla dropdown</param>
    ''' <param name="campoRegistrato">Quale campo della lista sarà salvato nella base dati</param>
    ''' <param name="obbligatorioInLista">Permette di scegliere la tipologia del drop
    '''   True = Drop down (scelta OBBLIGATORIA in lista) 
    '''   False = Combo Può contenere un valore diverso non presente nella lista</param>
    ''' <remarks>compilando subito i dati, senza usare events</remarks>
    Public Sub fnImpostaLista(ByVal dv As DataView, ByVal campoVisualizzato As String, ByVal campoRegistrato As String, ByVal obbligatorioInLista As Boolean)
        Dim op As enOpInCorso = ndStato.operazioneInCorso

        ndStato.operazioneInCorso = enOpInCorso.associa

        myDv = dv
        Me.campoVisualizzato = campoVisualizzato
        Me.campoRegistrato = campoRegistrato
        Me.obbligatorioInLista = obbligatorioInLista

        ' DataSource is cleared before ValueMember and DisplayMember are set, so the members are
        ' applied to the new list only when it is bound.
        cmb.DataSource = Nothing
        cmb.ValueMember = campoRegistrato
        cmb.DisplayMember = campoVisualizzato
        cmb.DataSource = dv

        ' When the control is already bound to data, the current data value is applied again so
        ' that the shown text matches the new list.
        If Not IsNothing(ndStato.origineDati.dati) Then
            setDataValue(ndDataValue)
        End If

        ndStato.operazioneInCorso = op

    End Sub

#End Region

#Region "Eventi"

    ''' <summary>
    ''' non fa apparire la finestra in alto: non è bello
    ''' </summary>
    Private Sub cmb_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb.KeyDown
        ' Any key closes the drop-down. Escape restores the initial value only when the field is
        ' not blocked and typing or browsing is allowed.
        cmb.DroppedDown = False

        If ndStato.lstBlocchi.Count <> 0 OrElse (Not ndDigitazioneConsentita AndAlso Not ndStato.flag.sfoglia) Then Exit Sub
        If e.KeyCode = Keys.Escape Then setDataValue(ndStato.origineDati.valoreIniziale)

    End Sub


    Private Sub cmb_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmb.KeyPress
    End Sub

    Private Sub cmb_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmb.KeyUp
    End Sub

    Private Sub cmb_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb.Leave
        ' Leaving the combo commits its current text, in the same way as each non-binding text
        ' change below.
        valueChanged()
    End Sub

    Private Sub cmb_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb.LostFocus
        RaiseEvent evLostFocus(sender, e)
    End Sub

#Region "Eventi gestiti on master"

#Region "Eventi della riga TITLE"

    Private Sub ndComboBox_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb.MouseEnter, Me.MouseEnter

        Dim str As String

        ' Tooltip priority is error, then the first block's description, then the no-typing hint,
        ' and otherwise no tooltip. RemoveAll runs first in each branch so that earlier tips do
        ' not remain.
        If Not getErr.tipo = enTipoErrore.nessuno Then
            tlt.RemoveAll()
            tlt.SetToolTip(Me, getErr.descrizione)
            tlt.SetToolTip(cmb, getErr.descrizione)
        ElseIf ndStato.lstBlocchi.Count <> 0 Then
            tlt.RemoveAll()
            str = "Campo non modificabile: " & ndStato.lstBlocchi.Item(0).descrizione
            tlt.SetToolTip(Me, str)
            tlt.SetToolTip(cmb, str)
        ElseIf Not ndStato.flag.digitazioneConsentita Then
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
        ' The rightmost 20 pixels are the icon area. The hand cursor appears there only when an
        ' icon is shown.
        If e.X > Me.Width - 20 Then
            'se mi sono spostato a destra, cambio il cursore
            If Not IsNothing(ndStato.icona) Then Me.Cursor = Cursors.Hand
        Else
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub ndComboBox_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        ' The label is drawn at x = 0 and the dots end near lblWidth - 4, both at y = 5, using the
        ' format in ndPar.
        e.Graphics.DrawString(ndStato.lblText, ndPar.lblFont, ndPar.lblBrush, 0, 5)
        e.Graphics.DrawString(ndStato.lblPuntini, ndPar.lblFont, ndPar.lblBrush, ndStato.lblWidth - 4, 5, ndPar.lblPuntiniFormat)

        If Not IsNothing(ndStato.icona) Then e.Graphics.DrawIcon(ndStato.icona, Width - 20, 0)

    End Sub

    Private Sub cmb_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmb.MouseMove

        Dim str As String


        ' This has the same priority as the tooltips, with one extra case for a changed value,
        ' which reports the original value. A DBNull original is reported as empty.
        If Not getErr.tipo = enTipoErrore.nessuno Then
            fnVisualizzaMessaggio(getErr.descrizione)
        ElseIf ndStato.lstBlocchi.Count <> 0 Then
            str = "Campo non modificabile: " & ndStato.lstBlocchi.Item(0).descrizione
            fnVisualizzaMessaggio(str)
        ElseIf ndStato.flag.cambiato Then
            Dim valoreOrig As Object = ndStato.origineDati.valoreIniziale
            If IsDBNull(valoreOrig) Then
                fnVisualizzaMessaggio("Il valore è stato modificato: il valore originale era vuoto")
            Else
                fnVisualizzaMessaggio("Il valore è stato modificato: il valore originale era " & CStr(valoreOrig))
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

    Private Sub txt_ComboChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb.TextChanged
        ' Text changes made while binding or reloading the list are ignored. Only other changes
        ' reach valueChanged.
        If ndStato.operazioneInCorso = enOpInCorso.associa Then Exit Sub
        valueChanged()
    End Sub

    Private Sub ndComboBox_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        If e.X > Me.Width - 20 AndAlso Not IsNothing(ndStato.icona) Then
            ' Is compares references, so this matches only when getIco returns the same icon
            ' object that was stored in ndStato.icona. After the click event, the list is reloaded
            ' in case a handler changed it.
            If ndStato.icona Is getIco("cercaobbligatorio") Or ndStato.icona Is getIco("sfoglia") Then
                RaiseEvent evIcoSfogliaClick(Me, New System.EventArgs)
                'cerco di capire se devo alzare l'evento impostaLista
                raiseImpostaLista()
            End If
            Me.Cursor = Cursors.Hand
        End If
    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Drops the first three characters of the name, then anything from the first double
    ''' underscore. A name of exactly three characters gives an empty string, and a shorter one
    ''' makes Substring throw.
    ''' </summary>
    Private Function fnNomeListaDaNomeControllo(ByVal nomeCampo As String) As String

        'toglie Cmb perchè aggiunto automaticamente (in futuro non ci sarà, per ora serve per test vecchi)?
        fnNomeListaDaNomeControllo = nomeCampo.Substring(3)

        'toglie descrizione del campo se i nomi lista e campo sono milgiori
        If fnNomeListaDaNomeControllo.Contains("__") Then
            Return fnNomeListaDaNomeControllo.Substring(0, fnNomeListaDaNomeControllo.IndexOf("__"))
        Else
            Return fnNomeListaDaNomeControllo
        End If


    End Function


    Public Overrides Function Clone() As Object
        Dim newNdCmbBox_OLD As ndComboBox_OLD

        ' The base clone is cast to this type, so MyBase.Clone must return an ndComboBox_OLD.
        newNdCmbBox_OLD = MyBase.Clone

        With newNdCmbBox_OLD
            ' Backing fields are copied directly rather than through the properties, so defaults
            ' are not computed and AutoCompleteMode is not reset on the copy.
            .myNomeLista = myNomeLista
            .myCampoVisualizzato = myCampoVisualizzato
            .myCampoRegistrato = myCampoRegistrato
            .myObbligatorioInLista = myObbligatorioInLista
            ' The clone gets its own view over the same table, with the same filter and sort. A
            ' Nothing view is left unset.
            If Not IsNothing(myDv) Then .myDv = New DataView(myDv.Table, myDv.RowFilter, myDv.Sort, DataViewRowState.CurrentRows)
        End With

        Return newNdCmbBox_OLD
    End Function

#End Region

End Class
