' Checks detail rows of a cost item before the server saves them. infoTabella tells the server
' that the parent item link and nome are required. salva rejects a nome already used by another
' detail of the same item. The delete hooks and the second and after-save hooks are empty.
Imports ns.nsDB
Imports nsServer

Public Class clsCostiDettaglioVociNoleggio : Implements nsServer.iOpCustomTabUno

    Public Sub elimina(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As clsDati) Implements nsServer.iOpCustomTabUno.elimina

    End Sub

    Public Sub elimina2(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As clsDati) Implements nsServer.iOpCustomTabUno.elimina2

    End Sub

    Public Sub eliminaAfter(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As clsDati) Implements nsServer.iOpCustomTabUno.eliminaAfter

    End Sub

    Public Sub infoTabella(par As nsServer.clsFunzioniCustom.clsInfoTabellaPar, ris As nsServer.clsFunzioniCustom.clsInfoTabellaRis, dati As clsDati) Implements nsServer.iOpCustomTabUno.infoTabella
        ' Both fields listed here are the ones salva uses to scope its duplicate search.
        ris.lstCampiObbligatori.Add("id_costiVociNoleggio")
        ris.lstCampiObbligatori.Add("nome")
    End Sub

    Public Sub salva(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As clsDati) Implements nsServer.iOpCustomTabUno.salva
        ' The id<> filter leaves out the row being saved, so re-saving it unchanged never clashes
        ' with itself. For example, row 7 with nome X under item 3 conflicts only with another row
        ' holding X under item 3, while X under item 4 is allowed.
        Dim cmd As New SqlClient.SqlCommand("Select count(*) from costiDettaglioVociNoleggio where id<>" & dati.id & " and nome=@nome and id_costiVociNoleggio=@id_costiVociNoleggio", par.t.Connection, par.t)
        cmd.Parameters.Add("@nome", SqlDbType.VarChar).Value = dati.record("nome")
        cmd.Parameters.Add("@id_costiVociNoleggio", SqlDbType.BigInt).Value = dati.record("id_costiVociNoleggio")
        Dim conta = db.fnExeScalar(cmd)
        If conta > 0 Then ris.lstCampiErrori.Add(dati.id, "nome", "Esiste già questa descrizione per questa voce")
    End Sub

    Public Sub salva2(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As clsDati) Implements nsServer.iOpCustomTabUno.salva2

    End Sub

    Public Sub salvaAfter(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As clsDati) Implements nsServer.iOpCustomTabUno.salvaAfter

    End Sub

End Class
