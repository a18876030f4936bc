''' <summary>
''' Extends nsClient.frmMUsers: saving returns the base result unchanged, and each data sync calls
''' l.utenti.fnClear before the base sync.
''' </summary>
Public Class frmMUsers : Inherits nsClient.frmMUsers

  Public Overrides Function fnSalva() As nsClient.frmModelloMod.clsSalvaRis
    Dim ris = MyBase.fnSalva()
    Return ris
  End Function

  Public Overrides Sub fnDataSync()
    l.utenti.fnClear()
    MyBase.fnDataSync()
  End Sub

End Class
