''' <summary>
''' A control exposing an ns.iFilter for one field, raising events when it changes or needs custom
''' handling.
''' </summary>
Public Interface iCtlFilter

    ReadOnly Property ndFilter() As ns.iFilter
    Property ndNomeCampo() As String
    Property ndCustom() As Boolean

    Event evFilterChanged(sender As iCtlFilter, e As System.EventArgs)
    Event evFilterCustom(sender As iCtlFilter, e As clsFilterCustomEventArgs)

End Interface
