' Fills a Word invoice template from one invoice row, its payment description, its customer and
' its detail lines, then records the published file in the documenti table. fnFillTemplate loads
' the data by _id and writes it into the document. fnFirstPublish inserts a new documenti row.
' fnSecondPublish instead updates an existing row, whose id must come from the two-argument
' constructor or from an earlier fnFirstPublish on the same instance.
Imports ns
Imports ns.nsOffice
Imports nsClient

Public Class clsStampaFatturaGenerica
    Implements clsDocGest.IPrintPublishViewWordDoc

    Private _id As Long
    ''' <summary>
    ''' Holds the invoice row (with the payment text) loaded by fnFillTemplate; it is Nothing until
    ''' that method runs.
    ''' </summary>
    Public dr As DataRow
    Private _idDocumenti As Long

    Public Sub New(id As Long)
        _id = id
    End Sub
    ''' <summary>
    ''' Inserire il valore di idDocumenti (riga salvata in database) in modo da non reinseirlo nel metodo fnpublish
    ''' </summary>
    ''' <param name="id"></param>
    ''' <param name="idDocumenti"></param>
    ''' <remarks></remarks>
    Public Sub New(id As Long, idDocumenti As Long)
        _id = id
        _idDocumenti = idDocumenti
    End Sub

#Region " IPrintPublishViewWordDoc Members "

    Public Sub fnFillTemplate(doc As clsWordDoc) Implements clsDocGest.IPrintPublishViewWordDoc.fnFillTemplate

        Dim tmpC As DataRow = db.fnExeDR("Select F.*,P.pagamento from fatture F left join pagamenti P on F.id_Pagamenti=P.id where F.id=" & _id)
        dr = tmpC

        Dim c As Object = db.fnExeDR("Select C.* from clienti C where C.id=" & tmpC("id_Clienti"))
        Dim rValue As New clsWordDoc.clsReplacePar
        rValue.lstDataRow.Add("F", tmpC)
        rValue.lstDataRow.Add("C", c)
        doc.fnReplace(rValue, False)
        ' The VAT rate is a fixed 22; the "0.##" format prints it as "22".
        doc.fnReplace("$iva$", 22.00D.ToString("0.##"), False, False, False)
        doc.fnReplace("$capComune$", tmpC("cap") & " " & tmpC("comune") & " (" & tmpC("provincia") & ")", False, False, False)
        doc.fnReplace("$numero$", tmpC("numero"), False, False, False)
        doc.fnReplace("$anno$", CDate(tmpC("data")).Year, False, False, False)

        ' A positive tipoFattura prints "Fattura"; zero or a negative value prints a credit note.
        If tmpC("tipoFattura") > 0 Then
            doc.fnReplace("$tipoDocumento$", "Fattura", False, False, False)
        Else
            doc.fnReplace("$tipoDocumento$", "Nota di accredito", False, False, False)
        End If

        ' Maps the absolute type to a letter: 1 or -1 gives "A", 2 gives "B".
        doc.fnReplace("$tipoFattura$", Chr(65 + Math.Abs(tmpC("tipoFattura")) - 1), False, False, False)

        Dim tblR As clsWordTable = doc.fnFindTable("$righe$")
        Dim righe As Object = db.fnExeDT("Select FR.* from fatture_righe FR where FR.id_Padre=" & tmpC("id") & " order by FR.nRiga")
        Dim row As clsWordTableRow
        For Each r As DataRow In righe.rows
            row = tblR.fnAddRow
            row.ndCell(1).ndText = r("descrizione__R")
            row.ndCell(2).ndText = r("um__R")
            row.ndCell(3).ndText = CDec(r("quantita__R")).ToString("#,0.##")
            row.ndCell(4).ndText = "€ " & CDec(r("prezzoU__R")).ToString("#,0.00")
            ' The line total is rounded to two decimals before formatting, e.g. 3 × 1.333 = 3.999
            ' is shown as 4.00.
            row.ndCell(5).ndText = "€ " & CDec(Math.Round(r("quantita__R") * r("prezzoU__R"), 2)).ToString("#,0.00")
            If r("esente__R") Then
                row.ndCell(6).ndText = "X"
            Else
                row.ndCell(6).ndText = ""
            End If
        Next
        ' Removes row 3 of the table only after the new rows have been appended, then clears the
        ' marker text.
        tblR.ndRow(3).fnDelete()
        doc.fnReplace("$righe$", "", False, False, False)

    End Sub

    Public Sub fnFirstPublish(idDoc As Long) Implements clsDocGest.IPrintPublishViewWordDoc.fnFirstPublish
        ' Stores the new id so that a later fnSecondPublish on this instance updates the same row.
        _idDocumenti = RO.fnNewId
        db.fnExeNonQuery("Insert Into documenti (id,id_doc,tipo,cancel,id_Fatture) Values (" & _idDocumenti & "," & idDoc & ", 'fattura',0," & _id & ")")
    End Sub

    Public Sub fnBeforeView(doc As clsWordDoc) Implements clsDocGest.IPrintPublishViewWordDoc.fnBeforeView
    End Sub


    Public Sub fnSecondPublish(idDoc As Long) Implements clsDocGest.IPrintPublishViewWordDoc.fnSecondPublish
        ' Fails when neither the constructor nor fnFirstPublish set the id.
        If _idDocumenti = 0 Then Throw New Exception("_idDocumenti=0, se il documento è già esistente settare _idDocumenti nella new")
        db.fnExeNonQuery("Update documenti set id_doc=" & idDoc & " where id=" & _idDocumenti)
    End Sub
#End Region

End Class
