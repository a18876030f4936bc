''' <summary>
''' The base of the client's forms.
''' </summary>
Public Class frmModello

End Class
