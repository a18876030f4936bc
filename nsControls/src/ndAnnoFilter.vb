''' <summary>
''' Year filter: the date column ndNomeCampo falls in the chosen year, from 1 January to
''' 31 December included. It starts on the current year.
''' </summary>
<System.ComponentModel.DefaultEvent("evFilterCustom")> _
Public Class ndAnnoFilter
    Inherits UserControl
    Implements iCtlFilter
    Public Event evFilterChanged As iCtlFilter.evFilterChangedEventHandler Implements iCtlFilter.evFilterChanged
    Public Event evFilterCustom As iCtlFilter.evFilterCustomEventHandler Implements iCtlFilter.evFilterCustom

    Private WithEvents nudAnno As New NumericUpDown

    Public Sub New()
        ' The range 1800 to 9998 keeps ndValue + 1 a valid Date year in ndFilter, since Date stops
        ' at 9999.
        nudAnno.Minimum = 1800
        nudAnno.Maximum = 9998
        nudAnno.Value = Now.Year
        nudAnno.TextAlign = HorizontalAlignment.Center
        nudAnno.Dock = DockStyle.Fill
        Me.Controls.Add(nudAnno)
        ' The height follows the NumericUpDown, so the control is one line tall.
        Me.Size = New Size(100, nudAnno.Height)
    End Sub

    Private _NomeCampo As String
    Public Property ndNomeCampo() As String Implements iCtlFilter.ndNomeCampo
        Get
            ' At run time an empty field name falls back to the control's Name. In design mode an
            ' empty name stays empty.
            If Not ns._Modulo.ndDesignMode AndAlso _NomeCampo = "" Then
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

    ''' <summary>
    ''' The chosen year.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)> _
    Public Property ndValue() As Integer
        Get
            Return CInt(nudAnno.Value)
        End Get
        Set(ByVal value As Integer)
            ' NumericUpDown throws on values outside 1800 to 9998, and a change raises
            ' evFilterChanged through ValueChanged.
            nudAnno.Value = value
        End Set
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property ndFilter() As ns.iFilter Implements iCtlFilter.ndFilter
        Get
            ' In custom mode the handler's filtro is returned unchanged, which is Nothing if no
            ' handler sets it.
            If _Custom Then
                Dim e As New clsFilterCustomEventArgs
                RaiseEvent evFilterCustom(Me, e)
                Return e.filtro
            End If
            ' The upper bound is exclusive on 1 January of the next year, so times later on 31
            ' December still match. For example, 2024 gives >= 2024-01-01 and < 2025-01-01.
            Return New ns.clsFilterAnd(New ns.clsFilter(ns.ndEnum.enFilterType.dataMaggioreUguale, ndNomeCampo, New Date(ndValue, 1, 1)), _
                                       New ns.clsFilter(ns.ndEnum.enFilterType.dataMinore, ndNomeCampo, New Date(ndValue + 1, 1, 1)))
        End Get
    End Property

    Private Sub nudAnno_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudAnno.ValueChanged
        ' Listeners are told of every change and must read ndFilter again to get the new
        ' condition.
        RaiseEvent evFilterChanged(Me, New System.EventArgs)
    End Sub
End Class
