Imports nsClient, nsControls, ns
Public Class frmVArticoli

    Public WithEvents dgv As clsGriglia

    Protected Overrides Sub fnInitialize()

        dgv = ui.BuildUp(Of ndGriglia)(dgvControl).p

        frmModType = GetType(frmMArticoli)
        dgv.ndDataSource = New clsDataSourceSQL(db, "select * from articoli", 1000)

        ndNomeTabella = "articoli"

        fnInitializeControls(dgv, pnl, mnu)

        dgv.fnInitialize(True)
        ' Set before the first refresh, so the list comes ordered by code.
        dgv.setOrderBy(False, "codice")
        dgv.fnRefresh()

    End Sub

    Protected Overrides Sub fnMnuEliminaClick()
        MyBase.fnMnuEliminaClick()
    End Sub

    Protected Overrides Sub fnDataSync(ByVal id As Long)
        ' The cached code list is cleared before the base sync, so job sheet rows see the change.
        l.articoli.fnClear()
        MyBase.fnDataSync(id)
    End Sub
End Class
