''' <summary>
''' ToolStrip used by the forms of the library.
''' </summary>
Public Class toolStripExt
    Inherits ToolStrip
End Class
