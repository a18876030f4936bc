Public Class frmMList


    Protected Overrides Sub fnInitialize()
        MyBase.fnInitialize()

        ' The window name comes from the "nameList" parameter, so every list is opened under its
        ' own name.
        Me.Name = CType(s.lstPar("nameList"), String)
    End Sub
    Public Overrides Function fnSalva() As nsClient.frmModelloMod.clsSalvaRis
        Dim ris As nsClient.frmModelloMod.clsSalvaRis = MyBase.fnSalva
        Return ris
    End Function

    ''' <summary>
    ''' The cache is cleared before the base sync, so nothing reloaded there reads the old lists.
    ''' </summary>
    Public Overrides Sub fnDataSync()
        '********************************
        '* Permette di sincornizzare i dati fra le sue istanze se ce ne sono ()
        '********************************

        'chiarisce la chace
        ls.fnClear()

        MyBase.fnDataSync()
    End Sub
End Class
