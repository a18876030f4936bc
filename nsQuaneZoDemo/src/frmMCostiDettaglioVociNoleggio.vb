Public Class frmMCostiDettaglioVociNoleggio

    Protected Overrides Sub fnInitialize()
        MyBase.fnInitialize()
        ' As in frmMCostiDettaglioVociSoccorso: items come from l.costiVociNoleggio, shown by nome.
        id_costiVociNoleggio.setList(l.costiVociNoleggio, True, "nome", Nothing, Nothing, "", False, False)
    End Sub

    Public Overrides Sub fnDataSync()
        l.costiDettaglioVociNoleggio.fnClear()
        MyBase.fnDataSync()
    End Sub
End Class
