''' <summary>
''' A transport is a depositi record with trasporto set (the list passes lstPar trasporto=True,
''' the server defaults the flag from it): the storage form without the storage fields.
''' </summary>
Public Class frmMDepositiTipoTrasporto
End Class
