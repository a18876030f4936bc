Imports nsClient, nsControls, ns
Public Class frmVUsers

    Public WithEvents dgv As clsGriglia

    Protected Overrides Sub fnInitialize()

        dgv = ui.BuildUp(Of ndGriglia)(dgvControl).p

        ' The local frmMUsers, which adds the rental flags to nsClient's user form.
        frmModType = GetType(frmMUsers)
        ' The password column stays out of the grid.
        dgv.ndDataSource = New clsDataSourceSQL(db, "select id,userName,nomeCompleto,email,flgAmministratore,flgNoleggio,flgNoNoleggio from _users", 1000)

        ndNomeTabella = "_users"

        fnInitializeControls(dgv, pnl, mnu)

        dgv.fnInitialize(True)
        dgv.setOrderBy(False, "nomeCompleto")
        dgv.fnRefresh()

    End Sub

    Protected Overrides Sub fnMnuEliminaClick()
        MyBase.fnMnuEliminaClick()
    End Sub

    Protected Overrides Sub fnDataSync(ByVal id As Long)
        l.utenti.fnClear()
        MyBase.fnDataSync(id)
    End Sub
End Class
