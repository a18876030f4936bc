''' <summary>
''' ToolStrip used by the forms of the library.
''' </summary>
Public Class toolStripExt
    Inherits ToolStrip
    Public Sub New()
        MyBase.New()
    End Sub
End Class
