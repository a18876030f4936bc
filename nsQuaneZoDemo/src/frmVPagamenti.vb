Imports nsClient, nsControls, ns
Public Class frmVPagamenti
    Inherits frmModelloVista

    '''' <summary>
    '''' DataGrid utilizzata nella form principale.
    '''' </summary>
    '''' <remarks></remarks>
    Public Shadows WithEvents dgv As clsGriglia


    ''' <summary>
    ''' Inizializzazione della form
    ''' </summary>
    Protected Overrides Sub fnInitialize()

        '----------------------------------------------------------------------------
        'Inizializzo la datasource
        'Questa parte và adattata caso per caso
        '----------------------------------------------------------------------------
        dgv = ui.BuildUp(Of ndGriglia)(dgvControl).p

        ' Type of the edit form opened for a row of this grid.
        frmModType = GetType(frmMPagamenti)
        dgv.ndDataSource = New clsDataSourceSQL(db, "select * from pagamenti", 1000)

        ndNomeTabella = "pagamenti"

        fnInitializeControls(dgv, pnl, mnu)


        '----------------------------------------------------------------------------------
        'Inizializzo la DataGrid CON SCROLLING DEL RECORDSET
        '----------------------------------------------------------------------------------
        dgv.fnInitialize(True)
        ' Sort order is set before the first fnRefresh so the initial load already comes ordered
        ' by pagamento.
        dgv.setOrderBy(False, "pagamento")
        dgv.fnRefresh()


    End Sub

    Protected Overrides Sub fnMnuEliminaClick()
        MyBase.fnMnuEliminaClick()

    End Sub

    Protected Overrides Sub fnDataSync(ByVal id As Long)

        ' The cached payment list is cleared before the base sync runs, so it is not reused after
        ' the change.
        l.pagamenti.fnClear()

        MyBase.fnDataSync(id)
    End Sub
End Class
