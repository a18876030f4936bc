' Fills a Word template for one schede record and records the resulting document in the documenti
' table. fnFillTemplate reads the schede row by _id and its linked clienti and veicoli rows,
' replaces the placeholders, then adds one article table row per schede_articoli line and writes
' the discount total. fnFirstPublish inserts a new documenti row and keeps its id in _idDocumenti.
' fnSecondPublish then updates id_doc on that row, so it needs fnFirstPublish to have run first or
' the two-argument constructor.
Imports nsClient.modAvvio
Imports ns.nsOffice

Public Class clsStampaScheda
    Implements clsDocGest.IPrintPublishViewWordDoc

    Private _id As Long
    Private _idDocumenti As Long
    Public dr As DataRow

    ''' <summary>
    ''' Use when no documenti row exists yet; _idDocumenti stays 0 until fnFirstPublish assigns it.
    ''' </summary>
    Public Sub New(ByVal id As Long)
        _id = id
    End Sub

    ''' <summary>
    ''' Use for an existing documenti row, so that fnSecondPublish can update it without
    ''' fnFirstPublish.
    ''' </summary>
    Public Sub New(ByVal id As Long, ByVal idDocumenti As Long)
        _id = id
        _idDocumenti = idDocumenti
    End Sub

    Public Sub fnFillTemplate(ByVal doc As ns.nsOffice.clsWordDoc) Implements clsDocGest.IPrintPublishViewWordDoc.fnFillTemplate

        '##################################################################################################
        '### Leggo il documento
        Dim dr As DataRow = db.fnExeDR("Select S.* from schede S where S.id=" & _id)
        ' The local dr hides the public field, so the row is copied to the field explicitly for
        ' callers to read after filling.
        Me.dr = dr

        '##################################################################################################
        '### Leggo le tabelle collegate
        Dim drCliente As DataRow = db.fnExeDR("Select C.* from clienti C where C.id=" & dr("id_Clienti"))
        Dim drVeicolo As DataRow = db.fnExeDR("Select V.* from veicoli V where V.id=" & dr("id_Veicoli"))

        '################################################################################################################################################
        '### Sostituisco i parametri
        Dim rp As New clsWordDoc.clsReplacePar
        ' The keys match the table aliases used in the three queries above.
        rp.lstDataRow.Add("S", dr)
        rp.lstDataRow.Add("C", drCliente)
        rp.lstDataRow.Add("V", drVeicolo)
        doc.fnReplace(rp, False)

        '### Parametri che vanno fissati
        doc.fnReplace("$iva$", 22D.ToString("0.##"))
        ' ### Sistema indirizzo cliente
        doc.fnReplace("$capComune$", drCliente("cap") & " " & drCliente("comune") & " (" & drCliente("provincia") & ")")

        '################################################################################################################################################
        '### Campi di testo su più righe
        doc.fnReplace("$note$", CStr(dr("note")).Replace(vbCrLf, vbCr))
        ' As with note, CRLF pairs become a lone vbCr, which Word uses as its paragraph break.
        doc.fnReplace("$descrizioneLavoro$", CStr(dr("descrizioneLavoro")).Replace(vbCrLf, vbCr))
        doc.fnReplace("$richiesteCliente$", CStr(dr("richiesteCliente")).Replace(vbCrLf, vbCr))

        '###################################################################################################
        '### Ridimensiono la tabella articoli e carico le righe
        Dim tbArt As clsWordTable = doc.fnFindTable("$articoli$")
        ' Rows are read in nRiga order, so the Word table lists the articles in that order.
        Dim dt As DataTable = db.fnExeDT("Select SA.* from schede_articoli SA where SA.id_Padre=" & dr("id") & " order by SA.nRiga")
        Dim drArt As DataRow
        ' Starts at 0 and sums, over every article, the amount before discount minus the amount
        ' after discount.
        Dim totaleSconto As Decimal
        For Each drArt In dt.rows
            '### Aggiungo la riga
            Dim rowArt As clsWordTableRow = tbArt.fnAddRow

            '### Assegno le colonne
            rowArt.ndCell(1).ndText = CDec(drArt("quantita__A")).ToString("#,0.##")
            rowArt.ndCell(2).ndText = drArt("codice__A")
            rowArt.ndCell(3).ndText = drArt("articolo__A")
            rowArt.ndCell(4).ndText = drArt("um__A")
            rowArt.ndCell(5).ndText = "€ " & CDec(drArt("prezzoU__A")).ToString("#,0.00")
            rowArt.ndCell(6).ndText = CDec(drArt("sconto__A")).ToString("#,0.##")

            '### Cacolo prezzo senza iva
            Dim prezzoSenzaIva As Decimal = Math.Round(((drArt("quantita__A") * drArt("prezzoU__A")) * (100 - drArt("sconto__A"))) / 100, 2)
            '### Prezzo senza sconto senza iva
            Dim prezzoSenzaSconto As Decimal = Math.Round(drArt("quantita__A") * drArt("prezzoU__A"), 2)
            '### Aggiorno il totale dello sconto
            totaleSconto += prezzoSenzaSconto - prezzoSenzaIva
            ' Net amount is quantita times prezzoU times (100 - sconto) / 100, rounded to 2
            ' decimals, with no VAT applied. For example, 2 × 10.00 with sconto 15 shows 17.00 and
            ' adds 20.00 - 17.00 = 3.00 to totaleSconto.
            rowArt.ndCell(7).ndText = "€ " & prezzoSenzaIva.ToString("#,0.00")

            ' Column 8 marks VAT-exempt articles with X and is left blank otherwise.
            If CBool(drArt("esente__A")) Then
                rowArt.ndCell(8).ndText = "X"
            Else
                rowArt.ndCell(8).ndText = ""
            End If
        Next

        '### Cancello la riga da copiare
        tbArt.ndRow(3).fnDelete()

        '### Sostituisco il valore senza righe da editare
        doc.fnReplace("$articoli$", "")

        '### Calcolo il totale degli sconti
        doc.fnReplace("$totaleSconto$", totaleSconto.ToString("#,0.00"))


    End Sub

    ''' <summary>
    ''' Gets a new id from RO.fnNewId and stores it in _idDocumenti for fnSecondPublish. It then
    ''' inserts a documenti row with cancel 0 that links idDoc to this schede id.
    ''' </summary>
    Public Sub fnFirstPublish(ByVal idDoc As Long) Implements clsDocGest.IPrintPublishViewWordDoc.fnFirstPublish

        _idDocumenti = RO.fnNewId
        db.fnExeNonQuery("Insert Into documenti (id,id_doc,tipo,cancel,id_Schede) Values (" & _
                         _idDocumenti & "," & idDoc & ", 'scheda',0," & _id & ")")

    End Sub

    Public Sub fnBeforeView(ByVal doc As ns.nsOffice.clsWordDoc) Implements clsDocGest.IPrintPublishViewWordDoc.fnBeforeView
        '### Non faccio nulla
    End Sub

    Public Sub fnSecondPublish(ByVal idDoc As Long) Implements clsDocGest.IPrintPublishViewWordDoc.fnSecondPublish
        ' A value of 0 means that neither fnFirstPublish nor the two-argument constructor has set
        ' the documenti row.
        If _idDocumenti = 0 Then Throw New Exception("_idDocumenti=0, se il documento è già esistente settare _idDocumenti nella new")
        ' Only id_doc changes; tipo, cancel and id_Schede keep their inserted values.
        db.fnExeNonQuery("Update documenti set id_doc=" & idDoc & " where id=" & _idDocumenti)
    End Sub
End Class
