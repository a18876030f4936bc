' Hooks a multi-row table into the server's iOpCustomTabMolti interface, but the delete,
' table-info and save members all have empty bodies, so calls through them change neither the
' request, the result nor the record data.
Imports ns.nsDB

Public Class clsContratti_costi : Implements nsServer.iOpCustomTabMolti

    Public Sub elimina(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As clsDati, delAllRecord As Boolean) Implements nsServer.iOpCustomTabMolti.elimina

    End Sub

    Public Sub infoTabella(par As nsServer.clsFunzioniCustom.clsInfoTabellaPar, ris As nsServer.clsFunzioniCustom.clsInfoTabellaRis, dati As clsDati) Implements nsServer.iOpCustomTabMolti.infoTabella

    End Sub

    Public Sub salva(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As clsDati) Implements nsServer.iOpCustomTabMolti.salva

    End Sub

End Class
