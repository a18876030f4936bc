' Fills a Word booking template from one prenotazioni row and records the generated document in
' the documenti table. fnFillTemplate loads the booking with its pickup and return stations and
' deposit payment, then the two drivers, billing client and vehicle, and passes them to a bulk
' replacement under the keys P, C1, C2, F and V. It then fills address, date, note and deposit
' placeholders and builds the cost table. fnFirstPublish inserts a documenti row and keeps its id,
' which fnSecondPublish later updates; otherwise that id must come through the two-argument
' constructor.
Imports nsClient.modAvvio
Imports ns._object

Public Class clsStampaPrenotazione
    Implements clsDocGest.IPrintPublishViewWordDoc

    Private _id As Long
    ''' <summary>
    ''' Stays 0 until set by the two-argument constructor or fnFirstPublish; fnSecondPublish throws
    ''' while it is 0.
    ''' </summary>
    Private _idDocumenti As Long '= id della tabella documenti
    ''' <summary>
    ''' Holds the booking row after fnFillTemplate; the loop variable of the same name there is a
    ''' separate local.
    ''' </summary>
    Public dr As DataRow

    ''' <summary>
    ''' Leaves _idDocumenti at 0, so fnFirstPublish must run before fnSecondPublish.
    ''' </summary>
    Sub New(ByVal id As Long)
        _id = id
    End Sub

    Public Sub New(ByVal id As Long, idDocumenti As Long)
        _id = id
        _idDocumenti = idDocumenti
    End Sub

    Public Sub fnFillTemplate(ByVal doc As ns.nsOffice.clsWordDoc) Implements clsDocGest.IPrintPublishViewWordDoc.fnFillTemplate

        Dim drP As DataRow = db.fnExeDR("Select P.*,S1.luogo uscita,S2.luogo rientro,Pag.pagamento cauzione from prenotazioni P left join stazioniNoleggio S1 on P.id_StazioniNoleggio__Uscita=S1.id left join stazioniNoleggio S2 on P.id_stazioniNoleggio__Rientro=S2.id left join pagamenti Pag on Pag.id=P.id_Pagamenti__Cauzione where P.id=" & _id)
        dr = drP
        Dim drC1 = db.fnExeDR("Select * from clienti where id=" & nvl(drP("id_Clienti__Conducente1"), 0))
        ' Left joining onto the one-row dummy select returns a row even when the id is missing or
        ' 0, with the client columns DBNull; drC1 queries clienti directly instead.
        Dim drC2 = db.fnExeDR("select * from (Select 1 as Uno ) Uno left join clienti C on C.id=" & nvl(drP("id_Clienti__Conducente2"), 0))
        Dim drF = db.fnExeDR("select * from (Select 1 as Uno ) Uno left join clienti C on C.id=" & nvl(drP("id_Clienti__Fatturazione"), 0))
        Dim drV = db.fnExeDR("select * from (Select 1 as Uno ) Uno left join veicoliNoleggio V on V.id=" & nvl(drP("id_VeicoliNoleggio"), 0))


        Dim rp As New ns.nsOffice.clsWordDoc.clsReplacePar
        rp.lstDataRow.Add("P", drP)
        rp.lstDataRow.Add("C1", drC1)
        rp.lstDataRow.Add("C2", drC2)
        rp.lstDataRow.Add("F", drF)
        rp.lstDataRow.Add("V", drV)

        ' The bulk replacement runs first; the placeholders below are replaced explicitly
        ' afterwards.
        doc.fnReplace(rp, True)
        'C1
        If Not IsNothing(drC1) Then
            doc.fnReplace("$c1Residenza$", util.fnCreaIndirizzo(drC1("indirizzo"), drC1("Cap"), drC1("Comune"), drC1("Provincia")).ToUpper, False, False)
        Else
            doc.fnReplace("$c1Residenza$", "", False, False)
        End If
        'C2
        If Not IsNothing(drC2) Then
            doc.fnReplace("$c2Residenza$", util.fnCreaIndirizzo(drC2("indirizzo"), drC2("Cap"), drC2("Comune"), drC2("Provincia")).ToUpper, False, False)
        Else
            doc.fnReplace("$c2Residenza$", "", False, False)
        End If
        'F
        If Not IsNothing(drF) Then
            doc.fnReplace("$fResidenza$", util.fnCreaIndirizzo(drF("indirizzo"), drF("Cap"), drF("Comune"), drF("Provincia")).ToUpper, False, False)
        Else
            doc.fnReplace("$fResidenza$", "", False, False)
        End If

        'Date
        If Not IsDBNull(drP("dataOraUscita")) Then
            ' A value of 5 March 2024, 9:30 prints as "05/03/2024 09.30".
            doc.fnReplace("$dataOraUscita$", CDate(drP("dataOraUscita")).ToString("dd/MM/yyyy HH.mm"), False, False)
        Else
            doc.fnReplace("$dataOraUscita$", "", False, False)
        End If
        If Not IsDBNull(drP("dataOraRientro")) Then
            doc.fnReplace("$dataOraRientro$", CDate(drP("dataOraRientro")).ToString("dd/MM/yyyy HH.mm"), False, False)
        Else
            doc.fnReplace("$dataOraRientro$", "", False, False)
        End If

        'Note
        doc.fnReplace("$note$", CStr(nvl(drP("note"), "")).Replace(vbNewLine, Chr(7)).ToUpper, False, False)
        ' drV always has a row from the left join, so a booking with no vehicle yields an empty
        ' string here.
        doc.fnReplace("$noteAttuali$", CStr(nvl(drV("noteAttuali"), "")).Replace(vbNewLine, Chr(7)).ToUpper, False, False)

        'Cauzione
        If IsDBNull(drP("cauzione")) Then
            ' With no payment method joined, only the deposit amount is printed.
            doc.fnReplace("$cauzione$", CDec(drP("importoCauzione")).ToString("€ #,0.00"), False, False)
        Else
            doc.fnReplace("$cauzione$", drP("cauzione") & " " & CDec(drP("importoCauzione")).ToString("€ #,0.00"), False, False)
        End If
        'tabella costi
        Dim tot_ As Decimal = 0
        Dim t = doc.fnFindTable("$costi$")
        Dim dtC = db.fnExeDT("Select PC.*,CV.nome from prenotazioni_costi PC left join costiVociNoleggio CV on PC.id_costiVociNoleggio__C=CV.id where PC.id_Padre=" & drP("id") & " order by PC.nRiga")
        For Each dr As DataRow In dtC.rows
            Dim r = t.fnAddRow
            ' tot_ adds each net amount plus the VAT of non-exempt rows, so it matches the sum of
            ' column 6.
            tot_ += CDec(dr("importo__C"))
            r.ndCell(1).ndText = CStr(nvl(dr("nome"), "")).ToUpper
            r.ndCell(2).ndText = "€ " & CDec(dr("importo__C")).ToString("#,0.00")
            r.ndCell(3).ndText = CStr(dr("descrizione__C")).ToUpper
            ' The "#,#.##" format prints nothing for zero or null days.
            r.ndCell(4).ndText = CDec(nvl(dr("giornateNoleggio__C"), 0)).ToString("#,#.##")
            Dim importoIva As Decimal = 0
            If dr("esente__C") = True Then
                r.ndCell(5).ndText = "€ 0,00"
            Else
                ' VAT is 22% rounded per row: 45.55 gives 10.02, and column 6 shows 55.57.
                importoIva = Math.Round(CDec(dr("importo__C")) * 0.22D, 2)
                tot_ += importoIva
                r.ndCell(5).ndText = importoIva.ToString("€ #,0.00")
            End If
            r.ndCell(6).ndText = (CDec(dr("importo__C")) + importoIva).ToString("€ #,0.00")
        Next
        ' The total row is appended after every cost row, with a single top border.
        Dim rTot = t.fnAddRow
        rTot.ndCell(3).ndText = "TOTALE"
        rTot.ndCell(6).ndText = tot_.ToString("€ #,0.00")
        rTot.ndBase.Borders(Word.WdBorderType.wdBorderTop).LineStyle = Word.WdLineStyle.wdLineStyleSingle


        'elimino 2 dei + prenotazioni
        t.ndRow(3).fnDelete()
        ' Row 3 was deleted first so that row 2 still refers to the same template row.
        t.ndRow(2).fnDelete()
        ' Clears the marker text used to locate the table.
        doc.fnReplace("$costi$", "", False, False)


    End Sub

    Public Sub fnFirstPublish(idDoc As Long) Implements clsDocGest.IPrintPublishViewWordDoc.fnFirstPublish
        ' The new id is kept so fnSecondPublish updates this same row.
        _idDocumenti = RO.fnNewId()
        db.fnExeNonQuery("Insert Into documenti (id,id_doc,tipo,cancel,id_prenotazioni) Values (" & _idDocumenti & "," & idDoc & ", 'prenotazione',0," & _id & ")")
    End Sub

    ''' <summary>
    ''' No changes are made to the document before it is viewed.
    ''' </summary>
    Public Sub fnBeforeView(doc As ns.nsOffice.clsWordDoc) Implements clsDocGest.IPrintPublishViewWordDoc.fnBeforeView

    End Sub

    Public Sub fnSecondPublish(idDoc As Long) Implements clsDocGest.IPrintPublishViewWordDoc.fnSecondPublish
        If _idDocumenti = 0 Then Throw New Exception("_idDocumenti=0, se il documento è già esistente settare _idDocumenti nella new")
        ' Only id_doc is changed; the other columns keep the values from the insert.
        db.fnExeNonQuery("Update documenti set id_doc=" & idDoc & " where id=" & _idDocumenti)
    End Sub


End Class
