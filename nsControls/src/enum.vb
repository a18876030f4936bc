Public Enum enTipoErrore
    nessuno
    interno
    esterno
    ' The names nsQuaneZoDemo uses for the control's own error that blocks the save (a required field left
    ' empty included).
    Bloccante = interno
    Vuoto = interno
End Enum

''' <summary>
''' Values are spaced by kind: rights 100, server 200, client 1000-1003, read-only 2000, and tutti
''' 10000.
''' </summary>
Public Enum enTipoBlocco
    bloccoPerDiritti = 100
    bloccoDaServer = 200

    bloccoDaClient1 = 1000
    bloccoDaClient2 = 1001
    bloccoDaClient3 = 1002
    ' Set by a form while another field's value keeps the control locked.
    genericaDataValore = 1003

    bloccoReadOnly = 2000
    tutti = 10000
End Enum
