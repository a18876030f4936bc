Imports System.Reflection
Imports nsClient.modAvvio
Imports nsControls
Imports nsQuaneZoDemo

''' <summary>
''' The workshop and stock screens against the server: a job sheet invoiced through
''' frmMFattureOfficinaNormali.fnCreaFattura, frmMSchede's row totals against the server's check,
''' the filter and order of the articoli list (frmVArticoli) and the stock of frmVMagazzino after a
''' load and a job sheet's invoice.
''' </summary>
<Collection("quanezo")>
Public Class OfficinaMagazzinoTests
    Private ReadOnly f As clsQuaneZoFixture

    Public Sub New(ByVal fixture As clsQuaneZoFixture)
        f = fixture
    End Sub

    Private Shared Function fnD(ParamArray kv() As Object) As Dictionary(Of String, Object)
        Dim r As New Dictionary(Of String, Object)
        For i As Integer = 0 To kv.Length - 1 Step 2
            r(kv(i)) = kv(i + 1)
        Next
        Return r
    End Function

    Private Shared Function fnCodice() As String
        Return "T" & Guid.NewGuid.ToString("N").Substring(0, 7)
    End Function

    ''' <summary>A job sheet of a new customer and vehicle with these rows, its totals as the server checks them (22% VAT, no labour).</summary>
    Private Shared Function fnScheda(ByVal ParamArray righe() As Dictionary(Of String, Object)) As Long
        Dim idC = fnCliente()
        Dim idV = CLng(db.fnExeScalar(clsClientFixture.fnCmd("select id from veicoli where id_Clienti__Proprietario=@id", idC)))
        Dim materiale As Decimal = righe.Sum(Function(r) Math.Round(CDec(r("quantita__A")) * CDec(r("prezzoU__A")) * (100 - CDec(r("sconto__A"))) / 100, 2))
        Dim iva As Decimal = Math.Round(materiale * 0.22D, 2)
        Return fnSalvaRecord("schede", fnD("data", Today, "id_Clienti", idC, "id_Veicoli", idV, "collaudo", False, "totaleMateriale", materiale,
                                           "totaleImponibile", materiale, "totaleImposta", iva, "totaleFattura", materiale + iva), Nothing, "schede_articoli", righe)
    End Function

    ''' <summary>A new customer with a vehicle of theirs; gives the customer's id.</summary>
    Private Shared Function fnCliente() As Long
        Dim idC = fnSalvaRecord("clienti", fnD("nome", "Cliente " & fnCodice(), "indirizzo", "Via Roma 1", "cap", "20100", "comune", "Milano", "provincia", "MI"))
        fnSalvaRecord("veicoli", fnD("targa", fnCodice(), "marca", "Fiat", "modello", "Panda", "id_Clienti__Proprietario", idC))
        Return idC
    End Function

    Private Shared Function fnRiga(ByVal codice As String, ByVal quantita As Decimal, ByVal prezzoU As Decimal, ByVal sconto As Decimal) As Dictionary(Of String, Object)
        Return fnD("quantita__A", quantita, "codice__A", codice, "articolo__A", "articolo " & codice, "um__A", "pz", "prezzoU__A", prezzoU, "sconto__A", sconto, "esente__A", False)
    End Function

    ''' <summary>frmMSchede opened as Nuovo on a sheet of a new customer, with no entry test.</summary>
    Private Shared Function fnNuovaScheda() As frmMSchede
        Dim frm = CType(app.frm.fnApriFormMod_Nuovo("schede", GetType(frmMSchede), Nothing, Nothing, Nothing), frmMSchede)
        fnCtl(Of ndTextBox)(frm, "id_Clienti").setDataValue(fnCliente())
        fnCtl(Of ndYesNo)(frm, "collaudo").setDataValue(False)
        Return frm
    End Function

    ''' <summary>A list screen opened as frmAvvio opens it.</summary>
    Private Shared Function fnApriLista(Of T As nsClient.frmModelloVista)() As T
        Dim lista As T = app.frm.fnApriFormVista(Nothing, GetType(T), Nothing, Nothing, False)
        clsClientFixture.fnAttendi(Function() fnCtl(Of ndGriglia)(lista, "dgvControl").p IsNot Nothing)
        Return lista
    End Function

    Private Shared Function fnCtl(Of T)(ByVal frm As Form, ByVal nome As String) As T
        Return frm.Controls.Find(nome, True).OfType(Of T).First
    End Function

    Private Shared Function fnDs(ByVal lista As nsClient.frmModelloVista) As iDataSource
        Return fnCtl(Of ndGriglia)(lista, "dgvControl").p.ndDataSource
    End Function

    ''' <summary>What the user types in the filter row of a column (the grid pushes it, in virtual mode).</summary>
    Private Shared Sub fnFiltra(ByVal lista As nsClient.frmModelloVista, ByVal colonna As String, ByVal testo As String)
        Dim g = fnCtl(Of ndGriglia)(lista, "dgvControl")
        g.Rows(ndGriglia.numRigaFilterText).Cells(colonna).Value = testo
    End Sub

    ''' <summary>A left click on a column header.</summary>
    Private Shared Sub fnClickIntestazione(ByVal lista As nsClient.frmModelloVista, ByVal colonna As String)
        Dim g = fnCtl(Of ndGriglia)(lista, "dgvControl")
        GetType(DataGridView).GetMethod("OnColumnHeaderMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(g,
            New Object() {New DataGridViewCellMouseEventArgs(g.Columns(colonna).Index, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))})
    End Sub

    Private Shared Function fnColonna(ByVal lista As nsClient.frmModelloVista, ByVal colonna As String) As Object()
        Dim ds = fnDs(lista)
        Return Enumerable.Range(0, ds.getNumRows).Select(Function(i) ds.getValue(i, colonna)).ToArray
    End Function

    <Fact> Public Sub scheda_fnCreaFattura_laFatturaHaLeRigheEITotaliDellaScheda()
        f.fnUI(Sub()
                   Dim idS = fnScheda(fnRiga("F01", 2D, 10D, 15D), fnRiga("M01", 1D, 33.33D, 0D))
                   fnModali(Sub(frm)
                                ' the due date is the user's to give (the customer has no payment)
                                fnCtl(Of ndTextBox)(frm, "scadenza").setDataValue(Today.AddDays(30))
                                Assert.True(frm.fnSalva().blnSalvato)
                                frm.fnChiudiForm()
                            End Sub,
                            Sub() frmMFattureOfficinaNormali.fnCreaFattura(idS))

                   Dim s = db.fnExeDR(clsClientFixture.fnCmd("select * from schede where id=@id", idS))
                   Dim fa = db.fnExeDR(clsClientFixture.fnCmd("select * from fatture where id_Schede=@id", idS))
                   Assert.Equal(5, CInt(fa("tipoFattura")))
                   Assert.Equal(s("id_Clienti"), fa("id_Clienti"))
                   Assert.Equal(s("id_Veicoli"), fa("id_Veicoli"))
                   For Each c In {"totaleImponibile", "totaleImposta", "totaleFattura"}
                       Assert.Equal(CDec(s(c)), CDec(fa(c)))
                   Next
                   Assert.Equal(61.4D, CDec(fa("totaleFattura")))
                   Dim righe = Function(tabella As String, idPadre As Long) db.fnExeDT(clsClientFixture.fnCmd("select quantita__A, codice__A, articolo__A, um__A, prezzoU__A, sconto__A, esente__A from " & tabella & " where id_Padre=@id order by nRiga", idPadre)).
                                   Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)).ToArray
                   Assert.Equal(2, righe("fatture_articoli", CLng(fa("id"))).Length)
                   Assert.Equal(righe("schede_articoli", idS), righe("fatture_articoli", CLng(fa("id"))))
               End Sub)
    End Sub

    ''' <summary>
    ''' Rows typed in frmMSchede's grid, its totals computed by the form, accepted by the server's
    ''' check (clsSchede.salva): a part with a discount, labour hours with a discount (0.7 h x 35.55
    ''' = 24.885, less 10%: 22.3965, a cent apart from rounding the row and its discount one by one)
    ''' and an exempt row.
    ''' </summary>
    <Fact> Public Sub scheda_totaliDelleRigheAccettatiDalServer()
        f.fnUI(Sub()
                   Dim frm = fnNuovaScheda()
                   Dim g = fnCtl(Of ndGrigliaMolti)(frm, "schede_articoli")
                   For Each r In {New Object() {3D, "pz", 12.35D, 15D, False}, New Object() {0.7D, "h", 35.55D, 10D, False}, New Object() {1D, "pz", 16D, 0D, True}}
                       g.ndDati.newRow(frm.s.datiInfo.lstDefault)
                       g.fnResync()
                       Dim i = g.NewRowIndex - 1
                       For Each c In {"quantita__A", "um__A", "prezzoU__A", "sconto__A", "esente__A"}.Select(Function(x, k) New With {x, k})
                           g.Rows(i).Cells(c.x).Value = r(c.k)
                       Next
                   Next
                   Assert.True(frm.fnSalva().blnSalvato)
                   Dim s = db.fnExeDR(clsClientFixture.fnCmd("select * from schede where id=@id", frm.s.id))
                   frm.fnChiudiForm()
                   Assert.Equal({31.49D, 22.4D, 16D, 53.89D, 11.86D, 81.75D},
                                {"totaleMateriale", "totaleManodopera", "totaleEsente", "totaleImponibile", "totaleImposta", "totaleFattura"}.Select(Function(c) CDec(s(c))).ToArray)
               End Sub)
    End Sub

    ''' <summary>
    ''' A quantity and a unit typed into a row of frmMSchede's grid as a click starts them (BeginEdit):
    ''' each cell edits with its own editing control, starting from the cell's value, and the value
    ''' committed reaches the row.
    ''' </summary>
    <Fact> Public Sub scheda_celleDellaRigaModificateDallaGriglia()
        f.fnUI(Sub()
                   Dim frm = CType(app.frm.fnApriFormMod_Nuovo("schede", GetType(frmMSchede), Nothing, Nothing, Nothing), frmMSchede)
                   Dim g = fnCtl(Of ndGrigliaMolti)(frm, "schede_articoli")
                   ' the new row entered and left untouched makes no row; its first edit makes one
                   g.CurrentCell = g.Rows(g.NewRowIndex).Cells("quantita__A")
                   g.CurrentCell = Nothing
                   Assert.Empty(g.ndDati.lstRecord)
                   For Each c In {New With {.col = "quantita__A", .testo = "12,5", .valore = CObj(12.5D)}, New With {.col = "um__A", .testo = "pz", .valore = CObj("pz")},
                                  New With {.col = "quantita__A", .testo = CStr(Nothing), .valore = CObj(12.5D)}}
                       g.CurrentCell = g.Rows(0).Cells(c.col)
                       g.BeginEdit(True)
                       Assert.True(g.IsCurrentCellInEditMode)
                       Assert.Single(g.ndDati.lstRecord)
                       Assert.Same(g.CurrentCell.EditType, g.EditingControl.GetType)
                       ' the editor starts from the cell's value
                       Assert.Equal(CStr(g.CurrentCell.FormattedValue), g.EditingControl.Text)
                       ' an edit left as it was keeps the value (the editor shows 12,5 as "13")
                       If c.testo IsNot Nothing Then
                           g.EditingControl.Text = c.testo
                           g.NotifyCurrentCellDirty(True)
                       End If
                       Assert.True(g.EndEdit())
                       Assert.Equal(c.valore, g.Rows(0).Cells(c.col).Value)
                   Next
                   ' sorted by a column while no row is current
                   g.CurrentCell = Nothing
                   g.fnOrderBy("um__A")
                   Assert.Equal("pz", g.Rows(0).Cells("um__A").Value)
                   frm.fnChiudiForm()
               End Sub)
    End Sub

    ''' <summary>
    ''' Salva clicked while a quantity is still being typed in frmMSchede's grid (its cell in edit):
    ''' the typed quantity is stored and counted in the totals.
    ''' </summary>
    <Fact> Public Sub scheda_salvaConLaCellaInModifica_quantitaDigitataSalvata()
        f.fnUI(Sub()
                   Dim frm = fnNuovaScheda()
                   Dim g = fnCtl(Of ndGrigliaMolti)(frm, "schede_articoli")
                   g.ndDati.newRow(frm.s.datiInfo.lstDefault)
                   g.fnResync()
                   g.Rows(0).Cells("um__A").Value = "pz"
                   g.Rows(0).Cells("prezzoU__A").Value = 10D
                   g.CurrentCell = g.Rows(0).Cells("quantita__A")
                   g.BeginEdit(True)
                   g.EditingControl.Text = "5"
                   g.NotifyCurrentCellDirty(True)
                   Assert.True(frm.fnSalva().blnSalvato)
                   Dim id = frm.s.id
                   frm.fnChiudiForm()
                   Assert.Equal(5D, CDec(db.fnExeScalar(clsClientFixture.fnCmd("select quantita__A from schede_articoli where id_Padre=@id", id))))
                   Assert.Equal(50D, CDec(db.fnExeScalar(clsClientFixture.fnCmd("select totaleImponibile from schede where id=@id", id))))
               End Sub)
    End Sub

    <Fact> Public Sub articoli_filtroEOrdineDellaLista()
        f.fnUI(Sub()
                   Dim t = fnCodice()
                   For Each a In {fnD("codice", t & "B", "prezzo", 5D), fnD("codice", t & "A", "prezzo", 20D), fnD("codice", t & "C", "prezzo", 10D), fnD("codice", "X" & t, "prezzo", 1D)}
                       a("articolo") = "articolo " & a("codice")
                       fnSalvaRecord("articoli", a)
                   Next
                   Dim lista = fnApriLista(Of frmVArticoli)()
                   ' the filter "contains" on the code, the list ordered by code
                   fnFiltra(lista, "codice", t)
                   clsClientFixture.fnAttendi(Function() fnDs(lista).getNumRows = 4)
                   Assert.Equal({t & "A", t & "B", t & "C", "X" & t}, fnColonna(lista, "codice"))
                   fnFiltra(lista, "codice", t & "B")
                   clsClientFixture.fnAttendi(Function() fnDs(lista).getNumRows = 1)
                   fnFiltra(lista, "codice", t)
                   clsClientFixture.fnAttendi(Function() fnDs(lista).getNumRows = 4)
                   ' a click on the price header orders by price, a second one the other way
                   fnClickIntestazione(lista, "prezzo")
                   clsClientFixture.fnAttendi(Function() CStr(fnDs(lista).getValue(0, "codice")) = "X" & t)
                   Assert.Equal({1D, 5D, 10D, 20D}, fnColonna(lista, "prezzo").Select(Function(x) CDec(x)).ToArray)
                   fnClickIntestazione(lista, "prezzo")
                   clsClientFixture.fnAttendi(Function() CStr(fnDs(lista).getValue(0, "codice")) = t & "A")
                   Assert.Equal({20D, 10D, 5D, 1D}, fnColonna(lista, "prezzo").Select(Function(x) CDec(x)).ToArray)
                   lista.Close()
               End Sub)
    End Sub

    ''' <summary>Tabelle > Marche: a brand saved from the list's Nuovo is one of the marche, shown in that list.</summary>
    <Fact> Public Sub marche_nuovaDallaLista_nellaLista()
        f.fnUI(Sub()
                   Dim lista As nsClient.frmModelloVista = app.frm.fnApriFormVista(Nothing, GetType(frmVList), "marche", Nothing, False)
                   clsClientFixture.fnAttendi(Function() fnCtl(Of ndGriglia)(lista, "dgvControl").p IsNot Nothing)
                   fnCtl(Of nsClient.tlsMenuVista)(lista, "mnu").btnNuovo.PerformClick()
                   Dim frm = Application.OpenForms.OfType(Of frmMList).Single
                   Dim marca = "Marca " & fnCodice()
                   fnCtl(Of ndTextBox)(frm, "value").setDataValue(marca)
                   Assert.True(frm.fnSalva().blnSalvato)
                   frm.fnChiudiForm()
                   Assert.Equal("marche", db.fnExeScalar(clsClientFixture.fnCmd("select nameList from _list where id=@id", frm.s.id)))
                   clsClientFixture.fnAttendi(Function() fnColonna(lista, "value").Contains(marca))
                   lista.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' A job sheet saved through frmMSchede warns of an article that runs low (10 loaded, 9 on the
    ''' sheet: 1 left); the sheet's invoice takes them from the stock that frmVMagazzino shows.
    ''' </summary>
    <Fact> Public Sub magazzino_schedaAvvisaDellaScortaBassa_laFatturaLaScarica()
        f.fnUI(Sub()
                   Dim codice = fnCodice()
                   fnSalvaRecord("articoli", fnD("codice", codice, "articolo", "filtro olio", "um", "pz", "prezzo", 12D))
                   ' the load through its list and edit screen
                   Dim carichi = fnApriLista(Of frmVCaricoMagazzino)()
                   fnCtl(Of nsClient.tlsMenuVista)(carichi, "mnu").btnNuovo.PerformClick()
                   Dim frm = Application.OpenForms.OfType(Of frmMCaricoMagazzino).Single
                   fnCtl(Of ndTextBox)(frm, "data").setDataValue(Today)
                   fnCtl(Of ndTextBox)(frm, "codice").setDataValue(codice)
                   fnCtl(Of ndTextBox)(frm, "quantita").setDataValue(10D)
                   Assert.True(frm.fnSalva().blnSalvato)
                   frm.fnChiudiForm()
                   carichi.Close()

                   Dim scheda = fnNuovaScheda()
                   Dim g = fnCtl(Of ndGrigliaMolti)(scheda, "schede_articoli")
                   g.ndDati.newRow(scheda.s.datiInfo.lstDefault)
                   g.fnResync()
                   For Each c In fnRiga(codice, 9D, 12D, 0D)
                       g.Rows(0).Cells(c.Key).Value = c.Value
                   Next
                   ' frmMSchede's MsgBox, its text read off Mono's message box
                   Dim avviso As String = Nothing
                   Using t As New Timer With {.Interval = 100}
                       AddHandler t.Tick, Sub()
                                              Dim msg = Application.OpenForms.OfType(Of Form).FirstOrDefault(Function(x) x.Text = "Attenzione" AndAlso x.Modal)
                                              If msg Is Nothing Then Return
                                              avviso = CStr(msg.GetType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(msg))
                                              msg.DialogResult = DialogResult.OK
                                          End Sub
                       t.Start()
                       Assert.True(scheda.fnSalva().blnSalvato)
                   End Using
                   Assert.Contains(codice & " articolo " & codice & " rimasti: 1", avviso)
                   Dim idS = scheda.s.id
                   scheda.fnChiudiForm()
                   fnModali(Sub(fa)
                                fnCtl(Of ndTextBox)(fa, "scadenza").setDataValue(Today.AddDays(30))
                                Assert.True(fa.fnSalva().blnSalvato)
                                fa.fnChiudiForm()
                            End Sub,
                            Sub() frmMFattureOfficinaNormali.fnCreaFattura(idS))

                   Dim lista = fnApriLista(Of frmVMagazzino)()
                   fnFiltra(lista, "codice", codice)
                   clsClientFixture.fnAttendi(Function() fnDs(lista).getNumRows = 1)
                   Assert.Equal(1D, CDec(fnDs(lista).getValue(0, "quantita")))
                   Assert.Equal("filtro olio", CStr(fnDs(lista).getValue(0, "articolo")))
                   lista.Close()
               End Sub)
    End Sub
End Class
