' Fills a Word template for one solleciti record and links the produced document to it in
' documenti. fnFillTemplate reads the record, replaces fields keyed S, the postcode line and
' $numero$, and fills the $fatture$ table from solleciti_fatture. The publish methods follow the
' same order as for invoices: fnSecondPublish needs _idDocumenti from fnFirstPublish or from the
' two-argument constructor.
Imports ns.nsDB
Imports ns.nsOffice
Imports nsClient

Public Class clsStampaSollecito
    Implements clsDocGest.IPrintPublishViewWordDoc

    Private _id As Long
    Private _idDocumenti As Long

    Public dr As DataRow

    Public Sub New(ByVal id As Long)
        _id = id
    End Sub

    Public Sub New(ByVal id As Long, ByVal idDocumenti As Long)
        _id = id
        _idDocumenti = idDocumenti

    End Sub

    Public Sub fnFillTemplate(ByVal doc As ns.nsOffice.clsWordDoc) Implements clsDocGest.IPrintPublishViewWordDoc.fnFillTemplate

        Dim dr As DataRow = db.fnExeDR("Select S.* from solleciti S where S.id=" & _id)
        ' The local dr shadows the public field, so Me is needed to keep the row for the caller.
        Me.dr = dr

        '===COMPILAZIONE TEMPLATE===
        Dim doc_rp As New clsWordDoc.clsReplacePar
        doc_rp.lstDataRow.Add("S", dr)
        doc.fnReplace(doc_rp, False)

        doc.fnReplace("$capComune$", _
                      dr("cap") & " " & dr("comune") & " (" & dr("provincia") & ")")

        doc.fnReplace("$numero$", dr("numero"))

        Dim doc_tb As clsWordTable
        doc_tb = doc.fnFindTable("$fatture$")
        ' The child rows are read by the loaded record's id, in nRiga order, one table row each.
        Dim dt = db.fnExeDT("Select SF.* from solleciti_fatture SF where SF.id_Padre=" & dr("id") & " order by SF.nRiga")
        For Each drC As DataRow In dt.rows
            Dim rw = doc_tb.fnAddRow()
            rw.ndCell(1).ndText = drC("data__F")
            rw.ndCell(2).ndText = drC("numero__F")
            rw.ndCell(3).ndText = drC("tipo__F")
            ' The three amounts and the remaining balance in cell 8 use "#,0.00" with a euro sign,
            ' always showing two decimals.
            rw.ndCell(4).ndText = "€ " & CDec(drC("totaleImponibile__F")).ToString("#,0.00")
            rw.ndCell(5).ndText = "€ " & CDec(drC("totaleImposta__F")).ToString("#,0.00")
            rw.ndCell(6).ndText = "€ " & CDec(drC("totaleFattura__F")).ToString("#,0.00")
            rw.ndCell(7).ndText = drC("pagamento__F")
            rw.ndCell(8).ndText = "€ " & CDec(drC("rimanente__F")).ToString("#,0.00")

        Next
        ' Row 3 is dropped after filling, so the template must hold the row to remove at that
        ' index; then the table marker text is cleared.
        doc_tb.ndRow(3).fnDelete()
        doc.fnReplace("$fatture$", "")

    End Sub


    Public Sub fnFirstPublish(ByVal idDoc As Long) Implements clsDocGest.IPrintPublishViewWordDoc.fnFirstPublish
        ' The new id is stored so a later fnSecondPublish on this instance updates the row
        ' inserted here.
        _idDocumenti = RO.fnNewId
        db.fnExeNonQuery("Insert Into documenti (id,id_doc,tipo,cancel,id_solleciti) Values (" & _idDocumenti & "," & idDoc & ", 'sollecito',0," & _id & ")")
    End Sub

    Public Sub fnBeforeView(ByVal doc As ns.nsOffice.clsWordDoc) Implements clsDocGest.IPrintPublishViewWordDoc.fnBeforeView

    End Sub

    Public Sub fnSecondPublish(ByVal idDoc As Long) Implements clsDocGest.IPrintPublishViewWordDoc.fnSecondPublish
        ' A zero id means neither fnFirstPublish nor the two-argument constructor has run, so
        ' there is no documenti row to update.
        If _idDocumenti = 0 Then
            Throw New Exception("_idDocumenti=0, se il documento è già esistente settare _idDocumenti nella new")
        Else
            db.fnExeNonQuery("Update documenti set id_doc=" & idDoc & " where id=" & _idDocumenti)
        End If
    End Sub
End Class
