Imports nsClient
Imports nsControls
Imports ns

''' <summary>
''' Workshop invoice (tipoFattura 5) with its parts and labour rows in fatture_articoli, filled from
''' a job sheet. frmMFattureOfficinaAccredito is the credit note (-5) on the same screen.
''' </summary>
Public Class frmMFattureOfficinaNormali

    ''' <summary>
    ''' Builds the rows grid and the header lists; the grid columns are the __A fields shared with
    ''' the job sheet rows, plus the unbound prezzo.
    ''' </summary>
    Protected Overrides Sub fnInitialize()
        MyBase.fnInitialize()

        fatture_articoli.fnAddColumn("quantita__A", "Q.ta")
        ' The code column takes any text and suggests the codes of l.articoli; a pushed code fills
        ' the row through setCampiDaCodice.
        fatture_articoli.fnAddColumnTextList("codice__A", True, True, l.articoli, False, "codice", "Codice", Nothing)
        fatture_articoli.fnAddColumn("articolo__A", "Articolo")
        fatture_articoli.fnAddColumnCombo("um__A", l.um, False, "um", "UM", Nothing, "", False)
        fatture_articoli.fnAddColumn("prezzoU__A", "Prezzo U.")
        fatture_articoli.fnAddColumn("sconto__A", "Sconto")
        ' prezzo has no data field behind it: its value is computed for display in
        ' fatture_articoli_evCellFormatting.
        fatture_articoli.fnAddColumnEmpty("prezzo", enTypeCategory.number, "Prezzo")
        fatture_articoli.fnAddColumn("esente__A", "E")

        ' The computed price column gets two decimals with grouping, as on the sheet.
        fatture_articoli.Columns.Item("prezzo").DefaultCellStyle.Format = "#,0.00"

        id_Schede.setList(l.schede, True, "numero", Nothing, Nothing, False)
        id_Veicoli.setList(l.veicoli, True, "targa", Nothing, Nothing, False)
        ' The series list comes from the overridable ndLineeFatt, so the credit-note form offers
        ' its own series with the same code.
        tipoFattura.setList(ndLineeFatt, True, "value", Nothing, Nothing, "", False, False)
    End Sub

    ''' <summary>
    ''' The invoice series offered: normal invoices here, credit notes in the derived form.
    ''' </summary>
    Protected Overridable ReadOnly Property ndLineeFatt() As iSourceControlList
        Get
            Return ls.lineeFatt
        End Get
    End Property

    Protected Overrides Sub fnAssociaEnd()
        MyBase.fnAssociaEnd()

        ' A new invoice opened by fnCreaFattura receives the job sheet and is filled from it.
        If Not IsNothing(s.lstPar) Then
            If s.lstPar.ContainsKey("id_Schede") Then
                id_Schede.setDataValue(s.lstPar.Item("id_Schede"))
                ' Loading after setting the sheet replaces the rows, customer and vehicle with the
                ' sheet's.
                fnCaricaDatiScheda()
            End If
        End If
    End Sub

    Public Overrides Function fnSalva() As clsSalvaRis
        Dim ris As clsSalvaRis

        ris = MyBase.fnSalva()

        Return ris
    End Function

    ''' <summary>
    ''' Choosing a sheet from the search sets it and copies its customer, vehicle and rows at once.
    ''' </summary>
    Private Sub id_Schede_evIcoSfogliaClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles id_Schede.evIcoSfogliaClick
        ' Only sheets not yet invoiced are offered.
        Dim f As New clsFilter(enFilterType.Equal, "fatturata", 0)
        Dim id As Long = app.frm.fnApriFormVista_Ricerca(GetType(frmVSchede), f, Me)
        If id > 0 Then
            id_Schede.setDataValue(id)
            fnCaricaDatiScheda()
        End If
    End Sub

    Private Sub id_Veicoli_evDataValueChanged(sender As Object, e As EventArgs) Handles id_Veicoli.evDataValueChanged
        ' The vehicle is copied into marcaC, modelloC, targaC, telaioC.
        ModFunzioni.fnCaricaDatiVeicolo(id_Veicoli.ndDataValue, s.dati, "C")
    End Sub

    Private Sub id_Veicoli_evIcoSfogliaClick(sender As Object, e As EventArgs) Handles id_Veicoli.evIcoSfogliaClick
        Dim id As Long = app.frm.fnApriFormVista_Ricerca(GetType(frmVVeicoli), Nothing, Me)
        If id > 0 Then
            ' Passing through empty makes the value change even when the same vehicle is picked
            ' again, so its data are copied anew.
            id_Veicoli.setDataValue(DBNull.Value)
            id_Veicoli.setDataValue(id)
        End If
    End Sub

    ''' <summary>
    ''' Customer and vehicle come from the sheet, and its rows replace the invoice rows; the two
    ''' tables share the __A columns.
    ''' </summary>
    Private Sub fnCaricaDatiScheda()
        Dim idS As Long = id_Schede.ndDataValue
        Dim cmd As New SqlClient.SqlCommand("Select S.* from schede S where S.id=@id")
        cmd.Parameters.AddWithValue("@id", idS)
        Dim dr As DataRow = db.fnExeDR(cmd)
        ' A sheet id with no row changes nothing, leaving the invoice rows as they are.
        If Not IsNothing(dr) Then
            id_Clienti.setDataValue(dr("id_Clienti"))
            id_Veicoli.setDataValue(dr("id_Veicoli"))

            ' Clearing the current cell ends any edit in the grid before all its rows are deleted.
            fatture_articoli.CurrentCell = Nothing
            fatture_articoli.ndDati.deleteAllRows()

            ' The same command is reused, so @id still holds the sheet id; rows come in the
            ' sheet's nRiga order.
            cmd.CommandText = "Select * from schede_articoli where id_Padre=@id order by nRiga"
            Dim dt As DataTable = db.fnExeDT(cmd)
            For Each rS As DataRow In dt.Rows
                ' Each sheet row becomes a new invoice row with the table's defaults, then the
                ' seven shared columns are copied over by name.
                Dim rF As DataRow = fatture_articoli.ndDati.newRow(s.datiInfo.lstDefault)
                For Each col As String In New String() {"quantita__A", "codice__A", "articolo__A", "um__A", "prezzoU__A", "sconto__A", "esente__A"}
                    rF(col) = rS(col)
                Next
            Next

            ' Rows were added to the data directly, so the grid is resynced to show them before
            ' the totals are computed.
            fatture_articoli.fnResync()
            fnCalcolaTotali()
        End If
    End Sub

    Private Sub fatture_articoli_evCellValuePushed(ByVal e As clsCellValuePushedEventArgs) Handles fatture_articoli.evCellValuePushed
        ' Every pushed cell recomputes the totals; only a non-empty code also looks up the
        ' article.
        If e.colName.Equals("codice__A", StringComparison.OrdinalIgnoreCase) AndAlso nvl(e.value, "") <> "" Then
            setCampiDaCodice(e.value, e.rowIndex)
            fatture_articoli.InvalidateRow(e.rowIndex)
        End If
        fnCalcolaTotali()
    End Sub

    Private Sub fatture_articoli_evCellIcoSfogliaClick(ByVal e As clsCellIcoSfogliaClickEventArgs) Handles fatture_articoli.evCellIcoSfogliaClick
        If e.colName.Equals("codice__A", StringComparison.OrdinalIgnoreCase) Then
            ' The article search returns an id, but the row stores the article's code, so the code
            ' is read back first.
            Dim id As Long = app.frm.fnApriFormVista_Ricerca(GetType(frmVArticoli), Nothing, Me)
            If id > 0 Then
                Dim cmd As New SqlClient.SqlCommand("Select top 1 codice from articoli where id=@id")
                cmd.Parameters.AddWithValue("@id", id)
                Dim codice = db.fnExeScalar(cmd)
                e.me.setValue(e.rowIndex, "codice__A", codice, True)
                ' The code is set in the cell and then used to fill the row, the same steps a
                ' typed code takes.
                setCampiDaCodice(codice, e.rowIndex)
                fatture_articoli.InvalidateRow(e.rowIndex)
                fnCalcolaTotali()
            End If
        End If
    End Sub

    ''' <summary>
    ''' As on the job sheet: a known code fills description, unit and price.
    ''' </summary>
    Private Sub setCampiDaCodice(ByVal codice As String, ByVal rowIndex As Integer)
        ' With duplicate codes Top 1 takes one of the matches; an unknown code leaves the row as
        ' typed.
        Dim cmd As New SqlClient.SqlCommand("Select Top 1 * from articoli where codice=@codice")
        cmd.Parameters.Add("@codice", SqlDbType.VarChar).Value = codice
        Dim dr As DataRow = db.fnExeDR(cmd)
        If Not IsNothing(dr) Then
            fatture_articoli.setValue(rowIndex, "articolo__A", dr.Item("articolo"), True)
            fatture_articoli.setValue(rowIndex, "um__A", dr.Item("um"), True)
            fatture_articoli.setValue(rowIndex, "prezzoU__A", dr.Item("prezzo"), True)
        End If
    End Sub

    Private Sub fatture_articoli_evCellFormatting(ByVal e As clsCellFormattingEventArgs) Handles fatture_articoli.evCellFormatting
        ' The new row has no data row behind it, so it gets no computed price.
        If e.isNewRow Then Return

        ' E.g. quantity 2, unit price 10.50 and discount 10 give 2 × 10.50 × 90 / 100 = 18.90;
        ' empty fields count as 0.
        If e.colName.Equals("prezzo", StringComparison.OrdinalIgnoreCase) Then
            Dim id As Long = fatture_articoli.getValue(e.rowIndex, "id")
            ' The row's id finds its DataRow in the fatture_articoli table of the form's data.
            Dim dr As DataRow = s.dati.lstTabelleMolti("fatture_articoli").fnFindDataRow("id", id, False)
            ' Same line total as fnCalcolaTotali: quantity × unit price less the discount percent.
            e.value = Math.Round(nvl(dr("quantita__A"), 0) * nvl(dr("prezzoU__A"), 0) * (100 - nvl(dr("sconto__A"), 0)) / 100, 2)
        End If
    End Sub

    Private Sub fatture_articoli_evDeletedRow(ByVal e As clsDeletedRowEventArgs) Handles fatture_articoli.evDeletedRow
        fnCalcolaTotali()
    End Sub

    Private Sub tipoFattura_evDataValueChanged(sender As Object, e As EventArgs) Handles tipoFattura.evDataValueChanged
        ' The letter is updated only for a set series that the field does not flag with a blocking
        ' error.
        If Not IsDBNull(tipoFattura.ndDataValue) AndAlso tipoFattura.getErr.tipo <> nsControls.enTipoErrore.Bloccante Then
            ' The letter is the series' position in the alphabet: tipoFattura 5 gives E, and a
            ' credit note -5 gives E too through Math.Abs.
            lblTipoFattura.Text = "/ " & Chr(AscW("A") + Math.Abs(s.dati.record("tipoFattura")) - 1)
        End If
    End Sub

    ''' <summary>
    ''' Opens the invoice of a job sheet: a new one (type 5) filled from the sheet, or the one
    ''' already linked to it.
    ''' </summary>
    Public Shared Sub fnCreaFattura(ByVal idSchede As Long)
        Dim id As Long
        Dim lst As Dictionary(Of String, Object)

        If idSchede > 0 Then
            Dim cmd As New SqlClient.SqlCommand("Select id from fatture where id_Schede=@id_Schede")
            cmd.Parameters.AddWithValue("@id_Schede", idSchede)
            ' A sheet with no linked invoice gives -1, which leads to the creation question.
            id = nvl(db.fnExeScalar(cmd), -1)
            If id <= 0 Then
                ' DefaultButton2 makes No the default answer, so pressing Enter creates nothing.
                If MsgBox("Si vuole creare la fattura?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Attenzione") = vbYes Then
                    ' The sheet id tells fnAssociaEnd of the new form to load the sheet;
                    ' tipoFattura 5 makes it a normal workshop invoice.
                    lst = ns._string.ndToDictionary("id_Schede", idSchede)
                    lst.Add("tipoFattura", 5)

                    app.frm.fnApriFormMod_Nuovo("fatture", GetType(frmMFattureOfficinaNormali), lst, Nothing, frmAvvio, True, Nothing)
                End If
            Else
                If MsgBox("Esiste già una fattura legata a questa scheda. Aprirla?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Attenzione") = vbYes Then
                    app.frm.fnApriFormMod_Modifica("fatture", id, GetType(frmMFattureOfficinaNormali), False, Nothing, Nothing, frmAvvio, True, Nothing)
                End If
            End If
        End If
    End Sub
End Class
