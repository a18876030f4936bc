' A TableLayoutPanel that turns on AutoScroll and AutoSize and reserves right padding as wide as
' the system vertical scroll bar. The three properties are shadowed as read-only and hidden from
' the designer's property grid and serialization, so forms do not store their own values. OnLayout
' clears the padding once the vertical scroll bar is visible, because the bar then takes that
' space itself.
Imports System.ComponentModel

Public Class ndTableLayoutPanel
    Inherits TableLayoutPanel

    Sub New()
        MyBase.New()
        MyBase.AutoScroll = True
        MyBase.AutoSize = True
        MyBase.Padding = New Padding(0, 0, System.Windows.Forms.SystemInformation.VerticalScrollBarWidth, 0)
    End Sub
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Overloads ReadOnly Property AutoScroll() As Boolean
        Get
            Return MyBase.AutoScroll
        End Get
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    <Browsable(False)> _
    Overloads ReadOnly Property AutoSize() As Boolean
        Get
            Return MyBase.AutoSize
        End Get
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    <Browsable(False)> _
    Overloads ReadOnly Property Padding() As Padding
        Get
            Return MyBase.Padding
        End Get
    End Property

    Protected Overrides Sub OnLayout(ByVal levent As System.Windows.Forms.LayoutEventArgs)
        ' The base layout runs first so that VerticalScroll.Visible reflects the new layout.
        MyBase.OnLayout(levent)
        If VerticalScroll.Visible Then
            ' After this, the padding stays zero. Only the constructor sets it to the scroll bar
            ' width.
            MyBase.Padding = New Padding(0, 0, 0, 0)
        End If
    End Sub

End Class
