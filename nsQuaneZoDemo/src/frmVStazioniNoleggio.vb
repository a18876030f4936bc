Imports nsClient, nsControls, ns
''' <summary>
''' Grid of stazioniNoleggio rows, sorted by luogo, that opens frmMStazioniNoleggio to edit a row.
''' </summary>
Public Class frmVStazioniNoleggio

    Public WithEvents dgv As clsGriglia

    Protected Overrides Sub fnInitialize()
        dgv = ui.BuildUp(Of ndGriglia)(dgvControl).p
        frmModType = GetType(frmMStazioniNoleggio)
        dgv.ndDataSource = New clsDataSourceSQL(db, "select * from stazioniNoleggio", 1000)
        ndNomeTabella = "stazioniNoleggio"

        fnInitializeControls(dgv, pnl, mnu)
        dgv.fnInitialize(True)
        dgv.setOrderBy(False, "luogo")
        dgv.fnRefresh()
    End Sub

    Protected Overrides Sub fnDataSync(ByVal id As Long)
        ' Cleared on each sync of a station, before MyBase.fnDataSync handles the id, so the base
        ' step runs only after it.
        l.stazioniNoleggio.fnClear()
        MyBase.fnDataSync(id)
    End Sub
End Class
