' Extends iCtlAssociato for controls bound to many fields at once: a read-only flag, lists of
' external field errors, and Object arrays of initial values per Long key.
Imports ns.nsDB

Public Interface iCtlAssociatoMolti
    Inherits iCtlAssociato

    Property ndReadOnly() As Boolean
    Sub setErrEsterni(ByVal lstErr As List(Of clsCampoErrore), ByVal blnInvalidateControl As Boolean)

    Sub fnAssocia(dati As clsDati,
               datiInfo As clsDatiInfo)

    Sub setValoriIniziali(initialValue As Dictionary(Of Long, Object()))

End Interface
