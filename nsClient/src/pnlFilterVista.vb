''' <summary>
''' The filter panel of the list screens: the filter controls (iCtlFilter) it holds are joined in
''' AND and given to the grid's data source; evFilterChanged follows each change.
''' </summary>
Public Class pnlFilterVista
    Inherits Panel

    Private _dgv As nsControls.clsGriglia
    Private _lstFiltri As New List(Of nsControls.iCtlFilter)

    Public Event evFilterChanged(ByVal sender As Object, ByVal e As EventArgs)

    Public Sub fnInitialize(ByVal dgv As nsControls.clsGriglia)
        _dgv = dgv
        fnCercaFiltri(Me.Controls)
        fnApplicaFiltro()
    End Sub

    Private Sub fnCercaFiltri(ByVal controls As Control.ControlCollection)
        For Each c As Control In controls
            If TypeOf c Is nsControls.iCtlFilter Then
                Dim f As nsControls.iCtlFilter = CType(c, nsControls.iCtlFilter)
                _lstFiltri.Add(f)
                AddHandler f.evFilterChanged, AddressOf filtro_evFilterChanged
            End If
            fnCercaFiltri(c.Controls)
        Next
    End Sub

    ''' <summary>The AND of the filters of the panel's controls (those without a condition are left out).</summary>
    Public Function getFilter() As ns.iFilter
        Return New ns.clsFilterAnd(_lstFiltri.Select(Function(f) f.ndFilter).ToArray)
    End Function

    Private Sub fnApplicaFiltro()
        _dgv.ndDataSource.setFilter(Me, getFilter())
    End Sub

    Private Sub filtro_evFilterChanged(ByVal sender As nsControls.iCtlFilter, ByVal e As EventArgs)
        fnApplicaFiltro()
        RaiseEvent evFilterChanged(Me, EventArgs.Empty)
    End Sub
End Class
