Imports nsClientUpdate.nsAppoggio._Appoggio

Namespace nd
Module _Modulo

    Public config As clsTxtPar
    Friend fileSync As clsFileSync
    Friend stato As New clsStato

    Sub main()

        ' The program refuses to run under the name clientUpdate, because it later starts "nd"
        ' plus its own file name from the same folder and expects to be renamed after that
        ' application.
        Dim nomeFile As String = IO.Path.GetFileName(Application.ExecutablePath)
        If IO.Path.GetFileNameWithoutExtension(nomeFile).Equals("clientUpdate", StringComparison.OrdinalIgnoreCase) Then
            MsgBox("Non eseguire questo programma con il nome clientUpdate ma rinominarlo con il nome dell'applicazione senza prefisso nd")
            Application.Exit()
            Return
        End If

        ' The startup folder is set first because caricaParametri builds the configuration path
        ' from it and the local file scan reads it.
        stato.cartellaAvvio = My.Application.Info.DirectoryPath
        Try


            caricaParametri()


            ' Connect only builds a proxy, so an unreachable server surfaces at the first remote
            ' call inside the inner Try.
            fileSync = Runtime.Remoting.RemotingServices.Connect(GetType(clsFileSync), "tcp://" & config.item("nomeServer") & ":" & config.item("portaServer") & "/fileSync")
            Dim lstFileLocali As List(Of clsFileInfo)
            Dim lstFileModificati As List(Of String)
            Try
                lstFileLocali = fnLeggiFile(stato.cartellaAvvio, Nothing, Nothing)
                ' The server compares the local file list, sent with this executable's name, and
                ' returns the names of files to update.
                lstFileModificati = fileSync.fnListaFileModificati(nomeFile, lstFileLocali)
            Catch ex As Exception When TypeOf ex Is System.Net.Sockets.SocketException OrElse TypeOf ex Is Runtime.Remoting.RemotingException
                Try
                    ' If the setting cannot be read or converted, or the start fails, the empty
                    ' Catch falls through to the error message.
                    If config.item("continueIfServerNotFound") Then
                        Dim nomeApplicazione As String = Application.StartupPath() & IO.Path.DirectorySeparatorChar & "nd" & IO.Path.GetFileName(Application.ExecutablePath)
                        Process.Start(nomeApplicazione, "23")
                        Application.Exit()
                        Return
                    End If
                Catch ex2 As Exception
                End Try
                MsgBox("L'applicazione server non risponde. Possibili cause: 1) server non avviato 2) nome o porta server non validi.", MsgBoxStyle.Critical, "Server non trovato")
                Application.Exit()
                Return
            End Try

            ' An empty list skips synchronization entirely.
            If lstFileModificati.Count > 0 Then
                Dim frm As New frmSincronizza
                frm.Show()
                frm.fnSincronizza(lstFileModificati)
                frm.Close()

            End If


            ' The application is started whether or not files were synchronized, with the same
            ' argument as the server-not-found path.
            Dim nomeApplicazione2 As String = Application.StartupPath() & IO.Path.DirectorySeparatorChar & "nd" & IO.Path.GetFileName(Application.ExecutablePath)

            Process.Start(nomeApplicazione2, "23")
            Application.Exit()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub caricaParametri()

        Dim nomeFile As String = IO.Path.Combine(stato.cartellaAvvio, "_configClient.txt")
        config = New clsTxtPar
        ' If the file is missing, the dialog gets its path, and fnLoad then reads whatever the
        ' dialog left there.
        If Not IO.File.Exists(nomeFile) Then
            Dim frm As New frmInserisciParametri(nomeFile)
            frm.nomeFile = nomeFile
            frm.ShowDialog()
        End If

        config.fnLoad(nomeFile)

    End Sub

End Module
End Namespace
