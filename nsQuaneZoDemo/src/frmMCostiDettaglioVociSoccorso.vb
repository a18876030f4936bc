' Edit form for one costiDettaglioVociSoccorso record: it fills the id_costiVociSoccorso selector
' from the costiVociSoccorso list and leaves loading and saving to the base form.
Imports ns.nsDB
Imports ns

Public Class frmMCostiDettaglioVociSoccorso


    Protected Overrides Sub fnInitialize()
        MyBase.fnInitialize()
        id_costiVociSoccorso.setList(l.costiVociSoccorso, True, "nome", Nothing, Nothing, "", False, False)
    End Sub
    Protected Overrides Sub fnAssocia()
        MyBase.fnAssocia()
    End Sub
    Protected Overrides Sub fnAssociaEnd()
        MyBase.fnAssociaEnd()
    End Sub
    Public Overrides Function fnSalva() As clsSalvaRis
        Return MyBase.fnSalva
    End Function
    Public Overrides Sub fnDataSync()
        ' The list is cleared before MyBase.fnDataSync, so the base sync runs with the cached
        ' costiDettaglioVociSoccorso list already empty.
        l.costiDettaglioVociSoccorso.fnClear()
        MyBase.fnDataSync()
    End Sub
End Class
