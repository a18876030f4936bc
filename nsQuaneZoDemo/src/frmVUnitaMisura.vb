''' <summary>
''' Shows the unitaMisura table in a grid fed by a SQL data source, with frmMUnitaMisura set as
''' frmModType. Setup assigns the source and table name, wires the grid, panel and menu, then
''' initializes the grid, sorts by um and refreshes it. Each data sync first calls l.um.fnClear.
''' </summary>
Public Class frmVUnitaMisura
   Inherits frmModelloVista


  Public WithEvents dgv As nsControls.clsGriglia


  Protected Overrides Sub fnInitialize()

    Me.dgv = ui.BuildUp(dgvControl).p
    Me.frmModType = GetType(frmMUnitaMisura)
    Me.dgv.ndDataSource = New nsControls.clsDataSourceSQL(db, "select * from unitaMisura", 1000)
    Me.ndNomeTabella = "unitaMisura"

    Me.fnInitializeControls(Me.dgv, Me.pnl, Me.mnu)
    Me.dgv.fnInitialize(True)
    Me.dgv.setOrderBy(False, "um")
    Me.dgv.fnRefresh()


  End Sub

  Protected Overrides Sub fnMnuEliminaClick()
    MyBase.fnMnuEliminaClick()
  End Sub


  Protected Overrides Sub fnDataSync(ByVal id As Long)
    l.um.fnClear()
    MyBase.fnDataSync(id)
  End Sub

End Class
