Public Class frmMCostiVociSoccorso

    Public Overrides Sub fnDataSync()
        ' The cached costiVociSoccorso list is read again by the combos that show it.
        l.costiVociSoccorso.fnClear()
        MyBase.fnDataSync()
    End Sub
End Class
