Imports nsServer.clsFunzioniCustom

''' <summary>
''' The rules of one table, in ZENLEVIO as "cls" &amp; table name. The server calls them inside the
''' transaction of the save or delete.
''' </summary>
Public Interface iOpCustomTab
    Sub elimina(par As clsEliminaPar, ris As clsEliminaRis, dati As ns.nsDB.clsDati)
    Sub elimina2(par As clsEliminaPar, ris As clsEliminaRis, dati As ns.nsDB.clsDati)
    Sub eliminaAfter(par As clsEliminaPar, ris As clsEliminaRis, dati As ns.nsDB.clsDati)
    Sub infoTabella(par As clsInfoTabellaPar, ris As clsInfoTabellaRis, dati As ns.nsDB.clsDati)
    Sub salva(par As clsSalvaPar, ris As clsSalvaRis, dati As ns.nsDB.clsDati)
    Sub salva2(par As clsSalvaPar, ris As clsSalvaRis, dati As ns.nsDB.clsDati)
    Sub salvaAfter(par As clsSalvaPar, ris As clsSalvaRis, dati As ns.nsDB.clsDati)
End Interface

''' <summary>The rules of a parent table.</summary>
Public Interface iOpCustomTabUno
    Inherits iOpCustomTab
End Interface

''' <summary>The rules of a child table (parent_child); dati is the parent record.</summary>
Public Interface iOpCustomTabMolti
    Sub elimina(par As clsEliminaPar, ris As clsEliminaRis, dati As ns.nsDB.clsDati, delAllRecord As Boolean)
    Sub infoTabella(par As clsInfoTabellaPar, ris As clsInfoTabellaRis, dati As ns.nsDB.clsDati)
    Sub salva(par As clsSalvaPar, ris As clsSalvaRis, dati As ns.nsDB.clsDati)
End Interface
