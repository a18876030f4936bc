' Fills a Word contract template for one rental contract and records the generated document in the
' documenti table. fnFillTemplate loads the contract row with joined station, user and payment
' names, plus the driver, billing-client and vehicle rows. It then replaces placeholders and
' builds the cost table with per-row tax and a grand total. fnFirstPublish inserts a documenti row
' and keeps its new id, which fnSecondPublish needs later to update that same row.
Imports ns
Imports nsClient
Public Class clsStampaContratto
    Implements clsDocGest.IPrintPublishViewWordDoc
    ''' <summary>
    ''' _id is the contract id. _idDocumenti is the documenti row id; it stays 0 unless the
    ''' two-argument constructor or fnFirstPublish sets it.
    ''' </summary>
    Private _id, _idDocumenti As Long
    ''' <summary>
    ''' Only set once fnFillTemplate runs, so it is Nothing before that.
    ''' </summary>
    Public dr As DataRow
    Public Sub New(ByVal id As Long)
        _id = id
    End Sub
    Public Sub New(ByVal id As Long, idDocumenti As Long)
        _id = id
        _idDocumenti = idDocumenti
    End Sub
    Public Sub fnFillTemplate(ByVal doc As nsOffice.clsWordDoc) Implements clsDocGest.IPrintPublishViewWordDoc.fnFillTemplate
        ' The aliased joined columns (uscita, utenteAperto, cauzione, and so on) become part of
        ' this row, so the template can reach them through the "C" key below.
        dr = db.fnExeDR("Select C.*,S1.luogo as uscita,S2.luogo as rientroPrevisto,U1.nomeCompleto as utenteAperto,U2.nomeCompleto as utenteChiuso,P.pagamento as cauzione,P2.pagamento from contratti C left join stazioniNoleggio S1 on C.id_StazioniNoleggio__Uscita=S1.id left join stazioniNoleggio S2 on C.id_stazioniNoleggio__RientroPrevisto=S2.id left join _users U1 on C.id_Users__Opened=U1.id left join _users U2 on C.id_Users__Closed=U2.id left join pagamenti P on C.id_Pagamenti__Cauzione=P.id left join pagamenti P2 on C.id_Pagamenti=P2.id where C.id=" & _id)
        ' A null client id becomes 0, so the query simply matches no client rather than failing on
        ' the concatenated SQL.
        Dim drc1 = db.fnExeDR("Select * from clienti where id=" & nvl(dr("id_Clienti__Conducente1"), 0))
        ' Left-joining onto a one-row derived table yields exactly one row even when no client
        ' matches, with the client columns null, unlike the drc1 query above, which can yield
        ' none.
        Dim drc2 = db.fnExeDR("select * from (Select 1 as Uno ) Uno left join clienti C on C.id=" & nvl(dr("id_Clienti__Conducente2"), 0))
        Dim drcf = db.fnExeDR("select * from (Select 1 as Uno ) Uno left join clienti C on C.id=" & nvl(dr("id_Clienti__Fatturazione"), 0))
        Dim drv = db.fnExeDR("select * from (Select 1 as Uno ) Uno left join veicoliNoleggio V on V.id=" & nvl(dr("id_VeicoliNoleggio"), 0))

        Dim rp As New nsOffice.clsWordDoc.clsReplacePar
        rp.lstDataRow.Add("C", dr)
        rp.lstDataRow.Add("C1", drc1)
        rp.lstDataRow.Add("C2", drc2)
        rp.lstDataRow.Add("F", drcf)
        rp.lstDataRow.Add("V", drv)
        ' Each row is registered under its key before replacement, so one call fills the
        ' placeholders drawn from all five rows.
        doc.fnReplace(rp, True)

        If Not IsNothing(drc1) Then
            doc.fnReplace("$c1Residenza$", util.fnCreaIndirizzo(drc1("indirizzo"), drc1("Cap"), drc1("Comune"), drc1("Provincia")).ToUpper(), False, False, False)
        Else
            doc.fnReplace("$c1Residenza$", "", False, False, False)
        End If

        If Not IsNothing(drc2) Then
            doc.fnReplace("$c2Residenza$", util.fnCreaIndirizzo(drc2("indirizzo"), drc2("Cap"), drc2("Comune"), drc2("Provincia")).ToUpper(), False, False, False)
        Else
            doc.fnReplace("$c2Residenza$", "", False, False, False)
        End If

        If Not IsNothing(drcf) Then
            doc.fnReplace("$fResidenza$", util.fnCreaIndirizzo(drcf("indirizzo"), drcf("Cap"), drcf("Comune"), drcf("Provincia")).ToUpper(), False, False, False)
        Else
            doc.fnReplace("$fResidenza$", "", False, False, False)
        End If

        If Not IsDBNull(dr("dataOraUscita")) Then
            doc.fnReplace("$dataOraUscita$", CDate(dr("dataOraUscita")).ToString("dd/MM/yyyy HH.mm"), False, False, False)
        Else
            doc.fnReplace("$dataOraUscita$", "", False, False, False)
        End If

        If Not IsDBNull(dr("dataOraRientroPrevisto")) Then
            doc.fnReplace("$dataOraRientroPrevisto$", CDate(dr("dataOraRientroPrevisto")).ToString("dd/MM/yyyy HH.mm"), False, False, False)
        Else
            doc.fnReplace("$dataOraRientroPrevisto$", "", False, False, False)
        End If

        ' Closing notes follow the opening notes after a line break, and the breaks are then
        ' swapped for Chr(7).
        doc.fnReplace("$note$", CStr(dr("note") & vbCrLf & dr("noteChiusura")).Replace(vbCrLf, Chr(7)).ToUpper(), False, False, False)
        doc.fnReplace("$noteAttuali$", CStr(nvl(drv("noteAttuali"), "")).Replace(vbCrLf, Chr(7)).ToUpper(), False, False, False)

        Dim tot As Decimal = 0

        Dim t = doc.fnFindTable("$costi$")
        ' Rows come in nRiga order, so the table lines follow the contract's own line order.
        Dim drt = db.fnExeDT("Select CC.*,CV.nome from contratti_costi CC left join costiVociNoleggio CV on CC.id_costiVociNoleggio__C=CV.id where CC.id_Padre=" & dr("id") & " order by CC.nRiga")
        For Each r As DataRow In drt.rows
            Dim rt = t.fnAddRow()
            tot += CDec(r("importo__C"))
            rt.ndCell(1).ndText = CStr(nvl(r("nome"), "")).ToUpper()
            rt.ndCell(2).ndText = "€ " & CDec(r("importo__C")).ToString("#,0.00")
            rt.ndCell(3).ndText = CStr(r("descrizione__C")).ToUpper()
            ' With the "#,#.##" format a count of 0 renders as an empty cell, not "0".
            rt.ndCell(4).ndText = CDec(nvl(r("giornateNoleggio__C"), 0)).ToString("#,#.##")
            Dim iva As Decimal = 0
            ' Exempt rows keep iva at 0, so their line total equals the amount.
            If r("esente__C") = True Then
                rt.ndCell(5).ndText = "€ 0,00"
            Else
                ' Example: an amount of 100.00 gives iva 22.00 and a line total of 122.00, and
                ' both parts are added to tot.
                iva = Math.Round(CDec(r("importo__C")) * 0.22D, 2)
                tot += iva
                rt.ndCell(5).ndText = iva.ToString("€ #,0.00")
            End If
            rt.ndCell(6).ndText = (CDec(r("importo__C")) + iva).ToString("€ #,0.00")
        Next

        Dim rfin = t.fnAddRow()
        rfin.ndCell(3).ndText = "TOTALE"
        rfin.ndCell(6).ndText = tot.ToString("€ #,0.00")
        ' The total row gets a top border so it stands apart from the cost lines.
        rfin.ndBase.Borders.Item(Word.WdBorderType.wdBorderTop).LineStyle = Word.WdLineStyle.wdLineStyleSingle

        ' Row 3 is deleted before row 2 so that the first deletion does not shift the second row's
        ' index.
        t.ndRow(3).fnDelete()
        t.ndRow(2).fnDelete()

        ' The marker used to locate the table is cleared once the table is built.
        doc.fnReplace("$costi$", "", False, False, False)

    End Sub
    Public Sub fnFirstPublish(idDoc As Long) Implements clsDocGest.IPrintPublishViewWordDoc.fnFirstPublish
        _idDocumenti = nsClient.modAvvio.RO.fnNewId
        db.fnExeNonQuery("Insert Into documenti (id,id_doc,tipo,cancel,id_contratti) Values (" & _idDocumenti & "," & idDoc & ", 'contratto',0," & _id & ")")
    End Sub
    Public Sub fnBeforeView(doc As nsOffice.clsWordDoc) Implements clsDocGest.IPrintPublishViewWordDoc.fnBeforeView

    End Sub
    Public Sub fnSecondPublish(idDoc As Long) Implements clsDocGest.IPrintPublishViewWordDoc.fnSecondPublish
        ' Updating requires a known documenti row, set either in the constructor or by
        ' fnFirstPublish.
        If _idDocumenti = 0 Then Throw New Exception("_idDocumenti=0, se il documento è già esistente settare _idDocumenti nella new")
        db.fnExeNonQuery("Update documenti set id_doc=" & idDoc & " where id=" & _idDocumenti)
    End Sub
End Class
