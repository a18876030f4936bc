' Server-side hooks for three master tables (schede, solleciti, veicoli) and two child tables,
' implementing the nsServer custom-table interfaces. infoTabella supplies required fields and
' default values. salva validates a record and reports problems through ris.lstCampiErrori, and
' for schede and solleciti it also assigns a yearly progressive number. elimina on schede and
' solleciti deletes flagged rows in documenti. Database work goes through the shared db helper on
' the caller's transaction par.t, so it commits or rolls back with the rest of the operation.
Imports System.Data.SqlClient
Imports ns.nsDB
Imports nsServer.modAvvio
Imports ns
Imports nsControls

Public Class clsSchede
    Implements nsServer.iOpCustomTabUno

    Public Sub elimina(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As ns.nsDB.clsDati) Implements nsServer.iOpCustomTab.elimina
        ' Deletes the documenti rows linked to this scheda that have cancel set to 1. It runs on
        ' par.t, so these rows disappear only if the whole delete commits.
        db.fnExeNonQuery("Delete documenti where cancel=1 and id_Schede=" & dati.id, par.t)
    End Sub

    Public Sub elimina2(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As ns.nsDB.clsDati) Implements nsServer.iOpCustomTab.elimina2

    End Sub

    Public Sub eliminaAfter(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As ns.nsDB.clsDati) Implements nsServer.iOpCustomTab.eliminaAfter

    End Sub

    ''' <summary>
    ''' Declares the fields that must be filled and pre-fills new records. The date default uses
    ''' Now.Date, so the time part is zero. The mechanic default is the id of the user that
    ''' app.lstUser holds for this request's ticket.
    ''' </summary>
    Public Sub infoTabella(par As nsServer.clsFunzioniCustom.clsInfoTabellaPar, ris As nsServer.clsFunzioniCustom.clsInfoTabellaRis, dati As ns.nsDB.clsDati) Implements nsServer.iOpCustomTab.infoTabella
        With ris
            .lstCampiObbligatori.Add("data")
            .lstCampiObbligatori.Add("id_Users__Meccanico")
            .lstCampiObbligatori.Add("collaudo")
            .lstCampiObbligatori.Add("id_Veicoli")
            .lstCampiObbligatori.Add("id_Clienti")
            .lstDefault.Add("data", Now.Date)
            .lstDefault.Add("id_Users__Meccanico", app.lstUser(par.ticket).id)
        End With
    End Sub

    Public Sub salva(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As ns.nsDB.clsDati) Implements nsServer.iOpCustomTab.salva
        ' A new record with no number (null counts as 0 through nvl) gets the next number from
        ' getNumero, keyed on the "schede" table and the year of data. Every other case falls to
        ' the Else branch. That includes a new record whose number was typed in, which is then
        ' checked rather than renumbered.
        If par.blnNuovo AndAlso _object.nvl(dati.record("numero"), 0) = 0 Then
            dati.record("numero") = getNumero("schede", Year(dati.record("data")), "data", "")
        Else
            If _object.nvl(dati.record("numero"), 0) = 0 Then
                ' Reached by an existing record whose number was cleared to 0 or null. Numbering
                ' only happens for new records.
                ris.lstCampiErrori.Add(dati.id, "numero", "campo obbligatorio", False)
            Else
                ' Passes the record's own id together with the number and the year of data. The
                ' same number may therefore appear in different years.
                If fnExistNumero("schede", dati.id, dati.record("numero"), Year(dati.record("data")), "data", "") Then
                    ris.lstCampiErrori.Add(dati.id, "numero", "numero già esistente", False)
                End If
            End If
        End If

        If dati.record("id_Clienti") = 0 Then
            ris.lstCampiErrori.Add(dati.id, "id_Clienti", "campo obbligatorio", False)
        End If
        If dati.record("id_Veicoli") = 0 Then
            ris.lstCampiErrori.Add(dati.id, "id_Veicoli", "campo obbligatorio", False)
        End If

        ' Recomputes the totals from the schede_articoli rows and only compares them with the
        ' stored totals. A mismatch adds an error and never overwrites the record.
        Dim ivaTot As Decimal
        Dim totMat As Decimal = 0
        Dim totMan As Decimal = 0
        Dim totEsente As Decimal = 0
        Dim netto As Decimal
        For Each r As DataRow In dati.lstTabelleMolti("schede_articoli").lstRecordF(False)
            ' Rounds each row's net amount to 2 decimals before summing. For example, 3 × 12.50
            ' with a 10 discount gives 37.50 × 90 / 100 = 33.75. A null discount counts as 0, and
            ' a null quantity or price makes the row 0.
            netto = Math.Round(_object.nvl(r("quantita__A"), 0) * _object.nvl(r("prezzoU__A"), 0) * (100 - _object.nvl(r("sconto__A"), 0)) / 100, 2)
            ' The exempt flag takes precedence. An exempt row goes to totEsente whatever its unit,
            ' and only non-exempt rows are split by isManodopera on um__A into labour or material.
            If _object.nvl(r("esente__A"), False) = True Then
                totEsente += netto
            Else
                If isManodopera(_object.nvl(r("um__A"), "")) Then
                    totMan += netto
                Else
                    totMat += netto
                End If
            End If
        Next
        ' Decimal comparison is exact, so a stored total that is off by 0.01 is already reported.
        If dati.record("totaleMateriale") <> totMat Then
            ris.lstCampiErrori.Add(dati.id, "totaleMateriale", "Il totale non è corretto", False)
        End If
        If dati.record("totaleManodopera") <> totMan Then
            ris.lstCampiErrori.Add(dati.id, "totaleManodopera", "Il totale non è corretto", False)
        End If
        If dati.record("totaleEsente") <> totEsente Then
            ris.lstCampiErrori.Add(dati.id, "totaleEsente", "Il totale non è corretto", False)
        End If
        If dati.record("totaleImponibile") <> totMat + totMan Then
            ris.lstCampiErrori.Add(dati.id, "totaleImponibile", "Il totale non è corretto", False)
        End If
        ' VAT is 22% of the taxable sum only, rounded once on the total rather than per row.
        ' Math.Round on Decimal rounds a midpoint to even. For example, 100.00 + 33.75 = 133.75
        ' gives 29.425, which becomes 29.42.
        ivaTot = Math.Round((totMat + totMan) * 0.22D, 2)
        If dati.record("totaleImposta") <> ivaTot Then
            ris.lstCampiErrori.Add(dati.id, "totaleImposta", "Il totale non è corretto", False)
        End If
        ' The invoice total is taxable + exempt + VAT. With the figures above and no exempt rows,
        ' that is 133.75 + 0 + 29.42 = 163.17.
        If dati.record("totaleFattura") <> totMat + totMan + totEsente + ivaTot Then
            ris.lstCampiErrori.Add(dati.id, "totaleFattura", "Il totale non è corretto", False)
        End If
    End Sub

    Public Sub salva2(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As ns.nsDB.clsDati) Implements nsServer.iOpCustomTab.salva2

    End Sub

    Public Sub salvaAfter(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As ns.nsDB.clsDati) Implements nsServer.iOpCustomTab.salvaAfter

    End Sub
End Class
''' <summary>
''' The schede_articoli rows are summed and checked by clsSchede.salva. The hooks here add no checks
''' of their own.
''' </summary>
Public Class clsSchede_Articoli
    Implements nsServer.iOpCustomTabMolti

    Public Sub elimina(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As ns.nsDB.clsDati, delAllRecord As Boolean) Implements nsServer.iOpCustomTabMolti.elimina

    End Sub

    Public Sub infoTabella(par As nsServer.clsFunzioniCustom.clsInfoTabellaPar, ris As nsServer.clsFunzioniCustom.clsInfoTabellaRis, dati As ns.nsDB.clsDati) Implements nsServer.iOpCustomTabMolti.infoTabella

    End Sub

    Public Sub salva(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As ns.nsDB.clsDati) Implements nsServer.iOpCustomTabMolti.salva

    End Sub
End Class

Public Class clsSolleciti
    Implements nsServer.iOpCustomTabUno

    Public Sub elimina(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As ns.nsDB.clsDati) Implements nsServer.iOpCustomTab.elimina
        ' Same cleanup as for schede, but it selects documenti through id_Solleciti and runs on
        ' the caller's transaction.
        db.fnExeNonQuery("Delete documenti where cancel=1 and id_Solleciti=" & dati.id, par.t)
    End Sub

    Public Sub elimina2(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As ns.nsDB.clsDati) Implements nsServer.iOpCustomTab.elimina2

    End Sub

    Public Sub eliminaAfter(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As ns.nsDB.clsDati) Implements nsServer.iOpCustomTab.eliminaAfter

    End Sub

    ''' <summary>
    ''' Requires the date and the client, and pre-fills today's date with no time part. No user
    ''' default is set here.
    ''' </summary>
    Public Sub infoTabella(par As nsServer.clsFunzioniCustom.clsInfoTabellaPar, ris As nsServer.clsFunzioniCustom.clsInfoTabellaRis, dati As ns.nsDB.clsDati) Implements nsServer.iOpCustomTab.infoTabella
        With ris
            .lstCampiObbligatori.Add("data")
            .lstCampiObbligatori.Add("id_clienti")
            .lstDefault.Add("data", Now.Date)
        End With
    End Sub

    Public Sub salva(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As ns.nsDB.clsDati) Implements nsServer.iOpCustomTab.salva
        ' Same numbering rule as clsSchede.salva, with a separate yearly sequence keyed on
        ' "solleciti". New records without a number get one, and everything else must be non-zero
        ' and unique within the year of data.
        If par.blnNuovo AndAlso _object.nvl(dati.record("numero"), 0) = 0 Then
            dati.record("numero") = getNumero("solleciti", Year(dati.record("data")), "data", "")
        Else
            If _object.nvl(dati.record("numero"), 0) = 0 Then
                ris.lstCampiErrori.Add(dati.id, "numero", "campo obbligatorio", False)
            Else
                If fnExistNumero("solleciti", dati.id, dati.record("numero"), Year(dati.record("data")), "data", "") Then
                    ris.lstCampiErrori.Add(dati.id, "numero", "numero già esistente", False)
                End If
            End If
        End If

        ' Solleciti have no rows to total, so the client check is the last validation.
        If dati.record("id_Clienti") = 0 Then
            ris.lstCampiErrori.Add(dati.id, "id_Clienti", "campo obbligatorio", False)
        End If
    End Sub

    Public Sub salva2(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As ns.nsDB.clsDati) Implements nsServer.iOpCustomTab.salva2

    End Sub

    Public Sub salvaAfter(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As ns.nsDB.clsDati) Implements nsServer.iOpCustomTab.salvaAfter

    End Sub
End Class

Public Class clsSolleciti_Fatture
    Implements nsServer.iOpCustomTabMolti

    Public Sub elimina(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As ns.nsDB.clsDati, delAllRecord As Boolean) Implements nsServer.iOpCustomTabMolti.elimina

    End Sub

    Public Sub infoTabella(par As nsServer.clsFunzioniCustom.clsInfoTabellaPar, ris As nsServer.clsFunzioniCustom.clsInfoTabellaRis, dati As ns.nsDB.clsDati) Implements nsServer.iOpCustomTabMolti.infoTabella

    End Sub

    Public Sub salva(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As ns.nsDB.clsDati) Implements nsServer.iOpCustomTabMolti.salva

    End Sub
End Class
Public Class clsVeicoli
    Implements nsServer.iOpCustomTabUno

    Public Sub elimina(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As ns.nsDB.clsDati) Implements nsServer.iOpCustomTab.elimina

    End Sub

    Public Sub elimina2(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As ns.nsDB.clsDati) Implements nsServer.iOpCustomTab.elimina2

    End Sub

    Public Sub eliminaAfter(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As ns.nsDB.clsDati) Implements nsServer.iOpCustomTab.eliminaAfter

    End Sub

    ''' <summary>
    ''' Plate and make are required. No defaults are supplied.
    ''' </summary>
    Public Sub infoTabella(par As nsServer.clsFunzioniCustom.clsInfoTabellaPar, ris As nsServer.clsFunzioniCustom.clsInfoTabellaRis, dati As ns.nsDB.clsDati) Implements nsServer.iOpCustomTab.infoTabella
        With ris
            .lstCampiObbligatori.Add("marca")
            .lstCampiObbligatori.Add("targa")
        End With
    End Sub

    Public Sub salva(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As ns.nsDB.clsDati) Implements nsServer.iOpCustomTab.salva
        ' Counts the other vehicles (id different from this one) with the same plate. The query
        ' runs on par.t's connection and transaction, so it also sees rows written earlier in the
        ' same transaction.
        Dim cmd As New SqlCommand("Select count(*) from veicoli where id<>" & dati.id & " and targa=@targa", par.t.Connection, par.t)
        ' The plate is passed as a typed parameter, so its value is never spliced into the SQL
        ' text.
        cmd.Parameters.Add("@targa", SqlDbType.VarChar).Value = dati.record("targa")
        ' Any count above 0 means a duplicate. The error only marks the targa field, and the
        ' decision to refuse the save is left to the caller reading ris.
        If db.fnExeScalar(cmd) > 0 Then
            ris.lstCampiErrori.Add(dati.id, "targa", "Esiste già un veicolo con questa targa", False)
        End If
    End Sub

    Public Sub salva2(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As ns.nsDB.clsDati) Implements nsServer.iOpCustomTab.salva2

    End Sub

    Public Sub salvaAfter(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As ns.nsDB.clsDati) Implements nsServer.iOpCustomTab.salvaAfter

    End Sub
End Class
