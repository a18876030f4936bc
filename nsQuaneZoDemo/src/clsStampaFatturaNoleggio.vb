' Fills a Word template for a rental invoice and records the printed document. fnFillTemplate
' reads the invoice, its contract, up to two drivers and the vehicle, replaces placeholders from
' those rows, then builds the cost table line by line with 22% VAT. fnFirstPublish creates a
' documenti row and keeps its id in _idDocumenti. fnSecondPublish then repoints that same row, so
' it needs either that earlier call on this instance or the id passed to the second constructor.
Imports ns
Imports nsClient
Imports ns.nsDB.clsSqlDb

Public Class clsStampaFatturaNoleggio
    Implements clsDocGest.IPrintPublishViewWordDoc

    ''' <summary>
    ''' _id is the fatture key every query starts from; _idDocumenti is the documenti key and stays
    ''' 0 until the constructor or fnFirstPublish sets it.
    ''' </summary>
    Private _id As Long, _idDocumenti As Long
    ''' <summary>
    ''' Holds the invoice row once fnFillTemplate has run, so callers can read it afterwards.
    ''' </summary>
    Public dr As DataRow

    Public Sub New(ByVal id As Long)
        _id = id
    End Sub

    Public Sub New(ByVal id As Long, ByVal idDocumenti As Long)
        _id = id
        _idDocumenti = idDocumenti
    End Sub

    Public Sub fnFillTemplate(ByVal doc As ns.nsOffice.clsWordDoc) Implements clsDocGest.IPrintPublishViewWordDoc.fnFillTemplate

        Dim drF As DataRow = db.fnExeDR("Select F.*,P.pagamento,C.tel,C.cell,C.fax,C.email from fatture F left join pagamenti P on F.id_Pagamenti=P.id left join clienti C on F.id_Clienti=C.id where F.id=" & _id)
        Me.dr = drF
        ' The contract is reached through the invoice's id_Contratti; the station, user and
        ' payment lookups are left joins, so a missing one gives a null name rather than dropping
        ' the contract row.
        Dim drC = db.fnExeDR("Select C.*,S1.luogo as uscita,S2.luogo as rientroPrevisto,S3.luogo as rientro," & _
                            "U1.nomeCompleto as utenteAperto,U2.nomeCompleto as utenteChiuso," & _
                            "P.pagamento as cauzione,P2.pagamento " & _
                            "from contratti C " & _
                            "left join stazioniNoleggio S1 on C.id_StazioniNoleggio__Uscita=S1.id " & _
                            "left join stazioniNoleggio S2 on C.id_stazioniNoleggio__RientroPrevisto=S2.id " & _
                            "left join stazioniNoleggio S3 on C.id_stazioniNoleggio__Rientro=S3.id " & _
                            "left join _users U1 on C.id_Users__Opened=U1.id " & _
                            "left join _users U2 on C.id_Users__Closed=U2.id " & _
                            "left join pagamenti P on C.id_Pagamenti__Cauzione=P.id " & _
                            "left join pagamenti P2 on C.id_Pagamenti=P2.id " & _
                            "where C.id=" & drF("id_Contratti"))

        Dim drC1 = db.fnExeDR("Select * from clienti where id=" & ns._object.nvl(drC("id_Clienti__Conducente1"), 0))
        ' Wrapping the left join around a one-row derived table yields a row even when the second
        ' driver or the vehicle is absent, with its columns null; an absent id is sent as 0.
        Dim drC2 = db.fnExeDR("select * from (Select 1 as Uno ) Uno left join clienti C on C.id=" & ns._object.nvl(drC("id_Clienti__Conducente2"), 0))
        Dim drV = db.fnExeDR("select * from (Select 1 as Uno ) Uno left join veicoliNoleggio V on V.id=" & ns._object.nvl(drC("id_VeicoliNoleggio"), 0))

        ' All five rows go to fnReplace together under the keys F, C, C1, C2 and V.
        Dim pars = New ns.nsOffice.clsWordDoc.clsReplacePar
        pars.lstDataRow.Add("F", drF)
        pars.lstDataRow.Add("C", drC)
        pars.lstDataRow.Add("C1", drC1)
        pars.lstDataRow.Add("C2", drC2)
        pars.lstDataRow.Add("V", drV)
        doc.fnReplace(pars)

        'iva
        doc.fnReplace("$iva$", 22D.ToString("0.##"))

        If Not IsNothing(drC1) Then
            doc.fnReplace("$c1Residenza$", util.fnCreaIndirizzo(drC1("indirizzo"), drC1("Cap"), drC1("Comune"), drC1("Provincia")).ToUpper)
        Else
            doc.fnReplace("$c1Residenza$", "")
        End If

        If Not IsNothing(drC2) Then
            doc.fnReplace("$c2Residenza$", util.fnCreaIndirizzo(drC2("indirizzo"), drC2("Cap"), drC2("Comune"), drC2("Provincia")).ToUpper)
        Else
            doc.fnReplace("$c2Residenza$", "")
        End If

        doc.fnReplace("$fResidenza$", util.fnCreaIndirizzo(drF("indirizzo"), drF("Cap"), drF("Comune"), drF("Provincia")).ToUpper)


        ' Each contract time prints as day/month/year and hours.minutes with a dot, so 14:30
        ' becomes 14.30; a null time blanks its placeholder.
        If Not IsDBNull(drC("dataOraUscita")) Then
            doc.fnReplace("$dataOraUscita$", CDate(drC("dataOraUscita")).ToString("dd/MM/yyyy HH.mm"))
        Else
            doc.fnReplace("$dataOraUscita$", "")
        End If
        If Not IsDBNull(drC("dataOraRientroPrevisto")) Then
            doc.fnReplace("$dataOraRientroPrevisto$", CDate(drC("dataOraRientroPrevisto")).ToString("dd/MM/yyyy HH.mm"))
        Else
            doc.fnReplace("$dataOraRientroPrevisto$", "")
        End If
        If Not IsDBNull(drC("dataOraRientro")) Then
            doc.fnReplace("$dataOraRientro$", CDate(drC("dataOraRientro")).ToString("dd/MM/yyyy HH.mm"))
        Else
            doc.fnReplace("$dataOraRientro$", "")
        End If

        ' Null vehicle notes become empty, and line breaks are swapped for Chr(7) before
        ' uppercasing.
        doc.fnReplace("$noteAttuali$", CStr(ns._object.nvl(drV("noteAttuali"), "")).Replace(vbCrLf, Chr(7)).ToUpper)

        doc.fnReplace("$numero$", drF("numero"))
        doc.fnReplace("$anno$", CDate(drF("data")).Year)

        Dim tab = doc.fnFindTable("$costi$")
        Dim dtC = db.fnExeDT("Select FC.*,CV.nome" & _
                             " from fatture_costiNoleggio FC left join costiVociNoleggio CV on FC.id_costiVociNoleggio__C=CV.id where FC.id_Padre=" & drF("id") & _
                             " order by FC.nRiga")
        ' One table row is added per invoice cost, in nRiga order; cells 1 to 6 hold name, unit
        ' price, description, rental days, VAT and gross.
        For Each dr As DataRow In dtC.rows
            Dim row = tab.fnAddRow
            row.ndCell(1).ndText = CStr(ns._object.nvl(dr("nome"), "")).ToUpper
            row.ndCell(2).ndText = "€ " & CType(dr("prezzoU__C"), Decimal).ToString("#,0.00")
            row.ndCell(3).ndText = CStr(dr("descrizione__C")).ToUpper
            ' With the format #,#.##, 3 prints as 3, and a null or 0 prints as an empty cell.
            row.ndCell(4).ndText = CDec(ns._object.nvl(dr("giornateNoleggio__C"), 0)).ToString("#,#.##")

            Dim iva As Decimal = 0
            ' Exempt costs show zero VAT; otherwise VAT is 22% of the unit price rounded to cents,
            ' so 45.50 gives 10.01 and a gross of 55.51.
            If dr("esente__C") = True Then
                row.ndCell(5).ndText = "€ 0,00"
            Else
                iva = System.Math.Round(CDec(dr("prezzoU__C")) * 0.22D, 2)
                row.ndCell(5).ndText = iva.ToString("€ #,0.00")
            End If
            row.ndCell(6).ndText = (CDec(dr("prezzoU__C")) + iva).ToString("€ #,0.00")
        Next

        ' Row 3 is deleted before row 2, so the first deletion does not shift row 2's index.
        tab.ndRow(3).fnDelete()
        tab.ndRow(2).fnDelete()

        doc.fnReplace("$costi$", "")

    End Sub

    Public Sub fnFirstPublish(ByVal idDoc As Long) Implements clsDocGest.IPrintPublishViewWordDoc.fnFirstPublish
        ' The new id is kept so that a later fnSecondPublish updates this same row.
        _idDocumenti = nsClient.modAvvio.RO.fnNewId
        db.fnExeNonQuery("Insert Into documenti (id,id_doc,tipo,cancel,id_Fatture) Values (" & _idDocumenti & "," & idDoc & ", 'fattura',0," & _id & ")")
    End Sub

    Public Sub fnBeforeView(ByVal doc As ns.nsOffice.clsWordDoc) Implements clsDocGest.IPrintPublishViewWordDoc.fnBeforeView

    End Sub

    Public Sub fnSecondPublish(ByVal idDoc As Long) Implements clsDocGest.IPrintPublishViewWordDoc.fnSecondPublish
        ' A Long compared with Nothing tests for 0, so this throws unless an id was supplied or
        ' fnFirstPublish ran first.
        If _idDocumenti = Nothing Then Throw New Exception("_idDocumenti=0, se il documento è già esistente settare _idDocumenti nella new")
        db.fnExeNonQuery("Update documenti set id_doc=" & idDoc & " where id=" & _idDocumenti)
    End Sub

End Class
