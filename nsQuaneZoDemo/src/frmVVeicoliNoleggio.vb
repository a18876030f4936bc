Imports nsClient, nsControls, ns
''' <summary>
''' Grid of veicoliNoleggio rows, sorted by targa, that opens frmMVeicoliNoleggio to edit a row.
''' </summary>
Public Class frmVVeicoliNoleggio

    Public WithEvents dgv As clsGriglia

    Protected Overrides Sub fnInitialize()
        dgv = ui.BuildUp(Of ndGriglia)(dgvControl).p
        frmModType = GetType(frmMVeicoliNoleggio)
        dgv.ndDataSource = New clsDataSourceSQL(db, "select * from veicoliNoleggio", 1000)
        ndNomeTabella = "veicoliNoleggio"

        fnInitializeControls(dgv, pnl, mnu)
        dgv.fnInitialize(True)
        dgv.setOrderBy(False, "targa")
        dgv.fnRefresh()
    End Sub

    Protected Overrides Sub fnDataSync(ByVal id As Long)
        ' The same entry that frmVTrasferimenti clears when a transfer changes is cleared here,
        ' before the base sync.
        l.veicoliNoleggio.fnClear()
        MyBase.fnDataSync(id)
    End Sub
End Class
