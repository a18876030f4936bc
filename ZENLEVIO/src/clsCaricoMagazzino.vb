Imports ns

''' <summary>
''' Hooks for stock receipts. Only infoTabella sets rules; saves and deletes pass through with no
''' extra checks.
''' </summary>
Public Class clsCaricoMagazzino
    Implements nsServer.iOpCustomTabUno

    ''' <summary>
    ''' The body is empty, so par, ris and dati are left exactly as they were received.
    ''' </summary>
    Public Sub elimina(ByVal par As nsServer.clsFunzioniCustom.clsEliminaPar, ByVal ris As nsServer.clsFunzioniCustom.clsEliminaRis, ByVal dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.elimina


    End Sub

    ''' <summary>
    ''' Like elimina, this has no statements and writes nothing to ris.
    ''' </summary>
    Public Sub elimina2(ByVal par As nsServer.clsFunzioniCustom.clsEliminaPar, ByVal ris As nsServer.clsFunzioniCustom.clsEliminaRis, ByVal dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.elimina2


    End Sub

    ''' <summary>
    ''' The body is empty, so nothing is added to ris.
    ''' </summary>
    Public Sub eliminaAfter(ByVal par As nsServer.clsFunzioniCustom.clsEliminaPar, ByVal ris As nsServer.clsFunzioniCustom.clsEliminaRis, ByVal dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.eliminaAfter


    End Sub

    ''' <summary>
    ''' Fills ris with field rules only; it appends to ris's collections and never reads par or
    ''' dati.
    ''' </summary>
    Public Sub infoTabella(ByVal par As nsServer.clsFunzioniCustom.clsInfoTabellaPar, ByVal ris As nsServer.clsFunzioniCustom.clsInfoTabellaRis, ByVal dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.infoTabella
        ' "data" is both required here and given a default below, while codice and quantita get no
        ' default.
        ris.lstCampiObbligatori.Add("data")
        ris.lstCampiObbligatori.Add("codice")
        ris.lstCampiObbligatori.Add("quantita")

        ' The date defaults to the server's current date with no time part. New receipts start
        ' with flgInventario at 0.
        ris.lstDefault.Add("data", Now.Date)
        ' flgInventario gets a default but is not among the required fields added above.
        ris.lstDefault.Add("flgInventario", 0)
    End Sub

    ''' <summary>
    ''' The body is empty, like the delete hooks, so ris is not written to.
    ''' </summary>
    Public Sub salva(ByVal par As nsServer.clsFunzioniCustom.clsSalvaPar, ByVal ris As nsServer.clsFunzioniCustom.clsSalvaRis, ByVal dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.salva


    End Sub

    ''' <summary>
    ''' There are no statements, so par, ris and dati stay unchanged.
    ''' </summary>
    Public Sub salva2(ByVal par As nsServer.clsFunzioniCustom.clsSalvaPar, ByVal ris As nsServer.clsFunzioniCustom.clsSalvaRis, ByVal dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.salva2


    End Sub

    ''' <summary>
    ''' The body is empty.
    ''' </summary>
    Public Sub salvaAfter(ByVal par As nsServer.clsFunzioniCustom.clsSalvaPar, ByVal ris As nsServer.clsFunzioniCustom.clsSalvaRis, ByVal dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.salvaAfter
    End Sub
End Class
