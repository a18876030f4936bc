Imports System.Data.SqlClient
Imports System.Runtime.Remoting
Imports nsServer
Imports nsServer.clsFunzioniCustom

''' <summary>
''' Saves and deletes as the client sends them, to the server that ./test.sh starts (nsServer.exe
''' with its shipped configuration, on the SQL Server stand-in).
''' </summary>
Public Class ServerTests

    ''' <summary>
    ''' A single shared remoting proxy serves every test. Each save, delete, copy and document call
    ''' below goes through it, as the client's calls do.
    ''' </summary>
    Private Shared ReadOnly RO As clsRemObjectB = RemotingServices.Connect(GetType(clsRemObjectB), "tcp://127.0.0.1:8085/remObject")
    ''' <summary>
    ''' A direct connection to the same database. The tests use it to check rows as stored, or to
    ''' insert rows without going through the server.
    ''' </summary>
    Private Shared ReadOnly db As New ns.nsDB.clsSqlDb(Environment.GetEnvironmentVariable("NS_SQL_CONN"))

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this runs before every test. The logical call
    ''' context flows with the remoting calls, and each of them carries ticket 1.
    ''' </summary>
    Public Sub New()
        ' the administrator of the schema's first rows
        Runtime.Remoting.Messaging.CallContext.LogicalSetData("ticket", 1L)
    End Sub

    Private Shared Function par(ParamArray kv() As Object) As Dictionary(Of String, Object)
        Dim lst As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        ' Reads the arguments as key, value pairs. An odd count throws on the missing value, and a
        ' repeated key keeps its last value, compared without case.
        For i = 0 To kv.Length - 1 Step 2
            lst(kv(i)) = kv(i + 1)
        Next
        Return lst
    End Function

    Private Shared Function nuovo(tabella As String, Optional lstPar As Dictionary(Of String, Object) = Nothing) As ns.nsDB.clsDati
        Return RO.fnNewRecord(tabella, True, lstPar).dati
    End Function

    ''' <summary>
    ''' The same record is passed as both arguments. Callers then read values the server assigned,
    ''' such as id and numero, from dati after the call.
    ''' </summary>
    Private Shared Function salva(ByRef dati As ns.nsDB.clsDati, Optional lstPar As Dictionary(Of String, Object) = Nothing) As clsSalvaRis
        Return RO.fnSaveRecord(dati, dati, lstPar)
    End Function

    Private Shared Function nuovaScheda(data As Date) As ns.nsDB.clsDati
        Dim s = nuovo("schede")
        s.record("data") = data
        ' Points at client 1 and vehicle 1, so those rows must exist in the database.
        s.record("id_Clienti") = 1
        s.record("id_Veicoli") = 1
        s.record("collaudo") = True
        Return s
    End Function

    ''' <summary>The value of sql, its parameter @id being id.</summary>
    Private Shared Function valore(sql As String, id As Long) As Object
        Dim cmd As New SqlCommand(sql)
        cmd.Parameters.AddWithValue("@id", id)
        Return db.fnExeScalar(cmd)
    End Function

    ''' <summary>
    ''' Gives the column names of the refused fields in the server's order. Assert.Equal on arrays
    ''' also checks that order.
    ''' </summary>
    Private Shared Function errori(ris As clsSalvaRis) As String()
        Return ris.lstCampiErrori.Select(Function(e) e.colName).ToArray
    End Function

    <Fact> Public Sub numerazione_per_anno_e_tipo_con_numero_doppio_rifiutato()
        ' Two sheets share a year and the third is in the next year, so numbering restarts: 1, 2,
        ' then 1. The expected 1s hold only if no other sheet is already numbered in those years.
        Dim a = nuovaScheda(#3/1/2031#), b = nuovaScheda(#4/1/2031#), c = nuovaScheda(#1/5/2032#)
        salva(a) : salva(b) : salva(c)
        Assert.Equal({1, 2, 1}, {a.record("numero"), b.record("numero"), c.record("numero")})
        ' Gives b the number a already holds in the same year. The server must refuse it and name
        ' only numero.
        b.record("numero") = 1
        Dim ris = salva(b)
        Assert.Equal(clsRemObjectB.enEsitoSalvataggio.nonSalvato, ris.esitoSalvataggio)
        Assert.Equal({"numero"}, errori(ris))

        ' invoices: 5 and -5 share one sequence, 1 has its own
        Dim numeri As New List(Of Integer)
        ' The type goes both to fnNewRecord and to the save. Type 5 gets 1, -5 continues that
        ' sequence with 2, and type 1 starts its own at 1.
        For Each tipo As Short In {5, -5, 1}
            Dim lstPar = par("tipoFattura", tipo)
            Dim f = nuovo("fatture", lstPar)
            f.record("data") = #6/1/2033#
            f.record("id_Clienti") = 1
            f.record("scadenza") = #7/1/2033#
            f.record("generica") = True
            Assert.Equal(clsRemObjectB.enEsitoSalvataggio.salvato, salva(f, lstPar).esitoSalvataggio)
            numeri.Add(f.record("numero"))
        Next
        Assert.Equal({1, 2, 1}, numeri)
    End Sub

    <Fact> Public Sub totali_scheda_controllati_e_righe_salvate()
        Dim s = nuovaScheda(#2/2/2034#)
        Dim righe = s.lstTabelleMolti("schede_articoli")
        Dim r1 = righe.newRow(Nothing), r2 = righe.newRow(Nothing)
        ' Line one: 3 × 12.5 = 37.5, less 10% = 33.75 of material. Line two: 1 × 100 = 100 of
        ' labour, with unit h. Together that is a taxable total of 133.75.
        r1("quantita__A") = 3D : r1("prezzoU__A") = 12.5D : r1("sconto__A") = 10D : r1("um__A") = "pz"
        r2("quantita__A") = 1D : r2("prezzoU__A") = 100D : r2("um__A") = "h"
        s.record("totaleMateriale") = 33.75D : s.record("totaleManodopera") = 100D
        s.record("totaleImponibile") = 133.75D : s.record("totaleImposta") = 29.43D
        s.record("totaleFattura") = 163.18D
        Dim ris = salva(s)
        ' The server rejects a tax of 29.43 and the total built from it. The count that follows
        ' shows that a refused save writes no row.
        Assert.Equal({"totaleImposta", "totaleFattura"}, errori(ris))
        Assert.Equal(0, CInt(valore("select count(*) from schede where id=@id", s.id)))

        ' 29.42 is accepted, and 163.17 = 133.75 + 29.42.
        s.record("totaleImposta") = 29.42D : s.record("totaleFattura") = 163.17D
        Assert.Equal(clsRemObjectB.enEsitoSalvataggio.salvato, salva(s).esitoSalvataggio)
        Dim salvate = s.lstTabelleMolti("schede_articoli").lstRecordF(False)
        Assert.Equal(2, salvate.Count)
        ' Each saved child row is linked to the new sheet's id through id_Padre.
        Assert.All(salvate, Sub(r) Assert.Equal(s.id, CLng(r("id_Padre"))))
        ' Recomputes the line amounts from the stored rows, rounding each to 2 places, and their
        ' sum must equal the taxable total.
        Assert.Equal(133.75D, CDec(valore("select sum(round(quantita__A*prezzoU__A*(100-sconto__A)/100,2)) from schede_articoli where id_Padre=@id", s.id)))
    End Sub

    <Fact> Public Sub codice_articolo_e_targa_doppi_rifiutati()
        ' A random suffix keeps the code unique across runs on the same database, so only a2
        ' clashes with a1.
        Dim codice = "ART" & Guid.NewGuid.ToString("N").Substring(0, 8)
        Dim a1 = nuovo("articoli"), a2 = nuovo("articoli")
        a1.record("codice") = codice : a2.record("codice") = codice
        a1.record("articolo") = "filtro olio" : a2.record("articolo") = "filtro aria"
        Assert.Equal(clsRemObjectB.enEsitoSalvataggio.salvato, salva(a1).esitoSalvataggio)
        ' The user recorded as the last modifier is 1, the ticket set in the constructor.
        Assert.Equal(1L, a1.record("id_Users__modify"))
        Assert.Equal({"codice"}, errori(salva(a2)))

        Dim targa = "T" & Guid.NewGuid.ToString("N").Substring(0, 6)
        Dim v1 = nuovo("veicoli"), v2 = nuovo("veicoli")
        v1.record("targa") = targa : v2.record("targa") = targa
        v1.record("marca") = "Fiat" : v2.record("marca") = "Fiat"
        Assert.Equal(clsRemObjectB.enEsitoSalvataggio.salvato, salva(v1).esitoSalvataggio)
        Assert.Equal({"targa"}, errori(salva(v2)))
    End Sub

    <Fact> Public Sub chiusura_contratto_scrive_i_km_del_veicolo()
        Dim v = nuovo("veicoliNoleggio")
        v.record("targa") = "N" & Guid.NewGuid.ToString("N").Substring(0, 6) : v.record("km") = 1000
        v.record("marca") = "Fiat" : v.record("categoria") = "B"
        salva(v)
        Dim c = nuovo("contratti")
        c.record("id_VeicoliNoleggio") = v.id : c.record("km") = 1000
        c.record("dataOraUscita") = #5/5/2035 9:30:00 AM#
        Assert.Equal(clsRemObjectB.enEsitoSalvataggio.salvato, salva(c).esitoSalvataggio)

        ' closing without the return km is refused and leaves the vehicle as it was
        Assert.Equal({"kmRientro"}, errori(salva(c, par("chiusura", True))))
        Assert.Equal(1000, CInt(valore("select km from veicoliNoleggio where id=@id", v.id)))
        Assert.False(valore("select chiuso from contratti where id=@id", c.id))

        c.record("kmRientro") = 1500
        Assert.Equal(clsRemObjectB.enEsitoSalvataggio.salvato, salva(c, par("chiusura", True)).esitoSalvataggio)
        ' After a successful close, the vehicle's km takes the return value 1500. The contract is
        ' marked closed by user 1.
        Assert.Equal(1500, CInt(valore("select km from veicoliNoleggio where id=@id", v.id)))
        Assert.True(c.record("chiuso"))
        Assert.Equal(1L, c.record("id_Users__Closed"))
    End Sub

    <Fact> Public Sub campo_obbligatorio_vuoto_rifiutato_con_i_campi_del_record()
        Dim s = nuovaScheda(#1/1/2036#)
        s.record("collaudo") = DBNull.Value
        Dim ris = salva(s)
        Assert.Equal({"collaudo"}, errori(ris))
        ' The refusal still reports every required field of the table, including id_Veicoli, which
        ' was filled.
        Assert.Contains("id_Veicoli", ris.info.lstCampiObbligatori)
        Assert.Equal(0, CInt(valore("select count(*) from schede where id=@id", s.id)))
    End Sub

    <Fact> Public Sub eliminazione_toglie_righe_e_documenti_annullati()
        Dim s = nuovaScheda(#3/3/2037#)
        s.lstTabelleMolti("schede_articoli").newRow(Nothing)("um__A") = "pz"
        salva(s)
        Dim id = s.id
        ' Adds one cancelled (1) and one live (0) document for the sheet, with ids from the
        ' server. This bypasses the server's own save.
        For Each cancel In {1, 0}
            Dim cmd As New SqlCommand("insert into documenti (id, cancel, id_Schede) values (@nuovo, @cancel, @id)")
            cmd.Parameters.AddWithValue("@nuovo", RO.fnNewId)
            cmd.Parameters.AddWithValue("@cancel", cancel)
            cmd.Parameters.AddWithValue("@id", id)
            db.fnExeNonQuery(cmd)
        Next
        ' Deleting the sheet must remove its article rows and the cancelled document. The live
        ' document must stay.
        Assert.True(RO.fnDeleteRecord("schede", id).eliminato)
        Assert.Equal(0, CInt(valore("select count(*) from schede where id=@id", id)))
        Assert.Equal(0, CInt(valore("select count(*) from schede_articoli where id_Padre=@id", id)))
        Assert.Equal(0, CInt(valore("select count(*) from documenti where cancel=1 and id_Schede=@id", id)))
        Assert.Equal(1, CInt(valore("select count(*) from documenti where cancel=0 and id_Schede=@id", id)))
    End Sub

    <Fact> Public Sub copia_e_documento()
        Dim a = nuovo("articoli")
        a.record("codice") = "C" & Guid.NewGuid.ToString("N").Substring(0, 8) : a.record("prezzo") = 9.9D
        a.record("articolo") = "candela"
        salva(a)
        Dim copia = RO.fnCopyRecord("articoli", a.id).dati
        ' The copy gets a new id but keeps the field values, as the price shows.
        Assert.NotEqual(a.id, copia.id)
        Assert.Equal(9.9D, CDec(copia.record("prezzo")))

        ' A 5000-byte content must come back byte for byte, together with its name.
        Dim dati = Text.Encoding.UTF8.GetBytes(New String("x"c, 5000))
        Dim idDoc = RO.fnNewDoc("prova.txt", True, dati).id
        Dim letto = RO.fnReadDoc(idDoc)
        Assert.Equal("prova.txt", letto.name)
        Assert.Equal(dati, letto.data)
    End Sub

    <Fact> Public Sub codice_fiscale_dal_servizio()
        Dim fp As ZENLEVIO.clsFP = RemotingServices.Connect(GetType(ZENLEVIO.clsFP), "tcp://127.0.0.1:8085/remObjectFP")
        ' The remote service must return this exact string for these inputs.
        Assert.Equal("RSSMRA80A01H501U", fp.getCF("Rossi", "Mario", "M", "Roma", "01/01/1980"))
    End Sub

    <Fact> Public Sub fileSync_pubblica_la_cartella_del_client_senza_configClient()
        Dim fs As nsClientUpdate.nsAppoggio._Appoggio.clsFileSync = RemotingServices.Connect(GetType(nsClientUpdate.nsAppoggio._Appoggio.clsFileSync), "tcp://127.0.0.1:8085/fileSync")
        ' Asked with an empty list of known files, the service lists what a client of
        ' QuaneZoDemo.exe would receive. ns.dll must be in it, and _configClient.txt must not.
        Dim lst = fs.fnListaFileModificati("QuaneZoDemo.exe", New List(Of nsClientUpdate.nsAppoggio._Appoggio.clsFileInfo))
        Assert.Contains("ns.dll", lst)
        Assert.DoesNotContain("_configClient.txt", lst)
    End Sub
End Class
