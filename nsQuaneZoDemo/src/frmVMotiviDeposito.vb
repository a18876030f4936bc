Imports nsClient, nsControls, ns
Public Class frmVMotiviDeposito

    Public WithEvents dgv As clsGriglia

    Protected Overrides Sub fnInitialize()

        dgv = ui.BuildUp(Of ndGriglia)(dgvControl).p

        frmModType = GetType(frmMMotiviDeposito)
        dgv.ndDataSource = New clsDataSourceSQL(db, "select * from motiviDeposito", 1000)

        ndNomeTabella = "motiviDeposito"

        fnInitializeControls(dgv, pnl, mnu)

        dgv.fnInitialize(True)
        dgv.setOrderBy(False, "motivo")
        dgv.fnRefresh()

    End Sub

    Protected Overrides Sub fnDataSync(ByVal id As Long)
        ' The cached list of the edit forms' combos is read again after a change.
        l.motiviDeposito.fnClear()
        MyBase.fnDataSync(id)
    End Sub
End Class
