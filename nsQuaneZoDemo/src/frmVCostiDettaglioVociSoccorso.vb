' Grid list of costiDettaglioVociSoccorso rows; fnInitialize builds the grid, binds it to a SQL
' source and sets frmMCostiDettaglioVociSoccorso as edit form, and fnDataSync clears the cached
' list before resyncing.
Imports ns.Col.Vista
Imports Microsoft.Practices.Unity
Imports ns

Public Class frmVCostiDettaglioVociSoccorso

    Public WithEvents dgv As nsControls.clsGriglia

    Protected Overrides Sub fnInitialize()
        dgv = _Modulo.ui.BuildUp(Of nsControls.ndGriglia)(dgvControl).p
        frmModType = GetType(frmMCostiDettaglioVociSoccorso)
        ' The left join keeps detail rows whose id_costiVociSoccorso matches no costiVociSoccorso
        ' row, with voceSoccorso then null.
        dgv.ndDataSource = New nsControls.clsDataSourceSQL(nsClient.modAvvio.db, "select DS.*,S.nome as voceSoccorso from costiDettaglioVociSoccorso DS left join costiVociSoccorso S on DS.id_costiVociSoccorso=S.id", 1000)
        ndNomeTabella = "costiDettaglioVociSoccorso"

        MyBase.fnInitializeControls(dgv, pnl, mnu)
        dgv.fnInitialize(True)
        dgv.setOrderBy(False, "nome")
        dgv.fnRefresh()
    End Sub
    Protected Overrides Sub fnMnuEliminaClick()
        MyBase.fnMnuEliminaClick()
    End Sub
    Protected Overrides Sub fnDataSync(ByVal id As Long)
        l.costiDettaglioVociSoccorso.fnClear()
        MyBase.fnDataSync(id)
    End Sub
End Class
