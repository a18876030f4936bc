Imports nsClient, nsControls, ns
''' <summary>
''' Lists rescue cost items ordered by name, with frmMCostiVociSoccorso as the edit form, and clears
''' their cached list whenever a row changes.
''' </summary>
Public Class frmVCostiVociSoccorso

    Public WithEvents dgv As clsGriglia

    Protected Overrides Sub fnInitialize()

        dgv = ui.BuildUp(Of ndGriglia)(dgvControl).p

        frmModType = GetType(frmMCostiVociSoccorso)
        dgv.ndDataSource = New clsDataSourceSQL(db, "select * from costiVociSoccorso", 1000)

        ndNomeTabella = "costiVociSoccorso"

        fnInitializeControls(dgv, pnl, mnu)

        dgv.fnInitialize(True)
        dgv.setOrderBy(False, "nome")
        dgv.fnRefresh()

    End Sub

    Protected Overrides Sub fnDataSync(ByVal id As Long)
        ' The cached list of the edit forms' combos is read again after a change.
        l.costiVociSoccorso.fnClear()
        MyBase.fnDataSync(id)
    End Sub
End Class
