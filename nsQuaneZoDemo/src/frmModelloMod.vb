''' <summary>
''' Hides the toolbar's bttNuovo item, then runs the base load.
''' </summary>
Public Class frmModelloMod
    Protected Overrides Sub fnLoad()
        Me.tlsMenu.Items("bttNuovo").Visible = False

        MyBase.fnLoad()
    End Sub

End Class
