' Hooks for the costiSoccorso rows, which use the multi-row interface. All three hooks are empty,
' so saving or deleting these rows adds nothing to the standard handling.
Imports nsServer.clsFunzioniCustom
Imports ns.nsDB

Public Class clsDepositi_costiSoccorso
    Implements iOpCustomTabMolti

    Sub elimina(par As clsEliminaPar, ris As clsEliminaRis, dati As clsDati, delAllRecord As Boolean) Implements iOpCustomTabMolti.elimina

    End Sub

    Sub infoTabella(par As clsInfoTabellaPar, ris As clsInfoTabellaRis, dati As clsDati) Implements iOpCustomTabMolti.infoTabella

    End Sub

    Sub salva(par As clsSalvaPar, ris As clsSalvaRis, dati As clsDati) Implements iOpCustomTabMolti.salva

    End Sub

End Class
