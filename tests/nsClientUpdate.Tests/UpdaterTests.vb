Imports System.IO
Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Channels
Imports nsClientUpdate.nsAppoggio._Appoggio

Public Class UpdaterTests

    ''' <summary>
    ''' A new GUID folder per call keeps tests from seeing each other's files.
    ''' </summary>
    Private Shared Function tempDir() As String
        Dim d = Path.Combine(Path.GetTempPath(), "upd" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ''' <summary>
    ''' The write time is set explicitly because the updater decides what to copy by comparing
    ''' dates.
    ''' </summary>
    Private Shared Sub scrivi(nome As String, testo As String, data As Date)
        Directory.CreateDirectory(Path.GetDirectoryName(nome))
        File.WriteAllText(nome, testo)
        File.SetLastWriteTime(nome, data)
    End Sub

    ''' <summary>
    ''' A remoting channel can be registered only once per port in a process. The first caller picks
    ''' the port and later callers reuse it, and the SyncLock stops two callers from both
    ''' registering.
    ''' </summary>
    Private Shared portaFileSync As Integer
    Private Shared Function pubblicaFileSync(cartella As String) As Integer
        Dim fs As New clsFileSync(cartella)
        fs.listaFileOrigine = fnLeggiFile(cartella, Nothing, Nothing)
        SyncLock GetType(UpdaterTests)
            If portaFileSync = 0 Then
                ' Binding to port 0 lets the system choose a free port. The listener is stopped at
                ' once so the channel can take that port.
                Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
                l.Start() : portaFileSync = CType(l.LocalEndpoint, Net.IPEndPoint).Port : l.Stop()
                Dim props As New Hashtable From {{"port", portaFileSync}, {"bindTo", "127.0.0.1"}}
                ' TypeFilterLevel.Full lets the binary formatter deserialize every type the calls
                ' carry, not just the Low-level set.
                ChannelServices.RegisterChannel(New Tcp.TcpChannel(props, Nothing, New BinaryServerFormatterSinkProvider With {.TypeFilterLevel = Runtime.Serialization.Formatters.TypeFilterLevel.Full}), False)
            End If
        End SyncLock
        ' The folder's clsFileSync is published under the URI "fileSync", which the updater
        ' reaches at the returned port.
        RemotingServices.Marshal(fs, "fileSync")
        Return portaFileSync
    End Function

    ' runs the updater as app.exe in the folder with the given _configClient.txt; gives the argument it started ndapp.exe with
    Private Shared Function eseguiUpdater(client As String, config As String) As String
        ' The assembly that holds clsFileSync is the updater; copied as app.exe, it runs from the
        ' client folder.
        File.Copy(GetType(clsFileSync).Assembly.Location, Path.Combine(client, "app.exe"))
        ' the application that the updater starts: a script that notes its argument
        Dim marker = Path.Combine(client, "avviato.txt")
        ' The script writes all its arguments into the marker file, whose path is quoted inside
        ' the script.
        File.WriteAllText(Path.Combine(client, "ndapp.exe"), "#!/bin/sh" & vbLf & "echo ""$@"" > '" & marker & "'" & vbLf)
        ' Without the execute bit the updater could not start the script as ndapp.exe.
        Process.Start("chmod", "+x """ & Path.Combine(client, "ndapp.exe") & """").WaitForExit()
        File.WriteAllText(Path.Combine(client, "_configClient.txt"), config)
        Dim p = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(client, "app.exe") & """") With {.UseShellExecute = False, .WorkingDirectory = client})
        ' The updater gets up to 60 s. If it is still running, it is killed and the test fails.
        Dim finito = p.WaitForExit(60000)
        If Not finito Then p.Kill()
        Assert.True(finito)
        ' The script can still be writing after the updater exits, so the test polls 50 times at
        ' 200 ms (up to 10 s). If the marker never appears, ReadAllText throws.
        For i = 1 To 50
            If File.Exists(marker) Then Exit For
            Threading.Thread.Sleep(200)
        Next
        Return File.ReadAllText(marker).Trim
    End Function

    <Fact> Public Sub sincronizza_copia_i_file_modificati_e_avvia_l_applicazione()
        Dim server = tempDir(), client = tempDir()
        Dim dataServer As New Date(2024, 3, 5, 10, 20, 30)
        scrivi(Path.Combine(server, "a.txt"), "nuovo", dataServer)
        scrivi(Path.Combine(server, "sub", "b.txt"), "b", dataServer)
        scrivi(Path.Combine(server, "app.exe"), "non copiare", dataServer)
        ' The client's a.txt is one day older than the server's, so it must be replaced, and it
        ' then takes the server's date.
        scrivi(Path.Combine(client, "a.txt"), "vecchio", dataServer.AddDays(-1))
        ' a file of the same date on both sides is left as it is
        scrivi(Path.Combine(server, "uguale.txt"), "server", dataServer)
        scrivi(Path.Combine(client, "uguale.txt"), "locale", dataServer)
        Dim porta = pubblicaFileSync(server)
        ' The config is key=value lines: where the updater finds the server, and whether to go on
        ' when it is not found.
        Dim avviato = eseguiUpdater(client, "nomeServer=127.0.0.1" & vbLf & "portaServer=" & porta & vbLf & "continueIfServerNotFound=False" & vbLf)

        Assert.Equal("nuovo", File.ReadAllText(Path.Combine(client, "a.txt")))
        Assert.Equal(dataServer, File.GetLastWriteTime(Path.Combine(client, "a.txt")))
        Assert.Equal("b", File.ReadAllText(Path.Combine(client, "sub", "b.txt")))
        Assert.Equal("locale", File.ReadAllText(Path.Combine(client, "uguale.txt")))
        ' The server's app.exe is not copied over the running updater.
        Assert.NotEqual("non copiare", File.ReadAllText(Path.Combine(client, "app.exe")))
        ' The application is started with this fixed argument, which the script wrote into the
        ' marker.
        Assert.Equal("23", avviato)
    End Sub

    <Fact> Public Sub server_non_trovato_avvia_l_applicazione_se_richiesto()
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        ' The port was just free and is closed again, so nothing listens on it and the updater
        ' cannot reach a server.
        l.Start() : Dim porta = CType(l.LocalEndpoint, Net.IPEndPoint).Port : l.Stop()
        Assert.Equal("23", eseguiUpdater(tempDir(), "nomeServer=127.0.0.1" & vbLf & "portaServer=" & porta & vbLf & "continueIfServerNotFound=True" & vbLf))
    End Sub

    <Fact> Public Sub listaFileModificati_non_ricopia_il_file_che_ha_la_data_del_server_come_la_salva_questa_macchina()
        Dim client = tempDir()
        ' The extra ticks give the server date a fraction of a second.
        Dim dataServer = New Date(2024, 3, 5, 10, 20, 30).AddTicks(1234567)
        Dim fs As New clsFileSync(tempDir()) With {.listaFileOrigine = New List(Of clsFileInfo) From {New clsFileInfo("a.dll", dataServer)}}
        Dim ris As New clsFileSync.clsRiceviFileParRis With {.ndFile = {1}, .ndDataUltimaModifica = dataServer}
        ' fnScriviFile writes the file with the server date, as this machine's file system stores
        ' it.
        ris.fnScriviFile(Path.Combine(client, "a.dll"))
        ' A file whose stored date matches the server's is not listed again. One millisecond later
        ' (next lines), it is.
        Assert.Empty(fs.fnListaFileModificati("app.exe", fnLeggiFile(client, Nothing, Nothing)))
        fs.listaFileOrigine = New List(Of clsFileInfo) From {New clsFileInfo("a.dll", dataServer.AddMilliseconds(1))}
        Assert.Equal({"a.dll"}, fs.fnListaFileModificati("app.exe", fnLeggiFile(client, Nothing, Nothing)))
    End Sub

    <Fact> Public Sub riceviFile_rifiuta_un_percorso_fuori_dalla_cartella()
        Dim radice = tempDir()
        Dim cartella = Path.Combine(radice, "client")
        scrivi(Path.Combine(cartella, "dentro.txt"), "ok", Date.Now)
        scrivi(Path.Combine(radice, "fuori.txt"), "segreto", Date.Now)
        Dim fs As New clsFileSync(cartella)
        ' A path with ".." that leaves the folder is refused with a read error and no data, while
        ' a file inside the folder is still served.
        Dim ris = fs.fnRiceviFile(New clsFileSync.clsRiceviFilePar(Path.Combine("..", "fuori.txt")))
        Assert.Equal(clsFileSync.clsRiceviFileParRis.enEsitoRiceviFile.erroreDiLettura, ris.ndEsito)
        Assert.Null(ris.ndFile)
        Assert.Equal(clsFileSync.clsRiceviFileParRis.enEsitoRiceviFile.successo, fs.fnRiceviFile(New clsFileSync.clsRiceviFilePar("dentro.txt")).ndEsito)
    End Sub

    <Fact> Public Sub txtPar_legge_il_file_scritto_da_frmInserisciParametri()
        Dim nomeFile = Path.Combine(tempDir(), "_configClient.txt")
        ' The form writes the file when btnOk is clicked, and Using disposes the form afterwards.
        Using frm As New nsClientUpdate.nd.frmInserisciParametri(nomeFile)
            frm.Show()
            frm.Controls("txtNomeServer").Text = "server1"
            frm.Controls("txtPortaServer").Text = "8085"
            CType(frm.Controls("chkContinua"), CheckBox).Checked = True
            CType(frm.Controls("btnOk"), Button).PerformClick()
        End Using
        Dim par As New clsTxtPar
        ' clsTxtPar reads back the same keys the updater's config uses, each value as text.
        par.fnLoad(nomeFile)
        Assert.Equal("server1", par("nomeServer"))
        Assert.Equal("8085", par("portaServer"))
        Assert.True(CBool(par("continueIfServerNotFound")))
    End Sub
End Class
