' Edit form for rental invoices, built on the generic invoice form, that adds a rental-cost grid
' and a contract picker and can fill the invoice from a contract. Choosing a contract, either from
' the open parameters or from the search view, runs fnCaricaDatiContratto. That copies customer,
' payment terms, notes and cost lines into the form, replacing any grid rows, and recalculates
' totals. Grid events keep prices consistent: choosing a description loads its amount, the shown
' "prezzo" is quantity times unit price, and edits or deletions recalculate totals. The shared
' fnCreaFattura opens a new or existing invoice for a closed contract.
Imports nsClient
Imports nsControls
Imports ns
Public Class frmMFattureNoleggio
    Inherits frmMFatture_Modello

    ''' <summary>
    ''' Adds the rental grid columns after the base setup; "prezzo" has no bound field and gets its
    ''' value in evCellFormatting.
    ''' </summary>
    Protected Overrides Sub fnInitialize()
        MyBase.fnInitialize()
        fatture_costiNoleggio.fnAddColumn("quantita__C", "Q.ta")
        fatture_costiNoleggio.fnAddColumnCombo("id_costiVociNoleggio__C", l.costiVociNoleggio, True, "nome", "Voce di noleggio")
        fatture_costiNoleggio.fnAddColumnCombo("descrizione__C", l.costiDettaglioVociNoleggio, False, "nome", "Descrizione")
        fatture_costiNoleggio.fnAddColumn("giornateNoleggio__C", "Giornate di noleggio")
        fatture_costiNoleggio.fnAddColumnCombo("um__C", l.um, False, "um", "UM")
        fatture_costiNoleggio.fnAddColumn("prezzoU__C", "Prezzo")
        fatture_costiNoleggio.fnAddColumnEmpty("prezzo", enTypeCategory.imponibile, "Prezzo")

        fatture_costiNoleggio.fnAddColumn("esente__C", "E")

        ' The contract combo shows contracts by their "numero" field.
        id_Contratti.setList(l.contratti, True, "numero")
    End Sub
    Protected Overrides Sub fnAssocia()
        MyBase.fnAssocia()
        ' Runs the change handler directly so the return labels match whatever contract is bound
        ' to the loaded record.
        id_Contratti_evDataValueChanged(Me, Nothing)

    End Sub
    Protected Overrides Sub fnAssociaEnd()
        MyBase.fnAssociaEnd()
        ' lstPar carries the open parameters; fnCreaFattura passes "id_contratti", so a new
        ' invoice opened from a contract is prefilled at the end of association.
        If Not IsNothing(s.lstPar) Then
            If s.lstPar.ContainsKey("id_contratti") Then
                id_Contratti.setDataValue(s.lstPar("id_contratti"))
                fnCaricaDatiContratto()
            End If
        End If

    End Sub

    Public Overrides Function fnSalva() As frmModelloMod.clsSalvaRis
        fnSalva = MyBase.fnSalva()

    End Function

    Protected Overrides ReadOnly Property ndArrotondamento As Boolean
        Get
            Return False
        End Get
    End Property
    Protected Overrides Sub onIdClientiDataValueChanged()
        MyBase.onIdClientiDataValueChanged()
    End Sub
    Private Sub id_Contratti_evDataValueChanged(sender As Object, e As EventArgs) Handles id_Contratti.evDataValueChanged
        ' With no contract selected, every return label is cleared and no query runs.
        If IsDBNull(id_Contratti.ndDataValue) Then
            lblStazione.Text = ""
            lblDataOra.Text = ""
            lblKm.Text = ""
            lblCarburante.Text = ""
            lblKmEffettuati.Text = ""
            lblGiorniNoleggio.Text = ""
            Return
        End If

        ' Shows the contract's return data; nvl turns null fields into empty text.
        Dim dr = db.fnExeDR("Select * from contratti where id=" & CLng(id_Contratti.ndDataValue))
        lblStazione.Text = nvl(dr("id_stazioniNoleggio__Rientro"), "")
        lblDataOra.Text = nvl(dr("dataOraRientro"), "")
        lblKm.Text = nvl(dr("kmRientro"), "")
        lblCarburante.Text = nvl(dr("carburanteRientro"), "")
        lblKmEffettuati.Text = nvl(dr("kmEffettuati"), "")
        lblGiorniNoleggio.Text = nvl(dr("giorniNoleggio"), "")
    End Sub
    Private Sub id_Contratti_evIcoSfogliaClick(sender As Object, e As EventArgs) Handles id_Contratti.evIcoSfogliaClick
        ' The search view offers only closed contracts (chiuso = True), the same condition
        ' fnCreaFattura requires. A result above 0 is taken as a chosen contract id.
        Dim filter As New clsFilter(enFilterType.uguale, "chiuso", True)

        Dim n As Long = app.frm.fnApriFormVista_Ricerca(GetType(frmVContratti), filter, Me)
        If n > 0 Then
            id_Contratti.setDataValue(n)
            fnCaricaDatiContratto()
        End If

    End Sub

    Private Sub fatture_costiNoleggio_evEditingControlShowing(e As clsEditingControlShowingEventArgs) Handles fatture_costiNoleggio.evEditingControlShowing
        ' The description list depends on the row's cost item. Before its editor opens, the list
        ' is filtered to details of that item. The new-row placeholder is skipped, and a row with
        ' no item filters on 0.
        If e.colName.Equals("descrizione__C", StringComparison.OrdinalIgnoreCase) Then
            If e.rowIndex = e.me.NewRowIndex Then Return
            Dim ctl = CType(e.control, ndComboEditingControl2)
            Dim id_costiVociNoleggio As Long = nvl(e.me.getValue(e.rowIndex, "id_costiVociNoleggio__C"), 0)
            Dim filter As New clsFilter(enFilterType.uguale, "id_costiVociNoleggio", id_costiVociNoleggio)

            ctl.setListFilter(filter)
        End If
    End Sub

    Private Sub fatture_costiNoleggio_evCellValuePushed(e As clsCellValuePushedEventArgs) Handles fatture_costiNoleggio.evCellValuePushed
        ' A non-null description loads its price. Every pushed value, for any column, then
        ' triggers a total recalculation.
        If e.colName.Equals("descrizione__C", StringComparison.OrdinalIgnoreCase) Then
            If Not IsDBNull(e.value) Then
                setImportoDaDettaglioNoleggio(e.value, e.rowIndex)
            End If
        End If
        fnCalcolaTotali(False, True)
    End Sub
    ''' <summary>
    ''' Looks up the amount for the row's cost item and the chosen detail name with a parameterized
    ''' query. It then sets unit price (0 when nothing matches), quantity 1 and UM "Unità". For
    ''' example, an amount of 35 gives prezzoU__C 35, quantita__C 1 and a shown prezzo of 35.00.
    ''' </summary>
    Private Sub setImportoDaDettaglioNoleggio(descrizione__C As String, rowIndex As Integer)
        If descrizione__C = "" Then Return

        Dim sql As New Data.SqlClient.SqlCommand("Select importo from costiDettaglioVociNoleggio where id_costiVociNoleggio=@id_costiVociNoleggio and nome=@nome")
        sql.Parameters.Add("id_costiVociNoleggio", SqlDbType.BigInt).Value = nvl(fatture_costiNoleggio.getValue(rowIndex, "id_costiVociNoleggio__C"), 0)
        sql.Parameters.Add("nome", SqlDbType.VarChar).Value = descrizione__C
        Dim importo = db.fnExeScalar(sql)
        fatture_costiNoleggio.setValue(rowIndex, "prezzoU__C", nvl(importo, 0), True)
        fatture_costiNoleggio.setValue(rowIndex, "quantita__C", 1, True)
        fatture_costiNoleggio.setValue(rowIndex, "um__C", "Unità", True)
    End Sub

    Private Sub fatture_costiNoleggio_evCellFormatting(e As clsCellFormattingEventArgs) Handles fatture_costiNoleggio.evCellFormatting
        ' The new row has no stored data, so it is left unformatted.
        If e.isNewRow Then Return
        If e.colName.Equals("prezzo", StringComparison.OrdinalIgnoreCase) Then
            ' The displayed price is computed, not read from the grid. The row is found by id in
            ' the fatture_costiNoleggio table and quantita__C × prezzoU__C is rounded to 2
            ' decimals, so 3 × 12.5 shows 37.50, and missing values count as 0.
            Dim id As Long = fatture_costiNoleggio.getValue(e.rowIndex, "id")
            Dim dr = s.dati.lstTabelleMolti("fatture_costiNoleggio").fnFindDataRow("id", id)
            e.value = Math.Round(nvl(dr("quantita__C"), 0) * nvl(dr("prezzoU__C"), 0), 2)
        End If
    End Sub

    ''' <summary>
    ''' Totals depend on the remaining rows, so they are recalculated after every deletion.
    ''' </summary>
    Private Sub fatture_costiNoleggio_evDeletedRow(e As clsDeletedRowEventArgs) Handles fatture_costiNoleggio.evDeletedRow
        fnCalcolaTotali(False, True)
    End Sub
    ''' <summary>
    ''' Nothing is loaded unless the contract row is found.
    ''' </summary>
    Private Sub fnCaricaDatiContratto()
        Dim id_contratti As Long = Me.id_Contratti.ndDataValue
        Dim dr = db.fnExeDR("Select C.* from contratti C where C.id=" & id_contratti)
        If Not IsNothing(dr) Then
            id_Clienti.setDataValue(dr("id_Clienti__Fatturazione"))
            id_Pagamenti.setDataValue(dr("id_Pagamenti"))
            Dim note As String = ""
            ' Notes merge: when both note and noteChiusura are non-empty they are joined by a line
            ' break; otherwise whichever is non-empty is used, or "".
            If nvl(dr("note"), "") <> "" AndAlso nvl(dr("noteChiusura"), "") <> "" Then
                note = dr("note") & vbCrLf & dr("noteChiusura")
            Else
                If nvl(dr("note"), "") <> "" Then
                    note = dr("note")
                Else
                    note = nvl(dr("noteChiusura"), "")
                End If
            End If

            Me.note.setDataValue(note)
            ' No cell stays current or in edit while every row is removed and rebuilt below.
            fatture_costiNoleggio.CurrentCell = Nothing

            '--svuoto eventuali righe
            fatture_costiNoleggio.ndDati.deleteAllRows()

            ' Each contract cost becomes one invoice line with quantity 1 and UM "Unità". Its unit
            ' price comes from importo__C, and its other fields start from the form defaults.
            Dim dt = db.fnExeDT("Select * from contratti_costi where id_Padre=" & id_contratti)
            For Each dr_contratti_costi As DataRow In dt.Rows
                Dim dr_nuovo = fatture_costiNoleggio.ndDati.newRow(s.datiInfo.lstDefault)
                dr_nuovo("quantita__C") = 1
                dr_nuovo("id_costiVociNoleggio__C") = dr_contratti_costi("id_costiVociNoleggio__C")
                dr_nuovo("descrizione__C") = dr_contratti_costi("descrizione__C")
                dr_nuovo("um__C") = "Unità"
                dr_nuovo("prezzoU__C") = dr_contratti_costi("importo__C")
                dr_nuovo("esente__C") = dr_contratti_costi("esente__C")
                dr_nuovo("giornateNoleggio__C") = dr_contratti_costi("giornateNoleggio__C")
            Next
            ' Resyncs the grid with the rebuilt rows, then recalculates totals over the new lines.
            fatture_costiNoleggio.fnResync()
            fnCalcolaTotali(False, True)

        End If
    End Sub
    ''' <summary>
    ''' Entry point for invoicing a contract; ids of 0 or less do nothing. An open contract only
    ''' gets a message. For a closed contract with no invoice (the lookup falls back to -1), it asks
    ''' before opening a new invoice with id_contratti and tipoFattura 1; "No" is the default
    ''' button. When an invoice exists, it offers to open that one instead.
    ''' </summary>
    Public Shared Sub fnCreaFattura(idContratti As Long)
        Dim eD As iDataSync = Nothing
        If idContratti > 0 Then
            Dim chiuso As Boolean = db.fnExeScalar("Select chiuso from contratti where id=" & idContratti)
            If chiuso Then
                Dim idFattura As Long = nvl(db.fnExeScalar("Select id from fatture where id_contratti=" & idContratti), -1)
                If idFattura <= 0 Then
                    If MsgBox("Si vuole creare la fattura?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Question, "Attenzione") = MsgBoxResult.Yes Then
                        Dim lstPar = ns._string.ndToDictionary("id_contratti", idContratti)
                        lstPar.Add("tipoFattura", 1)

                        app.frm.fnApriFormMod_Nuovo("fatture", GetType(frmMFattureNoleggio), lstPar, eD, My.Forms.frmAvvio)
                    End If
                Else
                    If MsgBox("Esiste già una fattura legata a questo contratto. Aprirla?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Attenzione") = MsgBoxResult.Yes Then
                        app.frm.fnApriFormMod_Modifica("fatture", idFattura, GetType(frmMFattureNoleggio), False, Nothing, eD, My.Forms.frmAvvio)
                    End If
                End If
            Else
                MsgBox("Il contratto non è ancora chiuso. Impossibile creare la fattura corrispondente.", MsgBoxStyle.Information, "Attenzione")
            End If

        End If
    End Sub

    ''' <summary>
    ''' Opens the cost item list so items can be maintained without leaving the invoice.
    ''' </summary>
    Private Sub lnkVociNoleggio_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkVociNoleggio.LinkClicked
        app.frm.fnApriFormVista(Nothing, GetType(frmVCostiVociNoleggio), Nothing, Me)
    End Sub

    ''' <summary>
    ''' Opens the cost detail list that feeds the description combo and the amount lookup.
    ''' </summary>
    Private Sub lnkDettaglioVociNoleggio_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkDettaglioVociNoleggio.LinkClicked
        app.frm.fnApriFormVista(Nothing, GetType(frmVCostiDettaglioVociNoleggio), Nothing, Me)
    End Sub
End Class
