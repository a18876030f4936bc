''' <summary>
''' MenuStrip used by the main forms of the program.
''' </summary>
Public Class menuStripExt
    Inherits MenuStrip
End Class
