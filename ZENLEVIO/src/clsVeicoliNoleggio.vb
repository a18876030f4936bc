' Checks rental vehicles before the server saves them: infoTabella lists marca, targa, categoria
' and km as required, and salva rejects a targa already registered on another vehicle. The other
' hooks are empty.
Imports ns.nsDB
Imports nsServer

Public Class clsVeicoliNoleggio : Implements nsServer.iOpCustomTabUno

    Public Sub elimina(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As clsDati) Implements nsServer.iOpCustomTabUno.elimina

    End Sub

    Public Sub elimina2(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As clsDati) Implements nsServer.iOpCustomTabUno.elimina2

    End Sub

    Public Sub eliminaAfter(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As clsDati) Implements nsServer.iOpCustomTabUno.eliminaAfter

    End Sub

    Public Sub infoTabella(par As nsServer.clsFunzioniCustom.clsInfoTabellaPar, ris As nsServer.clsFunzioniCustom.clsInfoTabellaRis, dati As clsDati) Implements nsServer.iOpCustomTabUno.infoTabella
        ' km is required here and is also the column that a closing transfer overwrites with its
        ' return mileage.
        ris.lstCampiObbligatori.Add("marca")
        ris.lstCampiObbligatori.Add("targa")
        ris.lstCampiObbligatori.Add("categoria")
        ris.lstCampiObbligatori.Add("km")
    End Sub

    Public Sub salva(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As clsDati) Implements nsServer.iOpCustomTabUno.salva
        ' The count runs in par.t's transaction, and the id<> filter leaves out the vehicle
        ' itself. Re-saving vehicle 9 with its own plate counts 0, while another vehicle with that
        ' plate counts 1.
        Dim cmd As New SqlClient.SqlCommand("Select count(*) from veicoliNoleggio where id<>" & dati.id & " and targa=@targa", par.t.Connection, par.t)
        cmd.Parameters.Add("@targa", SqlDbType.VarChar).Value = dati.record("targa")
        Dim conta = db.fnExeScalar(cmd)
        ' A duplicate plate becomes a field error on targa, not an exception.
        If conta > 0 Then ris.lstCampiErrori.Add(dati.id, "targa", "Esiste già un veicolo con questa targa")
    End Sub

    Public Sub salva2(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As clsDati) Implements nsServer.iOpCustomTabUno.salva2

    End Sub

    Public Sub salvaAfter(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As clsDati) Implements nsServer.iOpCustomTabUno.salvaAfter

    End Sub

End Class
