Imports ns.nsDB
Imports ns.nsOffice
Imports ns
Imports System.Windows.Forms
Imports nsClient.modAvvio
Imports nsClient
''' <summary>
''' Fills the deposit invoice template from the fatture row and its linked deposit and owner, then
''' records each publication in documenti.
''' </summary>
Public Class clsStampaFatturaDeposito
    Implements clsDocGest.IPrintPublishViewWordDoc
    Private _id As Long
    Private _idDocumenti As Long
    Public dr As DataRow
    Sub New(ByVal id As Long)
        _id = id
    End Sub
    ''' <summary>
    ''' Use this overload when the documenti record already exists, so that a second publish can
    ''' update it.
    ''' </summary>
    Sub New(ByVal id As Long, ByVal idDocumenti As Long)
        _id = id
        _idDocumenti = idDocumenti
    End Sub
    Public Sub fnFillTemplate(ByVal doc As ns.nsOffice.clsWordDoc) Implements clsDocGest.IPrintPublishViewWordDoc.fnFillTemplate
        Dim dr As DataRow = nsClient.modAvvio.db.fnExeDR("Select F.*,P.pagamento from fatture F left join pagamenti P on F.id_Pagamenti=P.id where F.id=" & _id)
        'Rendo pubblico il datarow, motivo: alcune informazioni mi servono in altri eventi o per calcoli, inoltre mi facilita il debug
        Me.dr = dr
        Dim dr_Dep As Object = nsClient.modAvvio.db.fnExeDR("Select D.*,MD.motivo as motivoDeposito,L.value as tipoVeicoloDescr,L2.value as tipoDepositoDesc from depositi D left join veicoli V on D.id_veicoli=V.id left join motiviDeposito MD on MD.id=D.id_motiviDeposito left join _list L on L.namelist='tipoVeicolo' and L.code=D.tipoVeicolo left join _list L2 on L2.nameList='tipoDeposito' and D.tipoDeposito=L2.code where D.id=" & dr("id_Depositi"))
        ' A missing owner id becomes -1 so the query stays valid; an empty result is handled
        ' further down by the IsNothing check.
        Dim dr_Prop As Object = nsClient.modAvvio.db.fnExeDR("Select C.* from clienti C where C.id=" & ns._object.nvl(dr_Dep("id_Clienti__Prop"), -1))
        'ESEMPIO DI TAG
        'tag con inclusi nome_tavola,id, campo_database

        'ESEMPIO DI SOSTITUZIONE DI DATI MEMORIZZATI IN DATAROW (IN QUESTO CASO FATTURE)
        'Sostituzione con i dati delle tavole collegate direttamente al documento (tranne quelle del costato?)
        Dim replacePar As New clsWordDoc.clsReplacePar
        ' The keys F and D are the prefixes the template tags use to pick the invoice row or the
        ' deposit row.
        replacePar.lstDataRow.Add("F", dr)
        replacePar.lstDataRow.Add("D", dr_Dep)
        doc.fnReplace(replacePar)

        'ALTRO
        'esempio di formattazione di dati nel documento
        doc.fnReplace("$iva$", 22.00D.ToString("0.##"))

        'replace di valori non memorizzati su database ma elaborati al momento della stampa
        'Qui dovrebbero essere inseriti valori quali datacorrente ecc...
        doc.fnReplace("$anno$", CDate(dr("data")).Year)

        'Replace per l'inserimento del luogo di prelievo
        Dim luogoPrelievo As String = dr_Dep("prelievoIndirizzo")
        ' The postcode, town and province are added only when a postcode exists, with a space only
        ' if an address precedes them, e.g. "00100 Roma (RM)" alone.
        If dr_Dep("prelievoCAP") <> "" Then
            If luogoPrelievo <> "" Then luogoPrelievo &= " "
            luogoPrelievo &= dr_Dep("prelievoCap") & " " & dr_Dep("prelievoComune") & " (" & dr_Dep("prelievoProvincia") & ")"
        End If
        doc.fnReplace("$luogoPrelievo$", luogoPrelievo)
        doc.fnReplace("$propCapComune$", dr_Dep("propCap") & " " & dr_Dep("propComune") & " (" & dr_Dep("propProvincia") & ")")


        If IsNothing(dr_Prop) Then
            doc.fnReplace("$propTelCell$", "")
        Else
            Dim propTelCell As String = ""
            ' The two numbers are joined with " - " only when both are present.
            If dr_Prop("Tel") <> "" Then propTelCell &= dr_Prop("Tel")
            If dr_Prop("Cell") <> "" Then
                If propTelCell <> "" Then propTelCell &= " - "
                propTelCell &= dr_Prop("Cell")
            End If
            doc.fnReplace("$propTelCell$", propTelCell)
        End If
        'Replace per la stampa della città e cap del destinatario della fattura
        doc.fnReplace("$fattCapComune$", dr("cap") & " " & dr("comune") & " (" & dr("provincia") & ")")

        'Replace per indicare il tipo di fattura
        Dim tipoFattura As String = Chr(Asc("A") + Math.Abs(dr("tipoFattura")) - 1)  'Tramuto i dati numerici 1,2,3,4 in ascii in modo che diventino A,B,C,D
        ' The sign of tipoFattura is ignored, so 3 and -3 both print "C".
        doc.fnReplace("$tipoFattura$", tipoFattura)

        'Replace di data e ora chiamata
        If Not IsDBNull(dr_Dep("inizioDepositoDataOra")) Then doc.fnReplace("$dataOraChiamata$", CDate(dr_Dep("inizioDepositoDataOra")).ToString("dd/MM/yyyy      HH.mm")) Else doc.fnReplace("$dataOraChiamata$", "")
        If Not IsDBNull(dr_Dep("oraArrivo")) Then doc.fnReplace("$oraArrivo$", CDate(dr_Dep("oraArrivo")).ToString("HH.mm")) Else doc.fnReplace("$oraArrivo$", "")
        If Not IsDBNull(dr_Dep("oraTermine")) Then doc.fnReplace("$oraTermine$", CDate(dr_Dep("oraTermine")).ToString("HH.mm")) Else doc.fnReplace("$oraTermine$", "")
        'Replace note e lavori eseguiti
        doc.fnReplace("$note$", CStr(dr("note")).Replace(vbCrLf, Chr(7)))
        ' Line breaks are turned into Chr(7), the same separator used in the seizure sentence.
        doc.fnReplace("$lavoriEseguiti$", CStr(dr_Dep("lavoriEseguiti")).Replace(vbCrLf, Chr(7)))

        'Replace tabella dei costi
        Dim tableCosti As clsWordTable = doc.fnFindTable("$costi$")
        For Each drChild As DataRow In nsClient.modAvvio.db.fnExeDT("Select FR.* from fatture_righe FR where FR.id_Padre=" & dr("id") & " order by FR.nRiga").rows
            Dim ndRow As clsWordTableRow = tableCosti.fnAddRow
            ndRow.ndCell(1).ndText = drChild("descrizione__R")
            ndRow.ndCell(2).ndText = drChild("um__R")
            ndRow.ndCell(3).ndText = drChild("quantita__R")
            ndRow.ndCell(4).ndText = "€ " & CDec(drChild("prezzoU__R")).ToString("#,0.00")
            ' Math.Round rounds halves to even by default, so 1 × 2.345 prints € 2,34.
            ndRow.ndCell(5).ndText = "€ " & CDec(Math.Round(drChild("quantita__R") * drChild("prezzoU__R"), 2)).ToString("#,0.00")
            If drChild("esente__R") Then ndRow.ndCell(6).ndText = "X" Else ndRow.ndCell(6).ndText = ""
        Next
        ' This runs after the loop so the new rows are already in place; the template's tag row is
        ' expected to be row 3 of the table.
        tableCosti.ndRow(3).fnDelete() 'Cancello totalmente l'elemento scritto di costo
        doc.fnReplace("$costi$", "")

        'Replace frase per la motivazione del sequestro
        Dim fraseSequestro As String = ""
        If dr_Dep("verbale") <> "" Then
            fraseSequestro = "Veicolo oggetto di " & dr_Dep("motivoDeposito") & " con verbale " & dr_Dep("verbale") & " di data "
            If Not IsDBNull(dr_Dep("verbaleDataOra")) Then fraseSequestro &= CDate(dr_Dep("verbaleDataOra")).ToString("dd/MM/yyyy")
            If Not IsDBNull(dr_Dep("InizioDepositoDataOra")) Then fraseSequestro &= " (data prelievo " & CDate(dr_Dep("InizioDepositoDataOra")).ToString("dd/MM/yyyy") & ")"
            ' Only a quote document that is not cancelled and belongs to this deposit counts;
            ' 1/1/1900 marks that none was found.
            Dim dPreventivo As Date = ns._object.nvl(nsClient.modAvvio.db.fnExeScalar("Select _D.dateCreate from documenti D left join _doc _D on D.id_doc=_D.id where D.cancel=0 and D.tipo='preventivoDeposito' and D.id_Depositi=" & dr_Dep("id")), #1/1/1900#)
            If dPreventivo <> #1/1/1900# Then
                fraseSequestro &= Chr(7) & "Rif. nostro preventivo del " & dPreventivo.ToString("dd/MM/yyyy")
            End If

        End If
        If ns._object.nvl(dr_Dep("tipoDepositoDesc"), "") <> "" Then
            ' Chr(7) is added only between two pieces, never at the start.
            If fraseSequestro <> "" Then fraseSequestro &= Chr(7)
            fraseSequestro &= "Tipo deposito: " & dr_Dep("tipoDepositoDesc")
        End If
        doc.fnReplace("$fraseSequestro$", fraseSequestro)

        'Replace per l'inserimento delle x in corrispondenza dei motivi della chiamata
        fnQuadratino(dr_Dep("veicoloNonTrovato"), "q1", doc)
        fnQuadratino(dr_Dep("recupero"), "q2", doc)
        fnQuadratino(dr_Dep("trainoConBarra"), "q3", doc)
        fnQuadratino(dr_Dep("trainoSollevato"), "q4", doc)
        fnQuadratino(dr_Dep("incidente"), "q5", doc)
        fnQuadratino(dr_Dep("guasto"), "q6", doc)
        fnQuadratino(dr_Dep("riparatoSulPosto"), "q7", doc)
        ' Fields that show the q1–q7 variables keep their old text until they are updated.
        CType(doc.ndBase, Word._Document).Fields.Update()

    End Sub
    Private Sub fnQuadratino(ByVal value As Boolean, ByVal campo As String, ByVal doc As clsWordDoc)
        If Not value Then     'False       Questi caratteri (163 per false e "R" per true) mi permettono di selezionare i quadratini nella libreria webdings
            CType(doc.ndBase, Word._Document).Variables.Item(campo).Value = Chr(163)
        Else                  'True
            CType(doc.ndBase, Word._Document).Variables.Item(campo).Value = "R"
        End If
    End Sub
    Public Sub fnFirstPublish(ByVal idDoc As Long) Implements clsDocGest.IPrintPublishViewWordDoc.fnFirstPublish
        'Laddove si dovessero fare più publish di uno stesso documento è necessario utilizzare idDocumenti in modo che ogni pubblicazione modifichi il medesimo record in documenti.
        _idDocumenti = nsClient.modAvvio.RO.fnNewId
        nsClient.modAvvio.db.fnExeNonQuery("Insert Into documenti (id,id_doc,tipo,cancel,id_fatture) Values (" & _idDocumenti & "," & idDoc & ", 'fattura',0," & _id & ")")
    End Sub
    Public Sub fnBeforeView(ByVal doc As ns.nsOffice.clsWordDoc) Implements clsDocGest.IPrintPublishViewWordDoc.fnBeforeView

    End Sub
    Public Sub fnSecondPublish(ByVal idDoc As Long) Implements clsDocGest.IPrintPublishViewWordDoc.fnSecondPublish
        ' _idDocumenti must come from the constructor or from fnFirstPublish; with 0 there is no
        ' record to update.
        If _idDocumenti = 0 Then Throw New Exception("_idDocumenti=0, se il documento è già esistente settare _idDocumenti nella new")
        nsClient.modAvvio.db.fnExeNonQuery("Update documenti set id_doc=" & idDoc & " where id=" & _idDocumenti)
    End Sub

End Class
