''' <summary>
''' Lists invoices from the vFatture view in a grid, with filters, running totals and entry points
''' to create, edit, pay and print invoices and credit notes. Each invoice line letter A to G maps
''' to a numeric tipoFattura by its position in the alphabet (A=1 … G=7), and credit notes use the
''' negated number. That number, plus the generica flag, decides which filter applies, which edit
''' form opens and which print template is used. fnInitialize must run first, because it builds dgv
''' and fills the line filter that every other handler reads. New and edit forms receive the shared
''' lstPar dictionary, where the creation handlers store tipoFattura. Whenever the grid data
''' changes, the current query is rerun wrapped in sums to fill the total labels.
''' </summary>
Public Class frmVFatture
    Inherits frmModelloVista

    Public WithEvents dgv As nsControls.clsGriglia

    Protected Overrides Sub fnInitialize()
        ' The grid wrapper is built from the designer control before anything else, because every
        ' later step and handler goes through dgv.
        dgv = ns._Modulo.ui.BuildUp(Of nsControls.ndGriglia)(dgvControl).p
        frmModType = GetType(frmMFattureOfficinaNormali)

        ' The data source is set, along with the table name below, before the base initialization
        ' receives the grid.
        dgv.ndDataSource = New nsControls.clsDataSourceSQL(nsClient.modAvvio.db, "select * from vFatture", 1000)
        ndNomeTabella = "fatture"

        MyBase.fnInitializeControls(dgv, pnl, mnu)

        ' Items are cleared and refilled on every initialization. flgNoleggio is tested first, so
        ' a user with both flags set sees only A, C and F.
        filterLineaFatt.Items.Clear()

        If app.user.flgNoleggio Then
            filterLineaFatt.Items.AddRange(New String() {"A", "C", "F"})
        ElseIf app.user.flgNoNoleggio Then
            filterLineaFatt.Items.AddRange(New String() {"B", "D", "E", "G"})
        Else
            filterLineaFatt.Items.AddRange(New String() {"A", "B", "C", "D", "E", "F", "G"})
        End If

        ' The stored lineaFatt parameter preselects a line. The line filter's custom handler then
        ' restricts the grid to that line.
        Dim lineaFatt As String = s.parametro("lineaFatt")

        filterLineaFatt.SelectedItem = lineaFatt

        ' Index 0 is the payment filter's case that adds no condition.
        filterFattPag.SelectedIndex = 0

        ' Ordering is set after initialization and before the first refresh, so the first load
        ' already shows the highest numero first.
        dgv.fnInitialize(True)

        dgv.setOrderBy(False, "numero desc")

        dgv.fnRefresh()

        If app.user.flgNoleggio Then btnCorrispettivi.Visible = False

    End Sub

    ''' <summary>
    ''' Case-insensitive, so "tipoFattura" and "TIPOFATTURA" are the same key. The same instance is
    ''' handed to every edit form opened from this view.
    ''' </summary>
    Private _lstPar = New Dictionary(Of String, Object)(New ns.ndGen.clsCaseInsensitiveEqualityComparer)

    Public Overrides ReadOnly Property lstPar() As Dictionary(Of String, Object)
        Get
            Return _lstPar
        End Get
    End Property

    Protected Overrides Sub fnMnuNuovoClick()

        Dim frm As frmScegliStampaNuovaFatturaA
        Dim frmE As frmScegliStampaNuovaFatturaE
        Dim frmBDG As frmScegliStampaNuovaFatturaBDG

        ' Under late binding, a SelectedItem of Nothing also equals "", so an unselected filter is
        ' caught here too.
        If filterLineaFatt.SelectedItem = "" Then
            MsgBox("Selezionare una linea fattura.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Attenzione")
            Exit Sub
        End If
        ' Worked example: "E" gives 69 - 65 + 1 = 5, "A" gives 1 and "G" gives 7.
        Dim tipoFattura As Short = Asc(filterLineaFatt.SelectedItem) - Asc("A") + 1

        ' Add-or-set replaces the value left by an earlier click, so the opened form sees only the
        ' current line.
        ns._dictionary.ndAddOrSet(Of String, Object)(lstPar, "tipoFattura", tipoFattura)

        ' Lines C and F open the generic form directly. In the other cases, annulla in the dialog
        ' opens nothing.
        Select Case lstPar("tipoFattura")
            ' Line A asks whether to open the contract (Noleggio) form or the generic form.
            Case 1
                frm = New frmScegliStampaNuovaFatturaA
                frm.ShowDialog()

                ' Only the two listed choices open a form; any other dialog result falls through.
                Select Case frm.ndScelta
                    Case frmScegliStampaNuovaFatturaA.enScelta.FatturaContratto 'Noleggio
                        app.frm.fnApriFormMod_Nuovo(ndNomeTabella, GetType(frmMFattureNoleggio), lstPar, dgv.ndDataSource, Me)
                    Case frmScegliStampaNuovaFatturaA.enScelta.FatturaGenerica
                        app.frm.fnApriFormMod_Nuovo(ndNomeTabella, GetType(frmMFattureGenericheNormali), lstPar, dgv.ndDataSource, Me)
                End Select
            ' Line E asks whether to open the scheda (Officina) form or the generic form.
            Case 5
                frmE = New frmScegliStampaNuovaFatturaE
                frmE.ShowDialog()

                Select Case frmE.ndScelta
                    Case frmScegliStampaNuovaFatturaE.enScelta.FatturaScheda 'Officina
                        app.frm.fnApriFormMod_Nuovo(ndNomeTabella, GetType(frmMFattureOfficinaNormali), lstPar, dgv.ndDataSource, Me)
                    Case frmScegliStampaNuovaFatturaE.enScelta.FatturaGenerica
                        app.frm.fnApriFormMod_Nuovo(ndNomeTabella, GetType(frmMFattureGenericheNormali), lstPar, dgv.ndDataSource, Me)
                End Select
            ' Lines B, D and G share one dialog that chooses between the Deposito form and the
            ' generic form.
            Case 2, 4, 7
                frmBDG = New frmScegliStampaNuovaFatturaBDG
                frmBDG.ShowDialog()

                Select Case frmBDG.ndScelta
                    Case frmScegliStampaNuovaFatturaBDG.enScelta.FatturaDeposito 'Deposito
                        app.frm.fnApriFormMod_Nuovo(ndNomeTabella, GetType(frmMFattureDeposito), lstPar, dgv.ndDataSource, Me)
                    Case frmScegliStampaNuovaFatturaBDG.enScelta.FatturaGenerica
                        app.frm.fnApriFormMod_Nuovo(ndNomeTabella, GetType(frmMFattureGenericheNormali), lstPar, dgv.ndDataSource, Me)
                End Select
            Case 3, 6
                app.frm.fnApriFormMod_Nuovo(ndNomeTabella, GetType(frmMFattureGenericheNormali), lstPar, dgv.ndDataSource, Me)

        End Select

    End Sub

    ''' <summary>
    ''' Credit notes repeat the line check and mapping of fnMnuNuovoClick, but store the negated
    ''' number, for example "E" becomes -5.
    ''' </summary>
    Private Sub btnNuovaNotaAccredito_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovaNotaAccredito.Click

        Dim frm As frmScegliStampaNuovaAccreditoE

        If filterLineaFatt.SelectedItem = "" Then
            MsgBox("Selezionare una linea fattura.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Attenzione")
            Exit Sub
        End If
        Dim tipoFattura As Short = Asc(filterLineaFatt.SelectedItem) - Asc("A") + 1
        tipoFattura = -tipoFattura

        ' Stored in lstPar so the credit-note form receives the negative type.
        ns._dictionary.ndAddOrSet(Of String, Object)(lstPar, "tipoFattura", tipoFattura)

        Select Case lstPar("tipoFattura")
            ' Only line E offers a choice between an itemised Officina credit note and a generic
            ' one.
            Case -5
                frm = New frmScegliStampaNuovaAccreditoE
                frm.ShowDialog()

                Select Case frm.ndScelta
                    Case frmScegliStampaNuovaAccreditoE.enScelta.AccreditoConArticoli 'Officina
                        app.frm.fnApriFormMod_Nuovo(ndNomeTabella, GetType(frmMFattureOfficinaAccredito), lstPar, dgv.ndDataSource, Me)
                    Case frmScegliStampaNuovaAccreditoE.enScelta.AccreditoGenerica
                        app.frm.fnApriFormMod_Nuovo(ndNomeTabella, GetType(frmMFattureGenericheAccredito), lstPar, dgv.ndDataSource, Me)
                End Select

            ' Every other line (A, B, C, D, F, G) goes straight to the generic credit-note form.
            Case -1, -3, -6, -2, -4, -7
                app.frm.fnApriFormMod_Nuovo(ndNomeTabella, GetType(frmMFattureGenericheAccredito), lstPar, dgv.ndDataSource, Me)
        End Select

    End Sub

    ''' <summary>
    ''' Runs two separate scalar queries on fatture for the row id, then chooses the edit form.
    ''' </summary>
    Protected Overrides Sub fnApriFormMod_Modifica(ByVal id As Long, ByVal rowIndex As Integer)

        ' An id of 0 or less opens nothing.
        If id > 0 Then

            Dim tipoFattura As Short = nsClient.modAvvio.db.fnExeScalar("Select tipoFattura from fatture where id=" & id)
            Dim generica As Boolean = nsClient.modAvvio.db.fnExeScalar("Select generica from fatture where id=" & id)

            ' The generica flag wins over the type. A positive type opens the normal generic form,
            ' and zero or a negative one opens the generic credit form, so -3 opens
            ' GenericheAccredito.
            If generica Then
                If tipoFattura > 0 Then
                    app.frm.fnApriFormMod_Modifica(ndNomeTabella, id, GetType(frmMFattureGenericheNormali), False, lstPar, dgv.ndDataSource, Me)
                Else
                    app.frm.fnApriFormMod_Modifica(ndNomeTabella, id, GetType(frmMFattureGenericheAccredito), False, lstPar, dgv.ndDataSource, Me)
                End If
                Exit Sub
            End If

            ' 1 is Noleggio, 5 Officina, -5 the Officina credit note and 2, 4 or 7 Deposito. A value
            ' of -1 opens no form.
            Select Case tipoFattura
                Case 1 'Noleggio
                    app.frm.fnApriFormMod_Modifica(ndNomeTabella, id, GetType(frmMFattureNoleggio), False, lstPar, dgv.ndDataSource, Me)
                Case -1
                Case 5 'Officina
                    app.frm.fnApriFormMod_Modifica(ndNomeTabella, id, GetType(frmMFattureOfficinaNormali), False, lstPar, dgv.ndDataSource, Me)
                Case -5 'Officina Accredito
                    app.frm.fnApriFormMod_Modifica(ndNomeTabella, id, GetType(frmMFattureOfficinaAccredito), False, lstPar, dgv.ndDataSource, Me)
                Case 2, 4, 7 'Deposito
                    app.frm.fnApriFormMod_Modifica(ndNomeTabella, id, GetType(frmMFattureDeposito), False, lstPar, dgv.ndDataSource, Me)
            End Select

        End If

    End Sub

    ''' <summary>
    ''' Only delegates to the base deletion.
    ''' </summary>
    Protected Overrides Sub fnMnuEliminaClick()

        MyBase.fnMnuEliminaClick()

    End Sub

    ''' <summary>
    ''' Type and generica are read from the selected grid row rather than the database, and printing
    ''' goes out as a Word document (pdf False).
    ''' </summary>
    Protected Overrides Sub fnMnuStampaClick()

        Dim id As Long = dgv.getSelectedId
        Dim tipoFattura As Short
        Dim generica As Boolean

        If id > 0 Then
            tipoFattura = dgv.getValue(dgv.getSelectedRowIndex, "tipoFattura")
            generica = dgv.getValue(dgv.getSelectedRowIndex, "generica")
            fnStampaFattura(id, tipoFattura, generica, False)
        Else
            MsgBox("Selezionare una fattura.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Attenzione")
        End If

    End Sub

    ''' <summary>
    ''' Same as the menu print, except it passes pdf True so the document goes out as PDF.
    ''' </summary>
    Private Sub btnStampaPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampaPDF.Click

        Dim id As Long = dgv.getSelectedId
        Dim tipoFattura As Short
        Dim generica As Boolean

        If id > 0 Then
            tipoFattura = dgv.getValue(dgv.getSelectedRowIndex, "tipoFattura")
            generica = dgv.getValue(dgv.getSelectedRowIndex, "generica")
            fnStampaFattura(id, tipoFattura, generica, True)
        Else
            MsgBox("Selezionare una fattura.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Attenzione")
        End If

    End Sub

    ''' <summary>
    ''' Payment forms open without lstPar (Nothing), so they do not receive the tipoFattura set by
    ''' the creation handlers.
    ''' </summary>
    Private Sub btnPagamenti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPagamenti.Click

        Dim id As Long = dgv.getSelectedId
        Dim tipoFattura As Short

        ' An id of 0 or less is treated as no selection here.
        If id > 0 Then
            tipoFattura = dgv.getValue(dgv.getSelectedRowIndex, "tipoFattura")
            ' Officina invoices and their credit notes (5 and -5) share a payment form. Every
            ' other type uses the model form.
            Select Case tipoFattura
                Case -5, 5
                    app.frm.fnApriFormMod_Modifica(ndNomeTabella, id, GetType(frmMFatturePagamentiOfficina), False, Nothing, dgv.ndDataSource, Me, True, Nothing)
                Case Else
                    app.frm.fnApriFormMod_Modifica(ndNomeTabella, id, GetType(frmMFatturePagamenti_Modello), False, Nothing, dgv.ndDataSource, Me, True, Nothing)
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Lets the user pick which list report to print from the invoices currently loaded.
    ''' </summary>
    Private Sub btnStampaElenco_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampaElenco.Click

        Dim frm As New frmScegliStampaElencoFatture()
        frm.ShowDialog()

        ' The command is built from the grid's current data source, so every report sees the same
        ' filters as the grid.
        Dim sql As SqlClient.SqlCommand = CType(dgv.ndDataSource, nsControls.clsDataSourceSQL).getSqlCommand(True, True)
        ' A choice not listed here prints nothing. Each report form is disposed after its modal
        ' dialog closes.
        Select Case frm.ndScelta
            Case frmScegliStampaElencoFatture.enScelta.dettaglio
                Dim frmStampa As New frmStampaElencoFattureDettaglio(sql)

                frmStampa.ShowDialog()
                frmStampa.Dispose()

            Case frmScegliStampaElencoFatture.enScelta.dettaglioMateriale
                Dim frmStampa As New frmStampaDettaglioMateriale(sql)

                frmStampa.ShowDialog()
                frmStampa.Dispose()

            Case frmScegliStampaElencoFatture.enScelta.dettaglioOre
                Dim frmStampa As New frmStampaOreLavoroFord(sql)

                frmStampa.ShowDialog()
                frmStampa.Dispose()

            Case frmScegliStampaElencoFatture.enScelta.situazionePagamenti
                Dim frmStampa As New frmStampaElencoFatturePagamenti(sql)

                frmStampa.ShowDialog()
                frmStampa.Dispose()

            Case frmScegliStampaElencoFatture.enScelta.passaggiNonFord
                Dim frmStampa As New frmStampaPassaggiNonFord(sql)

                frmStampa.ShowDialog()
                frmStampa.Dispose()

        End Select
        ' The choice dialog is disposed only after its ndScelta has been read.
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' Only the numeroF column is coloured.
    ''' </summary>
    Private Sub dgv_evCellFormatting(ByVal e As nsControls.clsCellFormattingEventArgs) Handles dgv.evCellFormatting

        If e.colName.Equals("numeroF", StringComparison.OrdinalIgnoreCase) Then
            ' Red when rimanente is above 0, and green for 0 or a negative value.
            If dgv.getValue(e.rowIndex, "rimanente") > 0 Then
                e.cellStyle.BackColor = Color.Red
            Else
                e.cellStyle.BackColor = Color.Green
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs after each data change, so the totals follow the filters and rows currently in the
    ''' grid.
    ''' </summary>
    Private Sub dgv_evDataChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgv.evDataChanged

        Dim sql As SqlClient.SqlCommand = CType(dgv.ndDataSource, nsControls.clsDataSourceSQL).getSqlCommand(True, True)

        ' The current query becomes subquery T, so the sums cover exactly the rows the grid's
        ' query selects.
        sql.CommandText = " select sum(totaleImponibile) as totaleImponibile, " & _
                          "sum(totaleImposta) as totaleImposta, " & _
                          "sum(totaleFattura) as totaleFattura, " & _
                          "sum(totaleEsente) as totaleEsente, " & _
                          "sum(arrotondamento) as totaleArrotondamenti from (" & sql.CommandText & ") T"

        Dim dr As DataRow = nsClient.modAvvio.db.fnExeDR(sql)

        ' Over an empty result the SQL sums are NULL, and nvl turns them into 0, so the labels
        ' show 0.00.
        Dim tot As Decimal = CDec(ns._object.nvl(dr("totaleImponibile"), 0))
        Dim imp As Decimal = CDec(ns._object.nvl(dr("totaleImposta"), 0))
        Dim tot_esenti As Decimal = CDec(ns._object.nvl(dr("totaleEsente"), 0))
        Dim arrot As Decimal = CDec(ns._object.nvl(dr("totaleArrotondamenti"), 0))
        Dim totFatt As Decimal = CDec(ns._object.nvl(dr("totaleFattura"), 0))

        ' "#,0.00" adds group separators and two decimals in the current culture, so 1234.5 shows
        ' as "1,234.50" in en-US or "1.234,50" in it-IT.
        lblTotImponibile.Text = "€ " & tot.ToString("#,0.00")
        lblTotImposta.Text = "€ " & imp.ToString("#,0.00")
        lblTotEsenti.Text = "€ " & tot_esenti.ToString("#,0.00")
        lblTotArrotondamenti.Text = "€ " & arrot.ToString("#,0.00")
        lblTotFatture.Text = "€ " & totFatt.ToString("#,0.00")

    End Sub

    Private Sub filterFattPag_evFilterCustom(ByVal sender As nsControls.iCtlFilter, ByVal e As nsControls.clsFilterCustomEventArgs) Handles filterFattPag.evFilterCustom

        ' Index 1 keeps rows whose rimanente is 0 or less, and index 2 keeps rows above 0,
        ' matching the red cells.
        Select Case filterFattPag.SelectedIndex
            Case 0
                'niente
            Case 1
                e.filtro = New ns.clsFilter(ns.ndEnum.enFilterType.minoreUguale, "rimanente", 0)
            Case 2
                e.filtro = New ns.clsFilter(ns.ndEnum.enFilterType.maggiore, "rimanente", 0)
        End Select


    End Sub

    Private Sub filterDa_evFilterCustom(ByVal sender As nsControls.iCtlFilter, ByVal e As nsControls.clsFilterCustomEventArgs) Handles filterDa.evFilterCustom

        ' Text that is not a date, or a date in year 1800 or earlier, adds no lower bound. The
        ' bound is inclusive.
        If IsDate(filterDa.Text) AndAlso CDate(filterDa.Text).Year > 1800 Then
            e.filtro = New ns.clsFilter(ns.ndEnum.enFilterType.maggioreUguale, "data", CDate(filterDa.Text))
        End If

    End Sub

    Private Sub filterA_evFilterCustom(ByVal sender As nsControls.iCtlFilter, ByVal e As nsControls.clsFilterCustomEventArgs) Handles filterA.evFilterCustom

        ' The upper bound on data is inclusive and uses the same date check as filterDa.
        If IsDate(filterA.Text) AndAlso CDate(filterA.Text).Year > 1800 Then
            e.filtro = New ns.clsFilter(ns.ndEnum.enFilterType.minoreUguale, "data", CDate(filterA.Text))
        End If


    End Sub

    Private Sub filterLineaFatt_evFilterCustom(ByVal sender As nsControls.iCtlFilter, ByVal e As nsControls.clsFilterCustomEventArgs) Handles filterLineaFatt.evFilterCustom

        If filterLineaFatt.SelectedItem <> "" Then

            ' Same letter-to-number mapping as the creation handlers.
            Dim tipoFattura As Short = Asc(filterLineaFatt.SelectedItem) - Asc("A") + 1
            Dim f1 As ns.clsFilter
            Dim f2 As ns.clsFilter

            f1 = New ns.clsFilter(ns.ndEnum.enFilterType.uguale, "tipoFattura", tipoFattura)
            f2 = New ns.clsFilter(ns.ndEnum.enFilterType.uguale, "tipoFattura", -tipoFattura)
            ' The OR keeps both invoices and credit notes of the line, so "E" shows tipoFattura 5
            ' and -5.
            e.filtro = New ns.clsFilterOr(f1, f2)

        End If

    End Sub

    ''' <summary>
    ''' Shared, so it can be called without a list instance. It looks for an active (cancel=0)
    ''' archived document of type fattura for the invoice.
    ''' </summary>
    Public Shared Sub fnStampaFattura(ByVal idFatture As Long, ByVal tipoFattura As Short, ByVal generica As Boolean, ByVal pdf As Boolean)

        Dim dr As DataRow
        Dim creaNuovo As Boolean = True

        dr = nsClient.modAvvio.db.fnExeDR("select id, id_doc from documenti where cancel=0 and tipo='fattura' and id_Fatture=" & idFatture)

        If Not IsNothing(dr) Then
            ' Answering Yes reopens the archive. Answering No and then No again exits. Answering
            ' No and then Yes generates a new document.
            If MsgBox("Documento già esistente. Aprire quello archiviato?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Attenzione") = MsgBoxResult.No Then
                If MsgBox("Creare un nuovo documento coprendo quello già esistente?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Attenzione") = MsgBoxResult.No Then
                    Exit Sub
                Else
                    ' The old document is marked cancel=1 before the new one is made, so a later
                    ' lookup finds only the new one.
                    nsClient.modAvvio.db.fnExeNonQuery("Update documenti set cancel=1 where id=" & dr("id"))
                End If
            Else
                ' The archived document is reopened instead of generating a new one.
                creaNuovo = False
            End If
        End If

        If creaNuovo Then

            ' Generic invoices use the generic template whatever their type.
            If generica Then
                Dim sto As New clsStampaFatturaGenerica(idFatture)

                If Not pdf Then
                    app.doc.fnPrintPublishViewWordDoc(frmAvvio, "FatturaGenerica.doc", sto, Nothing)
                Else
                    app.doc.fnPublishPrintPDF(frmAvvio, "FatturaGenerica.doc", sto)
                End If

            Else

                ' Non-generic types not listed (for example 3, 6 or -1) generate no document.
                Select Case tipoFattura
                    Case -5, 5 'Officina
                        Dim sto As New clsStampaFatturaOfficina(idFatture)
                        If Not pdf Then
                            app.doc.fnPrintPublishViewWordDoc(frmAvvio, "FatturaOfficina.doc", sto, Nothing)
                        Else
                            app.doc.fnPublishPrintPDF(frmAvvio, "FatturaOfficina.doc", sto)
                        End If

                    Case 1 'Noleggio
                        Dim sto As New clsStampaFatturaNoleggio(idFatture)
                        If Not pdf Then
                            app.doc.fnPrintPublishViewWordDoc(frmAvvio, "FatturaNoleggio.doc", sto, Nothing)
                        Else
                            app.doc.fnPublishPrintPDF(frmAvvio, "FatturaNoleggio.doc", sto)
                        End If

                    Case 2, 4, 7 'Deposito
                        Dim sto As New clsStampaFatturaDeposito(idFatture)
                        If Not pdf Then
                            app.doc.fnPrintPublishViewWordDoc(frmAvvio, "FatturaDeposito.doc", sto, Nothing)
                        Else
                            app.doc.fnPublishPrintPDF(frmAvvio, "FatturaDeposito.doc", sto)
                        End If

                End Select
            End If
        Else
            ' The archived document is opened by its id_doc, as Word or as PDF.
            If Not pdf Then
                app.doc.fnViewWordDoc(frmAvvio, dr("id_doc"))
            Else
                app.doc.fnViewWordDocInPDF(frmAvvio, dr("id_doc"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prints an envelope for the client of the selected row, and only when a row with an id above
    ''' 0 is selected.
    ''' </summary>
    Private Sub btnBusta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBusta.Click

        If dgv.getSelectedId > 0 Then
            Dim sto As New clsStampaBusta(dgv.getValue(dgv.getSelectedRowIndex, "id_Clienti"))
            app.doc.fnPrintViewWordDoc(Me, "busta.doc", sto)
        End If

    End Sub

    Private Sub btnPrimaNota_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrimaNota.Click

        ' The only difference between the two branches is the boolean argument, True for
        ' flgNoleggio users and False for the others.
        If app.user.flgNoleggio Then
            app.frm.fnApriFormVista(frmAvvio, GetType(frmVPrimaNota), True, frmAvvio, False)
        Else
            app.frm.fnApriFormVista(frmAvvio, GetType(frmVPrimaNota), False, frmAvvio, False)
        End If

    End Sub

    Private Sub btnCorrispettivi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCorrispettivi.Click

        ' Passes Nothing where btnPrimaNota passes a boolean.
        app.frm.fnApriFormVista(frmAvvio, GetType(frmVCorrispettivi), Nothing, frmAvvio, False)

    End Sub

End Class
