''' <summary>
''' CheckBox whose ReadOnly is the inverse of AutoCheck: clicks stop toggling it, while code can
''' still set its state.
''' </summary>
Public Class clsCheckBox
    Inherits CheckBox

    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(False)> _
    Public Property [ReadOnly]() As Boolean
        Get
            Return Not AutoCheck
        End Get
        Set(ByVal value As Boolean)
            AutoCheck = Not value
        End Set
    End Property
End Class
