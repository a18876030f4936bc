' Stand-in for Altea.OutlookBar: a bar of buttons stacked one under the other, as tall as its
' buttons. Clicking a button (or SetSelectionChanged from code) selects it and raises
' ButtonClicked. Colours left Empty fall back to plain defaults.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Public Class OutlookBarButton
    Public Property Text As String = ""
End Class

Public Class OutlookBarButtonCollection
    Private ReadOnly _bar As OutlookBar
    Private ReadOnly _lst As New List(Of OutlookBarButton)

    Friend Sub New(ByVal bar As OutlookBar)
        _bar = bar
    End Sub

    Public Function Add(ByVal button As OutlookBarButton) As OutlookBarButton
        _lst.Add(button)
        _bar.fnAdatta()
        Return button
    End Function

    Public ReadOnly Property Count As Integer
        Get
            Return _lst.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal index As Integer) As OutlookBarButton
        Get
            Return _lst(index)
        End Get
    End Property
End Class

Public Class OutlookBar
    Inherits Control

    Private _hover As Integer = -1

    Public Event ButtonClicked(ByVal sender As Object, ByVal e As EventArgs)

    Public ReadOnly Property Buttons As OutlookBarButtonCollection
    Public ReadOnly Property SelectedButton As OutlookBarButton
    Public Property ButtonHeight As Integer = 30
    Public Property ButtonColorHoveringTop As Color
    Public Property ButtonColorHoveringBottom As Color
    Public Property ButtonColorPassiveTop As Color
    Public Property ButtonColorPassiveBottom As Color
    Public Property ButtonColorSelectedTop As Color
    Public Property ButtonColorSelectedBottom As Color
    Public Property ButtonColorSelectedAndHoveringTop As Color
    Public Property ButtonColorSelectedAndHoveringBottom As Color
    Public Property ForeColorSelected As Color
    Public Property OutlookBarLineColor As Color

    Public Sub New()
        Buttons = New OutlookBarButtonCollection(Me)
        DoubleBuffered = True
        SetStyle(ControlStyles.ResizeRedraw, True)
    End Sub

    ''' <summary>Selects the button and raises ButtonClicked, as a click on it does.</summary>
    Public Sub SetSelectionChanged(ByVal button As OutlookBarButton)
        _SelectedButton = button
        Invalidate()
        RaiseEvent ButtonClicked(Me, EventArgs.Empty)
    End Sub

    ''' <summary>The bar's height follows its buttons.</summary>
    Friend Sub fnAdatta()
        Height = Buttons.Count * ButtonHeight + 1
        Invalidate()
    End Sub

    Private Function fnIndice(ByVal y As Integer) As Integer
        Dim i As Integer = y \ ButtonHeight
        Return If(y >= 0 AndAlso i < Buttons.Count, i, -1)
    End Function

    Private Shared Function nvl(ByVal c As Color, ByVal def As Color) As Color
        Return If(c.IsEmpty, def, c)
    End Function

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        For i As Integer = 0 To Buttons.Count - 1
            Dim b As OutlookBarButton = Buttons(i)
            Dim r As New Rectangle(0, i * ButtonHeight, Width - 1, ButtonHeight)
            Dim sel As Boolean = b Is SelectedButton
            Dim top, bottom As Color
            If sel AndAlso i = _hover Then
                top = nvl(ButtonColorSelectedAndHoveringTop, Color.Orange) : bottom = nvl(ButtonColorSelectedAndHoveringBottom, Color.Gold)
            ElseIf sel Then
                top = nvl(ButtonColorSelectedTop, Color.Gold) : bottom = nvl(ButtonColorSelectedBottom, Color.Orange)
            ElseIf i = _hover Then
                top = nvl(ButtonColorHoveringTop, Color.White) : bottom = nvl(ButtonColorHoveringBottom, Color.LightSkyBlue)
            Else
                top = nvl(ButtonColorPassiveTop, Color.AliceBlue) : bottom = nvl(ButtonColorPassiveBottom, Color.LightSteelBlue)
            End If
            Using br As New LinearGradientBrush(r, top, bottom, LinearGradientMode.Vertical)
                e.Graphics.FillRectangle(br, r)
            End Using
            Using p As New Pen(nvl(OutlookBarLineColor, Color.SteelBlue))
                e.Graphics.DrawRectangle(p, r)
            End Using
            TextRenderer.DrawText(e.Graphics, b.Text, Font, New Rectangle(r.X + 4, r.Y, r.Width - 8, r.Height), If(sel, nvl(ForeColorSelected, ForeColor), ForeColor), TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
        Next
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        Dim i As Integer = fnIndice(e.Y)
        If i <> _hover Then
            _hover = i
            Invalidate()
        End If
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        MyBase.OnMouseLeave(e)
        _hover = -1
        Invalidate()
    End Sub

    Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
        MyBase.OnMouseClick(e)
        Dim i As Integer = fnIndice(e.Y)
        If i >= 0 Then SetSelectionChanged(Buttons(i))
    End Sub
End Class
