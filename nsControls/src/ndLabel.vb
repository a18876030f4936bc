' A label that paints its own text and then fills the rest of its width with a run of " ." dots.
' All state lives in the public clsNdStato instance s. Each property setter writes to s and calls
' fnAggiornaAspetto. That method rebuilds the font as bold or regular from the obbligatorio flag,
' recomputes the dots and invalidates the control, so the Paint handler redraws from s.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

<ToolboxItem(True)> _
Public Class ndLabel

    Public s As New clsNdStato
    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
    End Sub

    Private Sub nd_Paint(ByVal sender As Object, _
        ByVal e As PaintEventArgs) Handles Me.Paint
        e.Graphics.DrawString(s.ndText, s.ndFont, s.ndBrush, 0, 2)
        ' The right-to-left format anchors the dots 4 pixels inside ndWidth, so they run leftward
        ' toward the text.
        e.Graphics.DrawString(s.ndPuntini, s.ndFont, s.ndBrush, s.ndWidth - 4, 5, s.ndPuntiniFormat)
    End Sub

#Region "Proprieta"
    <DefaultValue("")> _
    Public Property ndText() As String
        Get
            Return s.ndText

        End Get
        Set(ByVal value As String)
            s.ndText = value
            fnAggiornaAspetto()
        End Set
    End Property

    Public Property ndFont() As Font
        Get
            Return s.ndFont
        End Get
        Set(ByVal value As Font)
            If value Is Nothing Then
                ' A Nothing font falls back to Verdana 8 regular.
                value = New Font("verdana", 8.0!, FontStyle.Regular)
            End If
            ' The setter stores a regular copy of the font, and fnAggiornaAspetto then picks bold
            ' or regular. The font disposed later is therefore this copy, not the caller's
            ' instance.
            s.ndFont = New Font(value, FontStyle.Regular)
            fnAggiornaAspetto()
        End Set
    End Property

    Public Property ndBrush() As System.Drawing.Brush
        Get
            Return s.ndBrush
        End Get
        Set(ByVal value As Brush)
            If value Is Nothing Then
                value = Brushes.Black
            End If
            s.ndBrush = value
            fnAggiornaAspetto()
        End Set
    End Property

    <DefaultValue(150)> _
    Public Overloads Property ndWidth() As Integer
        Get
            Return s.ndWidth
        End Get
        Set(ByVal value As Integer)
            s.ndWidth = value
            ' The control's own Width is set as well, so the painted width and the real width stay
            ' equal.
            Me.Width = value
            fnAggiornaAspetto()
        End Set
    End Property

    <DefaultValue(False)> _
    Public Property ndObbligatorio() As Boolean
        Get
            Return s.obbligatorio
        End Get
        Set(ByVal value As Boolean)
            s.obbligatorio = value
            fnAggiornaAspetto()
        End Set
    End Property
#End Region

    Public Sub fnAggiornaAspetto()
        Dim fontPrecedente As Font = s.ndFont
        If s.obbligatorio Then
            s.ndFont = New Font(fontPrecedente, FontStyle.Bold)
        Else
            s.ndFont = New Font(fontPrecedente, FontStyle.Regular)
        End If
        ' The previous font is disposed only after the new one has been built from it.
        fontPrecedente.Dispose()
        s.ndPuntini = puntiniLabel()
        Me.Invalidate()
    End Sub


    Private Function puntiniLabel() As String
        ' The proposed size of 2000 by 20 measures the text as a single wide line.
        Dim misura As Integer = System.Windows.Forms.TextRenderer.MeasureText(s.ndText, s.ndFont, New Size(2000, 20)).Width
        ' VB "/" gives a Double, and assigning it to an Integer rounds to even. Example: width 150
        ' and text 60 give 75/8 + 1 = 10.375, which becomes 10 dots.
        Dim numPunti As Integer = (s.ndWidth - misura - 15) / 8 + 1
        Dim _sPunti As New System.Text.StringBuilder(50)
        ' If the text is too wide to leave room, numPunti is zero or less and no dots are drawn.
        If numPunti > 0 Then
            _sPunti.Insert(0, " .", numPunti)
        End If
        Return _sPunti.ToString
    End Function

    Public Class clsNdStato
        Public ndWidth As Integer = 150
        Public ndText As String
        ''' <summary>
        ''' The default font matches the fallback used by the ndFont setter.
        ''' </summary>
        Public ndFont As New Font("verdana", 8.0!, FontStyle.Regular)
        Public ndBrush As Brush = Brushes.Black
        Public ndPuntini As String
        Public ndPuntiniFormat As New StringFormat(StringFormatFlags.DirectionRightToLeft)
        Public obbligatorio As Boolean
    End Class

End Class
