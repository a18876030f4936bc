' Fills a Word template for one fatture record and links the produced document to it in documenti.
' fnFillTemplate reads the invoice joined to its payment name, then the linked clienti and veicoli
' rows. It replaces the fields keyed F, C and V, then fills the $articoli$ table from
' fatture_articoli. fnFirstPublish and fnSecondPublish share _idDocumenti, so fnSecondPublish
' works only after fnFirstPublish on the same instance or after the two-argument constructor.
Imports ns.nsDB
Imports ns.nsOffice
Imports nsClient

Public Class clsStampaFatturaOfficina
    Implements clsDocGest.IPrintPublishViewWordDoc

    Private _id As Long
    ''' <summary>
    ''' Id of the documenti row; it stays 0 until the two-argument constructor or fnFirstPublish
    ''' sets it.
    ''' </summary>
    Private _idDocumenti As Long

    Public dr As DataRow

    Public Sub New(ByVal id As Long)
        _id = id
    End Sub

    ''' <summary>
    ''' Use this constructor when the documenti row already exists, so fnSecondPublish can update it
    ''' without a prior fnFirstPublish.
    ''' </summary>
    Public Sub New(ByVal id As Long, ByVal idDocumenti As Long)
        _id = id
        _idDocumenti = idDocumenti

    End Sub

    Public Sub fnFillTemplate(ByVal doc As ns.nsOffice.clsWordDoc) Implements clsDocGest.IPrintPublishViewWordDoc.fnFillTemplate

        '===RECUPERO RECORD FATTURA=====

        'Recupero dati fattura
        Dim drF As DataRow = db.fnExeDR("Select F.*,P.pagamento from fatture F left join pagamenti P on F.id_Pagamenti=P.id where F.id=" & _id)
        ' Kept public so the caller can read the invoice row after filling.
        dr = drF

        'Recupero dati cliente
        Dim drC = db.fnExeDR("Select C.* from clienti C where C.id=" & If(IsDBNull(drF("id_Clienti")), "NULL", drF("id_Clienti")))

        'recupero dati veicolo
        Dim drV = db.fnExeDR("Select V.* from veicoli V where V.id=" & If(IsDBNull(drF("id_Veicoli")), "NULL", drF("id_Veicoli")))

        '===COMPILAZIONE TEMPLATE===
        Dim doc_rp As New clsWordDoc.clsReplacePar
        doc_rp.lstDataRow.Add("F", drF)
        doc_rp.lstDataRow.Add("C", drC)
        doc_rp.lstDataRow.Add("V", drV)
        doc.fnReplace(doc_rp, False)

        ' The "0.##" format drops the empty decimals, so the rate is written as 22.
        doc.fnReplace("$iva$", 22.00D.ToString("0.##"))

        ' Postcode line comes from the invoice row itself, not from the clienti row.
        doc.fnReplace("$capComune$", _
                      drF("cap") & " " & drF("comune") & " (" & drF("provincia") & ")")

        doc.fnReplace("$numero$", drF("numero"))

        doc.fnReplace("$anno$", CDate(drF("data")).Year)
        '====================================
        '$tipoDocumento$
        If drF("tipoFattura") > 0 Then
            doc.fnReplace("$tipoDocumento$", "Fattura")
        Else
            doc.fnReplace("$tipoDocumento$", "Nota di accredito")
        End If


        Dim doc_tb As clsWordTable
        doc_tb = doc.fnFindTable("$articoli$")
        ' One table row per article, in nRiga order.
        Dim dt = db.fnExeDT("Select FA.* from fatture_articoli FA where FA.id_Padre=" & drF("id") & " order by FA.nRiga")
        For Each drContent As DataRow In dt.rows
            Dim rw = doc_tb.fnAddRow()
            rw.ndCell(1).ndText = CDec(drContent("quantita__A")).ToString("#,0.##")
            rw.ndCell(2).ndText = drContent("codice__A")
            rw.ndCell(3).ndText = drContent("articolo__A")
            rw.ndCell(4).ndText = drContent("um__A")
            rw.ndCell(5).ndText = "€ " & CDec(drContent("prezzoU__A")).ToString("#,0.00")
            rw.ndCell(6).ndText = CDec(drContent("sconto__A")).ToString("#,0.##")
            ' Line total is quantity times unit price less the discount percentage, rounded to 2
            ' decimals: quantita 2, prezzoU 10, sconto 15 gives 2*10*85/100 = 17, shown as "€
            ' 17.00".
            rw.ndCell(7).ndText = "€ " & CDec(Math.Round(((drContent("quantita__A") * drContent("prezzoU__A")) * (100 - drContent("sconto__A"))) / 100, 2)).ToString("#,0.00")
            ' esente marks the row with an X; otherwise the cell is cleared.
            If CBool(drContent("esente__A")) Then
                rw.ndCell(8).ndText = "X"
            Else
                rw.ndCell(8).ndText = ""
            End If
        Next
        ' Row 3 is removed after the loop, so the template must place the row to drop at that
        ' index; then the table marker text is cleared.
        doc_tb.ndRow(3).fnDelete()
        doc.fnReplace("$articoli$", "")

    End Sub


    Public Sub fnFirstPublish(ByVal idDoc As Long) Implements clsDocGest.IPrintPublishViewWordDoc.fnFirstPublish
        ' Takes a new id first so the inserted documenti row and later updates use the same key.
        _idDocumenti = RO.fnNewId
        db.fnExeNonQuery("Insert Into documenti (id,id_doc,tipo,cancel,id_Fatture) Values (" & _idDocumenti & "," & idDoc & ", 'fattura',0," & _id & ")")
    End Sub

    Public Sub fnBeforeView(ByVal doc As ns.nsOffice.clsWordDoc) Implements clsDocGest.IPrintPublishViewWordDoc.fnBeforeView

    End Sub

    Public Sub fnSecondPublish(ByVal idDoc As Long) Implements clsDocGest.IPrintPublishViewWordDoc.fnSecondPublish
        ' Without a documenti id there is no row to update, so it fails rather than run an update
        ' that matches nothing.
        If _idDocumenti = 0 Then
            Throw New Exception("_idDocumenti=0, se il documento è già esistente settare _idDocumenti nella new")
        Else
            db.fnExeNonQuery("Update documenti set id_doc=" & idDoc & " where id=" & _idDocumenti)
        End If
    End Sub
End Class
