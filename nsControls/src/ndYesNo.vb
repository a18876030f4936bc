' Yes/no field built from two check boxes that act as mutually exclusive options, with a third
' state where neither is checked and the value is DBNull. valueInternal maps the checked box to 0
' or 1 according to ndCheckValore, while the check handlers keep at most one box checked and
' report each change once through valueChanged. fnAggiornaAspetto turns the ndStato flags, block
' list and error into label font, read-only state, cursors, colours and the icon that Paint draws
' at the right edge, and the mouse handlers explain that same state through tooltips and messages.
Imports ndBaseLibrary.ndControls
Imports nsCore

Public Class ndYesNo

#Region "Eventi"

    ''' <summary>
    ''' Tooltips follow a fixed precedence: a validation error wins, then the first block
    ''' description, then the no-typing case, whose text depends on whether sfoglia allows editing
    ''' through the icon; otherwise no tooltip is shown.
    ''' </summary>
    Private Sub ndYesNo_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk1.MouseEnter, chk2.MouseEnter, tlp.MouseEnter

        tlt.RemoveAll()
        If GetErr.tipo <> enTipoErrore.nessuno Then
            tlt.SetToolTip(Me.tlp, GetErr.descrizione)
            tlt.SetToolTip(Me.chk1, GetErr.descrizione)
            tlt.SetToolTip(Me.chk2, GetErr.descrizione)

        ElseIf ndStato.lstBlocchi.Count <> 0 Then
            Dim messaggio As String

            messaggio = "Campo non modificabile: " & ndStato.lstBlocchi(0).descrizione
            tlt.SetToolTip(Me.tlp, messaggio)
            tlt.SetToolTip(Me.chk1, messaggio)
            tlt.SetToolTip(Me.chk2, messaggio)

        ElseIf Not ndStato.flag.digitazioneConsentita Then
            If ndStato.flag.sfoglia Then
                tlt.SetToolTip(Me.chk1, "Per modificare il campo premere l'icona alla sua destra")
                tlt.SetToolTip(Me.chk2, "Per modificare il campo premere l'icona alla sua destra")
            Else
                tlt.SetToolTip(Me.chk1, "Campo non modificabile dall'utente")
                tlt.SetToolTip(Me.chk2, "Campo non modificabile dall'utente")
            End If

        Else

            tlt.RemoveAll()
        End If

    End Sub

    Private Sub ndYesNo_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' The rightmost 20 pixels are where Paint draws the icon, so the hand cursor appears there
        ' only when an icon exists.
        If e.X > Me.Width - 20 Then
            If Not IsNothing(ndStato.icona) Then Me.Cursor = Cursors.Hand

        Else
            Me.Cursor = Cursors.Default
        End If

        ' Same precedence as the tooltips on mouse enter, sent through fnVisualizzaMessaggio; the
        ' empty string in the last branch clears the message.
        If GetErr.tipo <> enTipoErrore.nessuno Then
            fnVisualizzaMessaggio(GetErr.descrizione)

        ElseIf ndStato.lstBlocchi.Count <> 0 Then
            Dim messaggio As String

            messaggio = "Campo non modificabile: " & ndStato.lstBlocchi(0).descrizione
            fnVisualizzaMessaggio(messaggio)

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

    Private Sub ndYesNo_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        ' The label text is drawn at the left, the dot string near lblWidth with its own format,
        ' and the icon at Width - 20, the zone MouseMove reacts to.
        e.Graphics.DrawString(ndStato.lblText, ndPar.lblFont, ndPar.lblBrush, 0, 2)

        e.Graphics.DrawString(ndStato.lblPuntini, ndPar.lblFont, ndPar.lblBrush, ndStato.lblWidth - 4, 5, _
   ndPar.lblPuntiniFormat)

        If Not IsNothing(ndStato.icona) Then e.Graphics.DrawIcon(ndStato.icona, Me.Width - 20, 0)

    End Sub

    Private Sub chk1_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk1.CheckStateChanged
        If chk1.Checked Then
            ' Detaching chk2's handler while clearing it keeps valueChanged from running twice, so
            ' each click reports one change; unchecking chk1 itself still reaches valueChanged
            ' with both boxes clear.
            RemoveHandler chk2.CheckStateChanged, AddressOf chk2_CheckStateChanged
            chk2.Checked = False
            AddHandler chk2.CheckStateChanged, AddressOf chk2_CheckStateChanged
        End If

        valueChanged()
    End Sub

    Private Sub chk2_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk2.CheckStateChanged
        If chk2.Checked Then
            ' Mirror of chk1's handler, so checking either box clears the other with a single
            ' valueChanged.
            RemoveHandler chk1.CheckStateChanged, AddressOf chk1_CheckStateChanged
            chk1.Checked = False
            AddHandler chk1.CheckStateChanged, AddressOf chk1_CheckStateChanged
        End If
        valueChanged()
    End Sub

#End Region '************************************* EVENTI

  
#Region "proprieta"

    ''' <summary>
    ''' With ndCheckValore at its default, the first box (default label No) yields 0 and the second
    ''' (default label Sì) yields 1.
    ''' </summary>
    <System.ComponentModel.DefaultValue("No")> _
  Public Property ndLblChk1() As String
        Get
            Return chk1.Text
        End Get
        Set(ByVal Value As String)
            chk1.Text = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("Sì")> _
    Public Property ndLblChk2() As String
        Get
            Return chk2.Text
        End Get
        Set(ByVal Value As String)
            chk2.Text = Value
        End Set
    End Property

  
    ''' <summary>
    ''' Chooses which box means 0: checkValoreZeroUno maps chk1 to 0 and chk2 to 1,
    ''' checkValoreUnoZero swaps them.
    ''' </summary>
    Public Enum enCheckValore
        checkValoreZeroUno
        checkValoreUnoZero
    End Enum

    Private _checkValore As enCheckValore = enCheckValore.checkValoreZeroUno
    ''' <summary>
    ''' DefaultValue(0) is checkValoreZeroUno, the first member, matching the field's initial value.
    ''' </summary>
    <System.ComponentModel.DefaultValue(0)> _
    Public Property ndCheckValore() As enCheckValore
        Get
            Return _checkValore
        End Get
        Set(ByVal Value As enCheckValore)
            _checkValore = Value
        End Set
    End Property


#End Region '*************************************** PROPRIETA'

#Region "private"

    Public Overrides Sub fnAggiornaAspetto(ByVal motivo As enAggiornaAspetto)

        ' The old label font is disposed after replacement, except when it is the same object as
        ' ndStato.lblFont, from which the new fonts are derived.
        Dim vecchioFont As Font = ndPar.lblFont

        If ndStato.flag.obbligatorio Then
            ndPar.lblFont = New Font(ndStato.lblFont, FontStyle.Bold)
        Else
            ndPar.lblFont = New Font(ndStato.lblFont, FontStyle.Regular)
        End If
        If vecchioFont IsNot Nothing AndAlso vecchioFont IsNot ndStato.lblFont Then vecchioFont.Dispose()

        ndStato.lblPuntini = Me.puntiniLabel

        ' Icon and edit state follow a precedence: design mode, then any block, then browse-only
        ' (no typing but sfoglia), then sfoglia with typing, else no icon and read-only exactly
        ' when typing is not allowed.
        If ndDesignMode Then
            ndStato.icona = modulo.getIco("bloccatoCompleto")

        ElseIf ndStato.lstBlocchi.Count > 0 Then
            chk1.ReadOnly = True
            chk2.ReadOnly = True
            chk1.Cursor = Cursors.No
            chk2.Cursor = Cursors.No
            ndStato.icona = modulo.getIco("bloccatoCompleto")

        ElseIf Not ndStato.flag.digitazioneConsentita And ndStato.flag.sfoglia Then
            chk1.ReadOnly = True
            chk2.ReadOnly = True
            chk1.Cursor = Cursors.No
            chk2.Cursor = Cursors.No
            ndStato.icona = modulo.getIco("cercaobbligatorio")

        ElseIf ndStato.flag.sfoglia Then
            chk1.ReadOnly = False
            chk2.ReadOnly = False
            chk1.Cursor = Cursors.Default
            chk2.Cursor = Cursors.Default
            ndStato.icona = modulo.getIco("sfoglia")

        Else
            chk1.ReadOnly = Not ndStato.flag.digitazioneConsentita
            chk2.ReadOnly = Not ndStato.flag.digitazioneConsentita
            chk1.Cursor = Cursors.Default
            chk2.Cursor = Cursors.Default

            ndStato.icona = Nothing

        End If

        tlp.ColumnStyles(0).Width = ndLblWidth

        chk1.Font = ndLblFont
        chk2.Font = ndLblFont

        ' An error colours both boxes orange-red, taking priority over the light-blue changed
        ' marker.
        If GetErr.tipo <> enTipoErrore.nessuno Then
            chk1.BackColor = System.Drawing.Color.OrangeRed
            chk2.BackColor = System.Drawing.Color.OrangeRed
        ElseIf ndStato.flag.cambiato Then
            chk1.BackColor = System.Drawing.Color.LightBlue
            chk2.BackColor = System.Drawing.Color.LightBlue
        Else

            chk1.BackColor = System.Drawing.Color.Transparent
            chk2.BackColor = System.Drawing.Color.Transparent
        End If


        ' Runs after the branches above and overrides their cursors, so a block or disallowed
        ' typing shows the No cursor even where a branch set Default.
        If ndStato.lstBlocchi.Count > 0 Or Not ndStato.flag.digitazioneConsentita Then
            chk1.Cursor = Cursors.No
            chk2.Cursor = Cursors.No
        Else
            chk1.Cursor = Cursors.Default
            chk2.Cursor = Cursors.Default
        End If

        If Me.Enabled Then
            ndPar.lblBrush = System.Drawing.Brushes.Black
        Else
            ndPar.lblBrush = System.Drawing.Brushes.Gray
        End If

        ' Repaint is requested only when aggAutomatico is set, since label font, dots and icon
        ' appear only through Paint.
        If ndStato.flag.aggAutomatico Then
            Me.Invalidate()
        End If
    End Sub

    Protected Overrides Property valueInternal() As Object
        Get
            Dim enCheckConfig As enCheckValore

            ' chk1 is tested first and neither checked gives DBNull; for example under
            ' checkValoreUnoZero a checked chk2 returns 0.
            Select Case Me.ndCheckValore
                Case enCheckValore.checkValoreZeroUno
                    If chk1.Checked Then
                        Return 0
                    ElseIf chk2.Checked Then
                        Return 1
                    Else
                        Return DBNull.Value
                    End If

                Case enCheckValore.checkValoreUnoZero
                    If chk1.Checked Then
                        Return 1
                    ElseIf chk2.Checked Then
                        Return 0
                    Else
                        Return DBNull.Value
                    End If

                Case Else
                    Throw New Exception("Caso non supportato")
            End Select

        End Get
        Set(ByVal value As Object)
            Dim enCheckConfig As enCheckValore

            ' DBNull clears both boxes; other values go through CBool, so 0 or Nothing is false
            ' and any nonzero number true, e.g. 5 under checkValoreZeroUno checks chk2. Checking a
            ' box fires its handler, which clears the other box and calls valueChanged.
            If IsDBNull(value) Then
                chk1.Checked = False
                chk2.Checked = False

            ElseIf Not CBool(value) Then

                Select Case Me.ndCheckValore
                    Case enCheckValore.checkValoreZeroUno
                        chk1.Checked = True

                    Case enCheckValore.checkValoreUnoZero
                        chk2.Checked = True

                    Case Else
                        Throw New Exception("Caso non supportato")
                End Select

            ElseIf CBool(value) Then

                Select Case Me.ndCheckValore
                    Case enCheckValore.checkValoreZeroUno
                        chk2.Checked = True

                    Case enCheckValore.checkValoreUnoZero
                        chk1.Checked = True

                    Case Else
                        Throw New Exception("Caso non supportato")
                End Select

            End If

        End Set
    End Property

    Protected Overrides Sub setNegaLettura(ByVal Value As Boolean)
        If Value Then Return
    End Sub

    Private Sub chk_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chk1.KeyDown, chk2.KeyDown
        ' Escape restores ndStato.origineDati.valoreIniziale through setDataValue, only when
        ' nothing blocks the field and it is typeable or in sfoglia mode.
        If ndStato.lstBlocchi.Count = 0 AndAlso (ndDigitazioneConsentita _
            OrElse ndStato.flag.sfoglia) Then
            If e.KeyCode = Keys.Escape Then
                setDataValue(ndStato.origineDati.valoreIniziale)
            End If
        End If
    End Sub

#End Region ' ******************************PRIVATE

    Public Sub New()

        'This call is required by the designer.
        InitializeComponent()

    End Sub

End Class
