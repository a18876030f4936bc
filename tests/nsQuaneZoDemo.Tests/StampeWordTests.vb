Imports nsClient.modAvvio
Imports nsQuaneZoDemo

' The client fixture and the database fixture share nsClient.modAvvio.db, and the forms one UI thread.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The Word prints of the program (Word stand-in of stubs/word) over records saved through the
''' server: the templates of the client's modelli folder filled by the print classes, the filled
''' document stored in _doc and its documenti row.
''' </summary>
<Collection("quanezo")>
Public Class StampeWordTests
    Private ReadOnly f As clsQuaneZoFixture
    ' The customer's name, new in each test (the server refuses a name already there).
    Private ReadOnly nome As String = "Rossi " & Guid.NewGuid.ToString("N").Substring(0, 8)

    Public Sub New(ByVal fixture As clsQuaneZoFixture)
        f = fixture
    End Sub

    Private Shared ReadOnly Property doc As nsQuaneZoDemo.clsDocGest
        Get
            Return CType(app, nsQuaneZoDemo.clsApp).doc
        End Get
    End Property

    Private Shared Function fnSalva(ByVal tabella As String, ByVal valori As Dictionary(Of String, Object), Optional ByVal lstPar As Dictionary(Of String, Object) = Nothing,
                                    Optional ByVal figli As String = Nothing, Optional ByVal righe As List(Of Dictionary(Of String, Object)) = Nothing) As Long
        Dim dati = RO.fnNewRecord(tabella, True, lstPar).dati
        For Each kv In valori
            dati.record(kv.Key) = kv.Value
        Next
        If righe IsNot Nothing Then
            For Each r In righe
                Dim row = dati.lstTabelleMolti(figli).newRow(Nothing)
                For Each kv In r
                    row(kv.Key) = kv.Value
                Next
            Next
        End If
        Dim ris = RO.fnSaveRecord(dati, dati, lstPar)
        Assert.True(ris.esitoSalvataggio = nsServer.clsRemObjectB.enEsitoSalvataggio.salvato, String.Join(", ", ris.lstCampiErrori.Select(Function(e) e.colName)))
        Return dati.id
    End Function

    ''' <summary>The customer and its address, as the records below copy it.</summary>
    Private Function fnIndirizzo() As Dictionary(Of String, Object)
        Return New Dictionary(Of String, Object) From {{"nome", nome}, {"indirizzo", "Via Roma 1"}, {"cap", "20100"}, {"comune", "Milano"}, {"provincia", "MI"}}
    End Function

    Private Function fnCon(ByVal valori As Dictionary(Of String, Object)) As Dictionary(Of String, Object)
        Dim d = fnIndirizzo()
        d.Add("id_Clienti", fnSalva("clienti", fnIndirizzo))
        For Each kv In valori
            d.Add(kv.Key, kv.Value)
        Next
        Return d
    End Function

    ''' <summary>The text of the stored document of the live documenti row of this kind (exactly one).</summary>
    Private Shared Function fnDocumento(ByVal tipo As String, ByVal colonna As String, ByVal id As Long) As String
        Dim cmd = clsClientFixture.fnCmd("select id_doc from documenti where cancel=0 and tipo=@tipo and " & colonna & "=@id", id)
        cmd.Parameters.AddWithValue("@tipo", tipo)
        Dim dt = db.fnExeDT(cmd)
        Assert.Equal(1, dt.Rows.Count)
        Return Text.Encoding.UTF8.GetString(doc.fnRetrieveDoc(CLng(dt.Rows(0)("id_doc"))).data)
    End Function

    ''' <summary>Answers the questions of caption titolo (MsgBox) in order while azione runs.</summary>
    Private Shared Sub fnRispondi(ByVal risposte As Queue(Of DialogResult), ByVal azione As Action, Optional ByVal titolo As String = "Attenzione")
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim msg = Application.OpenForms.OfType(Of Form).FirstOrDefault(Function(x) x.Text = titolo AndAlso x.Modal)
                               If msg IsNot Nothing AndAlso risposte.Count > 0 Then msg.DialogResult = risposte.Dequeue
                           End Sub
        t.Start()
        Try
            azione()
        Finally
            t.Dispose()
        End Try
        Assert.Empty(risposte)
    End Sub

    ''' <summary>The Word stand-in's window of a shown document whose name starts with nomeDoc.</summary>
    Private Shared Function fnFinestraWord(ByVal nomeDoc As String) As Form
        Dim frm As Form = Nothing
        clsClientFixture.fnAttendi(Function()
                                       frm = Application.OpenForms.OfType(Of Form).FirstOrDefault(Function(x) x.Text.StartsWith(nomeDoc & "_") AndAlso x.Text.EndsWith(" - Word (stand-in)"))
                                       Return frm IsNot Nothing
                                   End Function)
        Return frm
    End Function

    ''' <summary>
    ''' Closes a Word window opened for viewing once the program's window that waits for it is up
    ''' (owned by frm), then waits until the program has seen it closed.
    ''' </summary>
    Private Shared Sub fnChiudi(ByVal frm As Form, ByVal w As Form)
        clsClientFixture.fnAttendi(Function() frm.OwnedForms.Length > 0)
        w.Close()
        clsClientFixture.fnAttendi(Function() frm.OwnedForms.Length = 0)
    End Sub

    ''' <summary>
    ''' A garage invoice with two article rows printed to PDF as frmVFatture does it: numbers, rows and
    ''' totals in the stored document, the template's empty row deleted, the missing payment left
    ''' blank; printed again over the first, one documenti row stays live.
    ''' </summary>
    <Fact> Public Sub fatturaOfficina_pdf_documentoConRigheETotali_unaSolaRigaInDocumenti()
        f.fnUI(Sub()
                   Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
                   Dim idV = fnSalva("veicoli", New Dictionary(Of String, Object) From {{"targa", "PR" & Guid.NewGuid.ToString("N").Substring(0, 5)}, {"marca", "Fiat"}, {"modello", "Panda"}})
                   Dim lstPar As New Dictionary(Of String, Object) From {{"tipoFattura", CShort(5)}}
                   Dim id = fnSalva("fatture", fnCon(New Dictionary(Of String, Object) From {
                                        {"data", #3/15/2036#}, {"scadenza", #4/15/2036#}, {"id_Veicoli", idV},
                                        {"totaleImponibile", 50.33D}, {"totaleImposta", 11.07D}, {"totaleFattura", 61.4D}}),
                                    lstPar, "fatture_articoli", New List(Of Dictionary(Of String, Object)) From {
                                        New Dictionary(Of String, Object) From {{"quantita__A", 2D}, {"codice__A", "F01"}, {"articolo__A", "filtro olio"}, {"um__A", "pz"}, {"prezzoU__A", 10D}, {"sconto__A", 15D}},
                                        New Dictionary(Of String, Object) From {{"quantita__A", 1D}, {"codice__A", "M01"}, {"articolo__A", "manodopera"}, {"um__A", "h"}, {"prezzoU__A", 33.33D}}})
                   Dim numero = CInt(db.fnExeScalar(clsClientFixture.fnCmd("select numero from fatture where id=@id", id)))

                   frmVFatture.fnStampaFattura(id, 5, False, True)
                   Dim testo = fnDocumento("fattura", "id_Fatture", id)
                   Assert.Contains("Fattura n. " & numero & "/2036 del 15/03/2036", testo)
                   Assert.Contains(nome & vbCrLf & "Via Roma 1" & vbCrLf & "20100 Milano (MI)", testo)
                   Assert.Contains("Fiat Panda - targa PR", testo)
                   Dim righe = testo.Split({vbCrLf}, StringSplitOptions.None).ToList
                   Dim inizio = righe.IndexOf("[TABELLA]")
                   Assert.Equal({"2" & vbTab & "F01" & vbTab & "filtro olio" & vbTab & "pz" & vbTab & "€ 10,00" & vbTab & "15" & vbTab & "€ 17,00" & vbTab,
                                 "1" & vbTab & "M01" & vbTab & "manodopera" & vbTab & "h" & vbTab & "€ 33,33" & vbTab & "0" & vbTab & "€ 33,33" & vbTab, "[/TABELLA]"},
                                righe.Skip(inizio + 3).Take(3).ToArray)
                   Assert.Contains("Imponibile: € 50,33", testo)
                   Assert.Contains("Totale: € 61,40", testo)
                   Assert.Contains("Pagamento:  - scadenza 15/04/2036", testo)
                   Assert.DoesNotContain("$", testo)

                   ' again: the archived one is not opened (No), a new one covers it (Yes)
                   fnRispondi(New Queue(Of DialogResult)({DialogResult.No, DialogResult.Yes}), Sub() frmVFatture.fnStampaFattura(id, 5, False, True))
                   Assert.Contains("€ 17,00", fnDocumento("fattura", "id_Fatture", id))
                   Assert.Equal(2, CInt(db.fnExeScalar(clsClientFixture.fnCmd("select count(*) from documenti where tipo='fattura' and id_Fatture=@id", id))))
               End Sub)
    End Sub

    ''' <summary>A job sheet printed to PDF as frmVSchede does it: the customer's address with its postal code.</summary>
    <Fact> Public Sub scheda_pdf_indirizzoDelClienteConCap()
        f.fnUI(Sub()
                   Dim idV = fnSalva("veicoli", New Dictionary(Of String, Object) From {{"targa", "SC" & Guid.NewGuid.ToString("N").Substring(0, 5)}, {"marca", "Fiat"}, {"modello", "Panda"}})
                   Dim id = fnSalva("schede", fnCon(New Dictionary(Of String, Object) From {{"data", Today}, {"collaudo", False}, {"id_Veicoli", idV}}))
                   frmVSchede.fnStampaScheda(id, True)
                   Assert.Contains("Via Roma 1 - 20100 Milano (MI)", fnDocumento("scheda", "id_Schede", id))
               End Sub)
    End Sub

    ''' <summary>The envelope shown filled with the customer's address, nothing stored.</summary>
    <Fact> Public Sub busta_mostrataConIndirizzoDelCliente()
        f.fnUI(Sub()
                   Dim idC = fnSalva("clienti", fnIndirizzo)
                   Dim documenti = CInt(db.fnExeScalar("select count(*) from documenti"))
                   Using frm As New Form
                       frm.Show()
                       doc.fnPrintViewWordDoc(frm, "busta.doc", New clsStampaBusta(idC))
                       Dim w = fnFinestraWord("busta")
                       Dim testo = w.Controls.OfType(Of TextBox).Single.Text
                       w.Close()
                       Assert.Contains("Spett.le" & vbCrLf & nome & vbCrLf & "Via Roma 1" & vbCrLf & "20100 Milano (MI)", testo)
                   End Using
                   Assert.Equal(documenti, CInt(db.fnExeScalar("select count(*) from documenti")))
               End Sub)
    End Sub

    ''' <summary>
    ''' The payment reminder stored and shown; changed in Word and saved, the changed document is
    ''' stored again and the same documenti row points at it.
    ''' </summary>
    <Fact> Public Sub sollecito_modificatoNellaVista_ripubblicatoSullaStessaRiga()
        f.fnUI(Sub()
                   Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
                   Dim id = fnSalva("solleciti", fnCon(New Dictionary(Of String, Object) From {{"data", #5/2/2036#}, {"totaleRimanente", 61.4D}}),
                                    Nothing, "solleciti_fatture", New List(Of Dictionary(Of String, Object)) From {
                                        New Dictionary(Of String, Object) From {{"numero__F", 1}, {"data__F", #3/15/2036#}, {"tipo__F", "E"}, {"totaleImponibile__F", 50.33D},
                                                                                 {"totaleImposta__F", 11.07D}, {"totaleFattura__F", 61.4D}, {"pagamento__F", "bonifico"}, {"rimanente__F", 61.4D}}})
                   Dim numero = CInt(db.fnExeScalar(clsClientFixture.fnCmd("select numero from solleciti where id=@id", id)))
                   Using frm As New Form
                       frm.Show()
                       doc.fnPrintPublishViewWordDoc(frm, "sollecito.doc", New clsStampaSollecito(id), Nothing)
                       Dim primo = CLng(db.fnExeScalar(clsClientFixture.fnCmd("select id_doc from documenti where cancel=0 and tipo='sollecito' and id_Solleciti=@id", id)))
                       Dim testo = fnDocumento("sollecito", "id_Solleciti", id)
                       Assert.Contains("SOLLECITO DI PAGAMENTO N. " & numero & " DEL 02/05/2036", testo)
                       Assert.Contains("bonifico" & vbTab & "€ 61,40" & vbCrLf & "[/TABELLA]", testo)
                       Assert.Contains("Totale da saldare: € 61,40", testo)

                       Dim w = fnFinestraWord("sollecito")
                       Dim txt = w.Controls.OfType(Of TextBox).Single
                       txt.AppendText(vbCrLf & "Ultimo avviso.")
                       txt.Modified = True
                       fnRispondi(New Queue(Of DialogResult)({DialogResult.Yes}), Sub() fnChiudi(frm, w), "Word")
                       clsClientFixture.fnAttendi(Function() CLng(db.fnExeScalar(clsClientFixture.fnCmd("select id_doc from documenti where cancel=0 and tipo='sollecito' and id_Solleciti=@id", id))) <> primo)
                       Assert.Contains("Ultimo avviso.", fnDocumento("sollecito", "id_Solleciti", id))
                   End Using
               End Sub)
    End Sub
    ''' <summary>
    ''' The storage quote stored and shown (with the storage days, the towing km and their total),
    ''' the quote date on the deposit; the archived document shown again read-only, and printed to PDF.
    ''' </summary>
    <Fact> Public Sub preventivoDeposito_archiviato_rivistoEStampatoInPdf()
        f.fnUI(Sub()
                   Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
                   Dim id = fnSalva("depositi", New Dictionary(Of String, Object) From {
                                        {"inizioDepositoDataOra", #6/1/2036 9:30:00 AM#}, {"targa", "DP123"}, {"preventivoProprietario", True}, {"propNome", nome},
                                        {"propIndirizzo", "Via Roma 1"}, {"propCap", "20100"}, {"propComune", "Milano"}, {"propProvincia", "MI"}, {"kmSoccorso", 10D}, {"EuroPerKm", 1.5D}},
                                    Nothing, "depositi_costiDeposito", New List(Of Dictionary(Of String, Object)) From {
                                        New Dictionary(Of String, Object) From {{"periodo__C", "primi 10 giorni"}, {"giorni__C", 10D}, {"prezzoU__C", 8D}},
                                        New Dictionary(Of String, Object) From {{"periodo__C", "oltre"}, {"giorni__C", 5D}, {"prezzoU__C", 5.5D}}})
                   Using frm As New Form
                       frm.Show()
                       doc.fnPrintPublishViewWordDoc(frm, "PreventivoDeposito.doc", New clsStampaPreventivoDeposito(id), Nothing)
                       fnChiudi(frm, fnFinestraWord("PreventivoDeposito"))
                       Dim testo = fnDocumento("preventivoDeposito", "id_Depositi", id)
                       Assert.Contains(nome & vbCrLf & "Via Roma 1" & vbCrLf & "20100 Milano (MI)", testo)
                       Assert.Contains("oltre" & vbTab & "giorni" & vbTab & "5" & vbTab & "€ 5,50" & vbTab & "€ 27,50" & vbTab & vbCrLf &
                                       "Costo traino" & vbTab & "km" & vbTab & "10,00" & vbTab & "€ 1,50" & vbTab & "€ 15,00" & vbTab & vbCrLf & "[/TABELLA]", testo)
                       Assert.Contains("Totale: € 122,50", testo)
                       ' no report date on the deposit: its placeholder stays
                       Assert.Contains("Ordinanza del $ordinanzaData$", testo)
                       Assert.Equal(Now.Date, CDate(db.fnExeScalar(clsClientFixture.fnCmd("select preventivoStampatoIl from depositi where id=@id", id))))

                       Dim idDoc = CLng(db.fnExeScalar(clsClientFixture.fnCmd("select id_doc from documenti where tipo='preventivoDeposito' and id_Depositi=@id", id)))
                       doc.fnViewWordDoc(frm, idDoc)
                       Dim w = fnFinestraWord("PreventivoDeposito")
                       Assert.True(w.Controls.OfType(Of TextBox).Single.ReadOnly)
                       fnChiudi(frm, w)
                       Dim stampe = IO.Path.Combine(IO.Path.GetTempPath, "WordStampe", "PDFCreator")
                       Dim prima = If(IO.Directory.Exists(stampe), IO.Directory.GetFiles(stampe).Length, 0)
                       doc.fnViewWordDocInPDF(frm, idDoc)
                       Dim stampato = IO.Directory.GetFiles(stampe).OrderBy(Function(x) IO.File.GetLastWriteTime(x)).Last
                       Assert.Equal(prima + 1, IO.Directory.GetFiles(stampe).Length)
                       Assert.Contains("Totale: € 122,50", IO.File.ReadAllText(stampato))
                   End Using
               End Sub)
    End Sub
End Class
