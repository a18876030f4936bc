' Applies booking rules when a reservation is saved or deleted. salva assigns or checks the yearly
' number, applies the close and reopen flags passed in par.lstPar, and requires real clock times
' on the exit and return timestamps. It collects problems in ris.lstCampiErrori rather than
' throwing. elimina removes documents flagged cancel=1 that point at the booking, inside the same
' transaction.
Imports ns.nsDB
Imports ns
Imports nsServer

Public Class clsPrenotazioni : Implements nsServer.iOpCustomTabUno

    Public Sub elimina(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As clsDati) Implements nsServer.iOpCustomTabUno.elimina
        db.fnExeNonQuery("Delete documenti where cancel=1 and id_Prenotazioni=" & dati.id, par.t)
    End Sub

    Public Sub elimina2(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As clsDati) Implements nsServer.iOpCustomTabUno.elimina2

    End Sub

    Public Sub eliminaAfter(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As clsDati) Implements nsServer.iOpCustomTabUno.eliminaAfter

    End Sub

    Public Sub infoTabella(par As nsServer.clsFunzioniCustom.clsInfoTabellaPar, ris As nsServer.clsFunzioniCustom.clsInfoTabellaRis, dati As clsDati) Implements nsServer.iOpCustomTabUno.infoTabella
        ' New bookings default to today with the time part stripped, and data is mandatory because
        ' numbering works per year of data.
        ris.lstDefault.Add("data", Now.Date)
        ris.lstCampiObbligatori.Add("data")
    End Sub

    Public Sub salva(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As clsDati) Implements nsServer.iOpCustomTabUno.salva
        ' Only a new booking whose numero nvl maps to 0 gets a generated number for the year of
        ' data. A new booking typed as 12, or any edited booking, falls to the checks below, which
        ' require a nonzero numero that no other row uses in that year.
        If par.blnNuovo AndAlso nvl(dati.record("numero"), 0) = 0 Then
            dati.record("numero") = getNumero("prenotazioni", dati.record("data").year, "data")
        Else
            If nvl(dati.record("numero"), 0) = 0 Then
                ris.lstCampiErrori.Add(dati.id, "numero", "campo obbligatorio")
            Else
                If fnExistNumero("prenotazioni", dati.id, CInt(dati.record("numero")), dati.record("data").year, "data") Then
                    ris.lstCampiErrori.Add(dati.id, "numero", "numero già esistente")
                End If
            End If
        End If

        If par.lstPar.ContainsKey("chiusura") AndAlso par.lstPar("chiusura") = True Then
            dati.record("chiuso") = True
            dati.record("dataChiusura") = Now.Date
        End If
        ' Reopening clears chiuso and dataChiusura before the count. Any contract row referencing
        ' the booking blocks it, and Exit Sub then also skips the time checks.
        If par.lstPar.ContainsKey("annullaChiusura") AndAlso par.lstPar("annullaChiusura") = True Then
            'controllo che non ci siano contratti attivi o conclusi legati a questa prenotazione
            dati.record("chiuso") = False
            dati.record("dataChiusura") = DBNull.Value

            If db.fnExeScalar("Select count(*) from contratti where id_prenotazioni=" & dati.id, par.t) > 0 Then
                ris.lstCampiErrori.Add(dati.id, "numero", "impossibile annullare la chiusura perché c'è un contratto legato a questa prenotazione")
                Exit Sub
            End If
        End If


        ' A time of exactly 00:00:00 is read as a date entered without a clock time, so 14:30
        ' passes but midnight is flagged. The IsDBNull test short-circuits before DirectCast,
        ' which needs a Date value.
        If Not IsDBNull(dati.record("dataOraUscita")) AndAlso DirectCast(dati.record("dataOraUscita"), Date).Hour = 0 AndAlso DirectCast(dati.record("dataOraUscita"), Date).Minute = 0 AndAlso DirectCast(dati.record("dataOraUscita"), Date).Second = 0 Then ris.lstCampiErrori.Add(dati.id, "dataOraUscita", "inserire anche l'ora di uscita")
        If Not IsDBNull(dati.record("dataOraRientro")) AndAlso DirectCast(dati.record("dataOraRientro"), Date).Hour = 0 AndAlso DirectCast(dati.record("dataOraRientro"), Date).Minute = 0 AndAlso DirectCast(dati.record("dataOraRientro"), Date).Second = 0 Then ris.lstCampiErrori.Add(dati.id, "dataOraRientro", "inserire anche l'ora prevista di rientro")

    End Sub

    Public Sub salva2(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As clsDati) Implements nsServer.iOpCustomTabUno.salva2

    End Sub

    Public Sub salvaAfter(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As clsDati) Implements nsServer.iOpCustomTabUno.salvaAfter

    End Sub

End Class
