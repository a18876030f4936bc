Imports nsClient, nsControls, ns
''' <summary>
''' Lists cost details of rental items, each with its item's name, ordered by name;
''' frmMCostiDettaglioVociNoleggio edits a row, and each change clears the cached detail list.
''' </summary>
Public Class frmVCostiDettaglioVociNoleggio

    Public WithEvents dgv As clsGriglia

    Protected Overrides Sub fnInitialize()
        dgv = ui.BuildUp(Of ndGriglia)(dgvControl).p
        frmModType = GetType(frmMCostiDettaglioVociNoleggio)
        ' As for soccorso: details without a matching item are kept, with voceNoleggio null.
        dgv.ndDataSource = New clsDataSourceSQL(db, "select DN.*,N.nome as voceNoleggio from costiDettaglioVociNoleggio DN left join costiVociNoleggio N on DN.id_costiVociNoleggio=N.id", 1000)
        ndNomeTabella = "costiDettaglioVociNoleggio"

        fnInitializeControls(dgv, pnl, mnu)
        dgv.fnInitialize(True)
        dgv.setOrderBy(False, "nome")
        dgv.fnRefresh()
    End Sub

    Protected Overrides Sub fnDataSync(ByVal id As Long)
        ' Cleared before the base sync, so the next reader loads the changed rows.
        l.costiDettaglioVociNoleggio.fnClear()
        MyBase.fnDataSync(id)
    End Sub
End Class
