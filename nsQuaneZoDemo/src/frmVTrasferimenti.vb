Imports nsClient, nsControls, ns
''' <summary>
''' Grid of trasferimenti showing each transfer's vehicle plate, make and model, its driver's name
''' and its exit station, newest number first; it can also print the selected transfer.
''' </summary>
Public Class frmVTrasferimenti

    Public WithEvents dgv As clsGriglia

    Protected Overrides Sub fnInitialize()
        dgv = ui.BuildUp(Of ndGriglia)(dgvControl).p
        frmModType = GetType(frmMTrasferimenti)
        ' Left joins keep a transfer even when its vehicle, driver or exit station has no matching
        ' row; conducente and uscita are aliases for the joined names in the result.
        dgv.ndDataSource = New clsDataSourceSQL(db, "select T.*,V.targa,V.marca,V.modello,K.nome as conducente,S.luogo as uscita from trasferimenti T " & _
                                                    "left join veicoliNoleggio V on V.id=T.id_VeicoliNoleggio left join clienti K on K.id=T.id_Clienti__Conducente " & _
                                                    "left join stazioniNoleggio S on S.id=T.id_StazioniNoleggio__Uscita", 1000)
        ndNomeTabella = "trasferimenti"

        fnInitializeControls(dgv, pnl, mnu)
        dgv.fnInitialize(True)
        ' numero desc puts the highest transfer numbers first.
        dgv.setOrderBy(False, "numero desc")
        dgv.fnRefresh()
    End Sub

    Protected Overrides Sub fnDataSync(ByVal id As Long)
        ' An open transfer takes its vehicle out of the free ones, and closing changes its km.
        l.veicoliNoleggio.fnClear()
        MyBase.fnDataSync(id)
    End Sub

    Protected Overrides Sub fnMnuStampaClick()
        Dim id As Long = dgv.getSelectedId
        ' Only an id above 0 is printed; any other value shows the message instead.
        If id > 0 Then
            fnStampaTrasferimento(id)
        Else
            MsgBox("Selezionare un elemento.", MsgBoxStyle.Information, "Attenzione")
        End If
    End Sub

    ''' <summary>
    ''' Shared, so other forms can print a transfer by id; the work goes to
    ''' frmVContratti.fnStampaDocumento with Trasferimento.doc and a clsStampaTrasferimento built on
    ''' the same id.
    ''' </summary>
    Public Shared Sub fnStampaTrasferimento(ByVal id As Long)
        frmVContratti.fnStampaDocumento("trasferimento", "id_Trasferimenti", id, "Trasferimento.doc", New clsStampaTrasferimento(id))
    End Sub
End Class
