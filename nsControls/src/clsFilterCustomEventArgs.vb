''' <summary>
''' Raised by a filter control in custom mode: the handler sets filtro, Nothing for no condition.
''' </summary>
Public Class clsFilterCustomEventArgs
    Inherits EventArgs
    Public filtro As ns.iFilter
End Class
