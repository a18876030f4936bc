Imports nsClient, nsControls, ns
Public Class frmVCaricoMagazzino

    Public WithEvents dgv As clsGriglia

    Protected Overrides Sub fnInitialize()

        dgv = ui.BuildUp(Of ndGriglia)(dgvControl).p

        frmModType = GetType(frmMCaricoMagazzino)
        ' The article description is read by code; a code with no article leaves it null.
        dgv.ndDataSource = New clsDataSourceSQL(db, "select CM.*,A.articolo from caricoMagazzino CM left join articoli A on A.codice=CM.codice", 1000)

        ndNomeTabella = "caricoMagazzino"

        fnInitializeControls(dgv, pnl, mnu)

        dgv.fnInitialize(True)
        ' Newest loads first.
        dgv.setOrderBy(False, "data desc")
        dgv.fnRefresh()

    End Sub

    Protected Overrides Sub fnMnuEliminaClick()
        MyBase.fnMnuEliminaClick()
    End Sub
End Class
