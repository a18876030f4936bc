' Hooks for a deposit record. infoTabella makes inizioDepositoDataOra required and seeds the
' boolean flags. salva numbers the record per year of inizioDepositoDataOra and demands a real
' time of day. Deleting also removes this record's documenti rows flagged cancel=1, inside the
' caller's transaction.
Imports nsServer.clsFunzioniCustom
Imports ns.nsDB


Public Class clsDepositi
    Implements iOpCustomTabUno


    Sub elimina(par As clsEliminaPar, ris As clsEliminaRis, dati As clsDati) Implements iOpCustomTabUno.elimina
        db.fnExeNonQuery("Delete documenti where cancel=1 and id_Depositi=" & dati.id, par.t)
    End Sub

    Sub elimina2(par As clsEliminaPar, ris As clsEliminaRis, dati As clsDati) Implements iOpCustomTabUno.elimina2

    End Sub

    Sub eliminaAfter(par As clsEliminaPar, ris As clsEliminaRis, dati As clsDati) Implements iOpCustomTabUno.eliminaAfter

    End Sub

    Sub infoTabella(par As clsInfoTabellaPar, ris As clsInfoTabellaRis, dati As clsDati) Implements iOpCustomTabUno.infoTabella
        ris.lstCampiObbligatori.Add("inizioDepositoDataOra")

        ' trasporto defaults to True whenever the key is present, whatever its value. Without the
        ' key, no default is set for it at all.
        If par.lstPar.ContainsKey("trasporto") Then
            ris.lstDefault.Add("trasporto", True)
        End If
        ris.lstDefault.Add("veicoloNonTrovato", False)
        ris.lstDefault.Add("recupero", False)
        ris.lstDefault.Add("trainoConBarra", False)
        ris.lstDefault.Add("trainoSollevato", False)
        ris.lstDefault.Add("incidente", False)
        ris.lstDefault.Add("guasto", False)
        ris.lstDefault.Add("riparatoSulPosto", False)
        ris.lstDefault.Add("preventivoProprietario", False)
    End Sub

    Sub salva(par As clsSalvaPar, ris As clsSalvaRis, dati As clsDati) Implements iOpCustomTabUno.salva
        ' The numbering rule is the same as for contracts, but the year and the column passed to
        ' getNumero and fnExistNumero come from inizioDepositoDataOra.
        If par.blnNuovo AndAlso nvl(dati.record("numero"), 0) = 0 Then
            dati.record("numero") = getNumero("depositi", Year(dati.record("inizioDepositoDataOra")), "inizioDepositoDataOra")
        Else
            If nvl(dati.record("numero"), 0) = 0 Then
                ris.lstCampiErrori.Add(dati.id, "numero", "campo obbligatorio")
            Else
                If fnExistNumero("depositi", dati.id, dati.record("numero"), year(dati.record("inizioDepositoDataOra")), "inizioDepositoDataOra") Then
                    ris.lstCampiErrori.Add(dati.id, "numero", "numero già esistente")
                End If
            End If
        End If

        Dim d As Date

        ' The field is read with no DBNull check; it is the required field declared in
        ' infoTabella. A stored 00:00:00 counts as a missing time, so midnight is refused.
        d = dati.record("inizioDepositoDataOra")
        If d.Hour = 0 AndAlso d.Minute = 0 AndAlso d.Second = 0 Then
            ris.lstCampiErrori.Add(dati.id, "inizioDepositoDataOra", "inserire anche l'ora di deposito")
        End If

    End Sub

    Sub salva2(par As clsSalvaPar, ris As clsSalvaRis, dati As clsDati) Implements iOpCustomTabUno.salva2

    End Sub

    Sub salvaAfter(par As clsSalvaPar, ris As clsSalvaRis, dati As clsDati) Implements iOpCustomTabUno.salvaAfter

    End Sub
End Class
