''' <summary>
''' Turns a TextBox into a date filter for iCtlFilter. Typing raises evFilterChanged through the
''' overridable onFilterChanged. Reading ndFilter validates the text, colours the box, and returns a
''' date comparison on the ndNomeCampo field chosen by ndTipoFiltro. Validation runs before the
''' custom branch, so evFilterCustom handlers are only raised for blank or accepted dates. Because
''' ndFilter sets BackColor, reading it changes the control's appearance.
''' </summary>
<System.ComponentModel.DefaultEvent("evFilterCustom")> _
Public Class ndDataFilter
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
            ' Blank text passes, and so does a date parsed under the current culture whose year is
            ' 1800 or later. A date in 1750 or the text "abc" turns the box red and yields no
            ' filter, even in custom mode.
            If Me.Text.Trim = "" OrElse (IsDate(Me.Text) AndAlso CDate(Me.Text).Year >= 1800) Then
                ' CONTROLLO PER IMPEDIRE DATE TROPPO IMPORTANTI
            Else
                Me.BackColor = Color.Red
                Return Nothing
            End If
            ' Restores the normal background on an accepted read, clearing any red left by an
            ' earlier invalid value.
            Me.BackColor = System.Drawing.SystemColors.Window
            If _Custom Then
                Dim e As New clsFilterCustomEventArgs
                RaiseEvent evFilterCustom(Me, e)
                Return e.filtro
            Else
                ' Text that is empty after trimming means no condition. Any other text has already
                ' passed IsDate, so the CDate below can convert it.
                If Me.Text.Trim = "" Then
                    Return Nothing
                Else
                    Dim Val As Date = CDate(Me.Text)
                    ' Maps the comparison kind to a filter type on the field with the parsed date;
                    ' for example, maggioreDi gives a dataMaggiore filter. A value outside the
                    ' five enum members throws.
                    Select Case _TipoFiltro
                        Case enTipoFiltro.maggioreDi
                            Return New ns.clsFilter(ns.ndEnum.enFilterType.dataMaggiore, Me.ndNomeCampo, Val)
                        Case enTipoFiltro.maggioreUgualeDi
                            Return New ns.clsFilter(ns.ndEnum.enFilterType.dataMaggioreUguale, Me.ndNomeCampo, Val)
                        Case enTipoFiltro.minoreDi
                            Return New ns.clsFilter(ns.ndEnum.enFilterType.dataMinore, Me.ndNomeCampo, Val)
                        Case enTipoFiltro.minoreUgualeDi
                            Return New ns.clsFilter(ns.ndEnum.enFilterType.dataMinoreUguale, Me.ndNomeCampo, Val)
                        Case enTipoFiltro.uguale
                            Return New ns.clsFilter(ns.ndEnum.enFilterType.uguale, Me.ndNomeCampo, Val)

                        Case Else
                            Throw New Exception("Filtro non gestito")
                    End Select
                End If
            End If
        End Get
    End Property

    Enum enTipoFiltro
        uguale = 0
        maggioreDi
        maggioreUgualeDi
        minoreDi
        minoreUgualeDi
    End Enum

    ''' <summary>
    ''' Defaults to uguale, which is also the enum's zero value.
    ''' </summary>
    Private _TipoFiltro As enTipoFiltro = enTipoFiltro.uguale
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

    Private Sub ndFiltroTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.TextChanged
        onFilterChanged(New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Sits between TextChanged and evFilterChanged. An override that skips this base call stops
    ''' the event from being raised.
    ''' </summary>
    Public Overridable Sub onFilterChanged(ByVal e As System.EventArgs)
        RaiseEvent evFilterChanged(Me, e)
    End Sub


End Class
