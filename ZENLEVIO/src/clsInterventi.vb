' Hooks for an interventi record. dataOra is required, and a copy starts without a number. salva
' numbers records per year of dataOra and requires a time of day.
Imports nsServer.clsFunzioniCustom
Imports ns.nsDB

Public Class clsInterventi
    Implements iOpCustomTabUno

    Sub elimina(par As clsEliminaPar, ris As clsEliminaRis, dati As clsDati) Implements iOpCustomTabUno.elimina

    End Sub

    Sub elimina2(par As clsEliminaPar, ris As clsEliminaRis, dati As clsDati) Implements iOpCustomTabUno.elimina2

    End Sub

    Sub eliminaAfter(par As clsEliminaPar, ris As clsEliminaRis, dati As clsDati) Implements iOpCustomTabUno.eliminaAfter

    End Sub

    Sub infoTabella(par As clsInfoTabellaPar, ris As clsInfoTabellaRis, dati As clsDati) Implements iOpCustomTabUno.infoTabella
        ris.lstCampiObbligatori.Add("dataOra")
        ' While a record is being copied and not yet saved, numero is cleared. A copy saved as new
        ' therefore reaches the getNumero branch of salva instead of keeping the source number.
        If par.tipoOperazione = enTipoOperazione.Copy AndAlso par.blnSalva = False Then
            dati.record("numero") = DBNull.Value
        End If

    End Sub

    Sub salva(par As clsSalvaPar, ris As clsSalvaRis, dati As clsDati) Implements iOpCustomTabUno.salva
        ' A new record with no numero gets one from getNumero. Any other record must carry a
        ' non-zero numero that fnExistNumero does not report for the same year.
        If par.blnNuovo AndAlso nvl(dati.record("numero"), 0) = 0 Then
            dati.record("numero") = getNumero("interventi", Year(dati.record("dataOra")), "dataOra")
        Else
            If nvl(dati.record("numero"), 0) = 0 Then
                ris.lstCampiErrori.Add(dati.id, "numero", "campo obbligatorio")
            Else
                If fnExistNumero("interventi", dati.id, dati.record("numero"), year(dati.record("dataOra")), "dataOra") Then
                    ris.lstCampiErrori.Add(dati.id, "numero", "numero già esistente")
                End If
            End If
        End If

        Dim d As Date

        ' dataOra is required, so it is read directly. An exact 00:00:00 is read as a missing
        ' time.
        d = dati.record("dataOra")
        If d.Hour = 0 AndAlso d.Minute = 0 AndAlso d.Second = 0 Then
            ris.lstCampiErrori.Add(dati.id, "dataOra", "inserire anche l'ora dell'intervento")
        End If

    End Sub

    Sub salva2(par As clsSalvaPar, ris As clsSalvaRis, dati As clsDati) Implements iOpCustomTabUno.salva2

    End Sub

    Sub salvaAfter(par As clsSalvaPar, ris As clsSalvaRis, dati As clsDati) Implements iOpCustomTabUno.salvaAfter

    End Sub

End Class
