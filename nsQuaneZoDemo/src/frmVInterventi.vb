' Lists interventi rows in a grid fed by SQL, with frmMInterventi as edit form; the grid is built,
' handed to the base form with panel and menu, then initialized, sorted and refreshed.
Imports nsClient.modAvvio
Imports nsClient
Imports ns
Imports nsControls
Imports ns.modStringhe

Public Class frmVInterventi

    Public Shadows WithEvents dgv As nsControls.clsGriglia

    Protected Overrides Sub fnInitialize()

        dgv = ui.BuildUp(Of nsControls.ndGriglia)(Me.dgvControl).p

        frmModType = GetType(frmMInterventi)
        dgv.ndDataSource = New clsDataSourceSQL(db, "select * from interventi", 1000)
        ndNomeTabella = "interventi"
        MyBase.fnInitializeControls(dgv, Me.pnl, Me.mnu)
        dgv.fnInitialize(True)
        dgv.setOrderBy(False, "numero desc")
        dgv.fnRefresh()

    End Sub
    Protected Overrides Sub fnMnuEliminaClick()
        MyBase.fnMnuEliminaClick()
    End Sub
    Protected Overrides Sub fnMnuDuplicaClick()
        ' An id of 0 or less means no selection, so the user is asked to select a row instead.
        If dgv.getSelectedId > 0 Then
            app.frm.fnApriFormMod_Duplica(ndNomeTabella, dgv.getSelectedId, GetType(frmMInterventi), lstPar, dgv.ndDataSource, Me, False, Nothing)
        Else
            MsgBox("Selezionare una riga.")
        End If
    End Sub
End Class
