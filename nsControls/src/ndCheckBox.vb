' Checkbox field on ndControlloSingolo: Paint draws a label, its lblPuntini text and an optional
' icon in the rightmost 20 pixels, with the chk box between them. fnAggiornaAspetto turns ndStato
' (blocks and flags) and getErr into the box's read-only mode, cursor, colour, icon and label
' font. Mouse handlers report the same state by tooltip and message, in the order error, first
' block, disabled typing. Values pass through valueInternal, where DBNull and Indeterminate map to
' each other, and CheckStateChanged reports edits through valueChanged.
Imports System.ComponentModel
Imports ns

<ToolboxItem(True)> Public Class ndCheckBox
    Inherits nsControls.ndControlloSingolo


    ''' <summary>
    ''' Repaints so that the focus rectangle drawn in Paint appears or disappears.
    ''' </summary>
    Private Sub chk_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk.GotFocus
        Refresh()
    End Sub

    Private Sub chk_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk.LostFocus
        Refresh()
    End Sub

    Private Sub chk_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chk.KeyDown
        'escape
        If ndStato.lstBlocchi.Count = 0 AndAlso (ndDigitazioneConsentita = True OrElse ndStato.flag.sfoglia = True) Then
            If e.KeyCode = Keys.Escape Then
                setDataValue(ndStato.origineDati.valoreIniziale)
            End If
        End If
    End Sub

    Private Sub chk_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chk.KeyPress

    End Sub

    Private Sub chk_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chk.KeyUp

    End Sub

    ''' <summary>
    ''' Same priority as MouseMove: an error hides the block text, and a block hides the typing
    ''' hint.
    ''' </summary>
    Private Sub ndCheckBox_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter, chk.MouseEnter
        If getErr.tipo <> enTipoErrore.nessuno Then
            tlt.RemoveAll()
            tlt.SetToolTip(Me, getErr.descrizione)
            tlt.SetToolTip(chk, getErr.descrizione)
        Else
            'blocco
            If ndStato.lstBlocchi.Count <> 0 Then
                tlt.RemoveAll()
                ' Only the first block's description is shown, however many blocks are set.
                Dim strBlocco As String = "Campo non modificabile: " & ndStato.lstBlocchi(0).descrizione
                tlt.SetToolTip(Me, strBlocco)
                tlt.SetToolTip(chk, strBlocco)
            Else
                If Not ndStato.flag.digitazioneConsentita Then
                    tlt.RemoveAll()
                    If ndStato.flag.sfoglia Then
                        tlt.SetToolTip(chk, "Per modificare il campo premere l'icona alla sua destra")
                    Else
                        tlt.SetToolTip(chk, "Campo non modificabile dall'utente")
                    End If
                Else
                    tlt.RemoveAll()
                End If
            End If
        End If
    End Sub

    Private Sub ndCheckBox_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        'icona a destra del campo
        If e.X > Me.Width - 20 Then
            If Not IsNothing(ndStato.icona) Then
                Me.Cursor = System.Windows.Forms.Cursors.Hand
            End If

        Else
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End If

        'mostra eventuale messaggio
        If getErr.tipo <> enTipoErrore.nessuno Then
            fnVisualizzaMessaggio(getErr.descrizione)
            Exit Sub
        End If

        If ndStato.lstBlocchi.Count <> 0 Then
            Dim strBlocco As String = "Campo non modificabile: " & ndStato.lstBlocchi(0).descrizione
            fnVisualizzaMessaggio(strBlocco)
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

        ' No condition applies, so the message is cleared.
        fnVisualizzaMessaggio("")
    End Sub


    Private Sub ndCheckBox_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        e.Graphics.DrawString(ndStato.lblText, ndPar.lblFont, ndPar.lblBrush, 0, 2)
        e.Graphics.DrawString(ndStato.lblPuntini, ndPar.lblFont, ndPar.lblBrush, ndStato.lblWidth - 4, 5, ndPar.lblPuntiniFormat)
        If Not IsNothing(ndStato.icona) Then
            e.Graphics.DrawIcon(ndStato.icona, Me.Width - 20, 0)
        End If
        If chk.Focused Then
            ' Outlines the label plus 15 pixels of the box, starting at the clip origin.
            Dim x As Integer = ndStato.lblWidth + 15
            e.Graphics.DrawRectangle(Pens.LightGray, e.ClipRectangle.X, e.ClipRectangle.Y, x, e.ClipRectangle.Height - 1)
        End If
    End Sub

    Private Sub chk_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk.CheckStateChanged
        MyBase.valueChanged()
    End Sub

    Public Overrides Sub fnAggiornaAspetto(ByVal motivo As nsControls.enAggiornaAspetto)
        'Aggiorna lo stato del checkbox in base a:
        'digitazioneConsentita, blocco, obbligatorio
        Dim vecchioFont As Font = ndPar.lblFont
        If ndStato.flag.obbligatorio Then
            ndPar.lblFont = New Font(ndStato.lblFont, FontStyle.Bold)
        Else
            ndPar.lblFont = New Font(ndStato.lblFont, FontStyle.Regular)
        End If
        ' The previous label font is disposed once it is replaced, unless it is ndStato.lblFont
        ' itself.
        If vecchioFont IsNot Nothing AndAlso vecchioFont IsNot ndStato.lblFont Then vecchioFont.Dispose()
        ndStato.lblPuntini = puntiniLabel()

        ' The box spans from the label's end to 23 pixels short of the right edge. For example,
        ' Width 200 and lblWidth 80 give Left 80 and Width 97, so the box ends at 177, before the
        ' icon at 180.
        chk.Width = Me.Width - ndStato.lblWidth - 23
        chk.Left = ndStato.lblWidth

        'design mode
        If ndDesignMode Then
            ndStato.icona = getIco("bloccatoCompleto")
            Exit Sub
        End If


        ' Blocks win first. Next, no typing with sfoglia gives read-only and cercaobbligatorio,
        ' while sfoglia with typing stays editable with the sfoglia icon. Otherwise read-only
        ' simply mirrors digitazioneConsentita.
        If ndStato.lstBlocchi.Count > 0 Then
            chk.ReadOnly = True
            chk.Cursor = Cursors.No
            ndStato.icona = getIco("bloccatoCompleto")
        ElseIf Not ndStato.flag.digitazioneConsentita AndAlso ndStato.flag.sfoglia Then
            chk.ReadOnly = True
            chk.Cursor = Cursors.No
            ndStato.icona = getIco("cercaobbligatorio")
        ElseIf ndStato.flag.sfoglia Then
            chk.ReadOnly = False
            chk.Cursor = Cursors.Default
            ndStato.icona = getIco("sfoglia")
        Else
            chk.ReadOnly = Not ndStato.flag.digitazioneConsentita
            chk.Cursor = Cursors.Default
            ndStato.icona = Nothing
        End If

        'aspetto cambio e flag
        If getErr.tipo <> enTipoErrore.nessuno Then
            chk.BackColor = Color.OrangeRed
        ElseIf ndStato.flag.cambiato Then
            chk.BackColor = Color.LightBlue
        Else
            chk.BackColor = Color.White
        End If

        ' Recomputes the cursor and overrides the values chosen in the chain above: any block or
        ' disabled typing gives Cursors.No.
        If ndStato.lstBlocchi.Count > 0 Or Not ndStato.flag.digitazioneConsentita Then
            chk.Cursor = Cursors.No
        Else
            chk.Cursor = Cursors.Default
        End If


        If Me.Enabled Then
            'acceso
            ndPar.lblBrush = Brushes.Black
        Else
            'spento
            ndPar.lblBrush = Brushes.Gray
        End If

        ' Without aggAutomatico the new look waits for the next repaint.
        If ndStato.flag.aggAutomatico Then Invalidate()
    End Sub

    ''' <summary>
    ''' Typed as CheckState. Indeterminate stands for DBNull in the row.
    ''' </summary>
    Public Shadows Property value() As CheckState
        Get
            ' Indeterminate is returned as is; only valueInternal turns it into DBNull.
            Return chk.CheckState
        End Get
        Set(ByVal value As CheckState)
            ' Checked and Unchecked pass on as CheckState, and valueInternal's CBool then turns 1
            ' into Checked and 0 into Unchecked.
            Me.valueInternal = If(value = CheckState.Indeterminate, CObj(DBNull.Value), value)
        End Set
    End Property

    Protected Overrides Property valueInternal() As Object
        Get
            If chk.CheckState = CheckState.Indeterminate Then Return DBNull.Value
            Return chk.CheckState
        End Get
        Set(ByVal Value As Object)
            ' Anything other than DBNull goes through CBool: True or 1 gives Checked, False or 0
            ' gives Unchecked, and a value that cannot be converted throws InvalidCastException.
            If IsDBNull(Value) Then
                chk.CheckState = CheckState.Indeterminate
            Else
                If CBool(Value) Then
                    chk.CheckState = CheckState.Checked
                ElseIf Not CBool(Value) Then
                    chk.CheckState = CheckState.Unchecked
                End If
            End If

        End Set
    End Property

    Protected Overrides Sub setNegaLettura(ByVal Value As Boolean)
        If Value Then Exit Sub
    End Sub
End Class
