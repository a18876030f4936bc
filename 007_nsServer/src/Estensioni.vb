''' <summary>Extensions of the server's rules; the rule classes import it.</summary>
Public Module Estensioni
End Module
