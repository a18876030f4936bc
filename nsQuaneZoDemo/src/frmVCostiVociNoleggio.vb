Imports nsClient, nsControls, ns
''' <summary>
''' Lists rental cost items ordered by name, with frmMCostiVociNoleggio as the edit form; each
''' change clears the cached item list.
''' </summary>
Public Class frmVCostiVociNoleggio

    Public WithEvents dgv As clsGriglia

    Protected Overrides Sub fnInitialize()
        dgv = ui.BuildUp(Of ndGriglia)(dgvControl).p
        frmModType = GetType(frmMCostiVociNoleggio)
        dgv.ndDataSource = New clsDataSourceSQL(db, "select * from costiVociNoleggio", 1000)
        ndNomeTabella = "costiVociNoleggio"

        fnInitializeControls(dgv, pnl, mnu)
        dgv.fnInitialize(True)
        dgv.setOrderBy(False, "nome")
        dgv.fnRefresh()
    End Sub

    Protected Overrides Sub fnDataSync(ByVal id As Long)
        ' Emptied before the base sync so later readers get the changed items.
        l.costiVociNoleggio.fnClear()
        MyBase.fnDataSync(id)
    End Sub
End Class
