Imports ns.nsDB
Imports ns
Imports nsControls
Imports nsClient
''' <summary>
''' Lists job sheets with customer, vehicle, mechanic and an invoiced flag, highest number first;
''' frmMSchede edits a row. fnStampaScheda prints one sheet: it looks for a non-cancelled archived
''' document of tipo "scheda" for the sheet, offers to open it, or flags it cancelled and fills
''' scheda.doc again, with the pdf flag choosing the Word or PDF call in both cases. The menu print
''' and the PDF button both call it with the selected id. Other buttons print the filtered list and
''' an envelope for the selected sheet's customer.
''' </summary>
Public Class frmVSchede
    Public WithEvents dgv As clsGriglia

    Protected Overrides Sub fnInitialize()
        dgv = _Modulo.ui.BuildUp(Of ndGriglia)(Me.dgvControl).p
        frmModType = GetType(frmMSchede)
        ' Customer, vehicle and mechanic are read from their tables; fatturata is 1 when an
        ' invoice points at the sheet. These columns also feed the printed list
        ' (frmStampaElencoSchede).
        dgv.ndDataSource = New clsDataSourceSQL(db, "select S.id,S.numero,S.data,S.id_Clienti,S.id_Veicoli,S.collaudo,S.consegna,S.totaleImponibile,S.totaleFattura," & _
                                                    "C.nome,V.marca,V.modello,V.targa,U.nomeCompleto as operatore,case when F.id is null then 0 else 1 end as fatturata " & _
                                                    "from schede S left join clienti C on C.id=S.id_Clienti left join veicoli V on V.id=S.id_Veicoli " & _
                                                    "left join _users U on U.id=S.id_Users__Meccanico left join fatture F on F.id_Schede=S.id", 1000)

        ndNomeTabella = "schede"
        MyBase.fnInitializeControls(dgv, Me.pnl, Me.mnu)

        dgv.fnInitialize(True)

        ' Highest number first, so the newest sheets head the list.
        dgv.setOrderBy(False, "numero desc")
        dgv.fnRefresh()
    End Sub

    Protected Overrides Sub fnDataSync(ByVal id As Long)
        ' The sheet cache is cleared before the base sync, so lists built from it see the change.
        l.schede.fnClear()
        MyBase.fnDataSync(id)
    End Sub

    Protected Overrides Sub fnMnuStampaClick()
        ' An id of zero or less means no row is selected.
        Dim idRecord As Long = dgv.getSelectedId
        If idRecord > 0 Then
            fnStampaScheda(idRecord, False)
        Else
            MsgBox("Selezionare un elemento.", MsgBoxStyle.Information, "Attenzione")
        End If
    End Sub

    ''' <summary>
    ''' As frmVSolleciti.fnStampaSollecito: an archived sheet document is opened, or covered by a
    ''' new one; pdf chooses PDF instead of Word.
    ''' </summary>
    Public Shared Sub fnStampaScheda(ByVal id As Long, ByVal pdf As Boolean)
        ' Only a non-cancelled document of tipo "scheda" for this sheet counts as archived.
        Dim cmd As New SqlClient.SqlCommand("select id, id_doc from documenti where cancel=0 and tipo='scheda' and id_Schede=@id")
        cmd.Parameters.AddWithValue("@id", id)
        Dim dr As DataRow = db.fnExeDR(cmd)
        ' Stays True when nothing is archived, so a new document is built straight away.
        Dim crea As Boolean = True
        If Not IsNothing(dr) Then
            ' No to opening leads to the replace question; Yes sets crea to False and opens the
            ' archived copy below.
            If MsgBox("Documento già esistente. Aprire quello archiviato?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Attenzione") = vbNo Then
                If MsgBox("Creare un nuovo documento coprendo quello già esistente?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Attenzione") = vbNo Then Exit Sub
                ' The old row is only flagged cancelled, so the next lookup finds the new document
                ' instead.
                Dim cmdCancel As New SqlClient.SqlCommand("Update documenti set cancel=1 where id=@id")
                cmdCancel.Parameters.AddWithValue("@id", dr("id"))
                db.fnExeNonQuery(cmdCancel)
            Else
                crea = False
            End If
        End If

        ' True when nothing was archived or the old document was just cancelled.
        If crea Then
            Dim valori As New clsStampaScheda(id)

            ' Both branches fill scheda.doc from the same values; pdf only picks which publishing
            ' call is used.
            If Not pdf Then
                app.doc.fnPrintPublishViewWordDoc(frmAvvio, "scheda.doc", valori, Nothing)
            Else
                app.doc.fnPublishPrintPDF(frmAvvio, "scheda.doc", valori)
            End If
        Else
            ' dr is set here, because crea is False only after an archived row was found and
            ' opening it was chosen.
            If Not pdf Then
                app.doc.fnViewWordDoc(frmAvvio, dr("id_doc"))
            Else
                app.doc.fnViewWordDocInPDF(frmAvvio, dr("id_doc"))
            End If
        End If
    End Sub

    Private Sub btnStampaElenco_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampaElenco.Click
        ' The printed list starts from the grid's own SQL command, filters included.
        Dim s As New frmStampaElencoSchede(CType(dgv.ndDataSource, clsDataSourceSQL).getSqlCommand(True, True))
        s.ShowDialog()
        ' ShowDialog leaves the form undisposed, so it is disposed here.
        s.Dispose()
    End Sub

    Private Sub btnBusta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBusta.Click
        Dim myId As Long = dgv.getSelectedId
        If myId > 0 Then
            ' The envelope takes the customer id from the selected row, not the sheet id.
            Dim doc As New clsStampaBusta(dgv.getValue(dgv.getSelectedRowIndex, "id_Clienti"))
            app.doc.fnPrintViewWordDoc(Me, "busta.doc", doc)
        End If
    End Sub

    Private Sub btnStampaPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampaPDF.Click
        Dim idRecord As Long = dgv.getSelectedId
        If idRecord > 0 Then
            ' Same as the menu print, but with pdf set, so new and archived sheets go through the
            ' PDF calls.
            fnStampaScheda(idRecord, True)
        Else
            MsgBox("Selezionare un elemento.", MsgBoxStyle.Information, "Attenzione")
        End If
    End Sub
End Class
