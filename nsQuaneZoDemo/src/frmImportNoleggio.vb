' Imports customer records from an Access table (tab_anagrafica) into the SQL clienti table. The
' import click handler reads every source row into a disconnected DataTable and closes the Access
' connection. It then walks the rows inside one SQL transaction, looking for an existing client by
' old noleggio id, then by type and name, then by VAT number or fiscal code. A match is merged
' through updateDati; no match is inserted through inserisciDati. The smaller helpers normalise
' names, dates, notes and client type, and the transaction is committed only after the last row.
Imports ns
Imports ns.nsDB
Imports nsClient
Public Class frmImportNoleggio
    ''' <summary>
    ''' Reentrancy guard: Application.DoEvents inside the import loop can process another click on
    ''' btnImporta while an import is still running.
    ''' </summary>
    Private mImportInCorso As Boolean
    ''' <summary>
    ''' Incremented by updateDati whenever the matched client has neither old_id_officina nor
    ''' old_id_deposito set.
    ''' </summary>
    Private n As Integer = 0
    Private Sub btnSfoglia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSfoglia.Click
        ' Cancelling the dialog leaves the current path in txtFile unchanged.
        If ofd.ShowDialog <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
        txtFile.Text = ofd.FileName
    End Sub
    Private Sub btnImporta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImporta.Click
        If mImportInCorso Then Exit Sub
        mImportInCorso = True
        Try
        Dim conString As String
        Dim cn As OleDb.OleDbConnection
        Dim dti As DataTable
        Dim dri As DataRow

        ' The Jet 4.0 provider opens the Access file whose path is in txtFile, appended to the
        ' connection string exactly as typed.
        conString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + txtFile.Text
        cn = New OleDb.OleDbConnection(conString)
        cn.Open()

        ' The whole table is loaded first, so the Access connection can be released before any SQL
        ' work begins; the Finally disposes it even if the query fails.
        Try
            dti = _DbConnection.ndExeDT(cn, "Select * from tab_anagrafica")
        Finally
            cn.Dispose()
        End Try

        Using cnt As SqlClient.SqlConnection = db.fnOpenCn
            Dim tnr As SqlClient.SqlTransaction
            ' One transaction spans every row, so a failure on any row means the import is never
            ' committed.
            tnr = cnt.BeginTransaction
            Dim nProg As Integer = 0
            For Each dri In dti.Rows
                nProg += 1
                ' Shows progress in the form title, e.g. "3 di 120"; DoEvents lets the window
                ' repaint during the loop.
                Me.Text = nProg & " di " & dti.Rows.Count
                Application.DoEvents()

                ' 0 means a private person, whose name is built from surname and first name; any
                ' other type uses the company name.
                Dim tipoCliente As Int16 = calcolaTipoCliente(dri)
                Dim cognomeNome As String
                If tipoCliente = 0 Then
                    cognomeNome = calcolaCognomeNome(dri)
                Else
                    cognomeNome = Trim(nvl(dri.Item("ragsoc"), ""))
                End If

                ' Rows whose computed name is empty are skipped entirely: no lookup, insert or
                ' update.
                If cognomeNome <> "" Then
                    Dim drCliente As DataRow
                    ' Placeholder VAT and fiscal codes such as "0", "." or runs of zeros are
                    ' blanked in the in-memory row. Later emptiness checks, inserts and updates
                    ' therefore treat them as missing.
                    If nvl(dri.Item("piva"), "") = "0" Then dri.Item("piva") = ""
                    If nvl(dri.Item("piva"), "") = "." Then dri.Item("piva") = ""
                    If nvl(dri.Item("piva"), "") = "000" Then dri.Item("piva") = ""
                    If nvl(dri.Item("piva"), "") = "00000000000" Then dri.Item("piva") = ""
                    If Trim(nvl(dri.Item("piva"), "")) = "" Then dri.Item("piva") = ""
                    If nvl(dri.Item("cfisc"), "") = "0" Then dri.Item("cfisc") = ""
                    If nvl(dri.Item("cfisc"), "") = "." Then dri.Item("cfisc") = ""
                    If nvl(dri.Item("cfisc"), "") = "000" Then dri.Item("cfisc") = ""
                    If nvl(dri.Item("cfisc"), "") = "00000000000" Then dri.Item("cfisc") = ""
                    If nvl(dri.Item("cfisc"), "") = "0000000000" Then dri.Item("cfisc") = ""
                    If nvl(dri.Item("cfisc"), "") = "000000000000000" Then dri.Item("cfisc") = ""
                    If Trim(nvl(dri.Item("cfisc"), "")) = "" Then dri.Item("cfisc") = ""

                    ' One command object is reused for all lookups. Parameters accumulate, so each
                    ' later query also carries the earlier, unused parameters.
                    Dim cms As New SqlClient.SqlCommand("", cnt, tnr)
                    ' Lookup order: old noleggio id first, then type plus exact name, then VAT
                    ' number if present, otherwise fiscal code.
                    cms.CommandText = "select * from clienti where old_id_noleggio=@old_id_noleggio"
                    cms.Parameters.AddWithValue("@old_id_noleggio", dri.Item("idnome"))
                    drCliente = db.fnExeDR(cms)
                    If IsNothing(drCliente) Then
                        cms.CommandText = "select * from clienti where tipocliente=" & tipoCliente & " and nome=@nome"
                        cms.Parameters.Add("@nome", SqlDbType.VarChar).Value = cognomeNome
                        drCliente = db.fnExeDR(cms)
                        If IsNothing(drCliente) Then
                            ' A non-empty VAT number takes precedence. If it finds no match, the
                            ' fiscal code is not tried and a new client is inserted.
                            If nvl(dri.Item("piva"), "") <> "" Then
                                cms.CommandText = "select * from clienti where tipocliente=" & tipoCliente & " and partitaiva=@partitaiva"
                                cms.Parameters.Add("@partitaiva", SqlDbType.VarChar).Value = dri.Item("piva")
                                drCliente = db.fnExeDR(cms)
                                If IsNothing(drCliente) Then
                                    Dim insCliente As New clsSqlRowInsert(Of Long)(db, tnr, "clienti", "id")
                                    inserisciDati(insCliente, dri)
                                    insCliente.fnEsegui(RO.fnNewId)
                                Else
                                    Dim upCliente As New clsSqlRowUpdate(Of Long)(db, tnr, "clienti", "id")
                                    updateDati(upCliente, dri, drCliente)
                                    upCliente.fnEsegui(CType(drCliente.Item("id"), Long))
                                End If
                            Else
                                If nvl(dri.Item("cfisc"), "") <> "" Then
                                    cms.CommandText = "select * from clienti where tipocliente=" & tipoCliente & " and codicefiscale=@codicefiscale"
                                    cms.Parameters.Add("@codicefiscale", SqlDbType.VarChar).Value = dri.Item("cfisc")
                                    drCliente = db.fnExeDR(cms)
                                    If IsNothing(drCliente) Then
                                        Dim insCliente As New clsSqlRowInsert(Of Long)(db, tnr, "clienti", "id")
                                        inserisciDati(insCliente, dri)
                                        insCliente.fnEsegui(RO.fnNewId)
                                    Else
                                        Dim upCliente As New clsSqlRowUpdate(Of Long)(db, tnr, "clienti", "id")
                                        updateDati(upCliente, dri, drCliente)
                                        upCliente.fnEsegui(CType(drCliente.Item("id"), Long))

                                    End If
                                Else
                                    ' No name match and neither identifier available, so the row
                                    ' becomes a new client.
                                    Dim insCliente As New clsSqlRowInsert(Of Long)(db, tnr, "clienti", "id")
                                    inserisciDati(insCliente, dri)
                                    insCliente.fnEsegui(RO.fnNewId)
                                End If
                            End If
                        Else
                            Dim upCliente As New clsSqlRowUpdate(Of Long)(db, tnr, "clienti", "id")
                            updateDati(upCliente, dri, drCliente)
                            upCliente.fnEsegui(CType(drCliente.Item("id"), Long))
                        End If
                    Else
                        ' Matched directly by the old noleggio id.
                        Dim upCliente As New clsSqlRowUpdate(Of Long)(db, tnr, "clienti", "id")
                        updateDati(upCliente, dri, drCliente)
                        upCliente.fnEsegui(CType(drCliente.Item("id"), Long))
                    End If



                End If

            Next
            ' Reached only if every row succeeded. An exception skips the commit, and the Using
            ' still disposes the connection.
            tnr.Commit()
        End Using
        ' Shown only on success. The Finally clears the guard flag on both paths.
        MsgBox("Importazione eseguita")
        Finally
            mImportInCorso = False
        End Try


    End Sub
    ''' <summary>
    ''' Example: cognome " Rossi ", nome "Mario" gives "Rossi Mario". If both are empty, the outer
    ''' Trim removes the joining space and returns "", so the row is skipped.
    ''' </summary>
    Private Function calcolaCognomeNome(ByVal dr As DataRow) As String
        Return Trim(Trim(nvl(dr.Item("cognome"), "")) & " " & Trim(nvl(dr.Item("nome"), "")))
    End Function
    ''' <summary>
    ''' Merges a source row into an existing client. Most fields take the source value when
    ''' non-empty, else keep the old value. Address and notes are replaced only when the new text is
    ''' longer. Fiscal code and VAT are written only when the old ones are empty.
    ''' </summary>
    Private Sub updateDati(ByVal upsert As ns.nsDB.IRowUpsert(Of Long), ByVal dr As DataRow, ByVal drOld As DataRow)
        Dim escludiDupl As Boolean = (IsDBNull(drOld.Item("old_id_officina")) AndAlso IsDBNull(drOld.Item("old_id_deposito")))
        If escludiDupl Then
            n += 1
        End If

        Dim tipoCliente As Int16
        Dim ind As String
        Dim Note As String

        tipoCliente = calcolaTipoCliente(dr)
        upsert.set_par("old_id_noleggio", dr.Item("idnome"))
        upsert.set_par("tipoCliente", tipoCliente)
        ind = Trim(nvl(dr.Item("indirizzo"), ""))
        ' Example: old "Via Roma" (8 characters) and new "Via Roma 12" (11) overwrites; an equal
        ' or shorter new address keeps the old one.
        If CType(nvl(drOld.Item("indirizzo"), ""), String).Trim.Length < ind.Length Then
            upsert.set_par("indirizzo", ind)
        End If
        upsert.set_par("comune", Trim(nvlV(dr.Item("citta"), drOld.Item("comune"))))
        upsert.set_par("cap", Trim(nvlV(dr.Item("cap"), drOld.Item("cap"))))
        upsert.set_par("provincia", Trim(nvlV(dr.Item("prov"), drOld.Item("provincia"))))

        If nvl(drOld.Item("codiceFiscale"), "") = "" Then
            upsert.set_par("codiceFiscale", Trim(nvlV(dr.Item("cfisc"), drOld.Item("codiceFiscale"))))
        End If

        If tipoCliente = 0 Then
            upsert.set_par("nome", Trim(nvlV(calcolaCognomeNome(dr), drOld.Item("nome"))))
            upsert.set_par("tel", Trim(nvlV(dr.Item("telcasa"), drOld.Item("tel"))))
            upsert.set_par("cell", Trim(nvlV(dr.Item("cellulare"), drOld.Item("cell"))))
            upsert.set_par("email", Trim(nvlV(dr.Item("emailp"), drOld.Item("email"))))
            ' sistemaData yields DBNull for missing or out-of-range dates, and nvl then falls back
            ' to the stored date.
            upsert.set_par("dataNascita", nvl(sistemaData(dr.Item("datan")), drOld.Item("dataNascita")))
            upsert.set_par("luogoNascita", Trim(nvlV(dr.Item("luogon"), drOld.Item("luogoNascita"))))
            upsert.set_par("provinciaNascita", Trim(nvlV(dr.Item("provn"), drOld.Item("provinciaNascita"))))
            upsert.set_par("patente", Trim(nvlV(dr.Item("patente"), drOld.Item("patente"))))
            upsert.set_par("rilasciataA", Trim(nvlV(dr.Item("rilasciata"), drOld.Item("rilasciataA"))))
            upsert.set_par("dataRilascio", nvl(sistemaData(dr.Item("datar")), drOld.Item("dataRilascio")))
            upsert.set_par("dataScadenza", nvl(sistemaData(dr.Item("datas")), drOld.Item("dataScadenza")))
            upsert.set_par("recapitoLocale", Trim(nvlV(dr.Item("recapito"), drOld.Item("recapitoLocale"))))
            Note = calcolaNote(dr)
            If CType(nvl(drOld.Item("note"), ""), String).Trim.Length < Note.Length Then
                upsert.set_par("note", Note)
            End If

        Else
            ' The company name is taken from the source with no fallback. The import loop only
            ' gets here when the trimmed ragsoc is non-empty.
            upsert.set_par("nome", Trim(dr.Item("ragsoc")))
            If nvl(drOld.Item("partitaIva"), "") = "" Then
                upsert.set_par("partitaIva", Trim(nvlV(dr.Item("piva"), drOld.Item("partitaIva"))))
            End If
            upsert.set_par("tel", Trim(nvlV(dr.Item("teluff"), drOld.Item("tel"))))
            upsert.set_par("fax", Trim(nvlV(dr.Item("fax"), drOld.Item("fax"))))
            upsert.set_par("cell", Trim(nvlV(dr.Item("cellulare"), drOld.Item("cell"))))
            upsert.set_par("email", Trim(nvlV(dr.Item("email"), drOld.Item("email"))))
            upsert.set_par("note", Trim(nvlV(dr.Item("note"), drOld.Item("note"))))

        End If
    End Sub
    ''' <summary>
    ''' Example: item DBNull or "" with fallback "Milano" returns "Milano"; item "Roma" returns
    ''' "Roma". A null fallback becomes "". Non-null items are converted to String.
    ''' </summary>
    Private Function nvlV(ByVal item As Object, ByVal nvlVItem As Object) As Object
        If IsNothing(item) OrElse IsDBNull(item) OrElse CType(item, String) = "" Then
            Return CType(nvl(nvlVItem, ""), String)
        Else
            Return CType(item, String)
        End If
    End Function
    ''' <summary>
    ''' Fills every column of a new client from the source row, using empty strings for missing text
    ''' and sistemaData for dates.
    ''' </summary>
    Private Sub inserisciDati(ByVal upsert As ns.nsDB.IRowUpsert(Of Long), ByVal dr As DataRow)

        Dim tipoCliente As Int16
        tipoCliente = calcolaTipoCliente(dr)

        upsert.set_par("old_id_noleggio", dr.Item("idnome"))
        upsert.set_par("tipoCliente", tipoCliente)
        upsert.set_par("indirizzo", Trim(nvl(dr.Item("indirizzo"), "")))
        upsert.set_par("comune", Trim(nvl(dr.Item("citta"), "")))
        upsert.set_par("cap", Trim(nvl(dr.Item("cap"), "")))
        upsert.set_par("provincia", Trim(nvl(dr.Item("prov"), "")))
        upsert.set_par("codiceFiscale", Trim(nvl(dr.Item("cfisc"), "")))

        If tipoCliente = 0 Then
            upsert.set_par("nome", calcolaCognomeNome(dr))
            upsert.set_par("tel", Trim(nvl(dr.Item("telcasa"), "")))
            upsert.set_par("cell", Trim(nvl(dr.Item("cellulare"), "")))
            upsert.set_par("email", Trim(nvl(dr.Item("emailp"), "")))
            upsert.set_par("dataNascita", sistemaData(dr.Item("datan")))
            upsert.set_par("luogoNascita", Trim(nvl(dr.Item("luogon"), "")))
            upsert.set_par("provinciaNascita", Trim(nvl(dr.Item("provn"), "")))
            upsert.set_par("patente", Trim(nvl(dr.Item("patente"), "")))
            upsert.set_par("rilasciataA", Trim(nvl(dr.Item("rilasciata"), "")))
            upsert.set_par("dataRilascio", sistemaData(dr.Item("datar")))
            upsert.set_par("dataScadenza", sistemaData(dr.Item("datas")))
            upsert.set_par("recapitoLocale", Trim(nvl(dr.Item("recapito"), "")))
            upsert.set_par("note", calcolaNote(dr))

        Else
            upsert.set_par("nome", Trim(dr.Item("ragsoc")))
            upsert.set_par("partitaIva", Trim(nvl(dr.Item("piva"), "")))
            upsert.set_par("tel", Trim(nvl(dr.Item("teluff"), "")))
            upsert.set_par("fax", Trim(nvl(dr.Item("fax"), "")))
            upsert.set_par("cell", Trim(nvl(dr.Item("cellulare"), "")))
            upsert.set_par("email", Trim(nvl(dr.Item("email"), "")))
            upsert.set_par("note", Trim(nvl(dr.Item("note"), "")))

        End If

    End Sub

    ''' <summary>
    ''' Keeps a date only when its year lies between 1850 and 9999. For example, 1800-01-01 becomes
    ''' DBNull, while 1975-04-12 passes through.
    ''' </summary>
    Private Function sistemaData(ByVal data As Object) As Object
        If IsDBNull(data) Then Return System.DBNull.Value
        ' Implicit conversion: a non-null value that is not a date throws and aborts the whole
        ' import.
        Dim x As DateTime = data
        If x.Year > 9999 OrElse x.Year < 1850 Then
            Return System.DBNull.Value
        End If
        Return x
    End Function
    Private Function calcolaNote(ByVal dr As DataRow) As String
        Dim Note As String = ""
        Dim email As String = Trim(nvl(dr.Item("email"), ""))
        If email <> "" Then
            Note = Note & email & vbCrLf
        End If
        ' Each part is trimmed before the next is appended, so missing pieces leave no double or
        ' trailing spaces.
        Dim indR As String = Trim(nvl(dr.Item("indirizzor"), "")) & " " & Trim(nvl(dr.Item("capr"), ""))
        indR = indR.Trim() & " " & Trim(nvl(dr.Item("cittar"), ""))
        indR = indR.Trim() & " " & Trim(nvl(dr.Item("provr"), ""))
        indR = indR.Trim
        If indR <> "" Then
            Note = Note & indR & vbCrLf
        End If

        Dim nte As String = Trim(nvl(dr.Item("note"), ""))
        If nte <> "" Then
            Note = Note & nte & vbCrLf
        End If
        ' Drops the final CRLF so the notes do not end with an empty line.
        If Note.EndsWith(vbCrLf) Then
            Note = Mid(Note, 1, Len(Note) - 2)
        End If
        Return Note
    End Function
    Private Function calcolaTipoCliente(ByVal dr As DataRow) As Int16
        ' A privato value of True maps to 0; any other value maps to 10.
        Return IIf(dr.Item("privato") = True, 0, 10)
    End Function
    ''' <summary>
    ''' Maps a free-text payment description to an id in the pagamenti table. The replacements run
    ''' in order, so "fine mese" and "giorni" are abbreviated before the full phrases are matched.
    ''' Example: "60 giorni data fattura fine mese" becomes "60 gg data fattura f.m." and then
    ''' "bonifico 60 gg F.M.".
    ''' </summary>
    Private Function calcolaPagamento(ByVal pagam As String) As Object
        ' "." and the empty string both mean no payment method.
        If pagam = "." Then Return System.DBNull.Value
        If pagam = "" Then Return System.DBNull.Value
        pagam = pagam.ToLower
        pagam = pagam.Replace("fine mese", "f.m.")
        pagam = pagam.Replace("ricevuta bancaria", "riba")
        pagam = pagam.Replace("ricevuta banc.", "riba")
        pagam = pagam.Replace("contante", "contanti")
        pagam = pagam.Replace("giorni", "gg")
        pagam = pagam.Replace("60 gg data fattura f.m.", "bonifico 60 gg F.M.")
        pagam = pagam.Replace("30 gg data fattura f.m.", "bonifico 30 gg F.M.")
        pagam = pagam.Replace("bonifico bancario", "bonifico")
        ' Single quotes are doubled for the SQL literal. A missing row yields -1 through nvl.
        Dim modPag As Long = nvl(db.fnExeScalar("Select id from pagamenti where pagamento='" & pagam.Replace("'", "''") & "'"), -1)

        If modPag = -1 Then
            ' Yes drops the payment (DBNull). No throws, which aborts the caller.
            Dim risp As MsgBoxResult = MsgBox("Pagamento '" & pagam & "' non trovato. Escluderlo?", vbYesNo Or MsgBoxStyle.Question, "Attenzione")
            If risp = MsgBoxResult.Yes Then
                Return DBNull.Value
            Else
                Throw New Exception("Non trovato il pagamento: " & pagam)
            End If

        Else
            Return modPag
        End If

    End Function
    ''' <summary>
    ''' Example: ("Via Roma", "12", "Centro") gives "Via Roma 12, Centro". A blank locality gives
    ''' just "Via Roma 12".
    ''' </summary>
    Private Function creaIndirizzo(ByVal via As String, ByVal numciv As String, ByVal localit As String) As String
        Dim Indir As String = via & " " & numciv
        Indir = Indir.Trim
        If Trim(localit) <> "" Then
            Indir = Indir & ", " & Trim(localit)
        End If
        Return Indir

    End Function

End Class
