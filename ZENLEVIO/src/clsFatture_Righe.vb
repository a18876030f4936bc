' Implements every iOpCustomTabMolti hook with an empty body: elimina, infoTabella and salva.
' These rows therefore get no custom defaults, required fields or save and delete checks from this
' class.
Imports ns

Public Class clsFatture_Righe
    Implements nsServer.iOpCustomTabMolti

    Public Sub elimina(ByVal par As nsServer.clsFunzioniCustom.clsEliminaPar, ByVal ris As nsServer.clsFunzioniCustom.clsEliminaRis, ByVal dati As nsDB.clsDati, delAllRecord As Boolean) Implements nsServer.iOpCustomTabMolti.elimina
    End Sub

    Public Sub infoTabella(ByVal par As nsServer.clsFunzioniCustom.clsInfoTabellaPar, ByVal ris As nsServer.clsFunzioniCustom.clsInfoTabellaRis, ByVal dati As nsDB.clsDati) Implements nsServer.iOpCustomTabMolti.infoTabella
    End Sub

    Public Sub salva(ByVal par As nsServer.clsFunzioniCustom.clsSalvaPar, ByVal ris As nsServer.clsFunzioniCustom.clsSalvaRis, ByVal dati As nsDB.clsDati) Implements nsServer.iOpCustomTabMolti.salva
    End Sub
End Class
