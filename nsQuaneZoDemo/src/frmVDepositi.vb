' Lists deposit records in a grid and runs the actions on them. The grid reads a view joined to
' quote documents and invoices, so each row carries preventivo and fatturato flags that the cell
' formatter turns into colours. New and edit requests branch on the trasporto choice or column to
' open either frmMDepositi or frmMDepositiTipoTrasporto. The text filter and the archive filter
' both hand clsFilter objects to the grid, and the text filter also counts matching archived rows
' for lblArchivio. Most buttons first check that the selected id is positive.
Imports OutlookBar_v2
Imports ns
Imports ns.nsDB
Imports ns.ndEnum
Imports System.Data.SqlClient
Imports nsControls
Imports nsClient

Public Class frmVDepositi
    Inherits frmModelloVista

    Protected Overrides Sub fnInitialize()


        ' The grid wrapper must exist before the data source and controls are attached below,
        ' because every later step goes through dgv.
        Me.dgv = ui.BuildUp(Of ndGriglia)(Me.dgvControl).p

        Me.frmModType = GetType(frmMDepositi)
        ' Each left join turns a match into a 0/1 column: a non-cancelled preventivoDeposito
        ' document gives preventivo, and any invoice gives fatturato. The cell formatter depends
        ' on these column names. A deposit with several matching documents or invoices yields one
        ' row per match.
        dgv.ndDataSource = New clsDataSourceSQL(db, "select D.*,case when doc.id is null then 0 else 1 end preventivo,case when F.id is null then 0 else 1 end fatturato from vDepositi D" _
& " left join documenti doc on doc.cancel=0 and doc.tipo='preventivoDeposito' and doc.id_Depositi=D.id" _
& " left join fatture F on F.id_Depositi=D.id", 1000)
        Me.ndNomeTabella = "depositi"

        ' Order matters: the controls are wired, the grid is initialised, the sort is set to the
        ' highest numero first, and only then is data loaded.
        Me.fnInitializeControls(dgv, Me.pnl, Me.mnu)
        dgv.fnInitialize(True)
        dgv.setOrderBy(False, "numero desc")
        Me.dgv.fnRefresh()

    End Sub

    Protected Overrides Sub fnMnuEliminaClick()
        MyBase.fnMnuEliminaClick()
    End Sub

    Protected Overrides Sub fnMnuNuovoClick()
        'Se nuovo deposito fare domanda se si tratta di un deposito o di un trasporto.
        Dim f As New frmScegliTipoNuovoDeposito
        f.ShowDialog()
        ' Any other value of ndScelta opens no form.
        Select Case f.ndScelta
            Case frmScegliTipoNuovoDeposito.enScelta.deposito
                app.frm.fnApriFormMod_Nuovo(Me.ndNomeTabella, GetType(frmMDepositi), Me.lstPar, dgv.ndDataSource, Me, False, Nothing)
            Case frmScegliTipoNuovoDeposito.enScelta.trasporto
                ' A dictionary with trasporto set to True is passed in place of Me.lstPar.
                Dim d = ns._string.ndToDictionary("trasporto", True)
                app.frm.fnApriFormMod_Nuovo(Me.ndNomeTabella, GetType(frmMDepositiTipoTrasporto), d, dgv.ndDataSource, Me, False, Nothing)
        End Select
    End Sub

    Protected Overrides Sub fnApriFormMod_Modifica(ByVal id As Long, ByVal rowIndex As Integer)
        ' Ids of zero or less are ignored. The trasporto column is read fresh from depositi, not
        ' from the grid, to pick the edit form.
        If id > 0 Then
            Dim Trasporto As Boolean = db.fnExeScalar("Select trasporto from depositi where id=" & id)
            If Trasporto Then
                app.frm.fnApriFormMod_Modifica(Me.ndNomeTabella, id, GetType(frmMDepositiTipoTrasporto), False, Me.lstPar, dgv.ndDataSource, Me, False, Nothing)
            Else
                app.frm.fnApriFormMod_Modifica(Me.ndNomeTabella, id, GetType(frmMDepositi), False, Me.lstPar, dgv.ndDataSource, Me, False, Nothing)
            End If
        End If
    End Sub

    Protected Overrides Sub fnDataSync(ByVal id As Long)
        ' l.depositi is cleared before the base class syncs the row with this id.
        l.depositi.fnClear()
        MyBase.fnDataSync(id)
    End Sub

    Protected Overrides Sub fnMnuStampaClick()
        Dim id As Long
        id = dgv.getSelectedId()

        If id > 0 Then

            ' dr is Nothing when the deposit has no non-cancelled preventivoDeposito document, and
            ' then a new one is always generated.
            Dim dr = db.fnExeDR("select id, id_doc from documenti where cancel=0 and tipo='preventivoDeposito' and id_Depositi=" & id)
            Dim GeneraStampa As Boolean = True
            If Not IsNothing(dr) Then
                ' There are three outcomes. Yes opens the stored file. No then No aborts. No then
                ' Yes sets cancel=1 on the old document, so it no longer matches the query above,
                ' and a new one is printed.
                If MsgBox("Documento già esistente. Aprire quello archiviato?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Attenzione") = MsgBoxResult.No Then
                    If MsgBox("Creare un nuovo documento coprendo quello già esistente?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Attenzione") = MsgBoxResult.No Then
                        Exit Sub
                    Else
                        db.fnExeNonQuery("Update documenti set cancel=1 where id=" & dr("id"))
                    End If
                Else
                    GeneraStampa = False
                End If
            End If
            If GeneraStampa Then

                Dim stp As New clsStampaPreventivoDeposito(id)
                app.doc.fnPrintPublishViewWordDoc(Me, "PreventivoDeposito.doc", stp, Nothing)
                ' The row is resynced as modified so its preventivo flag is read again after
                ' printing.
                dgv.ndDataSource.fnDataSync(enDataSyncType.modified, id)
            Else
                app.doc.fnViewWordDoc(Me, dr("id_doc"))
            End If
        Else

            MsgBox("Selezionare un elemento.", MsgBoxStyle.Information, "Attenzione")
        End If
    End Sub

    Private Sub dgv_evCellFormatting(ByVal e As nsControls.clsCellFormattingEventArgs) Handles dgv.evCellFormatting
        ' Only the numero cell is coloured, and red takes priority. A deposit started 180 or more
        ' days ago is red even if invoiced. Otherwise an invoiced row is green and a row with only
        ' a quote is yellow. Example: started 200 days ago with fatturato=1 gives red.
        If e.colName.Equals("numero", StringComparison.OrdinalIgnoreCase) Then
            Dim InizioDeposito As Date = CDate(dgv.getValue(e.rowIndex, "InizioDepositoDataOra"))
            If DateDiff(DateInterval.Day, InizioDeposito, Now) >= 180 Then
                e.cellStyle.BackColor = Color.Red
            ElseIf dgv.getValue(e.rowIndex, "fatturato") = 1 Then
                e.cellStyle.BackColor = Color.Green
            ElseIf dgv.getValue(e.rowIndex, "preventivo") = 1 Then
                e.cellStyle.BackColor = Color.Yellow
            End If
        End If
    End Sub

    Private Sub btnStampaElenco_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub filterArchivio_evFilterCustom(ByVal sender As iCtlFilter, ByVal e As clsFilterCustomEventArgs) Handles filterArchivio.evFilterCustom
        ' Checked shows only archived rows and unchecked shows only active ones; neither state
        ' shows both.
        If Me.filterArchivio.Checked Then
            e.filtro = New ns.clsFilter(enFilterType.fieldEquals, "archiviato", 1)
        Else
            e.filtro = New ns.clsFilter(enFilterType.fieldEquals, "archiviato", 0)
        End If
    End Sub

    Private Sub btnArchivia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArchivia.Click
        Dim id As Long
        Dim Archiviato As Boolean
        id = dgv.getSelectedId()
        If id > 0 Then
            ' The archived state comes from the grid row, so it reflects the last refresh rather
            ' than the database.
            Archiviato = dgv.getValue(dgv.getSelectedRowIndex(), "archiviato")
            If Not Archiviato Then
                If MsgBox("Sicuri di voler archiviare la riga selezionata?", MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo, "Attenzione") = MsgBoxResult.Yes Then
                    db.fnExeNonQuery("Update depositi set archiviato=1 where id=" & id)
                    ' The refresh reloads the grid, so the row leaves the archive or active view
                    ' it was in.
                    dgv.fnRefresh()
                End If
            Else
                If MsgBox("L'elemento selezionato è già archiviato. Lo si vuole ripristinare?", MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo, "Attenzione") = MsgBoxResult.Yes Then
                    db.fnExeNonQuery("Update depositi set archiviato=0 where id=" & id)
                    dgv.fnRefresh()
                End If
            End If

        End If

    End Sub

    Private Sub btnCreaFattura_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFattura.Click
        Dim id_depositi As Long = dgv.getSelectedId()

        If id_depositi > 0 Then
            ' Invoice creation is handed entirely to frmMFattureDeposito with the deposit id.
            frmMFattureDeposito.fnCreaFattura(id_depositi)

        End If

    End Sub

    Private Sub btnBusta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBusta.Click
        Dim id As Long

        id = dgv.getSelectedId()
        If id > 0 Then
            ' The envelope is built from the row's id_Clienti__Prop value, not from the deposit
            ' id.
            Dim stp As New clsStampaBusta(CLng(dgv.getValue(dgv.getSelectedRowIndex(), "id_Clienti__Prop")))

            app.doc.fnPrintViewWordDoc(Me, "busta.doc", stp)

        End If
    End Sub

    Private Sub btnStampaPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub btnScansiona_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScansiona.Click
        Dim id As Long

        id = dgv.getSelectedId()
        If id > 0 Then
            Dim frm As New frmScanner(id)

            frm.ShowDialog()
        Else
            app.msgBox("Selezionare prima un deposito")
        End If
    End Sub

    Private Sub btnVisualizzaArchivio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVisualizzaArchivio.Click
        ' Keeps the archive filter in step with the toolbar toggle. The count label is hidden when
        ' archive view turns on, because it only applies while active rows are shown.
        Me.filterArchivio.Checked = Me.btnVisualizzaArchivio.Checked
        If Me.btnVisualizzaArchivio.Checked Then
            Me.lblArchivio.Visible = False
        End If
    End Sub

    Private Sub fltTesto_evFilterChanged(ByVal sender As iCtlFilter, ByVal e As System.EventArgs) Handles fltTesto.evFilterChanged

        ' The count appears only when there is search text and archive view is off. Example: text
        ' "fiat" with three archived matches gives "3 risultati trovati in archivio", and exactly
        ' one match uses the singular wording.
        Dim mostraConteggio As Boolean = Not (Trim(fltTesto.Text) = "" OrElse filterArchivio.Checked)

        If mostraConteggio Then

            Dim filtro As ns.iFilter = ndCalcolaFiltroCerca()
            Dim filtroArchiviati = New ns.clsFilter(ns.ndEnum.enFilterType.fieldEquals, "archiviato", 1)
            Dim filtroArchivio = New ns.clsFilterAnd(filtro, filtroArchiviati)
            Dim sqlfilter = filtroArchivio.ndToSQL()
            ' The count runs against the depositi table, so targa, marca, modello and archiviato
            ' must exist there as well as in the grid's view.
            Dim cmd As New SqlCommand("Select count(*) from depositi where " & sqlfilter.ndStrSql)
            ' The parameters returned with the SQL text are added to the same command so its
            ' placeholders are bound.
            cmd.Parameters.AddRange(sqlfilter.ndParameters.ToArray())

            Dim nTrovati = db.fnExeScalar(cmd)
            Dim s As String = ""
            If nTrovati <> 1 Then
                s = nTrovati & " risultati trovati "
            Else
                s = "1 risultato trovato "
            End If
            s &= "in archivio"
            lblArchivio.Text = s
            lblArchivio.Visible = True
        Else
            lblArchivio.Visible = False
        End If


    End Sub


    Private Sub fltTesto_evFilterCustom(ByVal sender As iCtlFilter, ByVal e As clsFilterCustomEventArgs) Handles fltTesto.evFilterCustom

        e.filtro = Me.ndCalcolaFiltroCerca()
        Return
    End Sub

    ''' <summary>
    ''' Each space-separated word must match at least one of targa, marca or modello: words are
    ''' combined with AND, fields with OR. Example: "fiat rossa" needs some field like "fiat" and
    ''' some field like "rossa". Blank text returns an empty clsFilterAnd.
    ''' </summary>
    Private Function ndCalcolaFiltroCerca() As ns.iFilter

        If Trim(fltTesto.Text) <> "" Then

            Dim testo As String
            Dim parole() As String
            Dim s As String = ""
            parole = fltTesto.Text.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            If parole.Length > 0 Then
                Dim filters(parole.Length - 1) As ns.iFilter

                For i = 0 To parole.Length - 1
                    testo = parole(i)
                    Dim f1 = New ns.clsFilter(ns.ndEnum.enFilterType.fieldLike, "targa", testo)
                    Dim f2 = New ns.clsFilter(ns.ndEnum.enFilterType.fieldLike, "marca", testo)
                    Dim f3 = New ns.clsFilter(ns.ndEnum.enFilterType.fieldLike, "modello", testo)
                    filters(i) = New ns.clsFilterOr(f1, f2, f3)

                Next
                Return New ns.clsFilterAnd(filters)
            End If
        End If
        Return New ns.clsFilterAnd()

    End Function

    Private Sub btnStampaElenco_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampaElenco.Click
        ' Takes the command from the grid's data source. The cast requires dgv.ndDataSource to
        ' still be the clsDataSourceSQL set in fnInitialize.
        Dim cmd As SqlClient.SqlCommand = CType(dgv.ndDataSource, clsDataSourceSQL).getSqlCommand(True, True)
        Dim f As New frmStampaElencoDepositiNew(cmd)
        f.ShowDialog()
        ' The print form is shown modally, so it can be disposed as soon as it closes.
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Declared WithEvents so the Handles dgv.evCellFormatting clause binds; it is assigned in
    ''' fnInitialize.
    ''' </summary>
    Public WithEvents dgv As clsGriglia

End Class
