' Hooks for a contract record, run through iOpCustomTabUno with the caller's transaction in par.t.
' infoTabella seeds the opener, date and exit time. salva numbers the record per year, applies the
' close and reopen requests passed in par.lstPar, and requires a time of day on every filled
' date-time. Problems are not thrown but collected in ris.lstCampiErrori as record id, field and
' message.
Imports nsServer.clsFunzioniCustom
Imports ns.nsDB

Public Class clsContratti
    Implements iOpCustomTabUno


    Sub elimina(par As clsEliminaPar, ris As clsEliminaRis, dati As clsDati) Implements iOpCustomTabUno.elimina
        ' Removes the documenti rows flagged cancel=1 that belong to this contract, inside the
        ' caller's transaction.
        db.fnExeNonQuery("Delete documenti where cancel=1 and id_Contratti=" & dati.id, par.t)
    End Sub

    Sub elimina2(par As clsEliminaPar, ris As clsEliminaRis, dati As clsDati) Implements iOpCustomTabUno.elimina2

    End Sub

    Sub eliminaAfter(par As clsEliminaPar, ris As clsEliminaRis, dati As clsDati) Implements iOpCustomTabUno.eliminaAfter

    End Sub

    Sub infoTabella(par As clsInfoTabellaPar, ris As clsInfoTabellaRis, dati As clsDati) Implements iOpCustomTabUno.infoTabella
        ' The opener is the user that app.lstUser maps to the request ticket.
        ris.lstDefault.Add("id_users__opened", app.lstUser(par.ticket).id)
        ris.lstDefault.Add("data", Now.Date)
        ' The current time is cut to the minute with seconds at zero, so 14:37:52 becomes
        ' 14:37:00.
        ris.lstDefault.Add("dataOraUscita", New Date(Now.Year, Now.Month, Now.Day, Now.Hour, Now.Minute, 0))

        ris.lstCampiObbligatori.Add("data")

    End Sub

    Sub salva(par As clsSalvaPar, ris As clsSalvaRis, dati As clsDati) Implements iOpCustomTabUno.salva
        ' A new record with no number gets one from getNumero, scoped by the year of data. Any
        ' other save must already carry a numero that nvl does not turn into 0, and that
        ' fnExistNumero does not report for that year.
        If par.blnNuovo AndAlso nvl(dati.record("numero"), 0) = 0 Then
            dati.record("numero") = getNumero("contratti", Year(dati.record("data")), "data")
        Else
            If nvl(dati.record("numero"), 0) = 0 Then
                ris.lstCampiErrori.Add(dati.id, "numero", "campo obbligatorio")
            Else
                If fnExistNumero("contratti", dati.id, dati.record("numero"), year(dati.record("data")), "data") Then
                    ris.lstCampiErrori.Add(dati.id, "numero", "numero già esistente")
                End If
            End If
        End If

        Dim d As Date

        ' ContainsKey is tested first because indexing a missing key would throw. Closing stamps
        ' the user and the date, then requires id_VeicoliNoleggio and kmRientro.
        If par.lstPar.ContainsKey("chiusura") AndAlso par.lstPar("chiusura") = True Then
            dati.record("chiuso") = True
            dati.record("id_users__closed") = app.lstUser(par.ticket).id
            dati.record("dataChiusura") = Now.Date
            If IsDBNull(dati.record("id_VeicoliNoleggio")) Then
                ris.lstCampiErrori.Add(dati.id, "id_VeicoliNoleggio", "campo obbligatorio per chiudere il contratto")
            End If
            If IsDBNull(dati.record("kmRientro")) Then
                ris.lstCampiErrori.Add(dati.id, "kmRientro", "campo obbligatorio per chiudere il contratto")
            Else
                If dati.record("kmRientro") < dati.record("km") Then

                End If
            End If

            ' The vehicle's km is written only if no error has been collected so far, numero
            ' errors included. The time-of-day checks below run after this point and cannot block
            ' it.
            If ris.lstCampiErrori.Count = 0 Then
                db.fnExeNonQuery("Update veicoliNoleggio set km=" & dati.record("kmRientro") & " where id=" & dati.record("id_VeicoliNoleggio"), par.t)

            End If

        End If

        ' Reopening clears the close stamp. It is refused, with the message placed on numero, when
        ' any fatture row references this contract.
        If par.lstPar.ContainsKey("annullaChiusura") AndAlso par.lstPar("annullaChiusura") = True Then
            dati.record("chiuso") = False
            dati.record("id_users__closed") = DBNull.Value
            dati.record("dataChiusura") = DBNull.Value

            If db.fnExeScalar("Select count(*) from fatture where id_contratti=" & dati.id, par.t) > 0 Then
                ris.lstCampiErrori.Add(dati.id, "numero", "impossibile annullare la chiusura perché c'è una fattura legata a questo contratto")
            End If
        End If

        ' Each of these three fields is checked only when not null. A time of exactly 00:00:00 is
        ' taken as a date entered without hours, so midnight itself is always rejected.
        If IsDBNull(dati.record("dataOraUscita")) = False Then
            d = dati.record("dataOraUscita")
            If d.Hour = 0 AndAlso d.Minute = 0 AndAlso d.Second = 0 Then
                ris.lstCampiErrori.Add(dati.id, "dataOraUscita", "inserire anche l'ora di uscita")
            End If
        End If

        If IsDBNull(dati.record("dataOraRientroPrevisto")) = False Then
            d = dati.record("dataOraRientroPrevisto")
            If d.Hour = 0 AndAlso d.Minute = 0 AndAlso d.Second = 0 Then
                ris.lstCampiErrori.Add(dati.id, "dataOraRientroPrevisto", "inserire anche l'ora prevista di rientro")
            End If
        End If

        If IsDBNull(dati.record("dataOraRientro")) = False Then
            d = dati.record("dataOraRientro")
            If d.Hour = 0 AndAlso d.Minute = 0 AndAlso d.Second = 0 Then
                ris.lstCampiErrori.Add(dati.id, "dataOraRientro", "inserire anche l'ora di rientro")
            End If
        End If

    End Sub

    Sub salva2(par As clsSalvaPar, ris As clsSalvaRis, dati As clsDati) Implements iOpCustomTabUno.salva2

    End Sub

    Sub salvaAfter(par As clsSalvaPar, ris As clsSalvaRis, dati As clsDati) Implements iOpCustomTabUno.salvaAfter

    End Sub
End Class
