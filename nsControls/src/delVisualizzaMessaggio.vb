''' <summary>
''' Handler signature for showing a message; it carries only the text.
''' </summary>
Public Delegate Sub delVisualizzaMessaggio(ByVal testo As String)
