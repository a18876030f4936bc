' Implements the iOpCustomTabUno hooks for fatture records. infoTabella takes the type from
' par.lstPar for a new record, lists required fields and defaults data to today. salva assigns or
' checks numero within the year and type family, requires the link field each type needs, and
' rejects a second fatture row for the same scheda, contratto or deposito. elimina removes linked
' documenti flagged cancel=1. Problems found while saving go into ris.lstCampiErrori instead of
' being thrown.
Imports ns

Public Class clsFatture
    Implements nsServer.iOpCustomTabUno


    Public Sub elimina(ByVal par As nsServer.clsFunzioniCustom.clsEliminaPar, ByVal ris As nsServer.clsFunzioniCustom.clsEliminaRis, ByVal dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.elimina
        ' Only documenti rows with cancel=1 and this id_Fatture are removed. Other linked
        ' documenti stay.
        nsServer.modAvvio.db.fnExeNonQuery("Delete documenti where cancel=1 and id_Fatture=" & dati.id, par.t)
    End Sub

    Public Sub elimina2(ByVal par As nsServer.clsFunzioniCustom.clsEliminaPar, ByVal ris As nsServer.clsFunzioniCustom.clsEliminaRis, ByVal dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.elimina2

    End Sub

    Public Sub eliminaAfter(ByVal par As nsServer.clsFunzioniCustom.clsEliminaPar, ByVal ris As nsServer.clsFunzioniCustom.clsEliminaRis, ByVal dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.eliminaAfter

    End Sub

    Public Sub infoTabella(ByVal par As nsServer.clsFunzioniCustom.clsInfoTabellaPar, ByVal ris As nsServer.clsFunzioniCustom.clsInfoTabellaRis, ByVal dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.infoTabella
        ' For a nuovo operation, the type must arrive in par.lstPar. A missing key throws before
        ' any default is added, and a present key becomes the record's default tipoFattura.
        If par.tipoOperazione = nsServer.clsFunzioniCustom.enTipoOperazione.nuovo Then
            If par.lstPar.ContainsKey("tipoFattura") = False Then Throw New Exception("Bisogna specificare nel parametro il tipo di fattura")
            ris.lstDefault.Add("tipoFattura", par.lstPar("tipoFattura"))
        End If

        ris.lstCampiObbligatori.Add("tipoFattura")
        ris.lstCampiObbligatori.Add("data")
        ris.lstCampiObbligatori.Add("id_clienti")
        ris.lstDefault.Add("data", Now.Date)

        ' The type comes from the record when it is not DBNull, else from par.lstPar. The
        ' parameter's presence is checked above only for nuovo operations. For example, type 1
        ' leaves scadenza optional, while 2 or -5 make it required.
        Dim tipoFattura As Short
        If IsDBNull(par.dati.record("tipoFattura")) Then
            tipoFattura = par.lstPar("tipoFattura")
        Else
            tipoFattura = par.dati.record("tipoFattura")
        End If
        If tipoFattura <> 1 Then ris.lstCampiObbligatori.Add("scadenza")

    End Sub

    Public Sub salva(ByVal par As nsServer.clsFunzioniCustom.clsSalvaPar, ByVal ris As nsServer.clsFunzioniCustom.clsSalvaRis, ByVal dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.salva
        ' Only a new record with numero empty or 0 gets a number from getNumero. The call passes
        ' the year of data and the filter abs(tipoFattura), so types 5 and -5 use the same filter.
        ' In every other case, numero must be set and not already found by fnExistNumero under
        ' that year and filter.
        If par.blnNuovo AndAlso nvl(dati.record("numero"), 0) = 0 Then
            dati.record("numero") = getNumero("fatture", Year(dati.record("data")), "data", "abs(tipoFattura)=" & Math.Abs(dati.record("tipoFattura")))
        Else
            If nvl(dati.record("numero"), 0) = 0 Then
                ris.lstCampiErrori.Add(dati.id, "numero", "campo obbligatorio", False)
            Else
                If fnExistNumero("fatture", dati.id, dati.record("numero"), Year(dati.record("data")), "data", "abs(tipoFattura)=" & Math.Abs(dati.record("tipoFattura"))) Then
                    ris.lstCampiErrori.Add(dati.id, "numero", "numero già esistente", False)
                End If
            End If
        End If

        ' Checked again here even though infoTabella lists id_clienti as required, so a 0 id is
        ' also reported.
        If dati.record("id_Clienti") = 0 Then
            ris.lstCampiErrori.Add(dati.id, "id_Clienti", "campo obbligatorio", False)
        End If

        ' Unless generica is set, type 1 needs id_Contratti, 5 and -5 need id_Veicoli, and 2, 4
        ' and 7 need id_depositi. Other types need no link.
        Select Case dati.record("tipoFattura")
            Case 1
                If dati.record("generica") = False And nvl(dati.record("id_Contratti"), 0) = 0 Then
                    ris.lstCampiErrori.Add(dati.id, "id_Contratti", "campo obbligatorio", False)
                End If
            Case -5, 5
                If dati.record("generica") = False And nvl(dati.record("id_Veicoli"), 0) = 0 Then
                    ris.lstCampiErrori.Add(dati.id, "id_Veicoli", "campo obbligatorio", False)
                End If
            Case 2, 4, 7
                If dati.record("generica") = False And nvl(dati.record("id_depositi"), 0) = 0 Then
                    ris.lstCampiErrori.Add(dati.id, "id_depositi", "campo obbligatorio", False)
                End If
        End Select

        ' Each scheda, contratto and deposito may be linked from only one fatture row. Excluding
        ' dati.id keeps a re-saved record from matching itself.
        If IsDBNull(dati.record("id_schede")) = False Then
            If nsServer.modAvvio.db.fnExeScalar("Select count(*) from fatture where id<>" & dati.id & " and id_Schede=" & CLng(dati.record("id_Schede"))) > 0 Then
                ris.lstCampiErrori.Add(dati.id, "id_Schede", "scheda già fatturata", False)
            End If
        End If

        If IsDBNull(dati.record("id_contratti")) = False Then
            If nsServer.modAvvio.db.fnExeScalar("Select count(*) from fatture where id<>" & dati.id & " and id_contratti=" & CLng(dati.record("id_contratti"))) > 0 Then
                ris.lstCampiErrori.Add(dati.id, "id_contratti", "contratto già fatturato", False)
            End If
        End If

        If IsDBNull(dati.record("id_depositi")) = False Then
            If nsServer.modAvvio.db.fnExeScalar("Select count(*) from fatture where id<>" & dati.id & " and id_depositi=" & CLng(dati.record("id_depositi"))) > 0 Then
                ris.lstCampiErrori.Add(dati.id, "id_depositi", "deposito / soccorso già fatturato", False)
            End If
        End If
    End Sub

    Public Sub salva2(ByVal par As nsServer.clsFunzioniCustom.clsSalvaPar, ByVal ris As nsServer.clsFunzioniCustom.clsSalvaRis, ByVal dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.salva2

    End Sub

    Public Sub salvaAfter(ByVal par As nsServer.clsFunzioniCustom.clsSalvaPar, ByVal ris As nsServer.clsFunzioniCustom.clsSalvaRis, ByVal dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.salvaAfter

    End Sub
End Class
