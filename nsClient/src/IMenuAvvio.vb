''' <summary>
''' A start menu (the main form's navigation bar): raises the name of the item clicked.
''' </summary>
Public Interface IMenuAvvio
    Event evItemClick(ByVal nome As String)
End Interface
