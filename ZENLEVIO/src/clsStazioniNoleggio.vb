' Checks rental stations before the server saves them: infoTabella makes luogo required, and salva
' refuses a luogo already used by a different station. The delete hooks and the second and
' after-save hooks do nothing.
Imports ns.nsDB
Imports nsServer

Public Class clsStazioniNoleggio : Implements nsServer.iOpCustomTabUno

    Public Sub elimina(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As clsDati) Implements nsServer.iOpCustomTabUno.elimina

    End Sub

    Public Sub elimina2(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As clsDati) Implements nsServer.iOpCustomTabUno.elimina2

    End Sub

    Public Sub eliminaAfter(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As clsDati) Implements nsServer.iOpCustomTabUno.eliminaAfter

    End Sub

    Public Sub infoTabella(par As nsServer.clsFunzioniCustom.clsInfoTabellaPar, ris As nsServer.clsFunzioniCustom.clsInfoTabellaRis, dati As clsDati) Implements nsServer.iOpCustomTabUno.infoTabella
        ris.lstCampiObbligatori.Add("luogo")
    End Sub

    Public Sub salva(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As clsDati) Implements nsServer.iOpCustomTabUno.salva
        ' The count runs inside par.t, so it sees uncommitted rows of the same save, and the id<>
        ' filter drops the station itself. Re-saving station 2 with its own luogo counts 0, while
        ' a second station with the same luogo counts 1.
        Dim cmd As New SqlClient.SqlCommand("Select count(*) from stazioniNoleggio where id<>" & dati.id & " and luogo=@luogo", par.t.Connection, par.t)
        cmd.Parameters.Add("@luogo", SqlDbType.VarChar).Value = dati.record("luogo")
        Dim conta = db.fnExeScalar(cmd)
        ' The clash is reported as a field error on luogo rather than as an exception.
        If conta > 0 Then ris.lstCampiErrori.Add(dati.id, "luogo", "Esiste già questo luogo")
    End Sub

    Public Sub salva2(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As clsDati) Implements nsServer.iOpCustomTabUno.salva2

    End Sub

    Public Sub salvaAfter(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As clsDati) Implements nsServer.iOpCustomTabUno.salvaAfter

    End Sub

End Class
