' Imports client rows from an Access (Jet) database's nomi table, joined to pn_clienti for bank
' and payment data, into the SQL Server clienti table. btnImporta_Click loads every source row
' into memory, closes the Access connection, and then walks the rows inside one SQL transaction.
' It matches each row to an existing client by old_id_deposito, then by name, then by partita IVA
' or codice fiscale. A matched row is merged through updateDati and clsSqlRowUpdate, and an
' unmatched one is written through inserisciDati and clsSqlRowInsert. Commit happens only after
' every row succeeds.
Imports system.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports ns.nsDB
Imports ns
Imports nsClient

Public Class frmImportDeposito

    ''' <summary>
    ''' Set while an import runs. The loop calls Application.DoEvents, so a second click could
    ''' otherwise start a nested import. The handler exits early while this is True, and the Finally
    ''' clears it even when the import fails.
    ''' </summary>
    Private mImportInCorso As Boolean

    ''' <summary>
    ''' Counts, over the form's lifetime, the merges in updateDati whose existing client already has
    ''' an old_id_officina value; it is never reset.
    ''' </summary>
    Private n As Integer = 0

    Private Sub btnSfoglia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSfoglia.Click
        ' Only an OK result replaces the path, so cancelling keeps whatever txtFile already holds.
        If ofd.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
        txtFile.Text = ofd.FileName
    End Sub

    Private Sub btnImporta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImporta.Click
        If mImportInCorso Then Exit Sub
        mImportInCorso = True
        Try
        Dim cn As OleDbConnection

        Dim dr As DataRow
        Dim dr_old As DataRow
        Dim dt As DataTable
        Dim sConn As String
        Dim nomeCognome As String
        Dim sqlTrans As SqlTransaction
        Dim cm As SqlCommand
        Dim i As Integer

        ' The path in txtFile becomes the Jet Data Source, so the file must be an Access database
        ' containing both the nomi and pn_clienti tables.
        sConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & txtFile.Text
        cn = New OleDbConnection(sConn)
        cn.Open()

        Try
            ' The whole result set is loaded before the Finally disposes the OleDb connection, so
            ' the SQL loop below needs no open Access handle. The left join keeps names that have
            ' no pn_clienti row; their bank and condizioni columns come back null.
            dt = _DbConnection.ndExeDT(cn, "Select N.*,C.condizioni,C.banca,C.abi,C.cab,C.conto,C.cin from nomi N left join pn_clienti C on N.cod=C.riferimento")
        Finally
            cn.Dispose()
        End Try

        ' Every lookup and write below shares sqlTrans. If any row throws, for example from
        ' calcolaPagamento, control leaves the Using before Commit and the connection is disposed
        ' with the transaction uncommitted.
        Using sqlCn As SqlClient.SqlConnection = nsClient.modAvvio.db.fnOpenCn()

            sqlTrans = sqlCn.BeginTransaction
            i = 0
            For Each dr In dt.Rows
                i = i + 1
                ' Progress appears in the title bar, for example "3 di 120" for the third of 120
                ' rows, and DoEvents repaints it between rows.
                Me.Text = i & " di " & dt.Rows.Count
                Application.DoEvents()
                nomeCognome = calcolaCognomeNome(dr)
                ' Rows with neither cognome nor nome are skipped. Placeholder piva values such as
                ' "0", "." or runs of zeros are blanked first, so they are not matched against
                ' other clients and do not count as real identifiers when the lookup path is
                ' chosen.
                If nomeCognome <> "" Then
                    'cerco prima per partita iva
                    If nvl(dr("piva"), "") = "0" Then dr("piva") = ""
                    If nvl(dr("piva"), "") = "." Then dr("piva") = ""
                    If nvl(dr("piva"), "") = "000" Then dr("piva") = ""
                    If nvl(dr("piva"), "") = "00000000000" Then dr("piva") = ""
                    If Trim(nvl(dr("piva"), "")) = "" Then dr("piva") = ""

                    ' cfiscale treats more zero runs as placeholders (10, 11 and 15 digits) than
                    ' piva does, and whitespace-only values also become "".
                    If nvl(dr("cfiscale"), "") = "0" Then dr("cfiscale") = ""
                    If nvl(dr("cfiscale"), "") = "." Then dr("cfiscale") = ""
                    If nvl(dr("cfiscale"), "") = "000" Then dr("cfiscale") = ""
                    If nvl(dr("cfiscale"), "") = "00000000000" Then dr("cfiscale") = ""
                    If nvl(dr("cfiscale"), "") = "0000000000" Then dr("cfiscale") = ""
                    If nvl(dr("cfiscale"), "") = "000000000000000" Then dr("cfiscale") = ""
                    If Trim(nvl(dr("cfiscale"), "")) = "" Then dr("cfiscale") = ""

                    ' One command serves every lookup for this row. Each step changes CommandText
                    ' and adds its own parameter while keeping the ones added earlier.
                    cm = New SqlClient.SqlCommand("", sqlCn, sqlTrans)

                    cm.CommandText = "select * from clienti where old_id_deposito=@old_id_deposito"
                    cm.Parameters.AddWithValue("@old_id_deposito", dr("cod"))
                    ' A lookup that finds no client yields Nothing, and the code then falls
                    ' through to the next key.
                    dr_old = nsClient.modAvvio.db.fnExeDR(cm)
                    If IsNothing(dr_old) Then
                        ' The full "cognome nome" string must equal clienti.nome, so a client
                        ' stored with its parts in a different order is not found here.
                        cm.CommandText = "select * from clienti where nome=@nome"
                        cm.Parameters.Add("@nome", SqlDbType.VarChar).Value = nomeCognome
                        dr_old = nsClient.modAvvio.db.fnExeDR(cm)
                        If IsNothing(dr_old) Then
                            ' Partita IVA takes precedence. When piva is present, cfiscale is
                            ' never used for the lookup, and a failed piva search leads straight
                            ' to an insert.
                            If nvl(dr("piva"), "") <> "" Then
                                '*********************'
                                '** INSERT_PIVA'
                                '*********************'
                                cm.CommandText = "select * from clienti where partitaiva=@partitaiva"
                                cm.Parameters.Add("@partitaiva", SqlDbType.VarChar).Value = dr("piva")
                                dr_old = nsClient.modAvvio.db.fnExeDR(cm)
                                If IsNothing(dr_old) Then
                                    Dim upsert As clsSqlRowInsert(Of Long)
                                    upsert = New clsSqlRowInsert(Of Long)(nsClient.modAvvio.db, sqlTrans, "clienti", "id")
                                    inserisciDati(upsert, dr)
                                    ' Inserts take a fresh key from fnNewId, while every update
                                    ' passes the matched row's id to fnEsegui.
                                    upsert.fnEsegui(nsClient.modAvvio.ro.fnNewId)
                                Else
                                    Dim upsert As clsSqlRowUpdate(Of Long)
                                    upsert = New clsSqlRowUpdate(Of Long)(nsClient.modAvvio.db, sqlTrans, "clienti", "id")
                                    updateDati(upsert, dr, dr_old)
                                    upsert.fnEsegui(dr_old("id"))
                                End If
                            Else
                                If nvl(dr("cfiscale"), "") <> "" Then
                                    '*********************'
                                    '** INSERT_CFISCALE'
                                    '*********************'
                                    cm.CommandText = "select * from clienti where codicefiscale=@codicefiscale"
                                    cm.Parameters.Add("@codicefiscale", SqlDbType.VarChar).Value = dr("cfiscale")
                                    dr_old = nsClient.modAvvio.db.fnExeDR(cm)
                                    If IsNothing(dr_old) Then
                                        Dim upsert As clsSqlRowInsert(Of Long)
                                        upsert = New clsSqlRowInsert(Of Long)(nsClient.modAvvio.db, sqlTrans, "clienti", "id")
                                        inserisciDati(upsert, dr)
                                        upsert.fnEsegui(nsClient.modAvvio.ro.fnNewId)
                                    Else
                                        Dim upsert As clsSqlRowUpdate(Of Long)
                                        upsert = New clsSqlRowUpdate(Of Long)(nsClient.modAvvio.db, sqlTrans, "clienti", "id")
                                        updateDati(upsert, dr, dr_old)
                                        upsert.fnEsegui(dr_old("id"))
                                    End If
                                Else
                                    '*********************'
                                    '** INSERT_NOMINATIVO'
                                    '*********************'
                                    Dim upsert As clsSqlRowInsert(Of Long)
                                    ' With no old_id_deposito or name match and no usable
                                    ' identifier, the row is always inserted as a new client.
                                    upsert = New clsSqlRowInsert(Of Long)(nsClient.modAvvio.db, sqlTrans, "clienti", "id")
                                    inserisciDati(upsert, dr)
                                    upsert.fnEsegui(nsClient.modAvvio.ro.fnNewId)
                                End If
                            End If
                        Else 'esistente per nominativo
                            Dim upsert As clsSqlRowUpdate(Of Long)
                            upsert = New clsSqlRowUpdate(Of Long)(nsClient.modAvvio.db, sqlTrans, "clienti", "id")
                            updateDati(upsert, dr, dr_old)
                            upsert.fnEsegui(dr_old("id"))
                        End If
                    Else 'esistente per id
                        Dim upsert As clsSqlRowUpdate(Of Long)
                        upsert = New clsSqlRowUpdate(Of Long)(nsClient.modAvvio.db, sqlTrans, "clienti", "id")
                        updateDati(upsert, dr, dr_old)
                        upsert.fnEsegui(dr_old("id"))
                    End If
                End If
            Next

            ' Reached only after the last row, so the import either applies every row or none.
            sqlTrans.Commit()
        End Using

        ' Shown only when the loop and the commit finish without an exception.
        MsgBox("Importazione eseguita")
        Finally
            mImportInCorso = False
        End Try
    End Sub

    Private Function calcolaCognomeNome(ByVal dr As DataRow) As String
        ' Example: cognome " Rossi " with a null nome gives "Rossi". When both are null the result
        ' is "", which the import loop treats as a row to skip.
        Return Trim(Trim(nvl(dr("cognome"), "")) & " " & Trim(nvl(dr("nome"), "")))
    End Function

    ''' <summary>
    ''' Merges a source row into a matched client. Codice fiscale, partita IVA, iban and
    ''' id_pagamenti are filled only when the stored value is empty. The address is replaced only by
    ''' a longer one. Most other columns take the imported value and fall back to the stored one
    ''' when the import is blank.
    ''' </summary>
    Private Sub updateDati(ByVal upsert As nsDB.IRowUpsert(Of Long), ByVal dr As DataRow, ByVal drOld As DataRow)
        Dim tipo As Short
        Dim indirizzo As String
        If Not IsDBNull(drOld("old_id_officina")) Then
            n += 1
        End If

        upsert.set_par("old_id_deposito", dr("cod"))
        tipo = calcolaTipoCliente(dr)
        ' A row that now computes as 0 does not change a client already stored with tipoCliente
        ' 10.
        If tipo = 0 AndAlso drOld("tipoCliente") = 10 Then
            'lascio quello inserito in officina
        Else
            upsert.set_par("tipoCliente", tipo)
        End If
        upsert.set_par("nome", Trim(nvlV(calcolaCognomeNome(dr), drOld("nome"))))

        indirizzo = Trim(creaIndirizzo(nvl(dr("indirizzo"), ""), nvl(dr("n"), ""), ""))
        ' Example: a stored "Via Roma" (8 characters) is overwritten by an imported "Via Roma 12"
        ' (11), but an imported "V. Roma" (7) leaves it unchanged.
        If (CStr(nvl(drOld("indirizzo"), "")).Trim.Length < indirizzo.Length) Then
            upsert.set_par("indirizzo", indirizzo)
        End If

        upsert.set_par("comune", Trim(nvlV(dr("città"), drOld("comune"))))

        upsert.set_par("cap", Trim(nvlV(dr("cap"), drOld("cap"))))
        upsert.set_par("provincia", Trim(nvlV(dr("prov"), drOld("provincia"))))

        If nvl(drOld("codiceFiscale"), "") = "" Then upsert.set_par("codiceFiscale", Trim(nvlV(dr("cfiscale"), drOld("codiceFiscale"))))
        If nvl(drOld("partitaIva"), "") = "" Then upsert.set_par("partitaIva", Trim(nvlV(dr("piva"), drOld("partitaIva"))))

        ' Prefix and number are joined without a separator, so "02" and "123456" give "02123456".
        ' If both are blank the result is "", and nvlV keeps the stored tel.
        upsert.set_par("tel", Trim(nvlV(Trim(nvl(dr("pref"), "")) & Trim(nvl(dr("telefono"), "")), drOld("tel"))))
        upsert.set_par("fax", Trim(nvlV(Trim(nvl(dr("pref"), "")) & Trim(nvl(dr("fax"), "")), drOld("fax"))))
        upsert.set_par("email", Trim(nvlV(dr("email"), drOld("email"))))
        upsert.set_par("banca", Trim(nvlV(dr("banca"), drOld("banca"))))
        upsert.set_par("abi", Trim(nvlV(dr("abi"), drOld("abi"))))
        upsert.set_par("cab", Trim(nvlV(dr("cab"), drOld("cab"))))
        upsert.set_par("banca", Trim(nvlV(dr("banca"), drOld("banca"))))
        ' The iban is built from cin, abi, cab and conto separated by single spaces. A row with
        ' all four blank gives three spaces, not "".
        If nvl(drOld("iban"), "") = "" Then upsert.set_par("iban", Trim(nvl(dr("cin"), "")) & " " & Trim(nvl(dr("abi"), "")) & " " & Trim(nvl(dr("cab"), "")) & " " & Trim(nvl(dr("conto"), "")))
        ' The payment is looked up only when the client has none. The lookup may stop the import
        ' with a dialog or an exception.
        If IsDBNull(drOld("id_pagamenti")) Then upsert.set_par("id_pagamenti", calcolaPagamento(nvl(dr("condizioni"), "")))

    End Sub

    Private Function nvlV(ByVal item As Object, ByVal nvlVItem As Object) As Object
        ' Returns item as a string unless it is Nothing, DBNull or "". In those cases it returns
        ' the fallback, and a null fallback becomes "". Example: "" with fallback "Milano" gives
        ' "Milano".
        If IsNothing(item) OrElse IsDBNull(item) OrElse CStr(item) = "" Then
            Return CStr(nvl(nvlVItem, ""))
        Else
            Return CStr(item)
        End If
    End Function

    ''' <summary>
    ''' Writes every mapped column straight from the source row, with nulls becoming "". It also
    ''' sets cell, which updateDati never touches.
    ''' </summary>
    Private Sub inserisciDati(ByVal upsert As nsDB.IRowUpsert(Of Long), ByVal dr As DataRow)
        upsert.set_par("old_id_deposito", dr("cod"))
        upsert.set_par("tipoCliente", calcolaTipoCliente(dr))
        upsert.set_par("nome", calcolaCognomeNome(dr))
        upsert.set_par("indirizzo", Trim(creaIndirizzo(nvl(dr("indirizzo"), ""), nvl(dr("n"), ""), "")))
        upsert.set_par("comune", Trim(nvl(dr("città"), "")))

        upsert.set_par("cap", Trim(nvl(dr("cap"), "")))
        upsert.set_par("provincia", Trim(nvl(dr("prov"), "")))

        upsert.set_par("codiceFiscale", Trim(nvl(dr("cfiscale"), "")))
        upsert.set_par("partitaIva", Trim(nvl(dr("piva"), "")))

        upsert.set_par("tel", Trim(nvl(dr("pref"), "")) & Trim(nvl(dr("telefono"), "")))
        upsert.set_par("fax", Trim(nvl(dr("pref"), "")) & Trim(nvl(dr("fax"), "")))
        upsert.set_par("cell", Trim(nvl(dr("cellulare"), "")))
        upsert.set_par("email", Trim(nvl(dr("email"), "")))
        upsert.set_par("banca", Trim(nvl(dr("banca"), "")))
        upsert.set_par("abi", Trim(nvl(dr("abi"), "")))
        upsert.set_par("cab", Trim(nvl(dr("cab"), "")))
        upsert.set_par("iban", Trim(nvl(dr("cin"), "")) & " " & Trim(nvl(dr("abi"), "")) & " " & Trim(nvl(dr("cab"), "")) & " " & Trim(nvl(dr("conto"), "")))
        upsert.set_par("id_pagamenti", calcolaPagamento(nvl(dr("condizioni"), "")))

    End Sub

    Private Function calcolaTipoCliente(ByVal dr As DataRow) As Short
        ' Returns 10 when piva is present, or when the name contains spa, srl, s.p.a., s.r.l. or
        ' impresa anywhere, ignoring case. Otherwise it returns 0. Because this is a substring
        ' test, "Gaspari Mario" also gives 10.
        If nvl(dr("piva"), "") <> "" Then
            Return 10 'chiediamo piva sempre 
        Else
            Dim nomeCognome As String
            nomeCognome = calcolaCognomeNome(dr)
            If nomeCognome.IndexOf("spa", StringComparison.OrdinalIgnoreCase) >= 0 Then
                Return 10 'chiediamo piva sempre 
            ElseIf nomeCognome.IndexOf("srl", StringComparison.OrdinalIgnoreCase) >= 0 Then
                Return 10 'chiediamo piva sempre 
            ElseIf nomeCognome.IndexOf("s.p.a.", StringComparison.OrdinalIgnoreCase) >= 0 Then
                Return 10 'chiediamo piva sempre 
            ElseIf nomeCognome.IndexOf("s.r.l.", StringComparison.OrdinalIgnoreCase) >= 0 Then
                Return 10 'chiediamo piva sempre 
            ElseIf nomeCognome.IndexOf("impresa", StringComparison.OrdinalIgnoreCase) >= 0 Then
                Return 10 'chiediamo piva sempre 
            Else
                Return 0
            End If
        End If

    End Function

    ''' <summary>
    ''' Maps the free-text condizioni to a pagamenti id. "." and "" give DBNull; any other text is
    ''' lowercased and rewritten to standard phrasing before an exact match on pagamenti.pagamento.
    ''' </summary>
    Private Function calcolaPagamento(ByVal pagam As String) As Object
        Dim id_pagamento As Long

        If pagam = "." Then Return DBNull.Value
        If pagam = "" Then Return DBNull.Value
        'NB. se già minuscolo non fa nulla
        pagam = pagam.ToLower
        ' The order matters: "fine mese" and "giorni" are shortened before the full-phrase rules
        ' run. Example: "30 Giorni data fattura Fine Mese" becomes "30 gg data fattura f.m." and
        ' then "bonifico 30 gg F.M.".
        pagam = pagam.Replace("fine mese", "f.m.")
        pagam = pagam.Replace("ricevuta bancaria", "riba")
        pagam = pagam.Replace("ricevuta banc.", "riba")
        pagam = pagam.Replace("contante", "contanti")
        pagam = pagam.Replace("giorni", "gg")
        pagam = pagam.Replace("60 gg data fattura f.m.", "bonifico 60 gg F.M.")
        pagam = pagam.Replace("30 gg data fattura f.m.", "bonifico 30 gg F.M.")
        pagam = pagam.Replace("bonifico bancario", "bonifico")
        ' Single quotes are doubled inside the literal. When no row matches, nvl turns the missing
        ' result into -1.
        id_pagamento = nvl(nsClient.modAvvio.db.fnExeScalar("Select id from pagamenti where pagamento='" & pagam.Replace("'", "''") & "'"), -1)
        If id_pagamento = -1 Then
            ' Answering Yes stores no payment. Answering No throws, which aborts the whole import
            ' before the commit.
            If MsgBox("Pagamento '" & pagam & "' non trovato. Escluderlo?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Attenzione") = MsgBoxResult.Yes Then
                Return DBNull.Value
            Else
                Throw New Exception("Non trovato il pagamento: " & pagam)
            End If
        Else
            Return id_pagamento
        End If
    End Function

    Private Function creaIndirizzo(ByVal via As String, ByVal numciv As String, ByVal localit As String) As String
        Dim indirizzo As String
        ' Joins via and numciv with a space and trims the result, then appends ", localit" only
        ' when localit is non-blank. Callers pass "" for localit, so "Via Roma" with an empty
        ' number gives "Via Roma".
        indirizzo = via & " " & numciv
        indirizzo = indirizzo.Trim
        If Trim(localit) <> "" Then
            indirizzo &= ", " & Trim(localit)
        End If
        Return indirizzo
    End Function

End Class
