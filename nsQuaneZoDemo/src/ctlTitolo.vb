''' <summary>
''' Draws a title strip with a vertical gradient from lavender to dark blue and a black border. When
''' extended it shows Text plus a right-aligned "&lt;&lt;", and when blnRidotto is set it shows only
''' "&gt;&gt;". Setting blnRidotto does not repaint the strip, so the owner must call Invalidate
''' after changing it.
''' </summary>
Friend Class ctlTitolo
  Inherits System.Windows.Forms.Control

  ' True è ridotto, false è esteso
  Public blnRidotto As Boolean = False

#Region " Dichiarazione controlli"
  Private Sub InitializeComponent()
    '--------------------------------------------------------------------------------------------------------------
    Me.SuspendLayout()
    '--------------------------------------------------------------------------------------------------------------
    Me.BackColor = System.Drawing.Color.White

    Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))

    '--------------------------------------------------------------------------------------------------------------
    Me.ResumeLayout(False)
  End Sub
#End Region

#Region " Constructor"
  Public Sub New()
    MyBase.New()
    InitializeComponent()
  End Sub
#End Region

#Region " Disposer"
#End Region

#Region " Paint "
  Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
    ' Width and height are reduced by 1 so the right and bottom border lines fall inside the
    ' control, e.g. width 221 draws x 0 to 220.
    Dim rc As New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)
    Using brush As New Drawing2D.LinearGradientBrush(rc, System.Drawing.Color.Lavender, System.Drawing.Color.DarkBlue, Drawing2D.LinearGradientMode.Vertical)
      e.Graphics.FillRectangle(brush, rc)
    End Using
    e.Graphics.DrawRectangle(Pens.Black, rc)

    Using sf As New StringFormat, fntFrecce As New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold, GraphicsUnit.Point)
    ' Far alignment with centred line alignment inside rc puts the arrow at the right edge,
    ' halfway down.
    sf.Alignment = StringAlignment.Far
    sf.LineAlignment = StringAlignment.Center

    If blnRidotto Then
      e.Graphics.DrawString(">>", fntFrecce, Brushes.White, rc, sf)
    Else
      ' The title is drawn at a fixed point (3, 5), not laid out inside rc, so long text is not
      ' wrapped.
      e.Graphics.DrawString(Me.Text, Me.Font, Brushes.White, 3.0, 5.0)
      e.Graphics.DrawString("<<", fntFrecce, Brushes.White, rc, sf)
    End If
    End Using
  End Sub
#End Region

#Region "Events"
  Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
    MyBase.OnTextChanged(e)
    ' Without Invalidate the old title stays visible until some other repaint happens.
    Invalidate()
  End Sub
#End Region
End Class
