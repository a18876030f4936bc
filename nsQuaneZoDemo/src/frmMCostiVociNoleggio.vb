Public Class frmMCostiVociNoleggio

    Public Overrides Sub fnDataSync()
        ' The item list of the detail and invoice forms is reloaded after this save.
        l.costiVociNoleggio.fnClear()
        MyBase.fnDataSync()
    End Sub
End Class
