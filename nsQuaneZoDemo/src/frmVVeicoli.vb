Imports nsClient, nsControls, ns
''' <summary>
''' Grid of veicoli with each owner's name, sorted by targa, that opens frmMVeicoli to edit a row.
''' </summary>
Public Class frmVVeicoli

    Public WithEvents dgv As clsGriglia

    Protected Overrides Sub fnInitialize()

        dgv = ui.BuildUp(Of ndGriglia)(dgvControl).p

        frmModType = GetType(frmMVeicoli)
        ' The owner's name comes from clienti; vehicles with no owner are kept by the left join.
        dgv.ndDataSource = New clsDataSourceSQL(db, "select V.*,C.nome as proprietario from veicoli V left join clienti C on C.id=V.id_Clienti__Proprietario", 1000)

        ndNomeTabella = "veicoli"

        fnInitializeControls(dgv, pnl, mnu)

        dgv.fnInitialize(True)
        dgv.setOrderBy(False, "targa")
        dgv.fnRefresh()

    End Sub

    Protected Overrides Sub fnMnuEliminaClick()
        MyBase.fnMnuEliminaClick()
    End Sub

    Protected Overrides Sub fnDataSync(ByVal id As Long)
        ' Both veicoli and veicoli_targa are cleared on each sync, and both before the base
        ' handling of the id.
        l.veicoli.fnClear()
        l.veicoli_targa.fnClear()
        MyBase.fnDataSync(id)
    End Sub
End Class
