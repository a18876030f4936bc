''' <summary>
''' Plain subclass of the WinForms TextBox that adds no behaviour.
''' </summary>
Public Class clsTextBox
    Inherits System.Windows.Forms.TextBox

End Class
