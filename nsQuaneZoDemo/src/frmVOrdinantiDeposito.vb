Imports nsClient, nsControls, ns
''' <summary>
''' Lists storage orderers ordered by name, with frmMOrdinantiDeposito as the edit form, and clears
''' their cached list whenever a row changes.
''' </summary>
Public Class frmVOrdinantiDeposito

    Public WithEvents dgv As clsGriglia

    Protected Overrides Sub fnInitialize()

        dgv = ui.BuildUp(Of ndGriglia)(dgvControl).p

        frmModType = GetType(frmMOrdinantiDeposito)
        dgv.ndDataSource = New clsDataSourceSQL(db, "select * from ordinantiDeposito", 1000)

        ndNomeTabella = "ordinantiDeposito"

        fnInitializeControls(dgv, pnl, mnu)

        dgv.fnInitialize(True)
        dgv.setOrderBy(False, "ordinante")
        dgv.fnRefresh()

    End Sub

    Protected Overrides Sub fnDataSync(ByVal id As Long)
        ' The cached list of the edit forms' combos is read again after a change.
        l.ordinantiDeposito.fnClear()
        MyBase.fnDataSync(id)
    End Sub
End Class
