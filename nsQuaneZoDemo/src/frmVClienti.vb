' Shows clients in a grid, each joined to the name of its payment method, with a label counting
' the loaded rows. The grid is set up in a fixed order: data source, base controls, grid init,
' sort by name, then refresh. Any data sync clears the shared client list before the base
' handling. Printing works on the selected client and offers either an envelope or an accounting
' statement.
Imports ns
Imports nsClient
Imports nsControls

Public Class frmVClienti

    Public WithEvents dgv As nsControls.clsGriglia

    Protected Overrides Sub fnInitialize()

        dgv = ui.BuildUp(Of nsControls.ndGriglia)(Me.dgvControl).p

        'get the type of the form used for editing
        Me.frmModType = GetType(frmMClienti)

        ' The left join keeps clients with no matching payment record, and their pagamento value
        ' comes back null.
        dgv.ndDataSource = New clsDataSourceSQL(db, "select C.*,P.pagamento from clienti C left join pagamenti P on C.id_Pagamenti=P.id", 50)

        ndNomeTabella = "clienti"

        MyBase.fnInitializeControls(dgv, Me.pnl, Me.mnu)

        dgv.fnInitialize(True)

        dgv.setOrderBy(False, "nome")
        dgv.fnRefresh()

    End Sub

    Private Sub dgv_evDataChanged(sender As Object, e As EventArgs) Handles dgv.evDataChanged
        ' The count is refreshed on every data change, so it follows reloads and deletions.
        Me.lblNClienti.Text = dgv.fnCount.ToString
    End Sub

    Protected Overrides Sub fnMnuEliminaClick()
        MyBase.fnMnuEliminaClick()
    End Sub

    Protected Overrides Sub fnDataSync(id As Int64)
        'if a new client is added or deleted reset the control list
        l.clienti.fnClear()
        MyBase.fnDataSync(id)
    End Sub

    Protected Overrides Sub fnMnuStampaClick()
        Dim fid_clienti As Int64 = dgv.getSelectedId
        ' A selected id of zero or less counts as no selection, so nothing is printed.
        If fid_clienti <= 0 Then
            MsgBox("Selezionare un cliente.", MsgBoxStyle.Information, "Attenzione")
            Return
        End If

        Dim frmScegliStampa = New frmScegliStampaClienti
        frmScegliStampa.ShowDialog()

        ' Choosing annulla falls through with no action, and the chooser is still disposed
        ' afterwards.
        Select Case frmScegliStampa.ndScelta
            Case frmScegliStampaClienti.enScelta.annulla

            Case frmScegliStampaClienti.enScelta.busta
                Dim busta = New clsStampaBusta(fid_clienti)
                app.doc.fnPrintViewWordDoc(Me, "busta.doc", busta)

            Case frmScegliStampaClienti.enScelta.situazioneContabile
                Dim frm = New frmStampaElencoFatturePagamenti(fid_clienti)
                frm.ShowDialog()
                frm.Dispose()

        End Select
        frmScegliStampa.Dispose()

    End Sub

    Private Sub btnBusta_Click(sender As Object, e As EventArgs) Handles btnBusta.Click
        Dim id As Int64 = dgv.getSelectedId
        If id > 0 Then
            ' The envelope uses the row's id_Clienti column, while the selected id only decides
            ' whether to print.
            Dim id_cliente As Int64 = CLng(Me.dgv.getValue(dgv.getSelectedRowIndex, "id_Clienti"))

            Dim busta = New clsStampaBusta(id_cliente)
            app.doc.fnPrintViewWordDoc(Me, "busta.doc", busta)
        End If

    End Sub
End Class
