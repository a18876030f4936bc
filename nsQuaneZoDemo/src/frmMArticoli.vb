Public Class frmMArticoli

    Protected Overrides Sub fnInitialize()
        MyBase.fnInitialize()

        um.setList(l.um, False, "um", Nothing, Nothing, "", False, False)
        ' Date and user of the last change are written by the server on every save.
        id_Users__modify.setList(l.utenti, True, "nomeCompleto", Nothing, Nothing, False)
    End Sub

    Protected Overrides Sub fnAssocia()
        MyBase.fnAssocia()
    End Sub

    Protected Overrides Sub fnAssociaEnd()
        MyBase.fnAssociaEnd()
    End Sub

    Public Overrides Function fnSalva() As clsSalvaRis
        Dim ris As clsSalvaRis

        ris = MyBase.fnSalva()

        Return ris
    End Function

    Public Overrides Sub fnDataSync()
        l.articoli.fnClear()
        MyBase.fnDataSync()
    End Sub
End Class
