Public Class frmMCarristi

    Public Overrides Sub fnDataSync()
        ' The cached carristi list is read again by the combos that show it.
        l.carristi.fnClear()
        MyBase.fnDataSync()
    End Sub
End Class
