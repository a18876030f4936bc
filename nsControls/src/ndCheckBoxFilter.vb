' Turns a CheckBox into a filter source for iCtlFilter. Each check-state change raises
' evFilterChanged, and a consumer then reads ndFilter to get the current condition. ndFilter
' builds an equality filter on the ndNomeCampo field from the check state. When ndCustom is set,
' it instead asks evFilterCustom handlers to supply the filter. At run time, an unset field name
' falls back to the control's Name.
Imports ns.ndEnum

<System.ComponentModel.DefaultEvent("evFilterCustom")> _
Public Class ndCheckBoxFilter
    Inherits CheckBox
    Implements iCtlFilter
    Public Event evFilterChanged As iCtlFilter.evFilterChangedEventHandler Implements iCtlFilter.evFilterChanged
    Public Event evFilterCustom As iCtlFilter.evFilterCustomEventHandler Implements iCtlFilter.evFilterCustom


    ''' <summary>
    ''' Raised for every CheckState transition, including moves to and from Indeterminate, so
    ''' listeners re-read ndFilter after each one.
    ''' </summary>
    Private Sub ndFiltroCheckBox_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.CheckStateChanged
        RaiseEvent evFilterChanged(Me, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Setting Checked goes through CheckState, so that CheckStateChanged fires as it does on .NET
    ''' (Mono's CheckBox raises only CheckedChanged there).
    ''' </summary>
    Public Shadows Property Checked() As Boolean
        Get
            Return MyBase.Checked
        End Get
        Set(ByVal value As Boolean)
            CheckState = If(value, CheckState.Checked, CheckState.Unchecked)
        End Set
    End Property

    Private _Custom As Boolean
    Public Property ndCustom() As Boolean Implements iCtlFilter.ndCustom
        Get
            Return _Custom
        End Get
        Set(ByVal value As Boolean)
            _Custom = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ndFilter() As ns.iFilter Implements iCtlFilter.ndFilter
        Get
            ' In custom mode the check state is ignored. A fresh args object goes to the handlers,
            ' and whatever they leave in filtro is returned.
            If _Custom Then
                Dim e As New clsFilterCustomEventArgs
                RaiseEvent evFilterCustom(Me, e)
                Return e.filtro
            Else
                ' Indeterminate means no condition on the field. Checked gives field = True and
                ' Unchecked gives field = False, so a two-state box always yields a filter.
                If CheckState = CheckState.Indeterminate Then
                    Return Nothing
                ElseIf CheckState = CheckState.Checked Then
                    Return New ns.clsFilter(enFilterType.uguale, ndNomeCampo, True)
                Else
                    Return New ns.clsFilter(enFilterType.uguale, ndNomeCampo, False)
                End If
            End If
        End Get
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ndDesignMode() As Boolean
        Get
            Return ns._Modulo.ndDesignMode
        End Get
    End Property

    Private _NomeCampo As String
    Public Property ndNomeCampo() As String Implements iCtlFilter.ndNomeCampo
        Get
            ' Nothing compares equal to "" in VB, so an unset name also falls back to the
            ' control's Name at run time: a box named chkActive filters field chkActive. In design
            ' mode the stored value is returned as is.
            If Not ndDesignMode AndAlso _NomeCampo = "" Then
                Return Me.Name

            Else
                Return _NomeCampo
            End If
        End Get
        Set(ByVal value As String)
            _NomeCampo = value
        End Set
    End Property
End Class
