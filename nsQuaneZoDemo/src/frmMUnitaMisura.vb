' Inherits frmModelloMod unchanged, except that saving and data sync also call l.um.fnClear.
Imports nsControls, nsBaseLibrary, nsClient, nsDB
Public Class frmMUnitaMisura
    Inherits frmModelloMod


    Protected Overrides Sub fnInitialize()
        MyBase.fnInitialize()

    End Sub

    Protected Overrides Sub fnAssocia()
        MyBase.fnAssocia()

    End Sub

    Protected Overrides Sub fnAssociaEnd()
        MyBase.fnAssociaEnd()

    End Sub

    Public Overrides Function fnSalva() As nsClient.frmModelloMod.clsSalvaRis
        Dim r As nsClient.frmModelloMod.clsSalvaRis

        r = MyBase.fnSalva()
        ' Runs after the base save, and the base result is returned unchanged.
        l.um.fnClear()

        Return r
    End Function

    Public Overrides Sub fnDataSync()
        ' Runs before the base sync, the reverse of fnSalva.
        l.um.fnClear()
        MyBase.fnDataSync()
    End Sub

End Class
