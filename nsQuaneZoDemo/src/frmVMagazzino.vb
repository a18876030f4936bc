Imports nsClient, nsControls, ns
''' <summary>
''' The stock of each article as vMagazzino computes it. A list to read: the view has no edit form
''' and the designer hides the new, edit, duplicate and delete buttons.
''' </summary>
Public Class frmVMagazzino

    Public WithEvents dgv As clsGriglia

    Protected Overrides Sub fnInitialize()

        dgv = ui.BuildUp(Of ndGriglia)(dgvControl).p

        dgv.ndDataSource = New clsDataSourceSQL(db, "select * from vMagazzino", 1000)

        ndNomeTabella = "vMagazzino"

        fnInitializeControls(dgv, pnl, mnu)

        dgv.fnInitialize(True)
        dgv.setOrderBy(False, "codice")
        dgv.fnRefresh()

    End Sub

    Protected Overrides Sub fnApriFormMod_Modifica(ByVal id As Long, ByVal rowIndex As Integer)
        ' A double click opens nothing: the stock is computed, not edited.
    End Sub
End Class
