Imports nsClient, nsControls, ns
''' <summary>
''' Lists bookings with vehicle, driver and exit station, newest number first, with frmMPrenotazioni
''' as the edit form. Printing the selected booking goes through frmVContratti.fnStampaDocumento, so
''' an archived booking document is opened or replaced just as for contracts.
''' </summary>
Public Class frmVPrenotazioni

    Public WithEvents dgv As clsGriglia

    Protected Overrides Sub fnInitialize()
        dgv = ui.BuildUp(Of ndGriglia)(dgvControl).p
        frmModType = GetType(frmMPrenotazioni)
        dgv.ndDataSource = New clsDataSourceSQL(db, "select P.*,V.targa,V.marca,V.modello,K.nome as conducente,S.luogo as uscita from prenotazioni P " & _
                                                    "left join veicoliNoleggio V on V.id=P.id_VeicoliNoleggio left join clienti K on K.id=P.id_Clienti__Conducente1 " & _
                                                    "left join stazioniNoleggio S on S.id=P.id_StazioniNoleggio__Uscita", 1000)
        ndNomeTabella = "prenotazioni"

        fnInitializeControls(dgv, pnl, mnu)
        dgv.fnInitialize(True)
        dgv.setOrderBy(False, "numero desc")
        dgv.fnRefresh()
    End Sub

    Protected Overrides Sub fnDataSync(ByVal id As Long)
        ' The booking cache is cleared before the base sync, so lists built from it reload.
        l.prenotazioni.fnClear()
        MyBase.fnDataSync(id)
    End Sub

    Protected Overrides Sub fnMnuStampaClick()
        ' An id of zero or less means no row is selected.
        Dim id As Long = dgv.getSelectedId
        If id > 0 Then
            fnStampaPrenotazione(id)
        Else
            MsgBox("Selezionare un elemento.", MsgBoxStyle.Information, "Attenzione")
        End If
    End Sub

    Public Shared Sub fnStampaPrenotazione(ByVal id As Long)
        ' Bookings are archived under tipo "prenotazione", found by id_Prenotazioni, and built
        ' from the Prenotazione.doc template.
        frmVContratti.fnStampaDocumento("prenotazione", "id_Prenotazioni", id, "Prenotazione.doc", New clsStampaPrenotazione(id))
    End Sub
End Class
