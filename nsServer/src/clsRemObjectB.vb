Imports System.Data.SqlClient
Imports nsServer.clsFunzioniCustom

''' <summary>
''' The server's remote object: records with their child tables, documents, ids, users, files and
''' settings. The client reaches it through nsClient's iRemObject; the caller's user id travels as
''' the "ticket" of the remoting call context.
''' </summary>
Public Class clsRemObjectB
    Inherits MarshalByRefObject

    ''' <summary>
    ''' nonSalvato is the value 0, so a new clsSalvaRis reports not saved until fnSaveRecord sets
    ''' salvato after the commit.
    ''' </summary>
    Public Enum enEsitoSalvataggio
        nonSalvato
        salvato
    End Enum

    ''' <summary>
    ''' Serializable result classes travel to the client by value, not as remote references.
    ''' </summary>
    <Serializable()> Public Class clsConnettiRis
        Public dataOraServer As Date
    End Class

    ''' <summary>
    ''' clsNewRecordRis and clsCopyRecordRis add only a type, so fnPreparaRecord builds all three
    ''' the same way.
    ''' </summary>
    <Serializable()> Public Class clsReadRecordRis
        Public dati As ns.nsDB.clsDati
        Public info As clsInfoTabellaRis
    End Class

    <Serializable()> Public Class clsNewRecordRis
        Inherits clsReadRecordRis
    End Class

    <Serializable()> Public Class clsCopyRecordRis
        Inherits clsReadRecordRis
    End Class

    <Serializable()> Public Class clsReadDocRis
        Public name As String
        Public data() As Byte
    End Class

    <Serializable()> Public Class clsNewDocRis
        Public id As Long
    End Class

    <Serializable()> Public Class clsSyncModelliFolderRis
        ''' <summary>The files of the modelli folder, name and date of last change.</summary>
        Public lstFile As New Dictionary(Of String, Date)(StringComparer.OrdinalIgnoreCase)
    End Class

    <Serializable()> Public Class clsGetFileRis
        Public data() As Byte
        Public dataUltimaModifica As Date
    End Class

    ''' <summary>
    ''' Returning Nothing gives this MarshalByRefObject an unlimited lease, so remoting does not
    ''' disconnect it when it sits idle.
    ''' </summary>
    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing
    End Function

    ''' <summary>The user id that the client puts in the call context.</summary>
    Private Function ticket() As Long
        ' A call with no ticket in its context gets -1, and the rules receive that -1 as the user.
        Return ns._object.nvl(Runtime.Remoting.Messaging.CallContext.LogicalGetData("ticket"), -1)
    End Function

    Private Shared Function fnLstPar(lstPar As Dictionary(Of String, Object)) As Dictionary(Of String, Object)
        ' A missing lstPar becomes an empty case-insensitive dictionary, so the loops and rules
        ' never meet Nothing; a dictionary the caller passes is kept with its own comparer.
        Return If(lstPar, New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase))
    End Function

    ''' <summary>
    ''' The required fields, defaults and locks of the record from its rules (those of its child
    ''' tables in lstInfoMolti).
    ''' </summary>
    Private Function fnInfoTabella(dati As ns.nsDB.clsDati, tipo As enTipoOperazione, lstPar As Dictionary(Of String, Object), blnSalva As Boolean) As clsInfoTabellaRis
        ' blnSalva tells the rules whether the info serves a save (fnSaveRecord passes True) or
        ' the opening of the form (fnPreparaRecord passes False).
        Dim par As New clsInfoTabellaPar With {.ticket = ticket(), .lstPar = lstPar, .tipoOperazione = tipo, .blnSalva = blnSalva, .dati = dati}
        Dim ris As New clsInfoTabellaRis
        ' fnGetOpCustom returns an Object, and assigning it to iOpCustomTab converts it, so a rule
        ' class that does not implement the interface makes this line throw.
        Dim op As iOpCustomTab = fnGetOpCustom(dati.nomeTabella)
        If op IsNot Nothing Then op.infoTabella(par, ris, dati)
        ' A table without rules (_list) takes as defaults the caller's parameters that name its
        ' columns: frmVList hands on the nameList of the list it shows.
        If op Is Nothing Then
            For Each kv In lstPar
                ' Keys of lstPar that name no column of the record are ignored.
                If dati.getColumnsInfo.ContainsKey(kv.Key) Then ris.lstDefault(kv.Key) = kv.Value
            Next
        End If
        ' This runs after the rules, so a default the rules set for a column wins over the
        ' database default for that column.
        fnAggiungiDefaultDb(ris, dati.nomeTabella)
        For Each figlia As String In dati.lstTabelleMolti.Keys
            Dim risMolti As New clsInfoTabellaRis
            ' Each child table has its own rule class and result, and opMolti is given the parent
            ' dati rather than the child table.
            Dim opMolti As iOpCustomTabMolti = fnGetOpCustom(figlia)
            If opMolti IsNot Nothing Then opMolti.infoTabella(par, risMolti, dati)
            fnAggiungiDefaultDb(risMolti, figlia)
            ris.lstInfoMolti(figlia) = risMolti
        Next
        Return ris
    End Function

    ''' <summary>The database's column defaults, where the rules give none.</summary>
    Private Shared Sub fnAggiungiDefaultDb(ris As clsInfoTabellaRis, tabella As String)
        ' fnDefaultColonne evaluates the column default expressions in one select; keys already
        ' present are skipped, so Add never meets a duplicate.
        For Each kv In db.fnDefaultColonne(tabella)
            If Not ris.lstDefault.ContainsKey(kv.Key) Then ris.lstDefault.Add(kv.Key, kv.Value)
        Next
    End Sub

    ''' <summary>A record for the form: its rules' info, and for a new one their defaults.</summary>
    Private Function fnPreparaRecord(Of T As {clsReadRecordRis, New})(dati As ns.nsDB.clsDati, tipo As enTipoOperazione, lstPar As Dictionary(Of String, Object), setDefault As Boolean) As T
        ' The three result types share this path and differ only in the type that is created.
        Dim ris As New T With {.dati = dati}
        ris.info = fnInfoTabella(dati, tipo, fnLstPar(lstPar), False)
        ' Only fnNewRecord can pass True here; fnReadRecord and fnCopyRecord pass False, so a
        ' stored or copied record keeps its own values.
        If setDefault Then
            For Each kv In ris.info.lstDefault
                ' Only defaults that name a column of the record are written; child table defaults
                ' stay in lstInfoMolti and are not applied here.
                If dati.getColumnsInfo.ContainsKey(kv.Key) Then dati.record(kv.Key) = kv.Value
            Next
        End If
        Return ris
    End Function

    Public Function fnReadRecord(tabella As String, id As Long, Optional lstPar As Dictionary(Of String, Object) = Nothing) As clsReadRecordRis
        Return fnPreparaRecord(Of clsReadRecordRis)(db.fnReadRecordEx(tabella, id), enTipoOperazione.modifica, lstPar, False)
    End Function

    Public Function fnNewRecord(nomeTabella As String, setDefault As Boolean, Optional lstPar As Dictionary(Of String, Object) = Nothing) As clsNewRecordRis
        ' The id is drawn from the counter before anything is written, so a new record that is
        ' never saved still uses up one id.
        Return fnPreparaRecord(Of clsNewRecordRis)(db.fnNewRecordEx(nomeTabella, fnNewId()), enTipoOperazione.nuovo, lstPar, setDefault)
    End Function

    ''' <summary>A new record with the fields and child rows of the record id.</summary>
    Public Function fnCopyRecord(tabella As String, id As Long, Optional lstPar As Dictionary(Of String, Object) = Nothing) As clsCopyRecordRis
        Dim origine As ns.nsDB.clsDati = db.fnReadRecordEx(tabella, id)
        Dim dati As ns.nsDB.clsDati = db.fnNewRecordEx(tabella, fnNewId())
        For Each c As DataColumn In origine.record(0).Table.Columns
            ' Every field but id and deleted is copied, so the copy keeps the new id that fnNewId
            ' gave it.
            If c.ColumnName <> "id" AndAlso c.ColumnName <> "deleted" Then dati.record(c.ColumnName) = origine.record(c.ColumnName)
        Next
        For Each figlia As ns.nsDB.clsDati In origine.lstTabelleMolti.Values
            For Each dr As DataRow In figlia.lstRecordF(False)
                ' The new record has the same child tables as the original, since fnTabelleFiglie
                ' lists them from the same table name.
                Dim nuova As DataRow = dati.lstTabelleMolti(figlia.nomeTabella).newRow(Nothing)
                For Each c As DataColumn In dr.Table.Columns
                    ' id and id_Padre are left unset; fnSalvaRecordEx gives both a value to each
                    ' child row it inserts.
                    If c.ColumnName <> "id" AndAlso c.ColumnName <> "id_Padre" Then nuova(c.ColumnName) = dr(c)
                Next
            Next
        Next
        Return fnPreparaRecord(Of clsCopyRecordRis)(dati, enTipoOperazione.Copy, lstPar, False)
    End Function

    ''' <summary>
    ''' Saves the record and its child rows in one transaction: required fields, then the rules'
    ''' salva (record, child tables), salva2, the write and salvaAfter. Any field error rolls it
    ''' all back; datiRis is then the record as sent, else the record as stored.
    ''' </summary>
    Public Function fnSaveRecord(dati As ns.nsDB.clsDati, ByRef datiRis As ns.nsDB.clsDati, Optional lstPar As Dictionary(Of String, Object) = Nothing) As clsSalvaRis
        Dim ris As New clsSalvaRis
        lstPar = fnLstPar(lstPar)
        Using cn As SqlConnection = db.fnOpenCn, t As SqlTransaction = cn.BeginTransaction
            Try
                ' The table name is put into the text and only the id is a parameter; a record
                ' counts as new when no row with its id exists yet.
                Dim cmd As New SqlCommand("select count(*) from " & dati.nomeTabella & " where id=@id", cn, t)
                cmd.Parameters.AddWithValue("@id", dati.id)
                ' Example: a record from fnNewRecord has count 0, so blnNuovo is True and the
                ' write is an insert; one from fnReadRecord has count 1 and is updated.
                Dim par As New clsSalvaPar With {.t = t, .cn = cn, .blnNuovo = CInt(cmd.ExecuteScalar) = 0, .ticket = ticket(), .lstPar = lstPar}
                ris.info = fnInfoTabella(dati, If(par.blnNuovo, enTipoOperazione.nuovo, enTipoOperazione.modifica), lstPar, True)
                For Each campo As String In ris.info.lstCampiObbligatori
                    ' A field is missing when it is null or its text is empty, so "" or DBNull
                    ' adds an error while a single space passes; names that are not columns of the
                    ' record are skipped.
                    If dati.getColumnsInfo.ContainsKey(campo) AndAlso ns._object.nvl(dati.record(campo), "").ToString = "" Then
                        ris.lstCampiErrori.Add(dati.id, campo, "campo obbligatorio")
                    End If
                Next
                ' The rules run only when every required field is filled.
                If ris.lstCampiErrori.Count = 0 Then
                    Dim op As iOpCustomTab = fnGetOpCustom(dati.nomeTabella)
                    ' The rules get par with t and cn, so anything they write joins this
                    ' transaction and is undone by the rollback below.
                    If op IsNot Nothing Then op.salva(par, ris, dati)
                    For Each figlia As String In dati.lstTabelleMolti.Keys
                        Dim opMolti As iOpCustomTabMolti = fnGetOpCustom(figlia)
                        If opMolti IsNot Nothing Then opMolti.salva(par, ris, dati)
                    Next
                    ' salva2 runs after every child table's salva, so it sees what those rules
                    ' changed in dati.
                    If op IsNot Nothing Then op.salva2(par, ris, dati)
                    ' The rules can add field errors themselves; any error skips both the write
                    ' and salvaAfter.
                    If ris.lstCampiErrori.Count = 0 Then
                        ' New child rows draw their ids through fnNewId(n, t), inside this
                        ' transaction, so a rollback also undoes the counter step.
                        db.fnSalvaRecordEx(dati, par.blnNuovo, t, Function(n) fnNewId(n, t))
                        If op IsNot Nothing Then op.salvaAfter(par, ris, dati)
                    End If
                End If
                If ris.lstCampiErrori.Count > 0 Then
                    t.Rollback()
                    ris.esitoSalvataggio = enEsitoSalvataggio.nonSalvato
                    ' datiRis is the record as sent, so the client keeps the values the user
                    ' entered.
                    datiRis = dati
                    Return ris
                End If
                t.Commit()
            Catch
                ' t.Connection is Nothing once the transaction has been committed or rolled back,
                ' so a failure after Commit is not rolled back a second time; the exception still
                ' goes to the caller.
                If t.Connection IsNot Nothing Then t.Rollback()
                Throw
            End Try
        End Using
        ris.esitoSalvataggio = enEsitoSalvataggio.salvato
        ' This is read after the commit and outside the transaction, so datiRis carries the stored
        ' values, including database defaults and the new child ids.
        datiRis = db.fnReadRecordEx(dati.nomeTabella, dati.id)
        Return ris
    End Function

    ''' <summary>Deletes the record and its child rows, with the rules' elimina, elimina2 and eliminaAfter, in one transaction.</summary>
    Public Function fnDeleteRecord(nomeTabella As String, id As Long, Optional lstPar As Dictionary(Of String, Object) = Nothing) As clsEliminaRis
        Dim ris As New clsEliminaRis
        Using cn As SqlConnection = db.fnOpenCn, t As SqlTransaction = cn.BeginTransaction
            Try
                ' The record is read inside t, so the rules and the delete all see the same data.
                Dim dati As ns.nsDB.clsDati = db.fnReadRecordEx(nomeTabella, id, t)
                Dim par As New clsEliminaPar With {.t = t, .ticket = ticket(), .lstPar = fnLstPar(lstPar)}
                Dim op As iOpCustomTab = fnGetOpCustom(nomeTabella)
                If op IsNot Nothing Then op.elimina(par, ris, dati)
                For Each figlia As String In dati.lstTabelleMolti.Keys
                    Dim opMolti As iOpCustomTabMolti = fnGetOpCustom(figlia)
                    If opMolti IsNot Nothing Then opMolti.elimina(par, ris, dati, True)
                Next
                If op IsNot Nothing Then op.elimina2(par, ris, dati)
                ' fnEliminaRecordEx deletes the child rows before the record itself.
                db.fnEliminaRecordEx(dati, t)
                If op IsNot Nothing Then op.eliminaAfter(par, ris, dati)
                t.Commit()
            Catch
                If t.Connection IsNot Nothing Then t.Rollback()
                Throw
            End Try
        End Using
        ' eliminato is set only after the commit; a failure throws instead of returning False.
        ris.eliminato = True
        Return ris
    End Function

    Public Function fnConnetti() As clsConnettiRis
        ' Now is the server's local time.
        Return New clsConnettiRis With {.dataOraServer = Now}
    End Function

    Public Function getConfig(key As String) As String
        ' The result is Nothing when appSettings has no such key.
        Return Configuration.ConfigurationManager.AppSettings(key)
    End Function

    Public Function fnNewId() As Long
        Return fnNewId(1)
    End Function

    ''' <summary>The first of range new ids, from the counter in _id.</summary>
    Public Function fnNewId(range As Integer) As Long
        ' SyncLock serializes callers on this instance; the counter step runs in its own
        ' transaction, which is committed before the id is returned.
        SyncLock Me
            Using cn As SqlConnection = db.fnOpenCn
                Using t As SqlTransaction = cn.BeginTransaction
                    Dim primo As Long = fnNewId(range, t)
                    t.Commit()
                    Return primo
                End Using
            End Using
        End SyncLock
    End Function

    ''' <summary>The first of range new ids, inside the transaction t of a save.</summary>
    Public Function fnNewId(range As Integer, t As SqlTransaction) As Long
        Dim cmd As New SqlCommand("update _id set id=id+@range", t.Connection, t)
        cmd.Parameters.AddWithValue("@range", range)
        cmd.ExecuteNonQuery()
        ' The update and the read share t, so the read sees the raised counter. Example: with the
        ' counter at 100 and range 3, the update makes it 103 and this returns 103-3+1=101, so ids
        ' 101, 102 and 103 belong to the caller.
        Return CLng(New SqlCommand("select id from _id", t.Connection, t).ExecuteScalar) - range + 1
    End Function

    Public Sub fnAggiornaListaUtenti()
        fnAggiornaListaUtenti(Nothing)
    End Sub

    ''' <summary>Reloads app.lstUser from _users, inside t when a save of _users is running.</summary>
    Public Sub fnAggiornaListaUtenti(t As SqlTransaction)
        Dim dt As DataTable
        ' With t, the select runs inside the save's transaction, so it sees _users rows that are
        ' not yet committed.
        If IsNothing(t) Then
            dt = db.fnExeDT("select * from _users")
        Else
            dt = db.fnExeDT(New SqlCommand("select * from _users", t.Connection, t))
        End If
        Dim lst As New Dictionary(Of Long, nsControls.clsUserInfo)
        For Each dr As DataRow In dt.Rows
            ' The entries are keyed by id, a null userName becomes "", and the whole row is kept
            ' in .dr.
            lst(dr("id")) = New nsControls.clsUserInfo(dr("id"), ns._object.nvl(dr("userName"), "")) With {.dr = dr}
        Next
        ' A complete new dictionary replaces app.lstUser in one assignment instead of being filled
        ' in place.
        app.lstUser = lst
    End Sub

    Public Function fnReadDoc(id As Long) As clsReadDocRis
        Dim cmd As New SqlCommand("select name, compress, content from _doc where id=@id")
        cmd.Parameters.AddWithValue("@id", id)
        Dim dr As DataRow = db.fnExeDR(cmd)
        Dim data() As Byte = dr("content")
        ' compress records whether fnNewDoc stored the content gzip-compressed.
        If dr("compress") Then
            Using ms As New IO.MemoryStream, gz As New IO.Compression.GZipStream(New IO.MemoryStream(data), IO.Compression.CompressionMode.Decompress)
                gz.CopyTo(ms)
                data = ms.ToArray
            End Using
        End If
        Return New clsReadDocRis With {.name = dr("name"), .data = data}
    End Function

    ''' <summary>Stores a document in _doc (compressed when compress) and gives its id.</summary>
    Public Function fnNewDoc(name As String, compress As Boolean, data() As Byte) As clsNewDocRis
        Dim contenuto() As Byte = data
        If compress Then
            ' contenuto is read only after the inner Using has disposed the GZipStream, because
            ' disposing writes the last compressed block into ms; ToArray still works on the
            ' closed MemoryStream.
            Using ms As New IO.MemoryStream
                Using gz As New IO.Compression.GZipStream(ms, IO.Compression.CompressionMode.Compress)
                    gz.Write(data, 0, data.Length)
                End Using
                contenuto = ms.ToArray
            End Using
        End If
        ' Document ids come from the same _id counter as record ids.
        Dim ris As New clsNewDocRis With {.id = fnNewId()}
        Dim cmd As New SqlCommand("insert into _doc (id, name, extension, dateCreate, size, compress, content) values (@id, @name, @extension, @dateCreate, @size, @compress, @content)")
        cmd.Parameters.AddWithValue("@id", ris.id)
        cmd.Parameters.AddWithValue("@name", IO.Path.GetFileName(name))
        cmd.Parameters.AddWithValue("@extension", IO.Path.GetExtension(name))
        cmd.Parameters.AddWithValue("@dateCreate", Now)
        ' size is the uncompressed length, while content holds the bytes as they are stored.
        cmd.Parameters.AddWithValue("@size", data.Length)
        cmd.Parameters.AddWithValue("@compress", compress)
        ' A VarBinary size of -1 means varbinary(max), so the content is not cut to a fixed
        ' length.
        cmd.Parameters.Add("@content", SqlDbType.VarBinary, -1).Value = contenuto
        db.fnExeNonQuery(cmd)
        Return ris
    End Function

    Public Function fnSyncModelliFolder() As clsSyncModelliFolderRis
        Dim ris As New clsSyncModelliFolderRis
        Dim cartella As String = IO.Path.Combine(cartellaClient, "modelli")
        ' Only the top level of modelli is listed; if the folder is missing, the list comes back
        ' empty.
        If IO.Directory.Exists(cartella) Then
            For Each f As String In IO.Directory.GetFiles(cartella)
                ' Keys are bare file names, compared without regard to case.
                ris.lstFile(IO.Path.GetFileName(f)) = IO.File.GetLastWriteTime(f)
            Next
        End If
        Return ris
    End Function

    ''' <summary>A file of the modelli folder.</summary>
    Public Function fnGetFile(fileName As String) As clsGetFileRis
        ' GetFileName drops any folder part of fileName, so only a file directly inside modelli is
        ' read; for example "..\x.doc" reads modelli\x.doc.
        Dim nome As String = IO.Path.Combine(cartellaClient, "modelli", IO.Path.GetFileName(fileName))
        Return New clsGetFileRis With {.data = IO.File.ReadAllBytes(nome), .dataUltimaModifica = IO.File.GetLastWriteTime(nome)}
    End Function

    Public Sub fnSendMail(mail As ns.ndMail.clsMail)
        Dim cfg = Configuration.ConfigurationManager.AppSettings
        ' The SMTP server and the sender both come from appSettings; the sender is not taken from
        ' mail.
        Using smtp As New Net.Mail.SmtpClient(cfg("smtpServer"))
            smtp.Send(cfg("mittenteMail"), mail.destinatari, mail.oggetto, mail.testo)
        End Using
    End Sub

End Class
