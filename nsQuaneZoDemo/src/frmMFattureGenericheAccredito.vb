''' <summary>
''' Loads the invoice-type list from ls.lineeFattAccredito once base initialization is done.
''' </summary>
Public Class frmMFattureGenericheAccredito

    Protected Overrides Sub fnInitialize()
        MyBase.fnInitialize()

        tipoFattura.setList(ls.lineeFattAccredito, True, "value", Nothing, Nothing, "", False, False)
    End Sub
End Class
