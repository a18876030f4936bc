''' <summary>
''' Values start at 1, so an unset result (0) never reads as ok.
''' </summary>
Public Enum enEsito
    ok = 1
    erroriNeiCampi = 2
    erroreQuery = 3
End Enum
