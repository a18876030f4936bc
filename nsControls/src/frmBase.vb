''' <summary>
''' Empty form class that declares no members of its own.
''' </summary>
Public Class frmBase

End Class
