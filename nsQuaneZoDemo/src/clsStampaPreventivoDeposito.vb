''' <summary>
''' Fills a Word template with one deposit's data and cost table, then records the produced document
''' in the documenti table. fnFillTemplate loads the deposit row selected by _id, replaces the
''' placeholders, appends a table row for each storage cost, each rescue cost and the towing, and
''' writes the sum of the line amounts as the total. fnFirstPublish creates a new documenti row for
''' the deposit, while fnSecondPublish only repoints an existing one. fnSecondPublish therefore
''' needs _idDocumenti, either from the two-argument constructor or from an earlier fnFirstPublish
''' on the same instance.
''' </summary>
Public Class clsStampaPreventivoDeposito
    Implements clsDocGest.IPrintPublishViewWordDoc

    ''' <summary>
    ''' Key of the depositi row; every query, insert and update in the class uses it.
    ''' </summary>
    Private _id As Long
    ''' <summary>
    ''' Stays 0 unless set by the constructor or by fnFirstPublish, and fnSecondPublish rejects 0.
    ''' </summary>
    Private _idDocumenti As Long
    ''' <summary>
    ''' Holds the deposit row after fnFillTemplate runs, and is Nothing before that.
    ''' </summary>
    Public dr As DataRow
    Public Sub New(ByVal id As Long)
        _id = id
    End Sub
    Public Sub New(ByVal id As Long, idDocumenti As Long)
        _id = id
        _idDocumenti = idDocumenti
    End Sub
    Public Sub fnFillTemplate(doc As ns.nsOffice.clsWordDoc) Implements _
        clsDocGest.IPrintPublishViewWordDoc.fnFillTemplate
        ' The left joins keep the deposit row even when its vehicle, reason, orderer or list entry
        ' is missing, and the joined columns are then DBNull.
        dr = db.fnExeDR("Select " & _
                      "D.*,V.marca + ' ' + V.modello as veicolo,L2.value as tipoVeicoloDesc" & _
                       ",MD.motivo as motivoDeposito,OD.datiPerLettera,L.value as tipoDepositoDesc" & _
                      " from depositi D left join veicoli V on D.id_veicoli=V.id " & _
                      " left join motiviDeposito MD on MD.id=D.id_motiviDeposito " & _
                      " left join ordinantiDeposito OD on D.id_ordinantiDeposito=OD.id " & _
                      " left join _list L on L.nameList='tipoDeposito' and D.tipoDeposito=L.code" & _
                      " left join _list L2 on L2.nameList='tipoVeicolo' and D.tipoVeicolo=L2.code" & _
                      " where D.id=" & _id)

        Dim par As New ns.nsOffice.clsWordDoc.clsReplacePar
        With par
            ' The generic replacement pass receives the deposit row under the key "D".
            .lstDataRow.Add("D", dr)
        End With
        doc.fnReplace(par, False)

        ' ChrW(7) separates the address lines, so the CRLFs in datiPerLettera are converted to it.
        If dr!preventivoProprietario = False Then
            doc.fnReplace("$datiIndirizzo$", nvl(dr!datiPerLettera, "").replace(vbCrLf, ChrW(7)), False, False, False)
        Else
            Dim strIndirizzo As String = dr!propNome
            strIndirizzo &= ChrW(7) & dr!propIndirizzo
            strIndirizzo &= ChrW(7) & dr!propCap & " " & dr!propComune & " (" & dr!propProvincia & ")"

            doc.fnReplace("$datiIndirizzo$", strIndirizzo, False, False, False)
        End If


        doc.fnReplace("$oggi$", Now.Date.ToString("dd/MM/yyyy"), False, False, False)
        ' Each date placeholder is replaced only when its column is not null, so a null date
        ' leaves its marker in the document.
        If Not IsDBNull(dr!verbaleDataOra) Then
            doc.fnReplace("$verbaleData$", CDate(dr!verbaleDataOra).ToString("dd/MM/yyyy"), False, False, False)
        End If

        If Not IsDBNull(dr!inizioDepositoDataOra) Then
            doc.fnReplace("$inizioDepositoData$", CDate(dr!inizioDepositoDataOra).ToString("dd/MM/yyyy"), False, False, False)
        End If

        If Not IsDBNull(dr!ordinanzaData) Then
            doc.fnReplace("$ordinanzaData$", CDate(dr!ordinanzaData).ToString("dd/MM/yyyy"), False, False, False)
        End If

        Dim totale As Decimal = 0
        ' The cost rows are appended to the table that contains the $costi$ marker.
        Dim tblRif = doc.fnFindTable("$costi$")

        Dim drs As Object
        drs = db.fnExeDT("Select CD.* from depositi_costiDeposito CD where CD.id_Padre=" & dr!id & " order by CD.nRiga")
        For Each drCosto As DataRow In drs.rows
            Dim r = tblRif.fnAddRow
            r.ndCell(1).ndText = drCosto!periodo__C
            r.ndCell(2).ndText = "giorni"
            r.ndCell(3).ndText = CDec(drCosto!giorni__C).ToString("#,0.##")
            r.ndCell(4).ndText = "€ " & CDec(drCosto!prezzoU__C).ToString("#,0.00")
            ' Each line is rounded to 2 decimals before it is shown and added, so the total equals
            ' the sum of the printed amounts; 10 days at 12.345 gives 123.45.
            r.ndCell(5).ndText = "€ " & CDec(Math.Round(drCosto!prezzoU__C * drCosto!giorni__C, 2)).ToString("#,0.00")
            If drCosto!esente__C Then
                r.ndCell(6).ndText = "X"
            Else
                r.ndCell(6).ndText = ""
            End If
            totale += CDec(Math.Round(drCosto!prezzoU__C * drCosto!giorni__C, 2))
        Next

        drs = db.fnExeDT("Select CS.*,VS.nome as voceSoccorso from depositi_costiSoccorso CS left join costiVociSoccorso VS on VS.id=CS.id_costiVociSoccorso__CS where CS.id_Padre=" & dr!id & " order by CS.nRiga")
        For Each drCostoSoccorso As DataRow In drs.rows
            Dim r = tblRif.fnAddRow
            r.ndCell(1).ndText = drCostoSoccorso!voceSoccorso & " " & drCostoSoccorso!descrizione__CS
            r.ndCell(2).ndText = "unità"
            ' A rescue cost always counts as one unit, so its unit price and its amount are the
            ' same importo.
            r.ndCell(3).ndText = "1"
            r.ndCell(4).ndText = "€ " & CDec(drCostoSoccorso!importo__CS).ToString("#,0.00")
            r.ndCell(5).ndText = "€ " & CDec(drCostoSoccorso!importo__CS).ToString("#,0.00")
            If drCostoSoccorso!esente__CS Then
                r.ndCell(6).ndText = "X"
            Else
                r.ndCell(6).ndText = ""
            End If
            totale += CDec(drCostoSoccorso!importo__CS)
        Next


        ' The towing row is added only for a positive km value, and its sixth cell is left as it
        ' comes from the template.
        If dr!kmSoccorso > 0 Then
            Dim r = tblRif.fnAddRow
            r.ndCell(1).ndText = "Costo traino"
            r.ndCell(2).ndText = "km"
            r.ndCell(3).ndText = dr!kmSoccorso
            r.ndCell(4).ndText = "€ " & CDec(dr!EuroPerKm).ToString("#,0.00")
            r.ndCell(5).ndText = "€ " & CDec(Math.Round(dr!EuroPerKm * dr!kmSoccorso, 2)).ToString("#,0.00")
            totale += CDec(Math.Round(dr!EuroPerKm * dr!kmSoccorso, 2))
        End If

        ' Deletes the table's third row once all new rows have been appended.
        tblRif.ndRow(3).fnDelete()

        ' Clears the marker text that was used to locate the table.
        doc.fnReplace("$costi$", "", False, False, False)
        doc.fnReplace("$totale$", totale.ToString("#,0.00"), False, False, False)
    End Sub



    Public Sub fnFirstPublish(idDoc As Long) Implements _
        clsDocGest.IPrintPublishViewWordDoc.fnFirstPublish
        _idDocumenti = RO.fnNewId
        db.fnExeNonQuery("Insert Into documenti (id,id_doc,tipo,cancel,id_depositi) Values (" & _idDocumenti & "," & idDoc & ", 'preventivoDeposito',0," & _id & ")")
        ' The print date is stored as yyyyMMdd text, with no time part.
        db.fnExeNonQuery("Update depositi set preventivoStampatoIl='" & Now.Date.ToString("yyyyMMdd") & "' where id=" & _id)
    End Sub

    Public Sub fnBeforeView(doc As ns.nsOffice.clsWordDoc) Implements _
        clsDocGest.IPrintPublishViewWordDoc.fnBeforeView

    End Sub

    Public Sub fnSecondPublish(idDoc As Long) Implements _
        clsDocGest.IPrintPublishViewWordDoc.fnSecondPublish
        ' Without a known documenti id, the update would match no row.
        If _idDocumenti = 0 Then
            Throw New Exception("_idDocumenti=0, se il documento è già esistente settare _idDocumenti nella new")
        End If
        db.fnExeNonQuery("Update documenti set id_doc=" & idDoc & " where id=" & _idDocumenti)

    End Sub

End Class
