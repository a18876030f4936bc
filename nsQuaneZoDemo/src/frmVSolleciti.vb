' Lists the rows of the solleciti table in a grid, newest numero first, and drives every per-row
' action from the selected id. Printing a single row, as Word or PDF, goes through the shared
' fnStampaSollecito. That method first looks for an archived document and lets the user open it,
' replace it or cancel.
Imports nsQuaneZoDemo.modAvvio
Imports ns.nsDB
Imports ns
Imports nsModel
Imports nsControls
Imports nsClient
Public Class frmVSolleciti
    Public WithEvents dgv As clsGriglia

    Protected Overrides Sub fnInitialize()
        ' The grid is built first because the next lines give it a data source and pass it to the
        ' base initializer.
        dgv = _Modulo.ui.BuildUp(Of ndGriglia)(Me.dgvControl).p
        frmModType = GetType(frmMSolleciti)
        dgv.ndDataSource = New clsDataSourceSQL(db, "select S.*,S.numero as numeroS from solleciti S", 1000)

        ndNomeTabella = "solleciti"
        MyBase.fnInitializeControls(dgv, Me.pnl, Me.mnu)

        dgv.fnInitialize(True)

        ' The sort order is set before fnRefresh so that the first load already arrives sorted.
        dgv.setOrderBy(False, "numero desc")
        dgv.fnRefresh()
    End Sub

    Protected Overrides Sub fnMnuEliminaClick()
        MyBase.fnMnuEliminaClick()
    End Sub

    Protected Overrides Sub fnMnuStampaClick()
        Dim idRecord As Long
        idRecord = dgv.getSelectedId
        ' Only a positive id counts as a selection; anything else shows the warning.
        If idRecord > 0 Then
            fnStampaSollecito(idRecord, False)
        Else
            MsgBox("Selezionare un elemento.", MsgBoxStyle.Information, "Attenzione")
        End If
    End Sub

    Public Shared Sub fnStampaSollecito(ByVal id As Long, ByVal pdf As Boolean)
        ' dr is Nothing when no active (cancel=0) document of type sollecito exists for this id.
        Dim dr As DataRow = db.fnExeDR("select id, id_doc from documenti where cancel=0 and tipo='sollecito' and id_solleciti=" & id)
        Dim crea As Boolean = True
        If Not IsNothing(dr) Then
            ' Yes sets crea False and opens the archived file; No then No exits; No then Yes
            ' archives the old one and creates a new one.
            If MsgBox("Documento già esistente. Aprire quello archiviato?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Attenzione") = vbNo Then
                If MsgBox("Creare un nuovo documento coprendo quello già esistente?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Attenzione") = vbNo Then Exit Sub
                ' The flag hides the old row from the lookup above without deleting it.
                db.fnExeNonQuery("Update documenti set cancel=1 where id=" & dr("id"))
            Else
                crea = False
            End If
        End If

        If crea Then
            Dim valori As New clsStampaSollecito(id)

            If Not pdf Then
                app.Doc.fnPrintPublishViewWordDoc(frmAvvio, "sollecito.doc", valori, Nothing)
            Else
                app.Doc.fnPublishPrintPDF(frmAvvio, "sollecito.doc", valori)
            End If

        Else
            If Not pdf Then
                app.Doc.fnViewWordDoc(frmAvvio, dr("id_doc"))
            Else
                app.Doc.fnViewWordDocInPDF(frmAvvio, dr("id_doc"))
            End If
        End If
    End Sub


    Private Sub btnStampaElenco_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampaElenco.Click
        Dim s As New nsQuaneZoDemo.frmStampaElencoSolleciti(CType(dgv.ndDataSource, clsDataSourceSQL).getSqlCommand(True, True))
        s.ShowDialog()
        ' A form shown with ShowDialog is not disposed on close, so it is disposed here.
        s.Dispose()
    End Sub

    Private Sub btnBusta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBusta.Click
        Dim myId As Long = dgv.getSelectedId
        ' With no selection nothing happens here, and unlike the print buttons no message is
        ' shown.
        If myId > 0 Then
            Dim doc As New clsStampaBusta(dgv.getValue(dgv.getSelectedRowIndex, "id_Clienti"))
            app.Doc.fnPrintViewWordDoc(Me, "busta.doc", doc)
        End If
    End Sub

    Private Sub btnStampaPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampaPDF.Click
        Dim idRecord As Long
        idRecord = dgv.getSelectedId
        If idRecord > 0 Then
            fnStampaSollecito(idRecord, True)
        Else
            MsgBox("Selezionare un elemento.", MsgBoxStyle.Information, "Attenzione")
        End If
    End Sub
End Class
