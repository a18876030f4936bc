Imports ns
Imports nsClient
Imports nsControls

''' <summary>
''' Lists corrispettivi, newest number first, with frmMCorrispettivi as the edit form. Two text
''' filters give an inclusive date range on data, each applied only when its text is a date after
''' the year 1800. The print-list button hands the grid's SQL command, filters included, to
''' frmStampaElencoCorrispettivi.
''' </summary>
Public Class frmVCorrispettivi
    Public WithEvents dgv As clsGriglia

    Protected Overrides Sub fnInitialize()
        dgv = ui.BuildUp(Of ndGriglia)(dgvControl).p
        frmModType = GetType(frmMCorrispettivi)

        dgv.ndDataSource = New clsDataSourceSQL(db, "select * from corrispettivi", 1000)

        ndNomeTabella = "corrispettivi"
        fnInitializeControls(dgv, pnl, mnu)

        dgv.fnInitialize(True)
        dgv.setOrderBy(False, "numero desc")
        dgv.fnRefresh()
    End Sub

    Protected Overrides Sub fnMnuEliminaClick()
        MyBase.fnMnuEliminaClick()
    End Sub

    Private Sub filterDa_evFilterCustom(ByVal sender As nsControls.iCtlFilter, ByVal e As nsControls.clsFilterCustomEventArgs) Handles filterDa.evFilterCustom
        ' As in frmVPrimaNota: text that is not a date sets no lower bound.
        If IsDate(filterDa.Text) AndAlso CDate(filterDa.Text).Year > 1800 Then
            ' The lower bound is inclusive: typing 01/03 keeps rows whose data is on or after that
            ' date.
            e.filtro = New clsFilter(ndEnum.enFilterType.maggioreUguale, "data", CDate(filterDa.Text))
        End If
    End Sub

    Private Sub filterA_evFilterCustom(ByVal sender As nsControls.iCtlFilter, ByVal e As nsControls.clsFilterCustomEventArgs) Handles filterA.evFilterCustom
        ' Same rule as the lower bound; a year of 1800 or earlier, or text that is not a date,
        ' sets no upper bound.
        If IsDate(filterA.Text) AndAlso CDate(filterA.Text).Year > 1800 Then
            e.filtro = New clsFilter(ndEnum.enFilterType.minoreUguale, "data", CDate(filterA.Text))
        End If
    End Sub

    Private Sub btnStampaElenco_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampaElenco.Click
        ' The printed list gets the grid's rows, filters included.
        Dim s As New frmStampaElencoCorrispettivi(CType(dgv.ndDataSource, clsDataSourceSQL).getSqlCommand(True, True))
        s.ShowDialog()
        ' A form shown with ShowDialog is not disposed when closed, so it is disposed here.
        s.Dispose()
    End Sub
End Class
