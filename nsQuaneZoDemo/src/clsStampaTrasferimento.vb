' Fills a Word template for a vehicle transfer and records the printed document. fnFillTemplate
' reads the transfer with its three stations, the driver and the vehicle, replaces placeholders
' from them and formats the notes, the address and the times. The publish methods insert and then
' update a documenti row of type 'trasferimento', in the same order as the invoice printout.
Imports ns
Imports nsClient
Imports ns.nsDB.clsSqlDb

Public Class clsStampaTrasferimento
    Implements clsDocGest.IPrintPublishViewWordDoc

    Private _id As Long, _idDocumenti As Long
    Public dr As DataRow

    Public Sub New(ByVal id As Long)
        _id = id
    End Sub

    Public Sub New(ByVal id As Long, ByVal idDocumenti As Long)
        _id = id
        _idDocumenti = idDocumenti
    End Sub

    Public Sub fnFillTemplate(ByVal doc As ns.nsOffice.clsWordDoc) Implements clsDocGest.IPrintPublishViewWordDoc.fnFillTemplate

        Dim drT As DataRow = db.fnExeDR("Select T.*,S1.luogo as uscita,S2.luogo as rientroPrevisto,S3.luogo as rientro from trasferimenti T left join stazioniNoleggio S1 on T.id_StazioniNoleggio__Uscita=S1.id left join " & _
                    "stazioniNoleggio S2 on T.id_stazioniNoleggio__RientroPrevisto=S2.id left join stazioniNoleggio S3 on T.id_stazioniNoleggio__Rientro=S3.id where T.id=" & _id)
        ' Exposes the transfer row to callers once filling is done.
        Me.dr = drT

        ' Only the vehicle query uses the one-row left-join wrapper; a transfer with no driver id
        ' is looked up as id 0.
        Dim drC = db.fnExeDR("Select * from clienti where id=" & ns._object.nvl(drT("id_Clienti__Conducente"), 0))
        Dim drV = db.fnExeDR("select * from (Select 1 as Uno ) Uno left join veicoliNoleggio V on V.id=" & ns._object.nvl(drT("id_VeicoliNoleggio"), 0))




        ' The three rows are handed to fnReplace at once under the keys T, C and V.
        Dim pars = New ns.nsOffice.clsWordDoc.clsReplacePar
        pars.lstDataRow.Add("T", drT)
        pars.lstDataRow.Add("C", drC)
        pars.lstDataRow.Add("V", drV)
        doc.fnReplace(pars)

        ' Line breaks in the notes become Chr(7) before uppercasing.
        doc.fnReplace("$note$", CStr(drT("note")).Replace(vbCrLf, Chr(7)).ToUpper)

        ' The driver's address is built and uppercased; without a driver row the placeholder is
        ' emptied.
        If Not IsNothing(drC) Then
            doc.fnReplace("$cResidenza$", util.fnCreaIndirizzo(drC("indirizzo"), drC("Cap"), drC("Comune"), drC("Provincia")).ToUpper)
        Else
            doc.fnReplace("$cResidenza$", "")
        End If

        ' Times print as day/month/year hours.minutes; a null time blanks its placeholder.
        If Not IsDBNull(drT("dataOraUscita")) Then
            doc.fnReplace("$dataOraUscita$", CDate(drT("dataOraUscita")).ToString("dd/MM/yyyy HH.mm"))
        Else
            doc.fnReplace("$dataOraUscita$", "")
        End If
        If Not IsDBNull(drT("dataOraRientroPrevisto")) Then
            doc.fnReplace("$dataOraRientroPrevisto$", CDate(drT("dataOraRientroPrevisto")).ToString("dd/MM/yyyy HH.mm"))
        Else
            doc.fnReplace("$dataOraRientroPrevisto$", "")
        End If
        If Not IsDBNull(drT("dataOraRientro")) Then
            doc.fnReplace("$dataOraRientro$", CDate(drT("dataOraRientro")).ToString("dd/MM/yyyy HH.mm"))
        Else
            doc.fnReplace("$dataOraRientro$", "")
        End If

    End Sub


    Public Sub fnFirstPublish(ByVal idDoc As Long) Implements clsDocGest.IPrintPublishViewWordDoc.fnFirstPublish
        ' The new id is kept in _idDocumenti so that fnSecondPublish can update this row
        ' afterwards.
        _idDocumenti = nsClient.modAvvio.RO.fnNewId
        db.fnExeNonQuery("Insert Into documenti (id,id_doc,tipo,cancel,id_trasferimenti) Values (" & _idDocumenti & "," & idDoc & ", 'trasferimento',0," & _id & ")")
    End Sub

    Public Sub fnBeforeView(ByVal doc As ns.nsOffice.clsWordDoc) Implements clsDocGest.IPrintPublishViewWordDoc.fnBeforeView

    End Sub

    Public Sub fnSecondPublish(ByVal idDoc As Long) Implements clsDocGest.IPrintPublishViewWordDoc.fnSecondPublish
        ' Throws while _idDocumenti is still 0, that is, when neither the two-argument constructor
        ' nor fnFirstPublish has set it.
        If _idDocumenti = Nothing Then Throw New Exception("_idDocumenti=0, se il documento è già esistente settare _idDocumenti nella new")
        db.fnExeNonQuery("Update documenti set id_doc=" & idDoc & " where id=" & _idDocumenti)
    End Sub

End Class
