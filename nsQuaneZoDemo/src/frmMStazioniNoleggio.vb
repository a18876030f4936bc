''' <summary>
''' Empties the cached rental station list before the base data sync, so it is read again.
''' </summary>
Public Class frmMStazioniNoleggio

    Public Overrides Sub fnDataSync()
        l.stazioniNoleggio.fnClear()
        MyBase.fnDataSync()
    End Sub
End Class
