' Implements the iOpCustomTabMolti hooks, and only infoTabella does anything. It sets defaults for
' um__C and quantita__C, while elimina and salva are empty, so these rows get no extra checks.
Imports ns

Public Class clsFatture_CostiNoleggio
    Implements nsServer.iOpCustomTabMolti

    Public Sub elimina(ByVal par As nsServer.clsFunzioniCustom.clsEliminaPar, ByVal ris As nsServer.clsFunzioniCustom.clsEliminaRis, ByVal dati As nsDB.clsDati, delAllRecord As Boolean) Implements nsServer.iOpCustomTabMolti.elimina
    End Sub

    Public Sub infoTabella(ByVal par As nsServer.clsFunzioniCustom.clsInfoTabellaPar, ByVal ris As nsServer.clsFunzioniCustom.clsInfoTabellaRis, ByVal dati As nsDB.clsDati) Implements nsServer.iOpCustomTabMolti.infoTabella
        ' um__C defaults to the text Unità and quantita__C to 1.
        ris.lstDefault.Add("um__C", "Unità")
        ris.lstDefault.Add("quantita__C", 1)
    End Sub

    Public Sub salva(ByVal par As nsServer.clsFunzioniCustom.clsSalvaPar, ByVal ris As nsServer.clsFunzioniCustom.clsSalvaRis, ByVal dati As nsDB.clsDati) Implements nsServer.iOpCustomTabMolti.salva
    End Sub
End Class
