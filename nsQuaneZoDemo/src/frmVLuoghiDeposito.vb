Imports nsClient, nsControls, ns
Public Class frmVLuoghiDeposito

    Public WithEvents dgv As clsGriglia

    Protected Overrides Sub fnInitialize()

        dgv = ui.BuildUp(Of ndGriglia)(dgvControl).p

        frmModType = GetType(frmMLuoghiDeposito)
        dgv.ndDataSource = New clsDataSourceSQL(db, "select * from luoghiDeposito", 1000)

        ndNomeTabella = "luoghiDeposito"

        fnInitializeControls(dgv, pnl, mnu)

        dgv.fnInitialize(True)
        dgv.setOrderBy(False, "luogo")
        dgv.fnRefresh()

    End Sub

    Protected Overrides Sub fnDataSync(ByVal id As Long)
        ' The cached list of the edit forms' combos is read again after a change.
        l.luoghiDeposito.fnClear()
        MyBase.fnDataSync(id)
    End Sub
End Class
