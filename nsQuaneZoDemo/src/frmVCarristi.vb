Imports nsClient, nsControls, ns
Public Class frmVCarristi

    Public WithEvents dgv As clsGriglia

    Protected Overrides Sub fnInitialize()

        dgv = ui.BuildUp(Of ndGriglia)(dgvControl).p

        frmModType = GetType(frmMCarristi)
        dgv.ndDataSource = New clsDataSourceSQL(db, "select * from carristi", 1000)

        ndNomeTabella = "carristi"

        fnInitializeControls(dgv, pnl, mnu)

        dgv.fnInitialize(True)
        dgv.setOrderBy(False, "nome")
        dgv.fnRefresh()

    End Sub

    Protected Overrides Sub fnDataSync(ByVal id As Long)
        ' The cached list of the edit forms' combos is read again after a change.
        l.carristi.fnClear()
        MyBase.fnDataSync(id)
    End Sub
End Class
