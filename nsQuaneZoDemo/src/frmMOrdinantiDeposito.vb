Public Class frmMOrdinantiDeposito

    Public Overrides Sub fnDataSync()
        ' The cached ordinantiDeposito list is read again by the combos that show it.
        l.ordinantiDeposito.fnClear()
        MyBase.fnDataSync()
    End Sub
End Class
