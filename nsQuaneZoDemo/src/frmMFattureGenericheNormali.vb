''' <summary>
''' Loads the invoice-type list from ls.lineeFatt once base initialization is done.
''' </summary>
Public Class frmMFattureGenericheNormali
    Protected Overrides Sub fnInitialize()
        MyBase.fnInitialize()

        tipoFattura.setList(ls.lineeFatt, True, "value", Nothing, Nothing, "", False, False)
    End Sub


End Class
