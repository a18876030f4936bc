''' <summary>
''' The edit screen of a user (_users): name, full name and administrator flag; a program adds its
''' own fields in pnlCustom.
''' </summary>
Public Class frmMUsers

End Class
