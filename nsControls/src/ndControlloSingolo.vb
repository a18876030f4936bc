' Base class for controls bound to one column of a DataRow inside a clsDati table: it moves values
' between that cell and the subclass's valueInternal, and keeps modified, mandatory, error and
' block state in ndStato. Binding through fnAssocia picks the row, formats the cell value and
' pushes it to the control. Edits come back through valueChanged, which unformats, converts and
' checks the value, writes the row, then hands off to afterModifyDataValue for the modified flag,
' reformatting, redraw and events. Formatting runs through overridable hooks that raise the
' before* events, so handlers can rewrite values and errors. operazioneInCorso marks internal
' writes so valueChanged ignores them, and focus picks between the visual format and the editing
' format.
Imports ns
Imports ns.nsDB

<System.ComponentModel.ToolboxItem(False)> _
Partial Public Class ndControlloSingolo
    Implements iCtlAssociatoSingoloCampo

    ''' <summary>
    ''' Per-instance state read by almost every member: data source, flags, current error, blocks,
    ''' label settings and focus.
    ''' </summary>
    Public ndStato As New clsNdStato
    ''' <summary>
    ''' Label drawing parameters; puntiniLabel measures the label text with this font.
    ''' </summary>
    Public ndPar As New clsNdPar

    ''' <summary>
    ''' The four before* events hand mutable args to handlers; the raising methods read the value
    ''' (and, for unformat, the error) back after the handlers return.
    ''' </summary>
    Public Event evBeforeFormat As evBeforeFormatEventHandler
    Public Event evBeforeUnFormat As evBeforeUnFormatEventHandler
    Public Event evBeforeUnFormatOnError As evBeforeUnFormatOnErrorEventHandler
    Public Event evBeforeVisualFormat As evBeforeVisualFormatEventHandler
    ''' <summary>
    ''' evModifiedChanged fires only when the cambiato flag really flips, evErrChanged only when
    ''' setErr stores an error different from the previous one, and evDataValueChanged only when a
    ''' change leaves the cell different from its prior value.
    ''' </summary>
    Public Event evModifiedChanged As iCtlAssociatoSingoloCampo.evModifiedChangedEventHandler Implements iCtlAssociatoSingoloCampo.evModifiedChanged
    Public Event evErrChanged As iCtlAssociatoSingoloCampo.evErrChangedEventHandler Implements iCtlAssociatoSingoloCampo.evErrChanged
    Public Event evDataValueChanged As iCtlAssociatoSingoloCampo.evDataValueChangedEventHandler Implements iCtlAssociatoSingoloCampo.evDataValueChanged
    Public Event evAssociaAllControlEnd As iCtlAssociato.evAssociaAllControlEndEventHandler Implements iCtlAssociato.evAssociaAllControlEnd
#Region "Overridables"
    ''' <summary>
    ''' Outside design mode the base version throws, so every concrete control has to override this,
    ''' together with setNegaLettura and fnAggiornaAspetto.
    ''' </summary>
    Protected Overridable Property valueInternal() As Object
        Get
            If Not ndDesignMode Then Throw New Exception("Bisogna fare l'override")
            Return Nothing
        End Get
        Set(ByVal Value As Object)
            If Not ndDesignMode Then Throw New Exception("Bisogna fare l'override")
        End Set
    End Property
    ''' <summary>
    ''' Called by the ndNegaLettura setter after the flag is already stored, so an override can read
    ''' ndNegaLettura.
    ''' </summary>
    Protected Overridable Sub setNegaLettura(ByVal Value As Boolean)
        If Not ndDesignMode Then Throw New Exception("Bisogna fare l'override")
    End Sub

#End Region
    ''' <summary>
    ''' Redraw entry point, called after most state changes when aggAutomatico is on; motivo tells
    ''' the subclass whether it is a resize, a value change or anything else.
    ''' </summary>
    Public Overridable Sub fnAggiornaAspetto(ByVal motivo As enAggiornaAspetto) Implements iCtlAssociato.fnAggiornaAspetto
        If Not ndDesignMode Then Throw New Exception("Bisogna fare l'override")
    End Sub

    ''' <summary>
    ''' Does nothing while no ndVisualizzaMessaggio delegate is assigned.
    ''' </summary>
    Protected Sub fnVisualizzaMessaggio(ByVal testo As String)
        If myVisualizzaMessaggio IsNot Nothing Then
            myVisualizzaMessaggio.Invoke(testo)
        End If
    End Sub
#Region "Get/Set"
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)> Public ReadOnly Property ndDesignMode() As Boolean
        Get
            ' Reads a module-level flag, so every control reports the same design-mode state.
            Return ns._Modulo.ndDesignMode
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)> Public ReadOnly Property ndDr() As DataRow Implements iCtlAssociatoSingoloCampo.ndDr
        Get
            ' Nothing until fnAssocia has chosen a row.
            Return ndStato.origineDati.dr
        End Get
    End Property
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Function isModified() As Boolean Implements iCtlAssociato.isModified
        ' Reflects the cambiato flag maintained by impostaFlagCambiato.
        Return ndStato.flag.cambiato
    End Function

    <System.ComponentModel.DefaultValue(False)> _
    Public Property ndSfoglia() As Boolean
        Get
            Return Me.ndStato.flag.sfoglia
        End Get
        Set(ByVal value As Boolean)
            Me.ndStato.flag.sfoglia = value
            ' Setters in this region share one pattern: store into ndStato, then redraw only if
            ' aggAutomatico is on, so several settings can be changed with it off and shown with a
            ' single fnAggiornaAspetto.
            If ndStato.flag.aggAutomatico Then fnAggiornaAspetto(enAggiornaAspetto.altro)
        End Set
    End Property
    <System.ComponentModel.DefaultValue("")> _
    Public Property ndLblText() As String
        Get
            Return ndStato.lblText
        End Get
        Set(ByVal value As String)
            ndStato.lblText = value
            If ndStato.flag.aggAutomatico Then fnAggiornaAspetto(enAggiornaAspetto.altro)
        End Set
    End Property
    Public Property ndLblFont() As Font
        Get
            Return Me.ndStato.lblFont
        End Get
        Set(ByVal value As Font)
            ' A null font falls back to Verdana 8, and the stored copy is always forced to
            ' Regular, so a bold or italic font passed in loses its style.
            If value Is Nothing Then value = New Font("verdana", 8, FontStyle.Regular)
            Me.ndStato.lblFont = New Font(value, FontStyle.Regular)
            If ndStato.flag.aggAutomatico Then fnAggiornaAspetto(enAggiornaAspetto.altro)
        End Set
    End Property
    <System.ComponentModel.DefaultValue(150)> _
    Public Property ndLblWidth() As Int32
        Get
            Return Me.ndStato.lblWidth
        End Get
        Set(ByVal value As Int32)
            Me.ndStato.lblWidth = value
            If ndStato.flag.aggAutomatico Then fnAggiornaAspetto(enAggiornaAspetto.altro)
        End Set
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ndDati() As clsDati Implements iCtlAssociato.ndDati
        Get
            Return Me.ndStato.origineDati.dati
        End Get
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property ndNomeTabella() As String Implements iCtlAssociato.ndNomeTabella
        Get
            Return Me.ndStato.origineDati.nomeTabella
        End Get
        Set(ByVal value As String)
            Me.ndStato.origineDati.nomeTabella = value
        End Set
    End Property
    <System.ComponentModel.DefaultValue("")> _
    Public Property ndNomeCampo() As String Implements iCtlAssociatoSingoloCampo.ndNomeCampo
        Get
            ' At run time an empty field name defaults to the control's Name and is written back,
            ' so later reads use it; in design mode it stays empty.
            If Me.ndStato.origineDati.nomeCampo = "" AndAlso Not ndDesignMode Then
                Me.ndStato.origineDati.nomeCampo = Me.Name
            End If
            Return Me.ndStato.origineDati.nomeCampo
        End Get
        Set(ByVal value As String)
            Me.ndStato.origineDati.nomeCampo = value
        End Set
    End Property
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)> Public Property ndObbligatorio() As Boolean Implements iCtlAssociatoSingoloCampo.ndObbligatorio
        Get
            Return Me.ndStato.flag.obbligatorio
        End Get
        Set(ByVal value As Boolean)
            Me.ndStato.flag.obbligatorio = value
            ' Switching the flag on validates the current cell immediately; switching it off does
            ' not clear an error already set.
            If value Then impostaErroreSeCampoNullOStringaVuota(Me.ndDataValue)
            If ndStato.flag.aggAutomatico Then fnAggiornaAspetto(enAggiornaAspetto.altro)
        End Set
    End Property
    Private Sub impostaErroreSeCampoNullOStringaVuota(ByVal value As Object)
        ' OrElse binds looser than AndAlso, so the test is DBNull, or a String equal to "". A
        ' non-empty value leaves any existing error untouched.
        If IsDBNull(value) OrElse value.GetType Is GetType(String) AndAlso CStr(value) = "" Then
            setErr(New clsErrore(enTipoErrore.interno, "Campo obbligatorio"))
        End If
    End Sub

    <System.ComponentModel.DefaultValue(True)> _
    Public Property ndDigitazioneConsentita() As Boolean Implements iCtlAssociatoSingoloCampo.ndDigitazioneConsentita
        Get
            Return Me.ndStato.flag.digitazioneConsentita
        End Get
        Set(ByVal value As Boolean)
            Me.ndStato.flag.digitazioneConsentita = value
            If ndStato.flag.aggAutomatico Then fnAggiornaAspetto(enAggiornaAspetto.altro)
        End Set
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Function getErr() As clsErrore Implements iCtlAssociato.getErr
        Return Me.ndStato.fnGetErrore
    End Function
    Public Sub fnClearErr() Implements iCtlAssociato.fnClearErr
        ' Clearing stores an error of type nessuno instead of Nothing, so callers can read
        ' getErr().tipo directly.
        setErr(New clsErrore(enTipoErrore.nessuno, ""))
    End Sub

    ''' <summary>
    ''' The new error is stored before the redraw so fnAggiornaAspetto sees it; the previous one is
    ''' compared through the clsErrore &lt;&gt; operator to decide on evErrChanged.
    ''' </summary>
    Public Sub setErr(ByVal value As clsErrore) Implements iCtlAssociatoSingoloCampo.setErr
        Dim prec As clsErrore = Me.ndStato.fnGetErrore
        Me.ndStato.fnSetErrore(value)
        If ndStato.flag.aggAutomatico Then fnAggiornaAspetto(enAggiornaAspetto.altro)
        If prec <> value Then Me.onEvErrChanged(Me, New System.EventArgs)
    End Sub
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)> Public ReadOnly Property ndDataValue() As Object
        Get
            ' Live value of the bound cell; a row must be bound first.
            Return Me.ndStato.origineDati.dr(Me.ndNomeCampo)
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)> Public ReadOnly Property ndOriginalDataValue() As Object
        Get
            ' Baseline set by setValoriIniziali; afterModifyDataValue compares the cell with it to
            ' decide the modified flag.
            Return Me.ndStato.origineDati.valoreIniziale
        End Get
    End Property

    <System.ComponentModel.DefaultValue(False)> _
    Public Property ndNegaLettura() As Boolean Implements iCtlAssociatoSingoloCampo.ndNegaLettura
        Get
            Return Me.ndStato.flag.negaLettura
        End Get
        Set(ByVal value As Boolean)
            Me.ndStato.flag.negaLettura = value
            setNegaLettura(value)
        End Set
    End Property
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)> Public Property ndAggAutomatico() As Boolean Implements iCtlAssociato.ndAggAutomatico
        Get
            Return ndStato.flag.aggAutomatico
        End Get
        Set(ByVal value As Boolean)
            ' No redraw here: switching it on shows nothing new until the next change or an
            ' explicit fnAggiornaAspetto.
            ndStato.flag.aggAutomatico = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' An id above 0 selects the row by its "id" column and ignores numRecord; otherwise
    ''' lstRecord(numRecord) is used. E.g. id = 15 looks up id 15, while id = -1 with numRecord = 2
    ''' takes the third record.
    ''' </summary>
    Protected Overridable Sub fnAssocia(ByVal dati As nsDB.clsDati, ByVal nomeTabella As String, Optional ByVal numRecord As Int32 = 0, Optional ByVal id As Long = -1)
        ' The previous operation is saved and restored in Finally, so exceptions and nested calls
        ' leave it as it was; while associa is set, valueChanged ignores the write to
        ' valueInternal below.
        Dim svOpInCorso As clsNdStato.enOpInCorso = ndStato.operazioneInCorso
        ndStato.operazioneInCorso = clsNdStato.enOpInCorso.associa
        Try
        ' For users whose isPrg is set, the control and each direct child get the menu that
        ' toggles ndObbligatorio.
        If ndUserInfo.isPrg Then
            Me.ContextMenuStrip = mnu
            For Each ctlf As Control In Me.Controls
                ctlf.ContextMenuStrip = mnu
            Next
        End If

        Dim ods As ndControlloSingolo.clsNdStato.clsOrigineDati = Me.ndStato.origineDati
        ods.dati = dati
        ods.nomeTabella = nomeTabella
        Dim tb As clsDati = Nothing
        ' An unknown table name throws rather than leaving the control unbound.
        If Not clsDati_Controls.fnFindTab(ods.dati, ods.nomeTabella, tb) Then
            Throw New System.Exception("Tabella " & ods.nomeTabella & " non trovata.")
        End If
        If id > 0 Then
            ods.dr = tb.fnFindDataRow("id", id, False)
        Else
            ods.dr = tb.lstRecord(numRecord)
        End If

        ' valoreIniziale and cambiato are not touched here; a new baseline needs
        ' setValoriIniziali.
        Dim valore As Object = Me.ndDataValue
        formattaOrVisualFormattaCampo(valore)
        Me.valueInternal = valore
        ' Empty hook for subclasses, run after valueInternal is set and still inside the associa
        ' state.
        fnAssociaEnd()
        Finally
            ndStato.operazioneInCorso = svOpInCorso
        End Try
    End Sub
    Private Sub iCtlAssociatoSingoloCampo_fnAssocia(ByVal dati As nsDB.clsDati, ByVal nomeTabella As String, Optional ByVal numRecord As Integer = 0, Optional ByVal id As Long = -1) Implements iCtlAssociatoSingoloCampo.fnAssocia
        Me.fnAssocia(dati, nomeTabella, numRecord, id)
    End Sub
    ''' <summary>
    ''' Called once all controls are bound; only re-raises as evAssociaAllControlEnd.
    ''' </summary>
    Public Sub onAssociaAllControlEnd() Implements iCtlAssociato.onAssociaAllControlEnd
        Me.onEvAssociaAllControlEnd(Me, New System.EventArgs)
    End Sub
    Protected Overridable Sub fnAssociaEnd()
    End Sub
    ''' <summary>
    ''' The current cell becomes the baseline, so the control reads as unmodified.
    ''' </summary>
    Public Sub setValoriIniziali() Implements iCtlAssociato.setValoriIniziali
        Me.ndStato.origineDati.valoreIniziale = Me.ndDataValue
        impostaFlagCambiato(False)
        If ndStato.flag.aggAutomatico Then fnAggiornaAspetto(enAggiornaAspetto.altro)
    End Sub
    ''' <summary>
    ''' Baseline is taken as given and compared with the cell: cell "abc" with value "abc" gives
    ''' unmodified, with "abd" gives modified.
    ''' </summary>
    Public Sub setValoriIniziali(ByVal value As Object) Implements iCtlAssociatoSingoloCampo.setValoriIniziali
        Me.ndStato.origineDati.valoreIniziale = value
        If ndIsEqual(ndStato.origineDati.dr(Me.ndNomeCampo), value, False) Then
            impostaFlagCambiato(False)
        Else
            impostaFlagCambiato(True)
        End If
        If ndStato.flag.aggAutomatico Then fnAggiornaAspetto(enAggiornaAspetto.altro)
    End Sub
    Public Sub fnAggiungiBlocco(ByVal tipoBlocco As enTipoBlocco, ByVal descrizione As String) Implements iCtlAssociatoSingoloCampo.fnAggiungiBlocco
        Dim bc As New clsBlocco(tipoBlocco, descrizione)
        ' Any block makes isVisualFormat return True even while focused, so a blocked control
        ' keeps the display format.
        Me.ndStato.lstBlocchi.Add(bc)
        If ndStato.flag.aggAutomatico Then fnAggiornaAspetto(enAggiornaAspetto.altro)
    End Sub
    Public Sub fnRimuoviBlocco(ByVal tipoBlocco As enTipoBlocco) Implements iCtlAssociatoSingoloCampo.fnRimuoviBlocco
        ' tutti clears every block; otherwise matching blocks are removed walking backwards so
        ' RemoveAt does not shift items still to be checked.
        If tipoBlocco = enTipoBlocco.tutti Then
            Me.ndStato.lstBlocchi.Clear()
        Else
            For I As Int32 = Me.ndStato.lstBlocchi.Count - 1 To 0 Step -1
                If Me.ndStato.lstBlocchi(I).tipoBlocco = tipoBlocco Then
                    Me.ndStato.lstBlocchi.RemoveAt(I)
                End If
            Next
        End If
        If ndStato.flag.aggAutomatico Then fnAggiornaAspetto(enAggiornaAspetto.altro)
    End Sub

    ''' <summary>
    ''' Programmatic write: skips unformatting and type checks, always reformats (formatForzata
    ''' True) and raises evDataValueChanged if the value differs from the old one.
    ''' </summary>
    Public Sub setDataValue(ByVal value As Object)
        ' DBNull becomes "" only when the cell currently holds a String; otherwise the null is
        ' stored as is.
        If IsDBNull(value) Then
            If TypeOf Me.ndStato.origineDati.dr(ndNomeCampo) Is String Then value = ""
        End If

        ' Old value passed to afterModifyDataValue to decide whether evDataValueChanged fires.
        Dim svValue As Object = Me.ndStato.origineDati.dr(Me.ndNomeCampo)
        Me.ndStato.origineDati.dr(Me.ndNomeCampo) = value
        Me.fnClearErr               'cancella eventuali errori
        Me.afterModifyDataValue(True, svValue)
        'afterModifyDataValue invocato dopo fnClearErr perchè sennò verrebbe sovrascritto il messaggio di errore
        'aad uno stringa vuota
        If ndObbligatorio Then impostaErroreSeCampoNullOStringaVuota(Me.ndStato.origineDati.dr(Me.ndNomeCampo))
    End Sub

    ''' <summary>
    ''' Turns the control's displayed value into a row value: unformat, convert, range-check, write,
    ''' then the common afterModifyDataValue tail.
    ''' </summary>
    Protected Sub valueChanged()
        ' associa and formattazioneInterna are the states set around every internal write to
        ' valueInternal in this class, so those writes are not processed as user edits.
        If Me.ndStato.operazioneInCorso = clsNdStato.enOpInCorso.associa Then Return
        If Me.ndStato.operazioneInCorso = clsNdStato.enOpInCorso.formattazioneInterna Then Return
        ' Pre-edit value, used to roll back rejected dates and to decide on evDataValueChanged.
        Dim value As Object = Me.ndStato.origineDati.dr(ndNomeCampo)

        Dim err As clsErrore = Nothing
        Dim newValue As Object = Me.valueInternal
        ' err starts as Nothing, so this path always raises evBeforeUnFormat; a handler can reject
        ' the input by returning an interno error.
        Me.unFormattaCampo(err, newValue)
        If IsNothing(err) OrElse err.tipo <> enTipoErrore.interno Then
            Try
                ' Blank text in a non-string column becomes DBNull, e.g. "  " typed into an Int32
                ' column is stored as null instead of failing conversion.
                If newValue.GetType Is GetType(String) Then
                    If CStr(newValue).Trim = "" Then
                        Dim tb As DataTable = Me.ndStato.origineDati.dr.Table
                        If Not tb.Columns.Item(Me.ndNomeCampo).DataType Is GetType(String) Then

                            newValue = DBNull.Value
                        End If
                    End If
                End If
                ' The DataRow converts to the column type; if that fails the exception goes to the
                ' Catch and the cell keeps its previous value.
                Me.ndStato.origineDati.dr(Me.ndNomeCampo) = newValue
                ' A successful write clears an error left by an earlier bad entry.
                If getErr.tipo <> enTipoErrore.nessuno Then fnClearErr()
                If ndStato.origineDati.dr.Table.Columns.Item(ndNomeCampo).DataType Is GetType(Date) AndAlso Not IsDBNull(ndStato.origineDati.dr(ndNomeCampo)) Then
                    Dim data As Date = DirectCast(Me.ndStato.origineDati.dr(Me.ndNomeCampo), Date)
                    ' Dates before 1/1/1900 or after 6/6/2079 23:59:59 get an interno error and
                    ' the cell is rolled back to the pre-edit value.
                    If data < #1/1/1900# Then
                        setErr(New clsErrore(enTipoErrore.interno, "Valore della data troppo piccolo"))
                        ndStato.origineDati.dr(Me.ndNomeCampo) = value
                    ElseIf data > #6/6/2079 11:59:59 PM# Then
                        setErr(New clsErrore(enTipoErrore.interno, "Valore della data troppo grande"))
                        ndStato.origineDati.dr(Me.ndNomeCampo) = value
                    End If
                End If
            Catch ex As System.Exception
                ' Any exception in the block, such as text that cannot be converted, becomes an
                ' interno error.
                setErr(New clsErrore(enTipoErrore.interno, "Valore del testo incompatibile con il tipo del campo"))
            End Try
        Else
            setErr(err)
        End If
        ' The mandatory check is skipped when unformatting returned an interno error, so that
        ' message is kept; otherwise it runs on the cell as it stands after the write or rollback.
        If IsNothing(err) OrElse err.tipo <> enTipoErrore.interno Then
            If ndObbligatorio Then impostaErroreSeCampoNullOStringaVuota(Me.ndStato.origineDati.dr(Me.ndNomeCampo))
        End If
        ' formatForzata is False, so a focused, editable, unblocked control keeps the user's text
        ' instead of being reformatted while typing.
        Me.afterModifyDataValue(False, value)
    End Sub

    ''' <summary>
    ''' Shared tail of every value change: recomputes cambiato against valoreIniziale, reformats
    ''' unless an interno error must keep the raw text visible, redraws, then compares with oldValue
    ''' for evDataValueChanged.
    ''' </summary>
    Private Sub afterModifyDataValue(ByVal formatForzata As Boolean, ByVal oldValue As Object)
        With Me.ndStato.origineDati
            If Not ndIsEqual(.dr(ndNomeCampo), .valoreIniziale, False) Then impostaFlagCambiato(True) Else impostaFlagCambiato(False)
            If Me.isVisualFormat Or formatForzata Then
                If Me.getErr.tipo <> enTipoErrore.interno Then
                    ' The formattazioneInterna marker stops valueChanged from handling this write
                    ' as an edit; afterwards it is set back to nessuna.
                    Me.ndStato.operazioneInCorso = clsNdStato.enOpInCorso.formattazioneInterna
                    Dim value As Object = .dr(ndNomeCampo)
                    formattaOrVisualFormattaCampo(value)
                    Me.valueInternal = value
                    Me.ndStato.operazioneInCorso = clsNdStato.enOpInCorso.nessuna
                End If
            End If
            If Me.ndStato.flag.aggAutomatico Then fnAggiornaAspetto(enAggiornaAspetto.valueChanged)
            If Not ndIsEqual(.dr(ndNomeCampo), oldValue, False) Then Me.onEvDataValueChanged(Me, New System.EventArgs)
        End With
    End Sub

    ''' <summary>
    ''' The incoming value is only overwritten, since both branches read ndDataValue afresh. In
    ''' visual mode a non-Nothing newValue from the handler wins; if it stays Nothing, the normal
    ''' format is used.
    ''' </summary>
    Private Sub formattaOrVisualFormattaCampo(ByRef value As Object)
        If Me.isVisualFormat Then
            Dim newValue As Object = Nothing
            Me.visualFormattaCampo(Me.ndDataValue, newValue)
            If Not IsNothing(newValue) Then
                value = newValue
                Exit Sub
            End If
        End If
        Dim formattato As Object = Me.ndDataValue
        Me.formattaCampo(formattato)
        value = formattato
    End Sub
    ''' <summary>
    ''' With no handler attached the value passes through unchanged.
    ''' </summary>
    Protected Overridable Sub formattaCampo(ByRef value As Object)
        Dim e As New beforeFormatEventArgs(value)
        Me.onEvBeforeFormat(Me, e)
        value = e.value
    End Sub
    ''' <summary>
    ''' newValue starts as Nothing, so unless a handler sets it the caller falls back to
    ''' formattaCampo.
    ''' </summary>
    Protected Overridable Sub visualFormattaCampo(ByVal value As Object, ByRef newValue As Object)
        Dim e As New beforeVisualFormatEventArgs(value)
        Me.onEvBeforeVisualFormat(Me, e)
        newValue = e.newValue
    End Sub
    ''' <summary>
    ''' Without an interno error handlers get evBeforeUnFormat, with one they get
    ''' evBeforeUnFormatOnError; both may replace the value and the error.
    ''' </summary>
    Protected Overridable Sub unFormattaCampo(ByRef err As clsErrore, ByRef value As Object)
        If IsNothing(err) OrElse err.tipo <> enTipoErrore.interno Then
            Dim e As New beforeUnFormatEventArgs(value, err)
            Me.onEvBeforeUnFormat(Me, e)
            value = e.value
            err = e.err
        Else
            Dim e As New beforeUnFormatOnErrorEventArgs(value, err)
            Me.onEvBeforeUnFormatOnError(Me, e)
            value = e.value
            err = e.err
        End If
    End Sub

    ''' <summary>
    ''' Focused and editable means edit format (False); unfocused, or focused but blocked or with
    ''' typing disallowed, means visual format. E.g. focused with one block gives True.
    ''' </summary>
    Private Function isVisualFormat() As Boolean
        If Me.ndStato.focused Then
            If Me.ndStato.lstBlocchi.Count > 0 _
                Or Not ndStato.flag.digitazioneConsentita Then
                Return True
            Else
                Return False
            End If
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Guard makes evModifiedChanged fire only on real transitions: two edits in a row that both
    ''' differ from the baseline raise it once.
    ''' </summary>
    Private Sub impostaFlagCambiato(ByVal value As Boolean)
        If Me.ndStato.flag.cambiato = value Then Return
        Me.ndStato.flag.cambiato = value
        Me.onEvModifiedChanged(Me, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Each On* method only raises its event; subclasses can override them to act before or instead
    ''' of the handlers.
    ''' </summary>
    Protected Overridable Sub onEvBeforeFormat(ByVal sender As Object, ByVal e As beforeFormatEventArgs)
        RaiseEvent evBeforeFormat(sender, e)
    End Sub
    Protected Overridable Sub onEvBeforeUnFormat(ByVal sender As Object, ByVal e As beforeUnFormatEventArgs)
        RaiseEvent evBeforeUnFormat(sender, e)
    End Sub
    Protected Overridable Sub onEvBeforeUnFormatOnError(ByVal sender As Object, ByVal e As beforeUnFormatOnErrorEventArgs)
        RaiseEvent evBeforeUnFormatOnError(sender, e)
    End Sub
    Protected Overridable Sub onEvBeforeVisualFormat(ByVal sender As Object, ByVal e As beforeVisualFormatEventArgs)
        RaiseEvent evBeforeVisualFormat(sender, e)
    End Sub
    Protected Overridable Sub onEvModifiedChanged(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent evModifiedChanged(sender, e)
    End Sub
    Protected Overridable Sub onEvErrChanged(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent evErrChanged(sender, e)
    End Sub
    Protected Overridable Sub onEvDataValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent evDataValueChanged(sender, e)
    End Sub
    Protected Overridable Sub onEvAssociaAllControlEnd(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent evAssociaAllControlEnd(sender, e)
    End Sub

    ''' <summary>
    ''' focused is cleared before formatting so isVisualFormat returns True and the display format
    ''' is applied on exit.
    ''' </summary>
    Private Sub Me_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        ndStato.focused = False
        'impostato quì il focus a false in modo tale che il visualfomrat di Formatta... avvenga 
        'solo se è abbastanza sicuro che non ci siano errori di formattazione
        If IsNothing(ndStato.origineDati.dr) Then Return
        ' With an interno error the raw text stays in the control so the user can correct it.
        If Me.getErr.tipo = enTipoErrore.interno Then Return

        Me.ndStato.operazioneInCorso = clsNdStato.enOpInCorso.formattazioneInterna
        Dim value As Object = Me.ndDataValue
        formattaOrVisualFormattaCampo(value)
        Me.valueInternal = value
        Me.ndStato.operazioneInCorso = clsNdStato.enOpInCorso.nessuna
    End Sub

    Private Sub Me_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ParentChanged
        If ndDesignMode Then
            ' In the designer a parent change turns automatic redraw on and paints once, so the
            ' control previews without any binding.
            Me.ndStato.flag.aggAutomatico = True
            Me.fnAggiornaAspetto(enAggiornaAspetto.altro)
        End If
    End Sub

    Private Sub Me_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Redraw only, with motivo Resize, and only when aggAutomatico is on.
        If Me.ndStato.flag.aggAutomatico Then Me.fnAggiornaAspetto(enAggiornaAspetto.Resize)
    End Sub

    ''' <summary>
    ''' Mirror of Me_Leave: focused is set first so the edit format applies unless blocks or a
    ''' typing ban force the visual one; skipped entirely in design mode.
    ''' </summary>
    Private Sub Me_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        If ndDesignMode Then Return
        Me.ndStato.focused = True
        If IsNothing(ndStato.origineDati.dr) Then Return
        If Me.getErr.tipo = enTipoErrore.interno Then Return

        Me.ndStato.operazioneInCorso = clsNdStato.enOpInCorso.formattazioneInterna
        Dim value As Object = Me.ndDataValue
        formattaOrVisualFormattaCampo(value)
        Me.valueInternal = value
        Me.ndStato.operazioneInCorso = clsNdStato.enOpInCorso.nessuna
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>
    ''' Dot leader after the label: (lblWidth - text width - 15) / 8 + 1 pairs of " .". E.g. width
    ''' 150 and text 60 px give 75 / 8 + 1 = 10.375, CInt gives 10, so 20 characters; a count of 0
    ''' or less gives "".
    ''' </summary>
    Protected Function puntiniLabel() As String
        Dim testo As String = ndStato.lblText
        Dim lenText As Int32 = TextRenderer.MeasureText(testo, ndPar.lblFont, New Size(2000, 20)).Width
        Dim lenPunt As Int32 = CInt((ndStato.lblWidth - lenText - 15) / 8 + 1)
        Dim ris As New Text.StringBuilder(50)
        If lenPunt > 0 Then ris.Insert(0, " .", lenPunt)
        Return ris.ToString
    End Function

    ''' <summary>
    ''' Creates an instance of the runtime type, which needs a parameterless constructor, and copies
    ''' configuration, label settings, field name and layout; the bound row, error, baseline, blocks
    ''' and event handlers are not copied.
    ''' </summary>
    Public Overridable Function Clone() As Object Implements System.ICloneable.Clone
        Dim ris As ndControlloSingolo = System.Activator.CreateInstance(Me.GetType)
        ris.ndDigitazioneConsentita = Me.ndDigitazioneConsentita
        ris.ndStato.flag.listaSceltaObbl = ndStato.flag.listaSceltaObbl
        ris.ndNegaLettura = Me.ndNegaLettura
        ris.ndStato.flag.obbligatorio = Me.ndStato.flag.obbligatorio
        ris.ndStato.flag.sfoglia = Me.ndStato.flag.sfoglia
        ris.ndStato.lblPuntini = Me.ndStato.lblPuntini
        ris.ndStato.lblText = Me.ndStato.lblText
        ris.ndStato.lblWidth = Me.ndStato.lblWidth
        ' An empty field name is resolved to this control's Name, because the clone has its own
        ' Name and would otherwise default to a different column.
        ris.ndStato.origineDati.nomeCampo = IIf(ndStato.origineDati.nomeCampo = "", Me.Name, ndStato.origineDati.nomeCampo)

        ris.Top = Me.Top
        ris.Left = Me.Left
        ris.Width = Me.Width
        ris.Height = Me.Height
        ris.TabStop = Me.TabStop
        ris.TabIndex = Me.TabIndex
        ris.Visible = Me.Visible
        Return ris
    End Function

    ''' <summary>
    ''' Optional callback used by fnVisualizzaMessaggio.
    ''' </summary>
    Private myVisualizzaMessaggio As delVisualizzaMessaggio
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
    System.ComponentModel.Browsable(False)> _
    Public Property ndVisualizzaMessaggio() As delVisualizzaMessaggio Implements iCtlAssociato.ndVisualizzaMessaggio
        Get
            Return myVisualizzaMessaggio
        End Get
        Set(ByVal value As delVisualizzaMessaggio)
            myVisualizzaMessaggio = value
        End Set
    End Property

    Protected _userInfo As clsUserInfo
    Private Sub mnu_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnu.Opening
        mnuObbligatorio.Checked = ndObbligatorio
    End Sub

    Private Sub mnuObbligatorio_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuObbligatorio.Click
        ndObbligatorio = mnuObbligatorio.Checked
    End Sub

    ''' <summary>
    ''' Unity's Dependency attribute lets a container's BuildUp fill this property; fnAssocia reads
    ''' isPrg from it, so it has to be set before binding.
    ''' </summary>
    <System.ComponentModel.Browsable(False), _
        System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
        Microsoft.Practices.Unity.Dependency()> _
    Public Property ndUserInfo() As clsUserInfo Implements iCtlAssociato.ndUserInfo
        Get
            Return _userInfo
        End Get
        Set(ByVal value As clsUserInfo)
            _userInfo = value
        End Set
    End Property


    Public Overridable Sub fnInitialize(ByVal dati As nsDB.clsDati, ByVal datiInfo As nsDB.clsDatiInfo) Implements iCtlAssociato.fnInitialize
        ui.BuildUp(Of ndControlloSingolo)(Me)
    End Sub

    ''' <summary>
    ''' Args classes expose public fields that handlers overwrite in place.
    ''' </summary>
    Public Class beforeFormatEventArgs
        Inherits EventArgs
        Public value As Object
        Public Sub New(ByVal value As Object)
            Me.value = value
        End Sub
    End Class

    ''' <summary>
    ''' err carries the current error in; a handler may replace it to accept or reject the value.
    ''' </summary>
    Public Class beforeUnFormatEventArgs
        Inherits EventArgs
        Public value As Object
        Public err As clsErrore
        Public Sub New(ByVal value As Object, ByVal err As clsErrore)
            Me.value = value
            Me.err = err
        End Sub
    End Class

    Public Class beforeUnFormatOnErrorEventArgs
        Inherits EventArgs
        Public value As Object
        Public err As clsErrore
        Public Sub New(ByVal value As Object, ByVal err As clsErrore)
            Me.value = value
            Me.err = err
        End Sub
    End Class

    ''' <summary>
    ''' newValue starts as Nothing; leaving it that way means no visual format is supplied.
    ''' </summary>
    Public Class beforeVisualFormatEventArgs
        Inherits EventArgs
        Public value As Object
        Public newValue As Object
        Public Sub New(ByVal value As Object)
            Me.value = value
        End Sub
    End Class

    Public Class clsNdStato
        Public origineDati As New clsOrigineDati
        Public flag As New clsFlag
        Public operazioneInCorso As enOpInCorso = enOpInCorso.nessuna
        ''' <summary>
        ''' Reached only through fnSetErrore and fnGetErrore; starts as nessuno, so getErr has a
        ''' value before any error is set.
        ''' </summary>
        Private errore As New clsErrore(enTipoErrore.nessuno, "")
        Public lstBlocchi As New List(Of clsBlocco)
        Public lblWidth As Int32 = 150
        Public lblText As String
        Public lblFont As New Font("verdana", 8, FontStyle.Regular)
        Public lblPuntini As String
        Public icona As Icon
        ''' <summary>
        ''' Set by Me_Enter and Me_Leave and read by isVisualFormat.
        ''' </summary>
        Public focused As Boolean

        Friend Sub fnSetErrore(ByVal errore As clsErrore)
            Me.errore = errore
        End Sub
        Friend Function fnGetErrore() As clsErrore
            Return errore
        End Function

        Public Class clsOrigineDati
            Public dati As nsDB.clsDati
            Public nomeTabella As String
            Public nomeCampo As String
            ''' <summary>
            ''' Written by setValoriIniziali and compared in afterModifyDataValue.
            ''' </summary>
            Public valoreIniziale As Object
            ''' <summary>
            ''' Nothing until fnAssocia; Me_Enter and Me_Leave skip formatting while it is Nothing.
            ''' </summary>
            Public dr As DataRow
        End Class

        Public Class clsFlag
            Public aggAutomatico As Boolean
            Public cambiato As Boolean
            Public obbligatorio As Boolean
            ''' <summary>
            ''' Typing allowed by default, so a focused control starts in the edit format.
            ''' </summary>
            Public digitazioneConsentita As Boolean = True
            Public sfoglia As Boolean
            Public negaLettura As Boolean
            Public listaSceltaObbl As Boolean
            Public selectTextOnFocus As Boolean = True
        End Class

        ''' <summary>
        ''' Anything other than nessuna makes valueChanged ignore changes to the control.
        ''' </summary>
        Public Enum enOpInCorso As Integer
            nessuna = 0
            associa = 1
            formattazioneInterna = 2
        End Enum
    End Class

    Public Class clsNdPar
        Public lblFont As New Font("verdana", 8, FontStyle.Regular)
        Public lblBrush As Brush = Brushes.Black
        ''' <summary>
        ''' Right-to-left format intended for drawing the dot leader.
        ''' </summary>
        Public lblPuntiniFormat As New StringFormat(StringFormatFlags.DirectionRightToLeft)
    End Class

    Public Delegate Sub evBeforeFormatEventHandler(ByVal sender As Object, ByVal e As beforeFormatEventArgs)
    Public Delegate Sub evBeforeUnFormatEventHandler(ByVal sender As Object, ByVal e As beforeUnFormatEventArgs)
    Public Delegate Sub evBeforeUnFormatOnErrorEventHandler(ByVal sender As Object, ByVal e As beforeUnFormatOnErrorEventArgs)
    Public Delegate Sub evBeforeVisualFormatEventHandler(ByVal sender As Object, ByVal e As beforeVisualFormatEventArgs)

End Class
