Imports nsClient.modAvvio
Imports nsControls
Imports nsQuaneZoDemo

''' <summary>
''' The storage and towing screens against the server in this process, used through their lists as
''' a user would: the lookup tables, a storage with its cost rows (quote, scanned page, invoice) and
''' a transport.
''' </summary>
<Collection("quanezo")>
Public Class DepositiTests
    Private ReadOnly f As clsQuaneZoFixture
    Private Shared ReadOnly u As Func(Of String) = Function() Guid.NewGuid.ToString("N").Substring(0, 6)

    Public Sub New(ByVal fixture As clsQuaneZoFixture)
        f = fixture
    End Sub

    Private Shared Function ctl(Of T As Control)(ByVal frm As Form, ByVal nome As String) As T
        Return CType(frm.Controls.Find(nome, True).Single, T)
    End Function

    ''' <summary>The value of sql, its parameter @id (when given) being id.</summary>
    Private Shared Function fnValore(ByVal sql As String, Optional ByVal id As Object = Nothing) As Object
        Return If(id Is Nothing, db.fnExeScalar(sql), db.fnExeScalar(clsClientFixture.fnCmd(sql, id)))
    End Function

    Private Shared Function fnAperto(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T).SingleOrDefault(Function(x) x.GetType Is GetType(T))
    End Function

    ''' <summary>
    ''' While azione runs (it shows modal windows), each step is tried in turn on a timer until it
    ''' finds its window and acts: a step returns False while its window is not open yet.
    ''' </summary>
    Private Shared Sub fnPassi(ByVal azione As Action, ByVal ParamArray passi() As Func(Of Boolean))
        Dim coda As New Queue(Of Func(Of Boolean))(passi)
        Dim occupato As Boolean
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   If occupato OrElse coda.Count = 0 Then Return
                                   occupato = True
                                   Try
                                       If coda.Peek()() Then coda.Dequeue()
                                   Finally
                                       occupato = False
                                   End Try
                               End Sub
            t.Start()
            azione()
        End Using
        Assert.Empty(coda)
    End Sub

    ''' <summary>A MsgBox question (caption Attenzione) answered Yes.</summary>
    Private Shared Function fnSi() As Boolean
        Dim msg = Application.OpenForms.OfType(Of Form).FirstOrDefault(Function(x) x.Text = "Attenzione" AndAlso x.Modal)
        If msg Is Nothing Then Return False
        msg.DialogResult = DialogResult.Yes
        Return True
    End Function

    ''' <summary>The button testo of the open window of type T clicked.</summary>
    Private Shared Function fnClic(Of T As Form)(ByVal testo As String) As Boolean
        Dim frm = fnAperto(Of T)()
        If frm Is Nothing Then Return False
        frm.Controls.OfType(Of ToolStrip).SelectMany(Function(s) s.Items.OfType(Of ToolStripItem)).Single(Function(i) i.Text = testo).PerformClick()
        Return True
    End Function

    ''' <summary>The Word stand-in's window of the document nomeDoc closed once it shows.</summary>
    Private Shared Sub fnChiudiWord(ByVal nomeDoc As String)
        Dim w As Form = Nothing
        clsClientFixture.fnAttendi(Function()
                                       w = Application.OpenForms.OfType(Of Form).FirstOrDefault(Function(x) x.Text.StartsWith(nomeDoc) AndAlso x.Text.EndsWith(" - Word (stand-in)"))
                                       Return w IsNot Nothing
                                   End Function)
        w.Close()
    End Sub

    Private Shared Function fnSalva(ByVal tabella As String, ByVal valori As Dictionary(Of String, Object)) As Long
        Dim dati = RO.fnNewRecord(tabella, True, Nothing).dati
        For Each kv In valori
            dati.record(kv.Key) = kv.Value
        Next
        Assert.Equal(nsServer.clsRemObjectB.enEsitoSalvataggio.salvato, RO.fnSaveRecord(dati, dati, Nothing).esitoSalvataggio)
        Return dati.id
    End Function

    ''' <summary>The list opened as its menu item opens it, once its rows (as many as sqlConta counts) are loaded.</summary>
    Private Shared Function fnLista(ByVal tipoLista As Type, ByVal sqlConta As String) As Form
        Dim lista = app.frm.fnApriFormVista(Nothing, tipoLista, Nothing, Nothing)
        Dim dgv As clsGriglia = CObj(lista).dgv
        clsClientFixture.fnAttendi(Function() dgv.ndDataSource.getNumRows = CInt(fnValore(sqlConta)))
        Return lista
    End Function

    ''' <summary>The row of the record id clicked in the list.</summary>
    Private Shared Sub fnSeleziona(ByVal lista As Form, ByVal id As Long)
        Dim g = CType(lista.Controls("dgvControl"), ndGriglia)
        Dim dgv As clsGriglia = CObj(lista).dgv
        ' clicked again until it holds for a while: the list's first load, and the refreshes that
        ' the saves started, may still be running in the background
        Dim tenuta As Integer
        clsClientFixture.fnAttendi(Function()
                                       If dgv.getSelectedId = id Then
                                           tenuta += 1
                                       Else
                                           tenuta = 0
                                           g.setSelectedRow(id)
                                       End If
                                       Threading.Thread.Sleep(50)
                                       Return tenuta >= 10
                                   End Function)
    End Sub

    ''' <summary>The Elimina of the list on the record's row, confirmed; the row is gone.</summary>
    Private Shared Sub fnElimina(ByVal lista As Form, ByVal tabella As String, ByVal id As Long)
        fnSeleziona(lista, id)
        CType(app, clsAppQuaneZoProva).messaggi.Clear()
        fnPassi(Sub() CType(lista.Controls("mnu"), nsClient.tlsMenuVista).btnElimina.PerformClick(), AddressOf fnSi)
        Assert.True(0 = CInt(fnValore("select count(*) from " & tabella & " where id=@id", id)), String.Join("|", CType(app, clsAppQuaneZoProva).messaggi))
    End Sub

    ''' <summary>Nuovo, the field set and saved, changed and saved again, a twin refused, then Elimina.</summary>
    Private Shared Sub fnTabella(ByVal tipoLista As Type, ByVal tabella As String, ByVal campo As String)
        Dim lista = fnLista(tipoLista, "select count(*) from " & tabella)
        Dim mnu = CType(lista.Controls("mnu"), nsClient.tlsMenuVista)
        mnu.btnNuovo.PerformClick()
        Dim frm = Application.OpenForms.OfType(Of nsClient.frmModelloMod).Single
        Dim txt = ctl(Of ndTextBox)(frm, campo)
        txt.setDataValue("Primo " & u())
        Assert.True(frm.fnSalva().blnSalvato)
        Dim id As Long = frm.s.id
        Dim valore = "Secondo " & u()
        txt.setDataValue(valore)
        Assert.True(frm.fnSalva().blnSalvato)
        Assert.Equal(valore, fnValore("select " & campo & " from " & tabella & " where id=@id", id))
        frm.fnChiudiForm()

        mnu.btnNuovo.PerformClick()
        frm = Application.OpenForms.OfType(Of nsClient.frmModelloMod).Single
        ctl(Of ndTextBox)(frm, campo).setDataValue(valore)
        Assert.False(frm.fnSalva().blnSalvato)
        frm.fnChiudiForm()

        fnElimina(lista, tabella, id)
        lista.Close()
    End Sub

    ''' <summary>The storages the list shows at first: not archived, of this year.</summary>
    Private Shared ReadOnly sqlDepositi As String = "select count(*) from depositi where archiviato=0 and year(inizioDepositoDataOra)=year(getdate())"

    <Fact> Public Sub tabelleDeposito_nuovoModificatoEliminato_dallaLista()
        f.fnUI(Sub()
                   fnTabella(GetType(frmVCarristi), "carristi", "nome")
                   fnTabella(GetType(frmVLuoghiDeposito), "luoghiDeposito", "luogo")
                   fnTabella(GetType(frmVMotiviDeposito), "motiviDeposito", "motivo")
                   fnTabella(GetType(frmVOrdinantiDeposito), "ordinantiDeposito", "ordinante")
                   fnTabella(GetType(frmVCostiVociSoccorso), "costiVociSoccorso", "nome")
               End Sub)
    End Sub

    ''' <summary>
    ''' A storage from the list's Nuovo: the owner's address copied from the customer, two storage
    ''' cost rows and a towing row whose amount comes from the item's detail; the quote printed once
    ''' and stored once; a scanned page stored as its document; then invoiced with those rows.
    ''' </summary>
    <Fact> Public Sub deposito_conICosti_preventivoUnaVolta_scansione_fattura()
        f.fnUI(Sub()
                   Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
                   Dim nome = "Verdi " & u()
                   Dim idC = fnSalva("clienti", New Dictionary(Of String, Object) From {{"nome", nome}, {"indirizzo", "Via Po 2"}, {"cap", "10100"}, {"comune", "Torino"}, {"provincia", "TO"}})
                   Dim idVoce = fnSalva("costiVociSoccorso", New Dictionary(Of String, Object) From {{"nome", "Soccorso " & u()}})
                   fnSalva("costiDettaglioVociSoccorso", New Dictionary(Of String, Object) From {{"id_costiVociSoccorso", idVoce}, {"nome", "Uscita notturna"}, {"importo", 80D}})

                   Dim lista = fnLista(GetType(frmVDepositi), sqlDepositi)
                   Dim mnu = CType(lista.Controls("mnu"), nsClient.tlsMenuVista)
                   fnPassi(Sub() mnu.btnNuovo.PerformClick(), Function() fnClic(Of frmScegliTipoNuovoDeposito)("Deposito"))
                   Dim frm = fnAperto(Of frmMDepositi)()
                   ctl(Of ndDataOra)(frm, "inizioDepositoDataOra").setDataValue(Today.AddHours(9.5))
                   ctl(Of ndTextBox)(frm, "targa").setDataValue("DP" & u())
                   ctl(Of ndTextBox)(frm, "id_Clienti__Prop").setDataValue(idC)
                   Assert.Equal(nome, ctl(Of ndTextBox)(frm, "propNome").ndDataValue)
                   Assert.Equal("Torino", ctl(Of ndTextBox)(frm, "propComune").ndDataValue)
                   Dim luogo = "Piazzale " & u()
                   ctl(Of ndComboBox)(frm, "id_luoghiDeposito").setDataValue(fnSalva("luoghiDeposito", New Dictionary(Of String, Object) From {{"luogo", luogo}}))
                   ctl(Of ndCheckBox)(frm, "preventivoProprietario").setDataValue(True)
                   ctl(Of ndTextBox)(frm, "kmSoccorso").setDataValue(10D)
                   ctl(Of ndTextBox)(frm, "EuroPerKm").setDataValue(1.5D)
                   ' rows added as the grid adds a new one, then filled cell by cell
                   Dim cd = ctl(Of ndGrigliaMolti)(frm, "depositi_costiDeposito")
                   For Each r In {New Object() {"primi 10 giorni", 10D, 8D}, New Object() {"oltre", 5D, 5.5D}}
                       cd.ndDati.newRow(frm.s.datiInfo.lstDefault)
                       cd.fnResync()
                       Dim i = cd.NewRowIndex - 1
                       cd.setValue(i, "periodo__C", r(0))
                       cd.setValue(i, "giorni__C", r(1))
                       cd.setValue(i, "prezzoU__C", r(2))
                   Next
                   Dim cs = ctl(Of ndGrigliaMolti)(frm, "depositi_costiSoccorso")
                   cs.ndDati.newRow(frm.s.datiInfo.lstDefault)
                   cs.fnResync()
                   cs.setValue(0, "id_costiVociSoccorso__CS", idVoce)
                   ' typed in the cell, as the user picks it from the item's details
                   cs.Rows(0).Cells("descrizione__CS").Value = "Uscita notturna"
                   Assert.Equal(80D, CDec(cs.getValue(0, "importo__CS")))
                   Assert.True(frm.fnSalva().blnSalvato)
                   Dim id As Long = frm.s.id
                   Dim dove = " from depositi where id=@id"
                   Assert.True(CInt(fnValore("select numero" & dove, id)) > 0)
                   Assert.False(CBool(fnValore("select trasporto" & dove, id)))
                   Assert.Equal(idC, CLng(fnValore("select id_Clienti__Prop" & dove, id)))
                   Assert.Equal(luogo, fnValore("select luogo from vDepositi where id=@id", id))
                   Assert.Equal(2, CInt(fnValore("select count(*) from depositi_costiDeposito where id_Padre=@id", id)))
                   Assert.Equal(80D, CDec(fnValore("select importo__CS from depositi_costiSoccorso where id_Padre=@id", id)))
                   frm.fnChiudiForm()

                   ' the quote: stored at the first print, the archived one opened at the second
                   fnSeleziona(lista, id)
                   Dim preventivi = "select count(*) from documenti where tipo='preventivoDeposito' and id_Depositi=@id"
                   mnu.btnStampa.PerformClick()
                   fnChiudiWord("PreventivoDeposito")
                   Assert.Equal(1, CInt(fnValore(preventivi, id)))
                   Assert.Equal(Today, CDate(fnValore("select preventivoStampatoIl" & dove, id)))
                   fnPassi(Sub() mnu.btnStampa.PerformClick(), AddressOf fnSi)
                   fnChiudiWord("")
                   Assert.Equal(1, CInt(fnValore(preventivi, id)))

                   ' a scanned page, stored as a JPEG among the storage's documents
                   fnPassi(Sub() ctl(Of ToolStrip)(lista, "mnu").Items("btnScansiona").PerformClick(),
                           Function() fnClic(Of frmScanner)("Scansiona"), Function() fnClic(Of frmScanner)("Archivia"))
                   Dim idDoc = CLng(fnValore("select id_doc from documenti where cancel=0 and tipo='allegato' and id_Depositi=@id", id))
                   Dim pagina = app.doc.fnRetrieveDoc(idDoc).data
                   Assert.Equal({&HFF, &HD8}, pagina.Take(2).Select(Function(b) CInt(b)).ToArray)

                   ' the invoice: created from the storage, its rows taken from the storage's costs
                   Dim fattura As frmMFattureDeposito = Nothing
                   fnPassi(Sub() ctl(Of ToolStrip)(lista, "mnu").Items("btnFattura").PerformClick(), AddressOf fnSi,
                           Function()
                               fattura = fnAperto(Of frmMFattureDeposito)()
                               If fattura Is Nothing Then Return False
                               ctl(Of ndTextBox)(fattura, "scadenza").setDataValue(Today.AddDays(30))
                               ' a row changed before the save stays changed after it
                               Dim righe = ctl(Of ndGrigliaMolti)(fattura, "fatture_righe")
                               righe.setValue(0, "prezzoU__R", 9D)
                               Assert.True(fattura.fnSalva().blnSalvato)
                               Assert.Equal(9D, CDec(righe.getValue(0, "prezzoU__R")))
                               Assert.False(fattura.isModified)
                               fattura.fnChiudiForm()
                               Return True
                           End Function)
                   Dim idF = CLng(fnValore("select id from fatture where id_Depositi=@id", id))
                   Assert.Equal(7, CInt(fnValore("select tipoFattura from fatture where id=@id", idF)))
                   Assert.Equal(idC, CLng(fnValore("select id_Clienti from fatture where id=@id", idF)))
                   ' two storage rows, the towing item and the km
                   Assert.Equal(4, CInt(fnValore("select count(*) from fatture_righe where id_Padre=@id", idF)))
                   Assert.Equal(90D + 27.5D + 80D + 15D, CDec(fnValore("select sum(round(quantita__R*prezzoU__R,2)) from fatture_righe where id_Padre=@id", idF)))
                   lista.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' Documenti is not on the customers' list, whose table has no documents; on the storages' list
    ''' it opens the selected storage's documents, which list a file attached there.
    ''' </summary>
    <Fact> Public Sub documenti_soloSulleListeConDocumenti_alDepositoUnAllegato()
        f.fnUI(Sub()
                   Dim clienti = app.frm.fnApriFormVista(Nothing, GetType(frmVClienti), Nothing, Nothing)
                   Assert.False(CType(clienti.Controls("mnu"), nsClient.tlsMenuVista).btnDocumenti.Available)
                   clienti.Close()
                   Dim id = fnSalva("depositi", New Dictionary(Of String, Object) From {{"inizioDepositoDataOra", Today.AddHours(8)}, {"targa", "DC" & u()}})
                   Dim lista = fnLista(GetType(frmVDepositi), sqlDepositi)
                   Dim mnu = CType(lista.Controls("mnu"), nsClient.tlsMenuVista)
                   Assert.True(mnu.btnDocumenti.Available)
                   fnSeleziona(lista, id)
                   mnu.btnDocumenti.PerformClick()
                   Dim docs = fnAperto(Of frmVDocumenti)()
                   Dim file = IO.Path.Combine(IO.Path.GetTempPath, "verbale" & u() & ".txt")
                   IO.File.WriteAllText(file, "verbale")
                   docs.fnAllega(file, Nothing)
                   Dim dgv = docs.Controls.Find("dgvControl", True).OfType(Of ndGriglia).Single.p
                   dgv.fnRefresh()
                   clsClientFixture.fnAttendi(Function() dgv.ndDataSource.getNumRows = 1)
                   Assert.Equal(1, CInt(fnValore("select count(*) from documenti where cancel=0 and id_Depositi=@id", id)))
                   docs.Close()
                   lista.Close()
               End Sub)
    End Sub

    ''' <summary>A transport from the list's Nuovo, saved with trasporto set, opened again in its own form by Modifica, then deleted.</summary>
    <Fact> Public Sub trasporto_salvato_riapertoNelSuoForm_eliminato()
        f.fnUI(Sub()
                   Dim lista = fnLista(GetType(frmVDepositi), sqlDepositi)
                   Dim mnu = CType(lista.Controls("mnu"), nsClient.tlsMenuVista)
                   fnPassi(Sub() mnu.btnNuovo.PerformClick(), Function() fnClic(Of frmScegliTipoNuovoDeposito)("Trasporto"))
                   Dim frm = fnAperto(Of frmMDepositiTipoTrasporto)()
                   Assert.NotNull(frm)
                   Assert.False(ctl(Of Control)(frm, "depositi_costiDeposito").Visible)
                   ' Typed as a user does: the keyword "oggi" in the date box stands for today's date.
                   Dim inizio = ctl(Of ndDataOra)(frm, "inizioDepositoDataOra")
                   inizio.Controls("txtData").Text = "oggi"
                   inizio.Controls("txtOra").Text = "22.15"
                   Assert.Equal(Today.AddHours(22.25), inizio.ndDataValue)
                   ctl(Of ndTextBox)(frm, "targa").setDataValue("TR" & u())
                   ctl(Of ndTextBox)(frm, "prelievoComune").setDataValue("Asti")
                   Assert.True(frm.fnSalva().blnSalvato)
                   Dim id As Long = frm.s.id
                   Assert.True(CBool(fnValore("select trasporto from depositi where id=@id", id)))
                   frm.fnChiudiForm()

                   fnSeleziona(lista, id)
                   mnu.btnModifica.PerformClick()
                   frm = fnAperto(Of frmMDepositiTipoTrasporto)()
                   Assert.Equal(id, frm.s.id)
                   Assert.Equal("Asti", ctl(Of ndTextBox)(frm, "prelievoComune").ndDataValue)
                   frm.fnChiudiForm()

                   fnElimina(lista, "depositi", id)
                   lista.Close()
               End Sub)
    End Sub
End Class
