' Presents the RadioButtons inside a separate panel as one field. Its value is the Tag of the
' checked button converted to Long, or DBNull when no button is checked. getListRadioButton
' collects the panel's buttons once, caches them and hooks their CheckedChanged and MouseMove
' events, so ndRadioButtonPanel must be set before the value or the appearance is used.
' fnAggiornaAspetto turns the ndStato flags and the getErr state into the label's bold and brush,
' an icon on the right edge and the buttons' back colour.
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports ndBaseLibrary.nsEnumerazioni
Imports ndCore.nsCoreGeneral
Imports ns._string
Imports ns._object
Imports ns.blSql.clsSql

<ToolboxItem(True)> _
Public Class ndRadioButton

    ''' <summary>
    ''' Filled on the first successful call to getListRadioButton and reused after that.
    ''' </summary>
    Dim _lstRadio As List(Of RadioButton)
    Dim _radioButtonPanel As Panel
    Dim _lbl As ndLabel

    ''' <summary>
    ''' Besides the control's own MouseMove, this also handles each radio button's MouseMove, wired
    ''' up in getListRadioButton.
    ''' </summary>
    Private Sub rbt_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove


        'visualizza l'icona "sfoglia" o "cerca se obbligatorio
        If e.X > Me.Width - 20 Then
            If Not IsNothing(ndStato.icona) Then
                Me.Cursor = Cursors.Hand

            End If
        Else
            Me.Cursor = Cursors.Default
        End If


        'visualizzazione dei messaggi
        If getErr.tipo <> enTipoErrore.nessuno Then
            fnVisualizzaMessaggio(getErr.descrizione)

        ElseIf ndStato.lstBlocchi.Count <> 0 Then
            Dim msg As String = "Campo non modificabile: " & ndStato.lstBlocchi(0).descrizione
            fnVisualizzaMessaggio(msg)

        ElseIf Not ndStato.flag.digitazioneConsentita Then
            If ndStato.flag.sfoglia = True Then
                fnVisualizzaMessaggio("Per modificare il campo premere l'icona alla sua destra")
            Else
                fnVisualizzaMessaggio("Campo non modificabile dall'utente")
            End If
        Else
            fnVisualizzaMessaggio("")
        End If

    End Sub
    Private Sub ndRadioButton_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        If Not IsNothing(ndStato.icona) Then e.Graphics.DrawIcon(ndStato.icona, Me.Width - 20, 0)
    End Sub
    Private Sub rbt_CheckedChanged(sender As Object, e As EventArgs)
        ' Switching the choice raises CheckedChanged on both the button that is unchecked and the
        ' one that is checked, so valueChanged runs twice.
        valueChanged()
    End Sub
    Public Property ndRadioButtonPanel() As Panel

        Get
            Return _radioButtonPanel
        End Get

        Set(ByVal value As Panel)
            _radioButtonPanel = value
        End Set
    End Property

    <DefaultValue(CType(Nothing, Object))> _
     Public Property ndLbl() As ndLabel

        Get
            Return _lbl
        End Get

        Set(ByVal value As ndLabel)
            _lbl = value
        End Set
    End Property

    ''' <summary>
    ''' motivo is not read, so every call recomputes the label, the icon, the colours and the
    ''' redraw.
    ''' </summary>
    Public Overrides Sub fnAggiornaAspetto(motivo As enAggiornaAspetto)

        If ndStato.flag.obbligatorio Then
            If Not IsNothing(_lbl) Then
                _lbl.ndObbligatorio = True
            End If

        Else
            If Not IsNothing(_lbl) Then
                _lbl.ndObbligatorio = False
            End If
        End If

        ' Icon precedence: design mode or any block gives bloccatoCompleto. Typing not allowed
        ' with sfoglia gives cercaobbligatorio. sfoglia alone gives sfoglia. Otherwise there is no
        ' icon.
        If Me.DesignMode Then
            ndStato.icona = getIco("bloccatoCompleto")
        ElseIf ndStato.lstBlocchi.Count > 0 Then
            ndStato.icona = getIco("bloccatoCompleto")
        ElseIf Not ndStato.flag.digitazioneConsentita AndAlso ndStato.flag.sfoglia Then
            ndStato.icona = getIco("cercaobbligatorio")
        ElseIf ndStato.flag.sfoglia = True Then
            ndStato.icona = getIco("sfoglia")
        Else
            ndStato.icona = Nothing
        End If

        ' The back colour goes to OrangeRed for an error first, then LightBlue when cambiato is
        ' set, otherwise Transparent.
        If getErr.tipo <> enTipoErrore.nessuno Then
            setProperty(Color.OrangeRed)
        ElseIf ndStato.flag.cambiato Then
            setProperty(Color.LightBlue)
        Else
            setProperty(Color.Transparent)
        End If

        If ndStato.lstBlocchi.Count > 0 Or Not ndStato.flag.digitazioneConsentita Then
        Else
        End If

        If Me.Enabled Then
            If Not IsNothing(_lbl) Then
                _lbl.ndBrush = Brushes.Black
            End If
        Else
            If Not IsNothing(_lbl) Then
                _lbl.ndBrush = Brushes.Gray
            End If
        End If


        ' The icon is repainted here only when aggAutomatico is set. Otherwise it shows on the
        ' next paint.
        If ndStato.flag.aggAutomatico Then
            Me.Invalidate()
        End If


    End Sub

    Protected Overrides Property valueInternal() As Object
        Get
            ' The first checked button wins. Its Tag is converted with CLng, so a non-numeric Tag
            ' throws here.
            For Each rbt As RadioButton In getListRadioButton()
                If rbt.Checked Then
                    Return CLng(rbt.Tag)
                End If
            Next
            Return System.DBNull.Value
        End Get
        Set(ByVal value As Object)
            ' DBNull unchecks every button, leaving the group empty.
            If IsDBNull(value) Then
                For Each rbt As RadioButton In getListRadioButton()
                    If rbt.Checked Then
                        rbt.Checked = False
                    End If
                Next
            Else
                For Each rbt As RadioButton In getListRadioButton()
                    ' Example: a value of 3 checks the button whose Tag is "3". Exit Property
                    ' stops the search before the throw below.
                    If CLng(rbt.Tag) = value Then
                        rbt.Checked = True
                        Exit Property
                    End If
                Next
                ' A value with no matching Tag throws and leaves the current check unchanged.
                Throw New Exception("Il valore " & value.ToString & " non è stato trovato nella lista dei radioButton")
            End If

        End Set
    End Property


    Public Function getListRadioButton() As List(Of RadioButton)
        ' Without a panel, nothing is cached, so a later call made after the panel is set still
        ' builds the list.
        If IsNothing(_radioButtonPanel) Then Return Nothing

        If Not IsNothing(_lstRadio) Then Return _lstRadio


        _lstRadio = New List(Of RadioButton)

        ' Only the panel's direct children are scanned, so RadioButtons inside nested containers
        ' are not collected.
        For Each ctrl As Control In _radioButtonPanel.Controls
            If TypeOf ctrl Is RadioButton Then

                ' Every button needs a non-empty Tag because the Tag supplies its value. A missing
                ' Tag throws with the control's name.
                If nvl(ctrl.Tag, "") = "" Then
                    Throw New Exception("Impostare la proprietà tag del controllo " & ctrl.Name)
                End If
                _lstRadio.Add(ctrl)
                ' The handlers are attached only when the list is built, so each button is hooked
                ' once.
                AddHandler CType(ctrl, RadioButton).CheckedChanged, AddressOf rbt_CheckedChanged
                AddHandler CType(ctrl, RadioButton).MouseMove, AddressOf rbt_MouseMove

            End If
        Next

        Return _lstRadio

    End Function

    Public Sub setProperty(backColor As Color)
        ' This local list hides the _lstRadio field. Without a panel, nothing is coloured.
        Dim _lstRadio As List(Of RadioButton) = getListRadioButton()
        If Not IsNothing(_lstRadio) Then
            For Each rdb As RadioButton In _lstRadio
                rdb.BackColor = backColor
            Next
        End If


    End Sub

End Class
