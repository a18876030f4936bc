' Imports customer records from the "anagrafiche" table of an Access database, read through the
' Jet OLE DB provider, into the SQL Server "clienti" table. The browse button fills the file path,
' and the import button reads every source row and then writes them all inside one SQL
' transaction. For each row it looks for an existing client by old_id_officina, then by name, then
' by VAT number or fiscal code, and then updates that client or inserts a new one. inserisciDati
' copies every field from the source, while updateDati merges and keeps existing values where the
' source is blank. calcolaTipoCliente and calcolaPagamento derive the client type and the payment
' id for both paths.
Imports System.Data.OleDb
Imports ns
Imports ns.nsDB
Imports System.Data.SqlClient
Imports nsClient

Public Class frmImportOfficinaSoccorso

    ''' <summary>
    ''' Set while an import runs; Application.DoEvents inside the loop lets a second click reach
    ''' btnImporta_Click, and this flag makes that click return at once.
    ''' </summary>
    Private mImportInCorso As Boolean


    Private Sub btnSfoglia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSfoglia.Click
        If Not (ofd.ShowDialog = Windows.Forms.DialogResult.OK) Then
            Exit Sub
        End If
        txtFile.Text = ofd.FileName
    End Sub
    Private Sub btnImporta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImporta.Click
        If mImportInCorso Then Exit Sub
        mImportInCorso = True
        Try
        ' The path from txtFile is concatenated directly into the Jet connection string.
        Dim strConn As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & txtFile.Text
        Dim Dt As DataTable
        Using cnOle As New OleDbConnection(strConn)
            cnOle.Open()
            ' The whole source table is loaded into memory and the Access connection is closed
            ' before the SQL connection opens.
            Dt = ns._DbConnection.ndExeDT(cnOle, "Select * from anagrafiche")
        End Using
        Dim cn As SqlConnection = db.fnOpenCn
        Dim tn As SqlTransaction

        Try
            ' All writes share this transaction and Commit runs only after the last row, so an
            ' exception on any row leaves nothing committed when the connection is disposed.
            tn = cn.BeginTransaction
            Dim n As Integer = 0
            For Each dr As DataRow In Dt.Rows
                n += 1
                ' Shows progress in the form caption, e.g. "3 di 120"; skipped rows still advance
                ' the counter.
                Me.Text = n & " di " & Dt.Rows.Count
                Application.DoEvents()
                If nvl(dr!ragsoc, "") <> "" Then
                    ' Placeholder VAT values such as "0", "." or "000" become empty, so they match
                    ' no client and the row falls through to the fiscal-code branch.
                    If nvl(dr!cn_c_partiva, "") = "0" Then dr!cn_c_partiva = ""
                    If nvl(dr!cn_c_partiva, "") = "." Then dr!cn_c_partiva = ""
                    If nvl(dr!cn_c_partiva, "") = "000" Then dr!cn_c_partiva = ""
                    If nvl(dr!cn_c_partiva, "") = "00000000000" Then dr!cn_c_partiva = ""
                    If Trim(nvl(dr!cn_c_partiva, "")) = "" Then dr!cn_c_partiva = ""

                    ' The same placeholder cleanup for the fiscal code, with extra all-zero
                    ' lengths.
                    If nvl(dr!cn_c_fiscale, "") = "0" Then dr!cn_c_fiscale = ""
                    If nvl(dr!cn_c_fiscale, "") = "." Then dr!cn_c_fiscale = ""
                    If nvl(dr!cn_c_fiscale, "") = "000" Then dr!cn_c_fiscale = ""
                    If nvl(dr!cn_c_fiscale, "") = "00000000000" Then dr!cn_c_fiscale = ""
                    If nvl(dr!cn_c_fiscale, "") = "0000000000" Then dr!cn_c_fiscale = ""
                    If nvl(dr!cn_c_fiscale, "") = "000000000000000" Then dr!cn_c_fiscale = ""
                    If Trim(nvl(dr!cn_c_fiscale, "")) = "" Then dr!cn_c_fiscale = ""


                    ' One command is reused for every lookup; parameters added by earlier queries
                    ' stay on it, and each query text names only its own parameter.
                    Dim cmd As New SqlCommand("", cn, tn)
                    cmd.CommandText = "select id from clienti where old_id_officina=@old_id_officina"
                    cmd.Parameters.AddWithValue("@old_id_officina", dr!cx_c_nome)
                    ' A result of 0 means no client was imported from this source record before.
                    Dim id = nvl(db.fnExeScalar(cmd), 0)
                    If id = 0 Then
                        cmd.CommandText = "select * from clienti where nome=@nome"
                        cmd.Parameters.Add("@nome", SqlDbType.VarChar).Value = dr!ragsoc
                        Dim drOld As DataRow = db.fnExeDR(cmd)
                        If IsNothing(drOld) Then
                            ' When a VAT number is present, matching uses only the VAT number; the
                            ' fiscal code is tried only when the VAT number is empty.
                            If nvl(dr!cn_c_partiva, "") <> "" Then
                                cmd.CommandText = "select * from clienti where partitaiva=@partitaiva"
                                cmd.Parameters.Add("@partitaiva", SqlDbType.VarChar).Value = dr!cn_c_partiva
                                drOld = db.fnExeDR(cmd)
                                If IsNothing(drOld) Then
                                    Dim ins As New clsSqlRowInsert(Of Long)(db, tn, "clienti", "id")
                                    ' Only inserts store cx_c_nome in old_id_officina, so a later
                                    ' import finds these rows at the first lookup; rows matched by
                                    ' name, VAT or fiscal code are updated without it.
                                    ins.set_par("old_id_officina", dr!cx_c_nome)
                                    inserisciDati(ins, dr)
                                    ins.fnEsegui(RO.fnNewId)
                                Else
                                    Dim upsert As New clsSqlRowUpdate(Of Long)(db, tn, "clienti", "id")
                                    updateDati(upsert, dr, drOld)
                                    upsert.fnEsegui(drOld!id)
                                End If
                            Else
                                If nvl(dr!cn_c_fiscale, "") <> "" Then
                                    cmd.CommandText = "select * from clienti where codicefiscale=@codicefiscale"
                                    cmd.Parameters.Add("@codicefiscale", SqlDbType.VarChar).Value = dr!cn_c_fiscale
                                    drOld = db.fnExeDR(cmd)
                                    If IsNothing(drOld) Then
                                        Dim ins As New clsSqlRowInsert(Of Long)(db, tn, "clienti", "id")
                                        ins.set_par("old_id_officina", dr!cx_c_nome)
                                        inserisciDati(ins, dr)
                                        ins.fnEsegui(RO.fnNewId)
                                    Else
                                        Dim upsert As New clsSqlRowUpdate(Of Long)(db, tn, "clienti", "id")
                                        updateDati(upsert, dr, drOld)
                                        upsert.fnEsegui(drOld!id)
                                    End If
                                Else
                                    Dim ins As New clsSqlRowInsert(Of Long)(db, tn, "clienti", "id")
                                    ins.set_par("old_id_officina", dr!cx_c_nome)
                                    inserisciDati(ins, dr)
                                    ins.fnEsegui(RO.fnNewId)
                                End If
                            End If
                        Else
                            Dim upsert As New clsSqlRowUpdate(Of Long)(db, tn, "clienti", "id")
                            updateDati(upsert, dr, drOld)
                            upsert.fnEsegui(drOld!id)
                        End If
                    Else
                        ' Matched by old id, the row is overwritten with inserisciDati rather than
                        ' merged, so blank source fields replace existing values.
                        Dim upsert As New clsSqlRowUpdate(Of Long)(db, tn, "clienti", "id")
                        inserisciDati(upsert, dr)
                        upsert.fnEsegui(id)

                    End If
                End If
            Next
            tn.Commit()
        Finally
            If Not (cn Is Nothing) Then
                cn.Dispose()
            End If
        End Try
        ' Reached only after Commit succeeded.
        MsgBox("Importazione eseguita")
        Finally
            ' Runs even when the import throws, so the button works again afterwards.
            mImportInCorso = False
        End Try
    End Sub
    ''' <summary>
    ''' Merges a source row into an existing client: fields from the source win unless nvlV finds
    ''' them blank, and then the stored value is written back.
    ''' </summary>
    Private Sub updateDati(ByVal upsert As IRowUpsert(Of Long), ByVal dr As DataRow, ByVal drOld As DataRow)
        Dim tipoCliente = calcolaTipoCliente(dr)
        ' Never lowers a stored type 10 to 0: an existing company whose new name and VAT number
        ' give 0 keeps 10.
        If tipoCliente = 0 AndAlso drOld!tipoCliente = 10 Then
        Else
            upsert.set_par("tipoCliente", tipoCliente)
        End If
        upsert.set_par("nome", Trim(nvlV(dr!ragsoc, drOld!nome)))
        Dim indir As String
        indir = Trim(creaIndirizzo(nvl(dr!cn_d_via, ""), nvl(dr!cn_c_numciv, ""), nvl(dr!cn_d_localit, "")))
        ' The address is replaced only by a longer one, e.g. stored "Via Roma 1" (10 characters)
        ' gives way to "Via Roma 1, Centro" but not to "Via Roma".
        If CStr(nvl(drOld!indirizzo, "")).Trim.Length < indir.Length Then
            upsert.set_par("indirizzo", indir)
        End If
        upsert.set_par("comune", Trim(nvlV(dr!cn_d_comune, drOld!comune)))
        upsert.set_par("cap", Trim(nvlV(dr!cn_c_cap, drOld!cap)))
        upsert.set_par("provincia", Trim(nvlV(dr!prov, drOld!provincia)))
        upsert.set_par("codiceFiscale", Trim(nvlV(dr!cn_c_fiscale, drOld!codiceFiscale)))
        upsert.set_par("partitaIva", Trim(nvlV(dr!cn_c_partiva, drOld!partitaIva)))
        upsert.set_par("tel", Trim(nvlV(dr!cn_telefono, drOld!tel)))
        upsert.set_par("fax", Trim(nvlV(dr!cn_telefax, drOld!fax)))
        upsert.set_par("email", Trim(nvlV(dr!email, drOld!email)))
        upsert.set_par("banca", Trim(nvlV(dr!banca, drOld!banca)))
        upsert.set_par("iban", Trim(nvlV(dr!iban, drOld!iban)))
        upsert.set_par("id_pagamenti", nvl(calcolaPagamento(nvl(dr!cn_d_pagam, "")), drOld!id_pagamenti))

    End Sub
    ''' <summary>
    ''' Returns the fallback when item is Nothing, DBNull or "". A whitespace-only item is not "",
    ''' so it wins and becomes "" after the caller's Trim.
    ''' </summary>
    Private Function nvlV(ByVal item As Object, ByVal nvlVItem As Object) As Object
        If IsNothing(item) OrElse IsDBNull(item) OrElse item = "" Then
            Return nvlVItem
        Else
            Return item
        End If
    End Function
    ''' <summary>
    ''' Writes every column straight from the source, blanks included; used both for new clients and
    ''' for updates found by old id.
    ''' </summary>
    Private Sub inserisciDati(ByVal upsert As IRowUpsert(Of Long), ByVal dr As DataRow)
        upsert.set_par("tipoCliente", calcolaTipoCliente(dr))
        ' No null handling is needed here because the caller only reaches this point with a
        ' non-empty ragsoc.
        upsert.set_par("nome", Trim(dr!ragsoc))
        upsert.set_par("indirizzo", Trim(creaIndirizzo(nvl(dr!cn_d_via, ""), nvl(dr!cn_c_numciv, ""), nvl(dr!cn_d_localit, ""))))
        upsert.set_par("comune", Trim(nvl(dr!cn_d_comune, "")))
        upsert.set_par("cap", Trim(nvl(dr!cn_c_cap, "")))
        upsert.set_par("provincia", Trim(nvl(dr!prov, "")))
        upsert.set_par("codiceFiscale", Trim(nvl(dr!cn_c_fiscale, "")))
        upsert.set_par("partitaIva", Trim(nvl(dr!cn_c_partiva, "")))
        upsert.set_par("tel", Trim(nvl(dr!cn_telefono, "")))
        upsert.set_par("fax", Trim(nvl(dr!cn_telefax, "")))
        upsert.set_par("email", Trim(nvl(dr!email, "")))
        upsert.set_par("banca", Trim(nvl(dr!banca, "")))
        upsert.set_par("iban", Trim(nvl(dr!iban, "")))

        upsert.set_par("id_pagamenti", calcolaPagamento(nvl(dr!cn_d_pagam, "")))
    End Sub
    ''' <summary>
    ''' Returns 10 for a company and 0 otherwise. The name tests are plain substring matches, so
    ''' "Gaspari" contains "spa" and also gives 10.
    ''' </summary>
    Private Function calcolaTipoCliente(ByVal dr As DataRow) As Int16
        If nvl(dr!cn_c_partiva, "") <> "" Then Return 10
        Dim nome As String = dr!ragsoc
        If nome.IndexOf("spa", StringComparison.OrdinalIgnoreCase) >= 0 Then Return 10
        If nome.IndexOf("srl", StringComparison.OrdinalIgnoreCase) >= 0 Then Return 10
        If nome.IndexOf("s.p.a.", StringComparison.OrdinalIgnoreCase) >= 0 Then Return 10
        If nome.IndexOf("s.r.l.", StringComparison.OrdinalIgnoreCase) >= 0 Then Return 10
        If nome.IndexOf("impresa", StringComparison.OrdinalIgnoreCase) >= 0 Then Return 10
        Return 0
    End Function
    ''' <summary>
    ''' Normalises the payment text, then looks it up by exact match in "pagamenti". For example,
    ''' "Ricevuta Bancaria 30 gg Fine Mese" becomes "riba 30 gg f.m.".
    ''' </summary>
    Private Function calcolaPagamento(ByVal pagam As String) As Object
        If pagam = "." Then Return DBNull.Value
        If pagam = "" Then Return DBNull.Value
        pagam = pagam.ToLower
        pagam = pagam.Replace("fine mese", "f.m.")
        pagam = pagam.Replace("ricevuta bancaria", "riba")
        pagam = pagam.Replace("ricevuta banc.", "riba")
        pagam = pagam.Replace("contante", "contanti")
        ' -1 marks "not found"; single quotes are doubled because the text is embedded in the SQL
        ' string.
        Dim id As Long = nvl(db.fnExeScalar("Select id from pagamenti where pagamento='" & pagam.Replace("'", "''") & "'"), -1)
        If id = -1 Then
            ' Asks once per unmatched row: Yes stores a null payment, and No throws, which aborts
            ' the whole import before Commit.
            If MsgBox("Pagamento '" & pagam & "' non trovato. Escluderlo?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Attenzione") = MsgBoxResult.Yes Then
                Return DBNull.Value
            Else
                Throw New Exception("Non trovato il pagamento: " & pagam)
            End If
        Else
            Return id
        End If
    End Function
    ''' <summary>
    ''' Joins street and house number, then appends the locality after a comma, e.g. "Via Roma", "",
    ''' " Centro " gives "Via Roma, Centro". With no street and no number the result starts with ",
    ''' ".
    ''' </summary>
    Private Function creaIndirizzo(ByVal via As String, ByVal numciv As String, ByVal localit As String) As String
        Dim str As String
        str = via & " " & numciv
        str = str.Trim
        If Trim(localit) <> "" Then
            str &= ", " & Trim(localit)
        End If
        Return str
    End Function
End Class
