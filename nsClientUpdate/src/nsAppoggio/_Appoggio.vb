Imports System.IO
Imports System.Reflection

Namespace nsAppoggio
Public Module _Appoggio


#Region "fnLeggiFile"
    ''' <summary>
    ''' Filter callback called for each file found; returning False leaves the file out of the
    ''' result. relativeFileName is the path below the starting folder, without a leading separator.
    ''' </summary>
    Public Delegate Function delLeggiFile(fi As System.IO.FileInfo, relativeFileName As String) As Boolean
    ''' <summary>
    ''' Filter callback for each subfolder; returning False skips that folder and everything beneath
    ''' it, so no file inside it is visited.
    ''' </summary>
    Public Delegate Function delLeggiCartella(di As System.IO.DirectoryInfo, relativePath As String) As Boolean

    ''' <summary>
    ''' Wraps the path in a DirectoryInfo and hands off to the overload below.
    ''' </summary>
    Public Function fnLeggiFile(cartella As String, delLeggiFile As delLeggiFile, delLeggiCartella As delLeggiCartella) As List(Of clsFileInfo)
        Return fnLeggiFile(New DirectoryInfo(cartella), delLeggiFile, delLeggiCartella)
    End Function

    ''' <summary>
    ''' Walks the tree depth-first. The starting folder is both the root for relative names and the
    ''' first folder visited. Either callback may be Nothing, which accepts everything.
    ''' </summary>
    Public Function fnLeggiFile(cartella As DirectoryInfo, delLeggiFile As delLeggiFile, delLeggiCartella As delLeggiCartella) As List(Of clsFileInfo)
        Dim lstRis As New List(Of clsFileInfo)
        leggiFileRic(cartella, cartella, delLeggiFile, delLeggiCartella, lstRis)
        Return lstRis
    End Function

    Private Sub leggiFileRic(cartellaIniziale As DirectoryInfo, cartellaCorrente As DirectoryInfo, delLeggiFile As delLeggiFile, delLeggiCartella As delLeggiCartella, lstRis As List(Of clsFileInfo))
        For Each fi As FileInfo In cartellaCorrente.GetFiles
            ' Cuts the root's full path off the front. For example, root C:\app and file
            ' C:\app\bin\a.dll give \bin\a.dll, and the next line drops the separator to leave
            ' bin\a.dll.
            Dim relativePath As String = fi.FullName.Substring(cartellaIniziale.FullName.Length)
            If relativePath.StartsWith(IO.Path.DirectorySeparatorChar) Then relativePath = relativePath.Substring(1)
            ' A folder's own files are listed before its subfolders are entered, so they come
            ' before its descendants' files in the list.
            If Not IsNothing(delLeggiFile) AndAlso Not delLeggiFile(fi, relativePath) Then Continue For
            ' Only the relative name and last write time are kept; these are the two values
            ' fnListaFileModificati compares.
            lstRis.Add(New clsFileInfo(relativePath, fi.LastWriteTime))
        Next
        For Each di As DirectoryInfo In cartellaCorrente.GetDirectories
            Dim relativePath As String = di.FullName.Substring(cartellaIniziale.FullName.Length)
            If relativePath.StartsWith(IO.Path.DirectorySeparatorChar) Then relativePath = relativePath.Substring(1)
            If Not IsNothing(delLeggiCartella) AndAlso Not delLeggiCartella(di, relativePath) Then Continue For
            ' The recursion passes the same root and list down, so every level adds to one shared
            ' result.
            leggiFileRic(cartellaIniziale, di, delLeggiFile, delLeggiCartella, lstRis)
        Next
    End Sub
#End Region

    Public Class clsStato
        Public cartellaAvvio As String
    End Class

    ''' <summary>
    ''' Holds the source file list and the root folder. Callers set listaFileOrigine before calling
    ''' fnListaFileModificati; otherwise its loop over Nothing throws.
    ''' </summary>
    Public Class clsFileSync
        Inherits MarshalByRefObject
        Private myLstFileOrigine As List(Of clsFileInfo)
        Private myCartellaIniziale As String

        ''' <summary>
        ''' Returning Nothing gives the remoting lease no expiry, so a proxy to this object stays
        ''' usable while the host runs.
        ''' </summary>
        Public Overrides Function InitializeLifetimeService() As Object
            Return Nothing
        End Function

        Public Sub New(cartellaIniziale As String)
            myCartellaIniziale = cartellaIniziale
        End Sub

        Public WriteOnly Property listaFileOrigine As List(Of clsFileInfo)
            Set(value As List(Of clsFileInfo))
                myLstFileOrigine = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the names of source files that are missing from the destination list or whose
        ''' timestamps differ. Files that exist only at the destination are ignored.
        ''' </summary>
        Public Function fnListaFileModificati(nomeFileUpdate As String, lstFileDestinazione As List(Of clsFileInfo)) As List(Of String)

            Dim lstRis As New List(Of String)
            ' Case-insensitive keys make bin\A.dll and BIN\a.dll the same file. Add throws if the
            ' destination list holds two such names.
            Dim dicFileDestinazione As New Dictionary(Of String, clsFileInfo)(New clsCaseInsensitiveEqualityComparer)

            For Each f As clsFileInfo In lstFileDestinazione
                dicFileDestinazione.Add(f.nome, f)
            Next

            For Each f As clsFileInfo In myLstFileOrigine
                If dicFileDestinazione.ContainsKey(f.nome) Then
                    ' A gap of 10 ticks (one microsecond) or more counts as a change. For example,
                    ' two times 5 ticks apart are treated as equal.
                    If Math.Abs((dicFileDestinazione(f.nome).dataUltimaModifica - f.dataUltimaModifica).Ticks) >= 10 Then
                        ' The file named nomeFileUpdate is skipped when it has only changed, but
                        ' it is still reported when it is missing at the destination.
                        If Not f.nome.Equals(nomeFileUpdate, StringComparison.OrdinalIgnoreCase) Then
                            lstRis.Add(f.nome)
                        End If
                    End If
                Else
                    lstRis.Add(f.nome)
                End If
            Next

            Return lstRis
        End Function

        <Serializable()> _
        Public Class clsRiceviFilePar
            Public nome As String
            Public Sub New(nomeFile As String)
                nome = nomeFile
            End Sub
        End Class

        <Serializable()> _
        Public Class clsRiceviFileParRis
            Public ndEsito As enEsitoRiceviFile
            Public ndErrore As String
            Public ndDataUltimaModifica As Date
            Public ndFile() As Byte
            Public Enum enEsitoRiceviFile
                successo
                erroreDiLettura
            End Enum

            ''' <summary>
            ''' Creates the target folder if needed, overwrites any existing file with the received
            ''' bytes, then copies over the source timestamp. Setting the time after Close keeps the
            ''' write from replacing it, so a later comparison sees the two copies as equal.
            ''' </summary>
            Public Sub fnScriviFile(nomeFile As String)
                Dim fi As New FileInfo(nomeFile)
                System.IO.Directory.CreateDirectory(fi.DirectoryName)
                Dim fs As System.IO.FileStream = fi.Open(FileMode.Create, FileAccess.Write)
                Dim buf() = ndFile
                fs.Write(buf, 0, buf.Length)
                fs.Close()
                fi.LastWriteTime = ndDataUltimaModifica
            End Sub
        End Class

        ''' <summary>
        ''' Reads a file under the root for a remote caller. Any failure, including a path outside
        ''' the root, comes back as erroreDiLettura with the exception text rather than being
        ''' thrown.
        ''' </summary>
        Function fnRiceviFile(par As clsRiceviFilePar) As clsRiceviFileParRis
            Dim ndFile() As Byte
            Dim nomeFileCompleto As String = IO.Path.Combine(myCartellaIniziale, par.nome)
            Dim ris As New clsRiceviFileParRis
            Try
                If Not fnPercorsoInterno(nomeFileCompleto) Then
                    Throw New UnauthorizedAccessException("Il file richiesto non si trova nella cartella iniziale.")
                End If
                ' Locking on the instance makes concurrent callers of the same object read one at
                ' a time.
                SyncLock Me
                    Dim fiOrigine As New System.IO.FileInfo(nomeFileCompleto)
                    ris.ndDataUltimaModifica = fiOrigine.LastWriteTime
                    Dim fs As New System.IO.FileStream(nomeFileCompleto, System.IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
                    ' The upper bound is the length minus one, so a 100-byte file gives indices 0
                    ' to 99 and an empty file gives an empty array.
                    ReDim ndFile(fs.Length - 1)
                    fs.Read(ndFile, 0, fs.Length)

                    fs.Close()
                End SyncLock
                ris.ndFile = ndFile
                ris.ndEsito = clsRiceviFileParRis.enEsitoRiceviFile.successo
            Catch ex As Exception
                ris.ndEsito = clsRiceviFileParRis.enEsitoRiceviFile.erroreDiLettura
                ris.ndErrore = ex.ToString
            End Try

            Return ris
        End Function

        Private Function fnPercorsoInterno(nomeFileCompleto As String) As Boolean
            ' An empty or missing root means the current directory. GetFullPath resolves ..
            ' segments, so a name such as ..\x ends up outside the base and fails the prefix test.
            Dim cartellaBase As String = IO.Path.GetFullPath(If(String.IsNullOrEmpty(myCartellaIniziale), ".", myCartellaIniziale))
            ' The trailing separator stops a sibling folder such as C:\appX from matching the base
            ' C:\app.
            If Not cartellaBase.EndsWith(IO.Path.DirectorySeparatorChar.ToString()) Then cartellaBase &= IO.Path.DirectorySeparatorChar
            Dim percorso As String = IO.Path.GetFullPath(nomeFileCompleto)
            Return percorso.StartsWith(cartellaBase, StringComparison.OrdinalIgnoreCase)
        End Function
    End Class

    <Serializable()> _
    Public Class clsFileInfo
        Public nome As String
        Public dataUltimaModifica As Date
        Public Sub New(nome As String, dataUltimaModifica As Date)
            Me.nome = nome
            Me.dataUltimaModifica = dataUltimaModifica
        End Sub
    End Class

    ''' <summary>
    ''' Used as the comparer for both dictionaries. Hashing the lowercased string gives names that
    ''' differ only in case the same hash.
    ''' </summary>
    <Serializable()> _
    Public Class clsCaseInsensitiveEqualityComparer
        Implements System.Collections.Generic.IEqualityComparer(Of String)

        Public Overloads Function Equals(ByVal x As String, ByVal y As String) As Boolean Implements System.Collections.Generic.IEqualityComparer(Of String).Equals
            Return x.Equals(y, System.StringComparison.OrdinalIgnoreCase)
        End Function

        Public Overloads Function GetHashCode(ByVal obj As String) As Integer Implements System.Collections.Generic.IEqualityComparer(Of String).GetHashCode
            Return obj.ToLower().GetHashCode()
        End Function

    End Class

    Public Class clsTxtPar
        Friend myConfig As Dictionary(Of String, String)
        Friend myNomeFile As String

        ''' <summary>
        ''' Splits each line at its first '=', so a=b=c gives the name a and the value b=c. All tabs
        ''' are removed and both sides trimmed. Lines without '=' are skipped, and a name repeated
        ''' in any case makes Add throw.
        ''' </summary>
        Public Sub fnLoad(nomeFile As String)

            myNomeFile = nomeFile

            myConfig = New Dictionary(Of String, String)(New clsCaseInsensitiveEqualityComparer)
            Using sr As New StreamReader(nomeFile)
                Do While Not sr.EndOfStream
                    Dim riga As String = sr.ReadLine
                    riga = riga.Replace(vbTab, "")
                    Dim indice As Integer = riga.IndexOf("=")
                    If indice > -1 Then
                        Dim nomePar As String = riga.Substring(0, indice)
                        Dim value As String = riga.Substring(indice + 1)
                        myConfig.Add(nomePar.Trim, value.Trim)
                    End If
                Loop
            End Using

        End Sub

        ''' <summary>
        ''' Writes to the file last loaded, one pair per line with three tabs before "= ", which
        ''' fnLoad strips again on reading. Lines skipped during loading are not written back.
        ''' </summary>
        Public Sub fnSave()
            Using sw As New StreamWriter(myNomeFile)
                For Each kv As KeyValuePair(Of String, String) In myConfig
                    sw.WriteLine(kv.Key & vbTab & vbTab & vbTab & "= " & kv.Value)
                Next
            End Using
        End Sub

        ''' <summary>
        ''' Requires fnLoad first. Get throws KeyNotFoundException for an unknown name, while Set
        ''' adds a new name or replaces an existing value.
        ''' </summary>
        Default Public Property item(nomePar As String) As String
            Get
                Return myConfig.Item(nomePar)
            End Get
            Set(value As String)
                myConfig.Item(nomePar) = value
            End Set
        End Property

    End Class

End Module
End Namespace
