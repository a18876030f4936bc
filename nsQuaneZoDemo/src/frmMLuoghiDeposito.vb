Public Class frmMLuoghiDeposito

    Public Overrides Sub fnDataSync()
        ' The cached luoghiDeposito list is read again by the combos that show it.
        l.luoghiDeposito.fnClear()
        MyBase.fnDataSync()
    End Sub
End Class
