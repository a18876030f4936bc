''' <summary>
''' Exposes a ComboBox as an iCtlFilter whose filter always comes from evFilterCustom handlers.
''' ndCustom is fixed at True and ignores writes, and ndNomeCampo is always empty. Selection and
''' text changes both raise evFilterChanged, after which a consumer reads ndFilter to collect the
''' filter the handlers supply.
''' </summary>
<System.ComponentModel.DefaultEvent("evFilterCustom")> _
Public Class ndComboBoxFilter
    Inherits ComboBox
    Implements iCtlFilter
    Public Event evFilterChanged As iCtlFilter.evFilterChangedEventHandler Implements iCtlFilter.evFilterChanged
    Public Event evFilterCustom As iCtlFilter.evFilterCustomEventHandler Implements iCtlFilter.evFilterCustom

    Private Sub ndFiltroComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SelectedIndexChanged
        RaiseEvent evFilterChanged(Me, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' A selection that also changes Text raises evFilterChanged once from each handler, so
    ''' listeners may see two notifications for one change.
    ''' </summary>
    Private Sub ndFiltroComboBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.TextChanged
        RaiseEvent evFilterChanged(Me, New System.EventArgs)
    End Sub

    Public Property ndCustom() As Boolean Implements iCtlFilter.ndCustom
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ndFilter() As ns.iFilter Implements iCtlFilter.ndFilter
        Get
            ' ndCustom always returns True, so the Else branch below is not reached. Handlers fill
            ' filtro on the fresh args, and that value is returned unchanged.
            If ndCustom Then
                Dim e As New clsFilterCustomEventArgs
                RaiseEvent evFilterCustom(Me, e)
                Return e.filtro

            Else
                Throw New Exception("Filtro personalizzato = false in ndFiltroComboBox non implementato")
            End If
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property ndDesignMode() As Boolean
        Get
            Return ns._Modulo.ndDesignMode
        End Get
    End Property

    Public Property ndNomeCampo() As String Implements iCtlFilter.ndNomeCampo
        Get
            Return ""
        End Get
        Set(ByVal value As String)
        End Set
    End Property
End Class
