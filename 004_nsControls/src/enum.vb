Public Enum enTipoErrore
    nessuno
    interno
    esterno
End Enum

''' <summary>
''' Values are spaced by kind: rights 100, server 200, client 1000-1002, read-only 2000, and tutti
''' 10000.
''' </summary>
Public Enum enTipoBlocco
    bloccoPerDiritti = 100
    bloccoDaServer = 200

    bloccoDaClient1 = 1000
    bloccoDaClient2 = 1001
    bloccoDaClient3 = 1002

    bloccoReadOnly = 2000
    tutti = 10000
End Enum
