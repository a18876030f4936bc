' Abstract base for storing and retrieving documents as byte payloads, writing them to timestamped
' temporary files and opening them in an external program while a background thread watches for
' the end of viewing or editing. Subclasses supply publishing and retrieval by id.
' clsRetrieveDocRis carries a retrieved payload and passes it through fnCreateTempDoc and
' fnOpenDoc. clsDocOpen starts its worker thread in its constructor, launches the file, picks how
' to detect the close (lock released, process exit or a manual button), and runs its form and the
' evClosed event on the UI thread of the supplied control. clsWordDocOpen opens the file through
' the nsO Word wrapper instead and waits only on the file lock.
Imports nsO = ns.nsOffice

Public MustInherit Class clsDocGest
    ''' <summary>
    ''' Holds the name, extension and raw bytes of a retrieved document. The extension is appended
    ''' directly after the timestamp, so it must carry its own leading dot, giving
    ''' name_dd_MM_yy_HH_mm_ss.ext. Each fnOpen call writes a new temporary copy, so opening twice
    ''' yields two separate files.
    ''' </summary>
    Public Class clsRetrieveDocRis
        Public name As String
        Public extension As String
        Public data() As Byte
        Public Sub New(name As String, extension As String, data() As Byte)
            Me.name = name
            Me.extension = extension
            Me.data = data
        End Sub

        ''' <summary>
        ''' Always opens read-only through the three-argument fnOpenDoc, so docId is 0 and lstPar is
        ''' Nothing in the later evClosed arguments.
        ''' </summary>
        Public Function fnOpen(ByVal threadControl As Control, ByVal docGest As clsDocGest) As clsDocOpen
            Dim fileName As String = docGest.fnCreateTempDoc(name, extension, data)
            Return docGest.fnOpenDoc(threadControl, fileName, True)
        End Function

        Public Function fnOpen(ByVal threadControl As Control, ByVal docGest As clsDocGest,
                               ByVal docId As Long, ByVal blnReadOnly As Boolean) As clsDocOpen
            ' Defaults showForm to True, so the waiting form is shown.
            Return fnOpen(threadControl, docGest, docId, blnReadOnly, True)
        End Function

        Public Function fnOpen(ByVal threadControl As Control, ByVal docGest As clsDocGest,
                               ByVal docId As Long, ByVal blnReadOnly As Boolean, ByVal showForm As Boolean) As clsDocOpen
            ' Passes no parameter dictionary, so the attendiWord wait in the worker never applies.
            Return fnOpen(threadControl, docGest, docId, blnReadOnly, showForm, Nothing)
        End Function

        Public Function fnOpen(ByVal threadControl As Control, ByVal docGest As clsDocGest, ByVal docId As Long, ByVal blnReadOnly As Boolean,
            ByVal showForm As Boolean, ByVal lstPar As Dictionary(Of String, Object)) As clsDocOpen
            Dim fileName As String = docGest.fnCreateTempDoc(name, extension, data)
            Return docGest.fnOpenDoc(threadControl, fileName, docId, lstPar, blnReadOnly, showForm)
        End Function

        ''' <summary>
        ''' Only writes the temporary copy and returns its full path; nothing is launched.
        ''' </summary>
        Public Function fnSave(docGest As clsDocGest) As String
            Dim fileName As String = docGest.fnCreateTempDoc(name, extension, data)
            Return fileName
        End Function

        ''' <summary>
        ''' Append is False, so an existing file at fullName is replaced; docGest is not used here.
        ''' </summary>
        Public Sub fnSave(fullName As String, docGest As clsDocGest)
            My.Computer.FileSystem.WriteAllBytes(fullName, data, False)
        End Sub
    End Class

    ''' <summary>
    ''' Crea un oggetto che permette di gestire la richiesta di apertura di un documento e riesce ad individuare quando il processo di visualizzazione o modifica del file è terminato
    ''' </summary>
    Public Class clsDocOpen
        Protected _threadControl As Control
        Protected _fileName As String
        Private _readOnly As Boolean
        Private _docId As Long
        Protected _lstPar As Dictionary(Of String, Object)
        Private _showForm As Boolean = True
        ''' <summary>
        ''' Set by the worker before each onOpenFrm call and read there to choose the message and
        ''' the button layout.
        ''' </summary>
        Protected _tipoRilevamento As enTipoRilevamento
        Protected _pProcessName As String
        Protected _pMainWindowTitle As String
        Protected _pMainModule_fileName As String
        ''' <summary>
        ''' Left at its sentinel default, it makes onClosed throw when it should raise evClosed, so
        ''' every constructor path must call setDataModifiedOnOpen.
        ''' </summary>
        Protected _dataModifiedOnOpen As Date = #1/1/1900#
        ''' <summary>
        ''' Created on the UI thread by onOpenFrm; in manual mode the worker polls its
        ''' blnManualClose.
        ''' </summary>
        Private _frmClosedDoc As frmDocClosed

        ''' <summary>
        ''' isModified is True when the file's last write time differs from the one captured at
        ''' construction.
        ''' </summary>
        Public Class clsClosedPar
            Public Sub New(fileName As String, docId As Long, lstPar As Dictionary(Of String, Object), blnReadOnly As Boolean, isModified As Boolean)
                Me.fileName = fileName
                Me.docId = docId
                Me.lstPar = lstPar
                Me.[readOnly] = blnReadOnly
                Me.isModified = isModified
            End Sub
            Public fileName As String
            Public docId As Long
            Public lstPar As Dictionary(Of String, Object)
            Public [readOnly] As Boolean
            Public isModified As Boolean
        End Class
        Public Event evClosed(sender As Object, e As clsClosedPar)
        ''' <summary>
        ''' The worker thread; as a background thread it does not keep the application alive on
        ''' exit.
        ''' </summary>
        Protected WithEvents t As System.Threading.Thread

        Protected Enum enTipoRilevamento
            fileUnlocked = 1
            processClose = 2
            manualButtonClick = 3
        End Enum

        ''' <summary>
        ''' These delegates go through Control.Invoke, so the form and the event run on the
        ''' control's thread and the worker blocks until they finish.
        ''' </summary>
        Protected Delegate Sub delClosed(ByVal blnRaiseevent As Boolean)
        Protected Delegate Sub delOpenFrm()
        Protected Delegate Sub delThrowException(ByVal ex As Exception)

        ''' <summary>
        ''' Used by clsWordDocOpen, which sets the fields and starts its own thread.
        ''' </summary>
        Protected Sub New()

        End Sub

        ''' <summary>
        ''' The write time is captured before the thread starts, so any later write, including one
        ''' by the opened program, counts as a modification.
        ''' </summary>
        Public Sub New(threadControl As Control, fileName As String, blnReadOnly As Boolean)
            setDataModifiedOnOpen(fileName)
            _threadControl = threadControl
            _fileName = fileName
            _readOnly = blnReadOnly
            ' fnOpenDoc is private, so this binds to this class's worker even when a subclass
            ' declares its own.
            t = New System.Threading.Thread(AddressOf fnOpenDoc)
            t.IsBackground = True
            t.Start()
        End Sub

        Public Sub New(ByVal threadControl As Control, ByVal fileName As String, ByVal docId As Long,
            ByVal lstPar As Dictionary(Of String, Object), ByVal blnReadOnly As Boolean, ByVal showForm As Boolean)
            setDataModifiedOnOpen(fileName)
            _threadControl = threadControl
            _fileName = fileName
            _readOnly = blnReadOnly
            _docId = docId
            _lstPar = lstPar
            _showForm = showForm
            t = New System.Threading.Thread(AddressOf fnOpenDoc)
            t.IsBackground = True
            t.Start()
        End Sub

        Protected Sub setDataModifiedOnOpen(fullName As String)
            _dataModifiedOnOpen = getDataModified(fullName)
        End Sub

        Protected Function getDataModified(fullName As String) As Date
            Return My.Computer.FileSystem.GetFileInfo(fullName).LastWriteTime
        End Function

        ''' <summary>
        ''' Worker body. It launches the file, chooses a close-detection mode, blocks until that
        ''' mode reports the end, then raises the close on the UI thread.
        ''' </summary>
        Private Sub fnOpenDoc()
            Dim processApertura As System.Diagnostics.Process = Nothing
            Try
                ' A file already locked before launch cannot be watched by its lock, so the open
                ' is refused.
                If isFileInUse(_fileName) Then
                    Throw New System.IO.IOException("File " & _fileName & " utilizzato da un altro processo")
                End If
                ' The read-only attribute set here is cleared again in onClosed.
                If _readOnly Then
                    Dim fi As New IO.FileInfo(_fileName)
                    fi.IsReadOnly = True
                End If
                ' Opens through the shell file association; Process.Start returns Nothing when no
                ' new process is started, which sends the code down the lock or manual path.
                processApertura = System.Diagnostics.Process.Start(_fileName)

                ' Process details may not be ready right after start, so they are read twice,
                ' before and after a 500 ms pause. Failures, including a Nothing process, are
                ' ignored and the fields keep their last value.
                Try
                    _pProcessName = processApertura.ProcessName.ToUpper
                    _pMainWindowTitle = processApertura.MainWindowTitle
                    _pMainModule_fileName = processApertura.MainModule.FileName
                Catch
                End Try
                System.Threading.Thread.Sleep(500)
                Try
                    _pProcessName = processApertura.ProcessName.ToUpper
                    _pMainWindowTitle = processApertura.MainWindowTitle
                    _pMainModule_fileName = processApertura.MainModule.FileName
                Catch
                End Try


                Dim attendiWord As Boolean = False
                ' Needs the key to be present and its value equal to True; any other value leaves
                ' the lock check alone to decide.
                If Not IsNothing(_lstPar) AndAlso _lstPar.ContainsKey("attendiWord") AndAlso _lstPar("attendiWord") = True Then attendiWord = True
                ' Seconds since midnight, used to measure how long the wait below lasted.
                Dim prevTimer As Double = DateAndTime.Timer
                ' Lock mode is chosen when the program already holds the file or when attendiWord
                ' forces it; the 5 s pause gives the program time to take the lock before polling
                ' starts.
                If attendiWord OrElse isFileInUse(_fileName) Then
                    _tipoRilevamento = enTipoRilevamento.fileUnlocked
                    _threadControl.Invoke(New delOpenFrm(AddressOf onOpenFrm))

                    If attendiWord Then System.Threading.Thread.Sleep(5000)

                    Do
                        System.Threading.Thread.Sleep(100)
                    Loop While isFileInUse(_fileName)
                ElseIf Not IsNothing(processApertura) Then
                    _tipoRilevamento = enTipoRilevamento.processClose
                    _threadControl.Invoke(New delOpenFrm(AddressOf onOpenFrm))
                    processApertura.WaitForExit()
                End If

                ' A wait under half a second means neither signal was usable, for example a
                ' process that exited at once. Example: started at 100.0 s and ended at 100.2 s
                ' gives 0.2 < 0.5, so the automatic form is closed without raising the event, the
                ' button form is shown, and the loop waits for the click. With showForm False the
                ' loop is skipped and evClosed follows at once.
                If DateAndTime.Timer - prevTimer < 0.5 Then
                    _tipoRilevamento = enTipoRilevamento.manualButtonClick
                    _threadControl.Invoke(New delClosed(AddressOf onClosed), False)
                    _threadControl.Invoke(New delOpenFrm(AddressOf onOpenFrm))

                    Do While _showForm AndAlso Not _frmClosedDoc.blnManualClose
                        System.Threading.Thread.Sleep(100)
                    Loop

                End If
                ' If the control's handle no longer exists, no event is raised.
                If _threadControl.Created Then _threadControl.Invoke(New delClosed(AddressOf onClosed), True)
            Catch ex As Exception
                ' Errors are shown on the UI thread while the control exists; otherwise they are
                ' rethrown on this worker thread.
                If _threadControl.Created Then
                    _threadControl.Invoke(New delThrowException(AddressOf onThrowException), ex)
                Else
                    Throw ex
                End If
            Finally
                ' Close frees only the Process object; it does not end the program.
                If Not IsNothing(processApertura) Then processApertura.Close()
            End Try
        End Sub

        ''' <summary>
        ''' Tries an exclusive read open with FileShare.None; any IOException counts as in use. A
        ''' missing file throws FileNotFoundException instead of returning False, so deleting the
        ''' file during a wait loop ends it with an error shown through onThrowException.
        ''' </summary>
        Protected Function isFileInUse(fileName As String) As Boolean
            Dim retVal As Boolean
            If System.IO.File.Exists(fileName) Then
                Dim fi As New IO.FileInfo(fileName)
                Try
                    Using inputStream As System.IO.FileStream = fi.Open(System.IO.FileMode.Open,
                                                IO.FileAccess.Read, IO.FileShare.None)
                    End Using
                Catch inputException As System.IO.IOException
                    retVal = True
                End Try
            Else
                Throw New System.IO.FileNotFoundException("File " & fileName & " non trovato", fileName)
            End If
            Return retVal
        End Function

        Protected Sub onThrowException(ByVal ex As Exception)
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly, "ERRORE")
        End Sub
        ''' <summary>
        ''' Runs on the UI thread. It clears the read-only attribute before anything else so the
        ''' file can be written or deleted afterwards. With blnRaiseevent False it only closes the
        ''' form, which the manual fallback relies on.
        ''' </summary>
        Protected Sub onClosed(blnRaiseevent As Boolean)
            Dim fi As New IO.FileInfo(_fileName)
            fi.IsReadOnly = False

            If Not IsNothing(_frmClosedDoc) Then _frmClosedDoc.Close()

            If blnRaiseevent Then
                If (_dataModifiedOnOpen = #1/1/1900#) Then Throw New Exception("La variabile _dataModifiedOnOpen non è stata impostata all'apertura del documento. Modificare il codice.")
                ' A differing write time means the document was saved while open.
                If Not _dataModifiedOnOpen = getDataModified(_fileName) Then
                    RaiseEvent evClosed(Me, New clsClosedPar(_fileName, _docId, _lstPar, _readOnly, True))
                Else
                    RaiseEvent evClosed(Me, New clsClosedPar(_fileName, _docId, _lstPar, _readOnly, False))
                End If
            End If
        End Sub

        ''' <summary>
        ''' Builds the text for the detection mode. The automatic modes hide the button by setting
        ''' its height to 0, and the form is shown modeless and owned by the control's form.
        ''' </summary>
        Protected Sub onOpenFrm()
            If _showForm Then
                Dim msg As String = ""
                Dim msgDett As String = ""
                Dim strModificaLettura As String = IIf(_readOnly, " lettura ", " modifica ")
                _frmClosedDoc = New frmDocClosed
                If _tipoRilevamento = enTipoRilevamento.manualButtonClick Then
                    _frmClosedDoc.btnClose.Height = 70
                    msg = "L'applicazione usata per la" & strModificaLettura & " del file o documento non è pienamente compatibile con il software in uso." & vbCrLf
                    msg = msg & "Premere il pulsante in basso solo una volta terminata la" & strModificaLettura & "del file o documento"
                ElseIf _tipoRilevamento = enTipoRilevamento.fileUnlocked Then
                    _frmClosedDoc.lbl.Height = 40
                    _frmClosedDoc.btnClose.Height = 0
                    msg = "La presente finestra sparirà automaticamente una volta chiuso il documento che si sta " & IIf(_readOnly, "leggendo", "modificando")
                ElseIf _tipoRilevamento = enTipoRilevamento.processClose Then
                    _frmClosedDoc.lbl.Height = 40
                    _frmClosedDoc.btnClose.Height = 0
                    msg = "La presente finestra sparirà automaticamente una volta chiusa l'applicazione utilizzata per la " & strModificaLettura & " del documento"
                End If

                msgDett = "Altre informazioni" & vbCrLf
                msgDett = msgDett & "documento aperto: " & _fileName & vbCrLf
                msgDett = msgDett & "applicazione utilizzata per l'apertura: " & _pProcessName & vbCrLf
                msgDett = msgDett & "percorso: " & _pMainModule_fileName & vbCrLf
                msgDett = msgDett & "titolo applicazione: " & _pMainWindowTitle & vbCrLf

                _frmClosedDoc.msg = msg
                _frmClosedDoc.msgDett = msgDett

                ' FindForm must return a form, so the control has to be hosted on one.
                Dim parForm As Form = _threadControl.FindForm
                ' Centres over the parent: Left 100, width 800 and dialog width 400 give 100 +
                ' (800 - 400) / 2 = 300.
                _frmClosedDoc.Left = parForm.Left + (parForm.Width - _frmClosedDoc.Size.Width) / 2
                _frmClosedDoc.Top = parForm.Top + (parForm.Height - _frmClosedDoc.Size.Height) / 2
                _frmClosedDoc.Show(parForm)
            End If
        End Sub
    End Class
    ''' <summary>
    ''' Opens the file through the nsO Word wrapper and exposes the opened document through
    ''' ndWordDoc, which another thread may call while the worker is still opening.
    ''' </summary>
    Public Class clsWordDocOpen
        Inherits clsDocOpen

        ''' <summary>
        ''' _readOnly and _docId are never set here, so evClosed reports False and 0 for them;
        ''' _showForm keeps its True default.
        ''' </summary>
        Public Sub New(ByVal threadControl As Control, ByVal fileName As String, ByVal lstPar As Dictionary(Of String, Object))
            setDataModifiedOnOpen(fileName)
            _lstPar = lstPar
            _threadControl = threadControl
            _fileName = fileName
            t = New System.Threading.Thread(AddressOf fnOpenDoc)
            t.IsBackground = True
            t.Start()
        End Sub

        Private _WordDoc As nsO.clsWordDoc

        Private Sub fnOpenDoc()
            Try
                ' _inUse starts True and is cleared only after the lock check passes; if the file
                ' is locked it stays True and ndWordDoc gives up after its retries.
                _inUse = True
                If isFileInUse(_fileName) Then
                    Throw New System.IO.IOException("File " & _fileName & " utilizzato da un altro processo")
                End If
                _inUse = False
                Dim WordApp As nsO.clsWordApp = New nsO.clsWordApp(False)
                ' The result is kept in _WordDoc, which ndWordDoc waits on.
                _WordDoc = WordApp.fnOpenDoc(_fileName, False)
                _tipoRilevamento = enTipoRilevamento.fileUnlocked
                _pProcessName = "Microsoft Word"
                _pMainWindowTitle = ""
                _pMainModule_fileName = ""
                _threadControl.Invoke(New delOpenFrm(AddressOf onOpenFrm))

                Try
                    ' Marking the Word normal template as saved stops Word asking to save it; this
                    ' is repeated in the loop and errors are ignored.
                    WordApp.ndBase.NormalTemplate.Saved() = True
                Catch ex As Exception

                End Try
                ' Gives Word time to take its lock before polling starts.
                System.Threading.Thread.Sleep(1000)
                Do
                    Try
                        WordApp.ndBase.NormalTemplate.Saved() = True
                    Catch ex As Exception

                    End Try


                    System.Threading.Thread.Sleep(100)
                Loop While isFileInUse(_fileName)

                If _threadControl.Created Then _threadControl.Invoke(New delClosed(AddressOf onClosed), True)
            Catch ex As Exception
                ' Lets ndWordDoc stop waiting for _WordDoc and throw.
                _openFailed = True
                If _threadControl.Created Then
                    _threadControl.Invoke(New delThrowException(AddressOf onThrowException), ex)
                Else
                    Throw ex
                End If
            End Try
        End Sub

        Private _openFailed As Boolean = False

        Private _inUse As Boolean = True
        Public ReadOnly Property ndWordDoc As nsO.clsWordDoc
            Get
                ' Up to 100 tries of 100 ms, about ten seconds, for the lock check to pass. After
                ' that it waits for _WordDoc until the worker sets it or fails.
                Dim i As Integer = 1
                Do
                    If Not _inUse Then
                        Do While IsNothing(_WordDoc) AndAlso Not _openFailed
                            System.Threading.Thread.Sleep(200)
                        Loop
                        ' Reached when the worker failed after the lock check, so no document was
                        ' set.
                        If IsNothing(_WordDoc) Then Throw New Exception("Impossibile aprire il documento Word nella sub fnOpenDoc")
                        Return _WordDoc
                    Else
                        Threading.Thread.Sleep(100)
                        i = i + 1
                    End If
                Loop While i <= 100
                Throw New Exception("Impossibile aprire il documento Word nella sub fnOpenDoc (il file potrebbe essere già in uso prima dell'apertura)")
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Both publish overloads return a Long, the same type fnRetrieveDoc takes as id.
    ''' </summary>
    Public MustOverride Function fnPublishDoc(name As String, compress As Boolean, fullName As String) As Long
    Public MustOverride Function fnPublishDoc(name As String, compress As Boolean, data() As Byte) As Long
    Public MustOverride Function fnRetrieveDoc(id As Long) As clsRetrieveDocRis

    <Fesersoft.VB.Comments.VBXC_Param("extension", "estensione del file che verrà creato")>
    <Fesersoft.VB.Comments.VBXC_Param("data", "Contenuto del file che verrà creato")>
    <Fesersoft.VB.Comments.VBXC_Param("name", "nome del file (a cui verrà aggiunto il suffisso data e ora)")>
    <Fesersoft.VB.Comments.VBXmlComment("Restituisce il fullName del file creato; crea un file con il nome specificato (accodando data e ora) nella cartella temporanea di windows; il file viene creato a partire dall'array di byte passato")>
    Public Function fnCreateTempDoc(name As String, extension As String, data() As Byte) As String
        ' The timestamp only goes down to seconds, so two calls with the same name in one second
        ' get the same path, and the later write replaces the earlier file.
        Dim tempPath As String = System.IO.Path.GetTempPath()
        Dim tempName As String = System.IO.Path.Combine(tempPath, name & "_" & Now.ToString("dd_MM_yy_HH_mm_ss") & extension)
        My.Computer.FileSystem.WriteAllBytes(tempName, data, False)
        Return tempName
    End Function

    <Fesersoft.VB.Comments.VBXmlComment("Restituisce il fullName del file creato; crea un file con il nome del file origine (accodando data e ora) nella cartella temporanea di windows; il file viene creato a partire dal file specificato (modello)")>
    <Fesersoft.VB.Comments.VBXC_Param("fullNameSource", "Nome del file del modello (completo)")>
    Public Function fnCreateTempDoc(fullNameSource As String, Optional blnMillesimi As Boolean = False) As String
        Dim tempPath As String = System.IO.Path.GetTempPath()
        Dim extension As String = System.IO.Path.GetExtension(fullNameSource)
        Dim FileNameWithoutExtension As String = System.IO.Path.GetFileNameWithoutExtension(fullNameSource)
        Dim tempName As String = ""
        If Not blnMillesimi Then
            tempName = System.IO.Path.Combine(tempPath, FileNameWithoutExtension & "_" & Now.ToString("dd_MM_yy_HH_mm_ss") & extension)
        Else
            tempName = System.IO.Path.Combine(tempPath, FileNameWithoutExtension & "_" & Now.ToString("dd_MM_yy_HH_mm_ss_fff") & extension)
        End If

        My.Computer.FileSystem.CopyFile(fullNameSource, tempName, True)
        Return tempName
    End Function

    ''' <summary>
    ''' Returns as soon as the worker starts; the caller learns of the end only through evClosed.
    ''' </summary>
    Public Function fnOpenDoc(ByVal threadControl As Control, ByVal fileName As String, ByVal blnReadOnly As Boolean) As clsDocOpen
        Return New clsDocOpen(threadControl, fileName, blnReadOnly)
    End Function

    Public Function fnOpenDoc(ByVal threadControl As Control, ByVal fileName As String, ByVal docId As Long, lstPar As Dictionary(Of String, Object), ByVal blnReadOnly As Boolean, ByVal showForm As Boolean) As clsDocOpen
        Return New clsDocOpen(threadControl, fileName, docId, lstPar, blnReadOnly, showForm)
    End Function

    ''' <summary>
    ''' Opens with no parameter dictionary.
    ''' </summary>
    Public Function fnOpenWordDoc(ByVal threadControl As Control, ByVal fileName As String) As clsWordDocOpen
        Return fnOpenWordDoc(threadControl, fileName, Nothing)
    End Function

    Public Function fnOpenWordDoc(ByVal threadControl As Control, ByVal fileName As String, ByVal lstPar As Dictionary(Of String, Object)) As clsWordDocOpen
        Return New clsWordDocOpen(threadControl, fileName, lstPar)
    End Function

End Class
