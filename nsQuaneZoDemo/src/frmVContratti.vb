Imports nsClient, nsControls, ns
''' <summary>
''' Lists contracts with the vehicle's plate, make and model, the driver's name and the exit
''' station, newest number first; frmMContratti edits a row. Print and invoice act on the selected
''' row. fnStampaDocumento is shared with frmVPrenotazioni: it looks for a non-cancelled archived
''' document of the given tipo for the record, offers to open it, or flags it cancelled and builds a
''' new one from a Word template. A data sync clears both the contract and vehicle caches.
''' </summary>
Public Class frmVContratti

    Public WithEvents dgv As clsGriglia
    Private WithEvents btnFattura As New ndToolStripButton(enButton.Fattura)

    Protected Overrides Sub fnInitialize()
        dgv = ui.BuildUp(Of ndGriglia)(dgvControl).p
        frmModType = GetType(frmMContratti)
        ' chiuso stays a column of the source, so the search of frmMFattureNoleggio can filter on it.
        dgv.ndDataSource = New clsDataSourceSQL(db, "select C.*,V.targa,V.marca,V.modello,K.nome as conducente,S.luogo as uscita from contratti C " & _
                                                    "left join veicoliNoleggio V on V.id=C.id_VeicoliNoleggio left join clienti K on K.id=C.id_Clienti__Conducente1 " & _
                                                    "left join stazioniNoleggio S on S.id=C.id_StazioniNoleggio__Uscita", 1000)
        ndNomeTabella = "contratti"
        mnu.Items.Add(btnFattura)

        fnInitializeControls(dgv, pnl, mnu)
        dgv.fnInitialize(True)
        dgv.setOrderBy(False, "numero desc")
        dgv.fnRefresh()
    End Sub

    Protected Overrides Sub fnDataSync(ByVal id As Long)
        ' An open or closed contract changes which vehicles are free, and closing changes their km.
        l.contratti.fnClear()
        l.veicoliNoleggio.fnClear()
        MyBase.fnDataSync(id)
    End Sub

    Protected Overrides Sub fnMnuStampaClick()
        ' An id of zero or less means no row is selected.
        Dim id As Long = dgv.getSelectedId
        If id > 0 Then
            fnStampaContratto(id)
        Else
            MsgBox("Selezionare un elemento.", MsgBoxStyle.Information, "Attenzione")
        End If
    End Sub

    Public Shared Sub fnStampaContratto(ByVal id As Long)
        ' Contracts are archived under tipo "contratto" and found by id_Contratti.
        fnStampaDocumento("contratto", "id_Contratti", id, "Contratto.doc", New clsStampaContratto(id))
    End Sub

    ''' <summary>
    ''' As frmVSolleciti.fnStampaSollecito, for the rental documents: an archived document of this
    ''' tipo is opened, or covered by a new one filled from the template modello.
    ''' </summary>
    Friend Shared Sub fnStampaDocumento(ByVal tipo As String, ByVal colonna As String, ByVal id As Long, ByVal modello As String, ByVal valori As clsDocGest.IPrintPublishViewWordDoc)
        ' The column name is part of the SQL text, so callers pass a fixed name such as
        ' id_Contratti or id_Prenotazioni; tipo and id go as parameters.
        Dim cmd As New SqlClient.SqlCommand("select id, id_doc from documenti where cancel=0 and tipo=@tipo and " & colonna & "=@id")
        cmd.Parameters.AddWithValue("@tipo", tipo)
        cmd.Parameters.AddWithValue("@id", id)
        Dim dr As DataRow = db.fnExeDR(cmd)
        If Not IsNothing(dr) Then
            ' Yes opens the stored document and nothing new is made.
            If MsgBox("Documento già esistente. Aprire quello archiviato?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Attenzione") = vbYes Then
                app.doc.fnViewWordDoc(frmAvvio, dr("id_doc"))
                Exit Sub
            End If
            ' Answering No to both questions leaves the archive as it was.
            If MsgBox("Creare un nuovo documento coprendo quello già esistente?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Attenzione") = vbNo Then Exit Sub
            ' The old row is only flagged cancel=1, so the lookup above stops finding it and the
            ' new document takes its place.
            Dim cmdCancel As New SqlClient.SqlCommand("Update documenti set cancel=1 where id=@id")
            cmdCancel.Parameters.AddWithValue("@id", dr("id"))
            db.fnExeNonQuery(cmdCancel)
        End If
        ' Reached when no document was archived or the old one was just cancelled.
        app.doc.fnPrintPublishViewWordDoc(frmAvvio, modello, valori, Nothing)
    End Sub

    Private Sub btnFattura_Click(sender As Object, e As EventArgs) Handles btnFattura.Click
        Dim id As Long = dgv.getSelectedId
        ' Without a selected row the button does nothing.
        If id > 0 Then frmMFattureNoleggio.fnCreaFattura(id)
    End Sub
End Class
