Imports nsClient.modAvvio
Imports nsControls
Imports nsQuaneZoDemo

''' <summary>
''' The rental screens against the server in this process: a new record from the list's Nuovo, then
''' the Chiusura and Annulla chiusura buttons of its edit screen, which save through the table's
''' rules (clsContratti, clsPrenotazioni, clsTrasferimenti).
''' </summary>
<Collection("quanezo")>
Public Class NoleggioTests
    ''' <summary>
    ''' Each test hands its body to this fixture's fnUI instead of running it directly.
    ''' </summary>
    Private ReadOnly f As clsQuaneZoFixture

    Public Sub New(ByVal fixture As clsQuaneZoFixture)
        f = fixture
    End Sub

    ''' <summary>
    ''' Messages gathered by the running app. The cast throws if app is not a clsAppQuaneZoProva.
    ''' Tests clear the list before a click, then search it for the text of a refusal.
    ''' </summary>
    Private Shared ReadOnly Property messaggi As List(Of String)
        Get
            Return CType(app, clsAppQuaneZoProva).messaggi
        End Get
    End Property

    ''' <summary>
    ''' Builds a record through RO.fnNewRecord, sets the fields by name and saves it through
    ''' RO.fnSaveRecord, giving the new id. lstPar goes to both calls, so options such as chiusura
    ''' or tipoFattura apply to creation and save alike.
    ''' </summary>
    Private Shared Function fnSalva(ByVal tabella As String, ByVal valori As Dictionary(Of String, Object), Optional ByVal lstPar As Dictionary(Of String, Object) = Nothing) As Long
        Dim dati = RO.fnNewRecord(tabella, True, lstPar).dati
        For Each kv In valori
            dati.record(kv.Key) = kv.Value
        Next
        ' Fails the test unless the outcome is salvato, so callers never get the id of a record
        ' the rules refused.
        Assert.Equal(nsServer.clsRemObjectB.enEsitoSalvataggio.salvato, RO.fnSaveRecord(dati, dati, lstPar).esitoSalvataggio)
        Return dati.id
    End Function

    ''' <summary>
    ''' The plate is "NL" plus 6 hex characters of a new GUID, so each call gives a fresh plate. km
    ''' is the reading that a contract or transfer copies when this vehicle is chosen.
    ''' </summary>
    Private Shared Function fnVeicolo(ByVal km As Integer) As Long
        Return fnSalva("veicoliNoleggio", New Dictionary(Of String, Object) From {{"marca", "Fiat"}, {"modello", "Panda"}, {"targa", "NL" & Guid.NewGuid.ToString("N").Substring(0, 6)}, {"categoria", "B"}, {"km", km}})
    End Function

    ''' <summary>Opens the list and its edit screen for a new record, as the Nuovo button does.</summary>
    Private Shared Function fnNuovo(Of TM As nsClient.frmModelloMod)(ByVal tipoLista As Type) As TM
        ' With no parameters, the list opens as it does from the menu.
        Dim lista = app.frm.fnApriFormVista(Nothing, tipoLista, Nothing, Nothing)
        ' The list's toolbar must be named "mnu".
        CType(lista.Controls("mnu"), nsClient.tlsMenuVista).btnNuovo.PerformClick()
        ' Single throws when no edit screen of type TM is open, or more than one. Tests therefore
        ' close each one with fnChiudiForm before opening the next.
        Return Application.OpenForms.OfType(Of TM).Single
    End Function

    Private Shared Function ctl(Of T As Control)(ByVal frm As Form, ByVal nome As String) As T
        ' Searches the whole control tree. The name must match exactly one control, or Single
        ' throws.
        Return CType(frm.Controls.Find(nome, True).Single, T)
    End Function

    Private Shared Function fnPulsante(ByVal frm As Form, ByVal testo As String) As ToolStripItem
        ' Looks only at ToolStrips placed directly on the form, matching the exact caption. Tests
        ' read Available to tell whether a button is shown.
        Return frm.Controls.OfType(Of ToolStrip).SelectMany(Function(t) t.Items.OfType(Of ToolStripItem)).Single(Function(i) i.Text = testo)
    End Function

    ''' <summary>The value of sql, its parameter @id (when given) being id.</summary>
    Private Shared Function fnValore(ByVal sql As String, Optional ByVal id As Object = Nothing) As Object
        ' Without id, sql runs as given. With id, sql and id go through clsClientFixture.fnCmd.
        ' The result may be DBNull, which the dataChiusura check relies on.
        Return If(id Is Nothing, db.fnExeScalar(sql), db.fnExeScalar(clsClientFixture.fnCmd(sql, id)))
    End Function

    ''' <summary>
    ''' A lookup table through its list: Nuovo, the fields set and saved, one changed and saved again;
    ''' the record is in the list.
    ''' </summary>
    Private Shared Sub fnNuovoModifica(ByVal tipoLista As Type, ByVal tabella As String, ByVal valori As Dictionary(Of String, Object), ByVal campo As String, ByVal nuovoValore As Object)
        Dim lista = app.frm.fnApriFormVista(Nothing, tipoLista, Nothing, Nothing)
        Dim mnu = CType(lista.Controls("mnu"), nsClient.tlsMenuVista)
        mnu.btnNuovo.PerformClick()
        ' The base type frmModelloMod lets one helper serve every lookup table's edit screen.
        Dim frm = Application.OpenForms.OfType(Of nsClient.frmModelloMod).Single
        For Each kv In valori
            ' Late binding through CObj calls setDataValue on whichever control type holds the
            ' field (text box, combo).
            CObj(ctl(Of Control)(frm, kv.Key)).setDataValue(kv.Value)
        Next
        Assert.True(frm.fnSalva().blnSalvato)
        ' The id is read only after the first save, since the new record gets it from saving.
        Dim id As Long = frm.s.id
        ctl(Of ndTextBox)(frm, campo).setDataValue(nuovoValore)
        Assert.True(frm.fnSalva().blnSalvato)
        ' Read back from the database, proving the second save wrote the change.
        Assert.Equal(nuovoValore, fnValore("select " & campo & " from " & tabella & " where id=@id", id))
        frm.fnChiudiForm()

        ' dgv is reached late-bound, because its type is not known through frmModelloVista.
        Dim dgv As clsGriglia = CObj(lista).dgv
        dgv.fnRefresh()
        ' The grid's refresh is not immediate, so this waits until the row with this id is loaded
        ' before reading it.
        clsClientFixture.fnAttendi(Function() dgv.ndDataSource.getRowIndex(id) >= 0)
        Assert.Equal(nuovoValore, dgv.getValue(dgv.ndDataSource.getRowIndex(id), campo))
        lista.Close()
    End Sub

    <Fact> Public Sub tabelleNoleggio_nuovoEModificato_dallaLista()
        f.fnUI(Sub()
                   ' Each call gives a new 6-character suffix. The initial and changed names
                   ' therefore differ, and repeated runs never reuse a name.
                   Dim u = Function() Guid.NewGuid.ToString("N").Substring(0, 6)
                   fnNuovoModifica(GetType(frmVVeicoliNoleggio), "veicoliNoleggio",
                                          New Dictionary(Of String, Object) From {{"marca", "Fiat"}, {"modello", "Punto"}, {"targa", "NL" & u()}, {"categoria", "B"}, {"km", 100}}, "modello", "Punto Evo")
                   fnNuovoModifica(GetType(frmVCostiVociNoleggio), "costiVociNoleggio", New Dictionary(Of String, Object) From {{"nome", "Voce " & u()}}, "nome", "Voce " & u())
                   fnNuovoModifica(GetType(frmVStazioniNoleggio), "stazioniNoleggio", New Dictionary(Of String, Object) From {{"luogo", "Stazione " & u()}}, "luogo", "Stazione " & u())
                   ' Saved directly because a cost detail needs the id of its parent cost item.
                   Dim idVoce = fnSalva("costiVociNoleggio", New Dictionary(Of String, Object) From {{"nome", "Voce " & u()}})
                   fnNuovoModifica(GetType(frmVCostiDettaglioVociNoleggio), "costiDettaglioVociNoleggio",
                                          New Dictionary(Of String, Object) From {{"id_costiVociNoleggio", idVoce}, {"nome", "Dettaglio " & u()}, {"importo", 12.5D}}, "importo", 15D)
               End Sub)
    End Sub

    ''' <summary>The search of frmMFattureNoleggio: the contracts list restricted to the closed ones.</summary>
    <Fact> Public Sub contratti_ricercaDeiChiusi()
        f.fnUI(Sub()
                   ' One open contract, so the filter has something to leave out.
                   fnSalva("contratti", New Dictionary(Of String, Object) From {{"data", Today}})
                   ' One closed contract, created with chiusura in lstPar. Closing needs a vehicle
                   ' and both readings (1 → 2).
                   fnSalva("contratti", New Dictionary(Of String, Object) From {{"data", Today}, {"id_VeicoliNoleggio", fnVeicolo(1)}, {"km", 1}, {"kmRientro", 2}}, New Dictionary(Of String, Object) From {{"chiusura", True}})
                   Dim lista As New frmVContratti
                   lista.s.ricerca = True
                   ' The search mode with a filter chiuso = True, as frmMFattureNoleggio opens it.
                   lista.s.parametro = New ns.clsFilter(ns.enFilterType.uguale, "chiuso", True)
                   lista.Show()
                   Dim dgv As clsGriglia = lista.dgv
                   ' Rows arrive after Show, so this waits for a non-empty data source.
                   clsClientFixture.fnAttendi(Function() dgv.ndDataSource IsNot Nothing AndAlso dgv.ndDataSource.getNumRows > 0)
                   For i As Integer = 0 To dgv.ndDataSource.getNumRows - 1
                       Assert.True(CBool(dgv.getValue(i, "chiuso")))
                   Next
                   ' Open contracts exist in the table, so the all-closed rows come from the
                   ' filter and not from the data.
                   Assert.True(CInt(fnValore("select count(*) from contratti where chiuso=0")) > 0)
                   lista.Close()
               End Sub)
    End Sub

    <Fact> Public Sub contratto_chiuso_kmDelVeicolo_riaperto_poiFatturato_riaperturaRifiutata()
        f.fnUI(Sub()
                   Dim idV = fnVeicolo(1000)
                   Dim frm = fnNuovo(Of frmMContratti)(GetType(frmVContratti))
                   ctl(Of ndComboBox)(frm, "id_VeicoliNoleggio").setDataValue(idV)
                   ' Choosing the vehicle copies its 1000 km into the contract's starting km.
                   Assert.Equal(1000, CInt(ctl(Of ndTextBox)(frm, "km").ndDataValue))
                   Assert.True(frm.fnSalva().blnSalvato)
                   Dim id As Long = frm.s.id
                   Dim dove As String = " from contratti where id=@id"
                   ' The save assigns a positive numero.
                   Assert.True(CInt(fnValore("select numero" & dove, id)) > 0)
                   Assert.True(fnPulsante(frm, "Chiusura").Available)
                   Assert.False(fnPulsante(frm, "Annulla chiusura").Available)

                   ' without kmRientro the rules refuse to close
                   messaggi.Clear()
                   ' The rules refuse the close, and the record stays open. Their message names
                   ' kmRientro.
                   fnPulsante(frm, "Chiusura").PerformClick()
                   Assert.False(CBool(fnValore("select chiuso" & dove, id)))
                   Assert.Contains(messaggi, Function(m) m.Contains("kmRientro"))

                   ctl(Of ndTextBox)(frm, "kmRientro").setDataValue(1250)
                   ' The form derives the distance: 1250 − 1000 = 250.
                   Assert.Equal(250, CInt(ctl(Of ndTextBox)(frm, "kmEffettuati").ndDataValue))
                   fnPulsante(frm, "Chiusura").PerformClick()
                   Assert.True(CBool(fnValore("select chiuso" & dove, id)))
                   Assert.Equal(250, CInt(fnValore("select kmEffettuati" & dove, id)))
                   Assert.Equal(Today, CDate(fnValore("select dataChiusura" & dove, id)))
                   ' Closing writes kmRientro back to the vehicle as its current km.
                   Assert.Equal(1250, CInt(fnValore("select km from veicoliNoleggio where id=@id", idV)))
                   Assert.False(fnPulsante(frm, "Chiusura").Available)
                   Assert.True(fnPulsante(frm, "Annulla chiusura").Available)

                   ' Reopening clears chiuso and dataChiusura, and shows Chiusura again.
                   fnPulsante(frm, "Annulla chiusura").PerformClick()
                   Assert.False(CBool(fnValore("select chiuso" & dove, id)))
                   Assert.True(IsDBNull(fnValore("select dataChiusura" & dove, id)))
                   Assert.True(fnPulsante(frm, "Chiusura").Available)

                   ' closed again and invoiced: reopening is refused
                   fnPulsante(frm, "Chiusura").PerformClick()
                   Assert.True(CBool(fnValore("select chiuso" & dove, id)))
                   Dim nome As String = "Bianchi " & Guid.NewGuid.ToString("N").Substring(0, 6)
                   Dim idC = fnSalva("clienti", New Dictionary(Of String, Object) From {{"nome", nome}})
                   ' An invoice tied to the contract through id_Contratti. tipoFattura 1 is passed
                   ' as a save parameter, not as a field.
                   fnSalva("fatture", New Dictionary(Of String, Object) From {{"data", Today}, {"scadenza", Today}, {"id_Clienti", idC}, {"id_Contratti", id}, {"nome", nome}},
                           New Dictionary(Of String, Object) From {{"tipoFattura", CShort(1)}})
                   messaggi.Clear()
                   ' With an invoice linked, the rules refuse to reopen. chiuso stays True and the
                   ' message says why.
                   fnPulsante(frm, "Annulla chiusura").PerformClick()
                   Assert.True(CBool(fnValore("select chiuso" & dove, id)))
                   Assert.Contains(messaggi, Function(m) m.Contains("fattura legata a questo contratto"))
                   frm.fnChiudiForm()
               End Sub)
    End Sub

    <Fact> Public Sub prenotazione_chiusa()
        f.fnUI(Sub()
                   Dim frm = fnNuovo(Of frmMPrenotazioni)(GetType(frmVPrenotazioni))
                   ctl(Of ndComboBox)(frm, "id_VeicoliNoleggio").setDataValue(fnVeicolo(10))
                   ' Chiusa is not typed in: a click on its box leaves it as it is, only Chiusura closes.
                   Dim chiuso = ctl(Of ndCheckBox)(frm, "chiuso")
                   ' Calls the protected CheckBox.OnClick on the inner "chk" box, a click without
                   ' a mouse.
                   GetType(CheckBox).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(chiuso.Controls("chk"), {EventArgs.Empty})
                   Assert.False(CBool(chiuso.ndDataValue))
                   ' Clicked on a record never saved. The click itself saves it, which is why
                   ' frm.s.id is read only afterwards.
                   fnPulsante(frm, "Chiusura").PerformClick()
                   Dim id As Long = frm.s.id
                   Dim dove As String = " from prenotazioni where id=@id"
                   Assert.True(CBool(fnValore("select chiuso" & dove, id)))
                   Assert.True(CInt(fnValore("select numero" & dove, id)) > 0)
                   Assert.Equal(Today, CDate(fnValore("select dataChiusura" & dove, id)))
                   Assert.True(fnPulsante(frm, "Annulla chiusura").Available)
                   frm.fnChiudiForm()
               End Sub)
    End Sub

    ''' <summary>
    ''' The user's own look of an edit screen's grid: taken with no administrator's look, and put back
    ''' over one where the administrator hid a column, which stays hidden.
    ''' </summary>
    <Fact> Public Sub prenotazione_aspettoUtenteDellaGriglia()
        f.fnUI(Sub()
                   Dim frm = fnNuovo(Of frmMPrenotazioni)(GetType(frmVPrenotazioni))
                   Dim dgv = ctl(Of ndGrigliaMolti)(frm, "prenotazioni_costi")
                   ' The grid's p exposes its looks through iSettings. settings(False) is there
                   ' even before any other look is stored.
                   Dim aspetto = CType(dgv.p, nsControls.iSettings)
                   Assert.NotNull(aspetto.settings(False))
                   ' First throws if the grid has no visible column.
                   Dim col = dgv.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.Visible)
                   col.Visible = False
                   ' Each setter gets what its getter returns after the hide. The assert then
                   ' checks that storing the True look and putting the False one back over it does
                   ' not show the column again.
                   aspetto.settings(True) = aspetto.settings(True)
                   aspetto.settings(False) = aspetto.settings(False)
                   Assert.False(col.Visible)
                   frm.fnChiudiForm()
               End Sub)
    End Sub

    <Fact> Public Sub trasferimento_chiuso_kmDelVeicolo()
        f.fnUI(Sub()
                   Dim idV = fnVeicolo(500)
                   Dim frm = fnNuovo(Of frmMTrasferimenti)(GetType(frmVTrasferimenti))
                   ctl(Of ndComboBox)(frm, "id_VeicoliNoleggio").setDataValue(idV)
                   ' The vehicle's 500 km becomes the transfer's starting km.
                   Assert.Equal(500, CInt(ctl(Of ndTextBox)(frm, "km").ndDataValue))
                   ctl(Of ndTextBox)(frm, "kmRientro").setDataValue(620)
                   ' Chiusura saves the new transfer and closes it in one step, with kmRientro
                   ' 620.
                   fnPulsante(frm, "Chiusura").PerformClick()
                   Dim id As Long = frm.s.id
                   Dim dove As String = " from trasferimenti where id=@id"
                   Assert.True(CBool(fnValore("select chiuso" & dove, id)))
                   ' As with contracts, closing moves the vehicle's km to 620.
                   Assert.Equal(620, CInt(fnValore("select km from veicoliNoleggio where id=@id", idV)))
                   Assert.True(fnPulsante(frm, "Annulla chiusura").Available)
                   frm.fnChiudiForm()
               End Sub)
    End Sub
End Class
