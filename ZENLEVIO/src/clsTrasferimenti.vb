' Applies transfer rules when a transfer is saved or deleted. salva numbers the transfer per year.
' On a closing request it stamps the closure, requires a vehicle and a return mileage, and copies
' that mileage onto the vehicle row, while a reopen request only clears the closure fields. Errors
' collect in ris.lstCampiErrori. elimina removes cancel=1 documents tied to the transfer within
' the same transaction.
Imports ns.nsDB
Imports ns
Imports nsServer

Public Class clsTrasferimenti : Implements nsServer.iOpCustomTabUno

    Public Sub elimina(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As clsDati) Implements nsServer.iOpCustomTabUno.elimina
        db.fnExeNonQuery("Delete documenti where cancel=1 and id_Trasferimenti=" & dati.id, par.t)
    End Sub

    Public Sub elimina2(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As clsDati) Implements nsServer.iOpCustomTabUno.elimina2

    End Sub

    Public Sub eliminaAfter(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As clsDati) Implements nsServer.iOpCustomTabUno.eliminaAfter

    End Sub

    Public Sub infoTabella(par As nsServer.clsFunzioniCustom.clsInfoTabellaPar, ris As nsServer.clsFunzioniCustom.clsInfoTabellaRis, dati As clsDati) Implements nsServer.iOpCustomTabUno.infoTabella
        ris.lstDefault.Add("data", Now.Date)
        ' The exit time defaults to now with seconds cut to zero; for example, 14:37:52 becomes
        ' 14:37:00.
        ris.lstDefault.Add("dataOraUscita", New Date(Now.Year, Now.Month, Now.Day, Now.Hour, Now.Minute, 0))
        ris.lstCampiObbligatori.Add("data")
    End Sub

    Public Sub salva(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As clsDati) Implements nsServer.iOpCustomTabUno.salva
        ' Numbering works as for bookings: a new transfer without numero gets the next one for the
        ' year of data. Otherwise numero must be nonzero and unused by other rows that year.
        If par.blnNuovo AndAlso nvl(dati.record("numero"), 0) = 0 Then
            dati.record("numero") = getNumero("trasferimenti", dati.record("data").year, "data")
        Else
            If nvl(dati.record("numero"), 0) = 0 Then
                ris.lstCampiErrori.Add(dati.id, "numero", "campo obbligatorio")
            Else
                If fnExistNumero("trasferimenti", dati.id, CInt(dati.record("numero")), dati.record("data").year, "data") Then
                    ris.lstCampiErrori.Add(dati.id, "numero", "numero già esistente")
                End If
            End If
        End If

        If par.lstPar.ContainsKey("chiusura") AndAlso par.lstPar("chiusura") = True Then
            dati.record("chiuso") = True
            dati.record("dataChiusura") = Now.Date

            ' A missing vehicle is reported, but the checks go on. A missing kmRientro ends salva
            ' at once, skipping the odometer update and the time checks below.
            If IsDBNull(dati.record("id_VeicoliNoleggio")) Then ris.lstCampiErrori.Add(dati.id, "id_VeicoliNoleggio", "campo obbligatorio per chiudere il trasferimento")
            If IsDBNull(dati.record("kmRientro")) Then ris.lstCampiErrori.Add(dati.id, "kmRientro", "campo obbligatorio per chiudere il trasferimento") : Exit Sub
            If dati.record("kmRientro") < dati.record("km") Then
            End If

            ' The vehicle's km is overwritten only if no error has been collected so far,
            ' numbering errors included. The update runs in par.t, so it shares the save's
            ' transaction.
            If ris.lstCampiErrori.Count = 0 Then
                Dim cmd As New SqlClient.SqlCommand("Update veicoliNoleggio set km=@km where id=@id", par.t.Connection, par.t)
                cmd.Parameters.AddWithValue("@km", dati.record("kmRientro"))
                cmd.Parameters.AddWithValue("@id", dati.record("id_VeicoliNoleggio"))
                cmd.ExecuteNonQuery()
            End If

        End If
        ' Reopening touches only the transfer row; the km already written to the vehicle stays as
        ' it was.
        If par.lstPar.ContainsKey("annullaChiusura") AndAlso par.lstPar("annullaChiusura") = True Then
            dati.record("chiuso") = False
            dati.record("dataChiusura") = DBNull.Value
        End If

        ' Each timestamp at exactly 00:00:00 is taken as lacking a clock time and flagged. The
        ' IsDBNull test short-circuits before DirectCast.
        If Not IsDBNull(dati.record("dataOraUscita")) AndAlso DirectCast(dati.record("dataOraUscita"), Date).Hour = 0 AndAlso DirectCast(dati.record("dataOraUscita"), Date).Minute = 0 AndAlso DirectCast(dati.record("dataOraUscita"), Date).Second = 0 Then ris.lstCampiErrori.Add(dati.id, "dataOraUscita", "inserire anche l'ora di uscita")
        If Not IsDBNull(dati.record("dataOraRientroPrevisto")) AndAlso DirectCast(dati.record("dataOraRientroPrevisto"), Date).Hour = 0 AndAlso DirectCast(dati.record("dataOraRientroPrevisto"), Date).Minute = 0 AndAlso DirectCast(dati.record("dataOraRientroPrevisto"), Date).Second = 0 Then ris.lstCampiErrori.Add(dati.id, "dataOraRientroPrevisto", "inserire anche l'ora prevista di rientro")
        If Not IsDBNull(dati.record("dataOraRientro")) AndAlso DirectCast(dati.record("dataOraRientro"), Date).Hour = 0 AndAlso DirectCast(dati.record("dataOraRientro"), Date).Minute = 0 AndAlso DirectCast(dati.record("dataOraRientro"), Date).Second = 0 Then ris.lstCampiErrori.Add(dati.id, "dataOraRientro", "inserire anche l'ora di rientro")

    End Sub

    Public Sub salva2(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As clsDati) Implements nsServer.iOpCustomTabUno.salva2

    End Sub

    Public Sub salvaAfter(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As clsDati) Implements nsServer.iOpCustomTabUno.salvaAfter

    End Sub

End Class
