''' <summary>
''' Turns a TextBox into a text filter for iCtlFilter. Each text change raises evFilterChanged.
''' ndFilter then builds a condition on the ndNomeCampo field from the typed text, according to
''' ndTipoFiltro. When ndCustom is set, it instead returns what evFilterCustom handlers supply. As
''' with the other filter controls, an unset field name falls back to the control's Name at run
''' time.
''' </summary>
<System.ComponentModel.DefaultEvent("evFilterCustom")> _
Public Class ndTextBoxFilter
    Inherits TextBox
    Implements iCtlFilter
    Public Event evFilterChanged As iCtlFilter.evFilterChangedEventHandler Implements iCtlFilter.evFilterChanged
    Public Event evFilterCustom As iCtlFilter.evFilterCustomEventHandler Implements iCtlFilter.evFilterCustom

    Private _NomeCampo As String
    Public Property ndNomeCampo() As String Implements iCtlFilter.ndNomeCampo
        Get
            If Not ndDesignMode AndAlso _NomeCampo = "" Then
                Return Me.Name

            Else
                Return _NomeCampo
            End If
        End Get
        Set(ByVal Value As String)
            _NomeCampo = Value
        End Set
    End Property

    Private _Custom As Boolean
    Public Property ndCustom() As Boolean Implements iCtlFilter.ndCustom
        Get
            Return _Custom
        End Get
        Set(ByVal Value As Boolean)
            _Custom = Value
        End Set
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property ndFilter() As ns.iFilter Implements iCtlFilter.ndFilter
        Get
            ' In custom mode the text and ndTipoFiltro are ignored, and the handlers' filtro is
            ' returned as they left it in the args.
            If _Custom Then
                Dim e As New clsFilterCustomEventArgs
                RaiseEvent evFilterCustom(Me, e)
                Return e.filtro

            Else
                ' Only an exactly empty Text means no filter. The text is not trimmed here, unlike
                ' in the date filter, so a lone space with contiene still yields a testoFrase
                ' filter on " ".
                If Me.Text = "" Then
                    Return Nothing
                Else
                    ' Any other value gives no filter rather than an error.
                    Select Case _TipoFiltro
                        ' contiene passes the raw text, untrimmed and unescaped, as a testoFrase
                        ' condition.
                        Case enTipoFiltro.contiene
                            Return New ns.clsFilter(ns.ndEnum.enFilterType.testoFrase, ndNomeCampo, Text)
                        Case enTipoFiltro.testoLike
                            ' The text is the LIKE pattern, its wildcards included.
                            Return New ns.clsFilter(ns.ndEnum.enFilterType.Like_, ndNomeCampo, Text)
                        Case Else
                            Return Nothing
                    End Select
                End If
            End If
        End Get
    End Property

    Enum enTipoFiltro
        ''' <summary>
        ''' Numbering starts at 1, so a zero value names no member; if assigned, it falls to the
        ''' no-filter Case Else.
        ''' </summary>
        contiene = 1
        ' The other kinds the forms of nsQuaneZoDemo set; those on ndCustom filters only name the kind.
        testo
        testoLike
        uguale
        Data
    End Enum

    ''' <summary>
    ''' The explicit default of contiene gives a working filter kind. Left at zero, the property
    ''' would make ndFilter return no filter.
    ''' </summary>
    Private _TipoFiltro As enTipoFiltro = enTipoFiltro.contiene
    Public Property ndTipoFiltro() As enTipoFiltro
        Get
            Return _TipoFiltro
        End Get
        Set(ByVal Value As enTipoFiltro)
            _TipoFiltro = Value
        End Set
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property ndDesignMode() As Boolean
        Get
            Return ns._Modulo.ndDesignMode
        End Get
    End Property


    ''' <summary>
    ''' Fires on every keystroke, so a listener that re-reads ndFilter rebuilds the condition each
    ''' time.
    ''' </summary>
    Private Sub ndFiltroTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.TextChanged
        RaiseEvent evFilterChanged(Me, New System.EventArgs)
    End Sub


End Class
