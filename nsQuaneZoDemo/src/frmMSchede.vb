''' <summary>
''' Edits one record made of a customer, a vehicle, a mechanic and a grid of article rows (quantity,
''' code, description, unit, unit price, discount, exempt flag), and keeps a set of totals in step
''' with those rows. Entering or browsing an article code fills the row's description, unit and unit
''' price from the articoli table, and every cell push or row deletion re-runs calcolaTotali over
''' the child rows held in s.dati. Choosing a customer loads its data and selects a vehicle it owns.
''' The print, PDF and invoice buttons each save first, close the form and then pass the saved id
''' on. A successful save also warns about articles whose stock would drop to one or less.
''' </summary>
Public Class frmMSchede
    Inherits frmModelloMod
    Private WithEvents btnStampa As New ndToolStripButton(enButton.stampa)
    Private WithEvents btnPDF As New ndToolStripButton(enButton.pdf)
    Private WithEvents btnCreaFattura As New ndToolStripButton(enButton.fattura)
    Private WithEvents btnBusta As New ndToolStripButton(enButton.busta)

    Protected Overrides Sub fnInitialize()
        MyBase.fnInitialize()
        tlsMenu.Items.Add(btnStampa)
        tlsMenu.Items.Add(btnPDF)
        tlsMenu.Items.Add(btnCreaFattura)
        tlsMenu.Items.Add(btnBusta)

        ' The grid columns are addressed by these names in every handler below, so renaming one
        ' here means renaming it there too.
        schede_articoli.fnAddColumn("quantita__A", "Q.ta")
        schede_articoli.fnAddColumnTextList("codice__A", True, True, l.articoli, False, "codice", "Codice", Nothing)
        schede_articoli.fnAddColumn("articolo__A", "Articolo")
        schede_articoli.fnAddColumnCombo("um__A", l.um, False, "um", "UM", Nothing, "", False)
        schede_articoli.fnAddColumn("prezzoU__A", "Prezzo U.")
        schede_articoli.fnAddColumn("sconto__A", "Sconto")
        ' prezzo has no bound field; its shown value is computed row by row in
        ' schede_articoli_evCellFormatting.
        schede_articoli.fnAddColumnEmpty("prezzo", enTypeCategory.decimals, "Prezzo")
        schede_articoli.fnAddColumn("esente__A", "E")

        schede_articoli.Columns.Item("prezzo").DefaultCellStyle.Format = "#,0.00"

        id_Users__Meccanico.setList(l.utenti, True, "nomeCompleto", Nothing, Nothing, False)
        id_Clienti.setList(l.clienti, True, "nome", Nothing, Nothing, False)
        id_Veicoli.setList(l.veicoli, True, "targa", Nothing, Nothing, False)
    End Sub

    Protected Overrides Sub fnAssocia()
        MyBase.fnAssocia()
        Call fnVisualizzaDatiVeicolo(s.dati, txtDatiVeicolo, "")
        Call fnVisualizzaDatiCliente(s.dati, txtDatiCliente, "")
    End Sub

    ''' <summary>
    ''' Passing True refreshes only the discount box after loading, so the total fields keep their
    ''' bound values until a row changes.
    ''' </summary>
    Protected Overrides Sub fnAssociaEnd()
        MyBase.fnAssociaEnd()
        calcolaTotali(True)
    End Sub

    ''' <summary>
    ''' The base save result is returned unchanged; the stock check runs only after a successful
    ''' save. The WHERE on M.quantita drops rows with no vMagazzino match, because a comparison with
    ''' NULL is never true.
    ''' </summary>
    Public Overrides Function fnSalva() As clsSalvaRis
        fnSalva = MyBase.fnSalva
        If fnSalva.blnSalvato Then
            Dim dt As DataTable = db.fnExeDT("select SA.*,M.quantita as rimanenza from schede_articoli SA left join vMagazzino M on SA.codice__A=M.codice where M.quantita-SA.quantita__A<=1 and SA.id_Padre=" & s.dati.id)
            If dt.Rows.Count > 0 Then
                Dim esaurimento As String = "I seguenti articoli sono in esaurimento: " & ControlChars.NewLine
                For Each dr As DataRow In dt.Rows
                    ' For example, stock 5 and row quantity 4 gives 5 − 4 = 1, which passes the <=
                    ' 1 filter and is reported as "rimasti: 1".
                    esaurimento &= dr("codice__A") & " " & dr("articolo__A") & " rimasti: " & dr("rimanenza") - dr("quantita__A") & ControlChars.NewLine
                Next
                MsgBox(esaurimento,, "Attenzione")
            End If
        End If
    End Function

    Public Overrides Sub fnDataSync()
        l.schede.fnClear()
        MyBase.fnDataSync()
    End Sub

    ''' <summary>
    ''' Clearing the customer to DBNull still reloads and redisplays its data but leaves the vehicle
    ''' as it was. Otherwise the vehicle is set to the id from the owner query, or cleared when that
    ''' query returns nothing.
    ''' </summary>
    Private Sub id_Clienti_evDataValueChanged(sender As Object, e As EventArgs) Handles id_Clienti.evDataValueChanged
        Call fnCaricaDatiCliente(id_Clienti.ndDataValue, s.dati, "")
        If Not IsDBNull(id_Clienti.ndDataValue) Then
            Dim v = db.fnExeScalar("Select id from veicoli where id_clienti__proprietario=" & id_Clienti.ndDataValue)
            If Not IsNothing(v) Then
                id_Veicoli.setDataValue(v)
            Else
                id_Veicoli.setDataValue(DBNull.Value)
            End If
        End If
        Call fnVisualizzaDatiCliente(s.dati, txtDatiCliente, "")
    End Sub
    Private Sub id_Clienti_evIcoSfogliaClick(sender As Object, e As EventArgs) Handles id_Clienti.evIcoSfogliaClick
        Dim id As Long = app.frm.fnApriFormVista_Ricerca(GetType(frmVClienti), Nothing, Me)
        If id > 0 Then
            ' Going through DBNull first means that re-picking the customer already selected is
            ' still a change of value.
            id_Clienti.setDataValue(DBNull.Value)
            id_Clienti.setDataValue(id)
        End If
    End Sub

    Private Sub id_Veicoli_evDataValueChanged(sender As Object, e As EventArgs) Handles id_Veicoli.evDataValueChanged
        Call fnCaricaDatiVeicolo(id_Veicoli.ndDataValue, s.dati, "")
        Call fnVisualizzaDatiVeicolo(s.dati, txtDatiVeicolo, "")
    End Sub
    Private Sub id_Veicoli_evIcoSfogliaClick(sender As Object, e As EventArgs) Handles id_Veicoli.evIcoSfogliaClick
        Dim id As Long = app.frm.fnApriFormVista_Ricerca(GetType(frmVVeicoli), Nothing, Me)
        If id > 0 Then
            id_Veicoli.setDataValue(DBNull.Value)
            id_Veicoli.setDataValue(id)
        End If
    End Sub

    Private Sub id_Users__Meccanico_evIcoSfogliaClick(sender As Object, e As EventArgs) Handles id_Users__Meccanico.evIcoSfogliaClick
        Dim id As Long = app.frm.fnApriFormVista_Ricerca(GetType(frmVUsers), Nothing, Me)
        If id > 0 Then id_Users__Meccanico.setDataValue(id)
    End Sub

    ''' <summary>
    ''' Only the code column triggers an article lookup, and an empty code leaves the row's other
    ''' fields alone. Totals are recomputed after any pushed cell.
    ''' </summary>
    Private Sub schede_articoli_evCellValuePushed(e As clsCellValuePushedEventArgs) Handles schede_articoli.evCellValuePushed
        If e.colName.Equals("codice__A", StringComparison.OrdinalIgnoreCase) Then
            If ns._object.nvl(e.value, "") <> "" Then
                setCampiDaCodice(e.value, e.rowIndex)
                schede_articoli.InvalidateRow(e.rowIndex)
            End If
        End If
        calcolaTotali()
    End Sub


    Private Sub schede_articoli_evCellIcoSfogliaClick(e As clsCellIcoSfogliaClickEventArgs) Handles schede_articoli.evCellIcoSfogliaClick
        If e.colName.Equals("codice__A", StringComparison.OrdinalIgnoreCase) Then
            Dim id As Long = app.frm.fnApriFormVista_Ricerca(GetType(frmVArticoli), Nothing, Me)
            If id > 0 Then
                ' The search returns an article id, but rows store the code, so the code is read
                ' back before the cell is set.
                Dim codice = db.fnExeScalar("Select top 1 codice from articoli where id=" & id)
                e.me.setValue(e.rowIndex, "codice__A", codice, True)
                setCampiDaCodice(codice, e.rowIndex)

                schede_articoli.InvalidateRow(e.rowIndex)
                calcolaTotali()
            End If
        End If
    End Sub

    ''' <summary>
    ''' An unknown code blanks description, unit and unit price, while quantity, discount and exempt
    ''' flag stay as entered. The unit price is taken from articoli.prezzo.
    ''' </summary>
    Private Sub setCampiDaCodice(codice As String, rowIndex As Integer)
        If Not codice = "" Then
            Dim cmd As New SqlClient.SqlCommand("Select Top 1 * from articoli where codice=@codice")
            cmd.Parameters.Add("@codice", SqlDbType.VarChar).Value = codice
            Dim dr As DataRow = db.fnExeDR(cmd)
            If IsNothing(dr) Then
                schede_articoli.setValue(rowIndex, "articolo__A", "", True)
                schede_articoli.setValue(rowIndex, "um__A", "", True)
                schede_articoli.setValue(rowIndex, "prezzoU__A", "", True)
            Else
                schede_articoli.setValue(rowIndex, "articolo__A", dr.Item("articolo"), True)
                schede_articoli.setValue(rowIndex, "um__A", dr.Item("um"), True)
                schede_articoli.setValue(rowIndex, "prezzoU__A", dr.Item("prezzo"), True)
            End If
        End If
    End Sub

    Private Sub schede_articoli_evCellFormatting(e As clsCellFormattingEventArgs) Handles schede_articoli.evCellFormatting
        If Not e.isNewRow Then
            If e.colName.Equals("prezzo", StringComparison.OrdinalIgnoreCase) Then
                ' The grid row is matched to its DataRow in s.dati through the id column, so the
                ' value shown always comes from the stored row.
                Dim idM As Long = schede_articoli.getValue(e.rowIndex, "id")
                Dim drM As DataRow = s.dati.lstTabelleMolti.Item("schede_articoli").fnFindDataRow("id", idM, False)
                ' Display only. For example 2 × 10.50 with a 10% discount gives 18.90. Rounding
                ' happens once here, while the discount box of calcolaTotali rounds each row's
                ' discount separately, so the two can differ by a cent.
                e.value = Math.Round(ns._object.nvl(drM("quantita__A"), 0) * ns._object.nvl(drM("prezzoU__A"), 0) * (100 - ns._object.nvl(drM("sconto__A"), 0)) / 100, 2)
            End If
        End If
    End Sub

    Private Sub schede_articoli_evDeletedRow(e As clsDeletedRowEventArgs) Handles schede_articoli.evDeletedRow
        calcolaTotali()
    End Sub
    ''' <summary>
    ''' Each row goes to exactly one bucket, with the exempt flag taking precedence over the
    ''' unit-based labour test. Tax is 22% of materiale + manodopera only. For example, 100
    ''' materiale, 50 manodopera and 20 esente give 150 imponibile, 33.00 imposta and 203.00 totale.
    ''' With soloSconto set, only the discount box is written.
    ''' </summary>
    Private Sub calcolaTotali(Optional soloSconto As Boolean = False)
        Dim sconto, materiale, manodopera, esente As Decimal
        For Each dr As DataRow In s.dati.lstTabelleMolti.Item("schede_articoli").lstRecordF(False)
            ' The discount is rounded from an already rounded gross. For example, 3 × 9.99 =
            ' 29.97, and 15% of that is 4.4955, which rounds to 4.50.
            Dim totaleRiga As Decimal = Math.Round(ns._object.nvl(dr("quantita__A"), 0) * ns._object.nvl(dr("prezzoU__A"), 0), 2)
            Dim scontoRiga As Decimal = Math.Round(totaleRiga * ns._object.nvl(dr("sconto__A"), 0) / 100, 2)
            sconto += scontoRiga
            ' The row's net is rounded once, as the server's check (clsSchede.salva) and the prezzo column do.
            Dim sub_totale As Decimal = Math.Round(ns._object.nvl(dr("quantita__A"), 0) * ns._object.nvl(dr("prezzoU__A"), 0) * (100 - ns._object.nvl(dr("sconto__A"), 0)) / 100, 2)
            If ns._object.nvl(dr("esente__A"), False) = True Then
                esente += sub_totale
            ElseIf modFunzioni.isManodopera(ns._object.nvl(dr("um__A"), "")) Then
                manodopera += sub_totale
            Else
                materiale += sub_totale
            End If
        Next
        txtTotaleSconto.Text = sconto.ToString("#,0.00")
        If Not soloSconto Then
            totaleMateriale.setDataValue(materiale)
            totaleEsente.setDataValue(esente)
            totaleManodopera.setDataValue(manodopera)
            totaleImponibile.setDataValue(materiale + manodopera)
            Dim imposta As Decimal = Math.Round((materiale + manodopera) * 0.22D, 2)
            totaleImposta.setDataValue(imposta)
            totaleFattura.setDataValue(materiale + manodopera + esente + imposta)
        End If
    End Sub

    ''' <summary>
    ''' Printing happens only if the save succeeds. The id is read from s.dati after the form has
    ''' been closed.
    ''' </summary>
    Private Sub btnStampa_Click(sender As Object, e As EventArgs) Handles btnStampa.Click
        Dim v As clsSalvaRis = fnSalva()
        If Not v.blnSalvato Then Exit Sub
        fnChiudiForm()
        frmVSchede.fnStampaScheda(s.dati.id, False)
    End Sub
    Private Sub btnBusta_Click(sender As Object, e As EventArgs) Handles btnBusta.Click
        ' nvl turns an unset customer (DBNull) into 0, so no envelope is produced.
        Dim idCliente As Long = ns._object.nvl(id_Clienti.ndDataValue, 0)
        If idCliente > 0 Then
            Dim stabusta As New clsStampaBusta(idCliente)
            app.doc.fnPrintViewWordDoc(Me, "busta.doc", stabusta)
        End If
    End Sub

    ''' <summary>
    ''' A vehicle created from this form starts with the current customer. Dictionary.Add throws if
    ''' lstPar already holds id_Clienti.
    ''' </summary>
    Private Sub modNewVeicolo_evNewClick1(lstPar As System.Collections.Generic.Dictionary(Of String, Object)) Handles modNewVeicolo.evNewClick
        lstPar.Add("id_Clienti", id_Clienti.ndDataValue)
    End Sub

    ''' <summary>
    ''' Uses the same save-close-then-act order as printing; the invoice is built from the saved
    ''' record's id.
    ''' </summary>
    Private Sub btnCreaFattura_Click(sender As Object, e As EventArgs) Handles btnCreaFattura.Click
        Dim v As clsSalvaRis = fnSalva()
        If Not v.blnSalvato Then Exit Sub
        fnChiudiForm()
        frmMFattureOfficinaNormali.fnCreaFattura(s.dati.id)
    End Sub

    ''' <summary>
    ''' Identical to btnStampa_Click, except that True is passed to fnStampaScheda.
    ''' </summary>
    Private Sub btnPDF_Click(sender As Object, e As EventArgs) Handles btnPDF.Click
        Dim v As clsSalvaRis = fnSalva()
        If Not v.blnSalvato Then Exit Sub
        fnChiudiForm()
        frmVSchede.fnStampaScheda(s.dati.id, True)
    End Sub
End Class
