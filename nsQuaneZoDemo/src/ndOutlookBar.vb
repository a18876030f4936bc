' Builds a side menu from an OutlookBar (mnu), an owner-drawn list (lst) and a ctlTitolo header
' (titolo). Callers register groups by key with fnAddMnuButton and fill them with fnAddItem.
' Clicking a group copies its items into lst and puts the group's text in the header. Selecting an
' entry raises evItemClick with the entry's nome, and fnFormActivate clears the selection when a
' different form becomes active. Clicking the header switches the width between ndMinLarg and the
' remembered ndMaxLarg, raising evBarRiduci or evBarEspandi.
Imports Altea
Imports System.ComponentModel

Public Class ndOutlookBar
  Implements IMenuAvvio

  Public Const ndMinLarg As Integer = 20
  ''' <summary>
  ''' Width restored on expand. It is set by the first header click, which always collapses because
  ''' blnRidotto starts False.
  ''' </summary>
  Public ndMaxLarg As Integer

  ''' <summary>
  ''' Padding in pixels from the left and top edges of each row to its text.
  ''' </summary>
  Private Const lP As Integer = 5

  Public Sub New()
    MyBase.New()
    InitializeComponent()
  End Sub

  Public Class clsOutlookBarButton
    Inherits OutlookBarButton

    Private myItems As New List(Of clsItem)

    Public Sub New(ByVal testo As String)
      MyBase.New()

      Me.Text = testo
    End Sub

    Public ReadOnly Property items As List(Of clsItem)
      Get
        Return myItems
      End Get
    End Property

    Public Sub fnAddItem(ByVal nome As String, ByVal testo As String)
      myItems.Add(New clsItem(nome, testo))
    End Sub

    ''' <summary>
    ''' nome is the key reported by evItemClick and matched without regard to case, while testo is
    ''' the shown text and is also what ToString returns.
    ''' </summary>
    Public Class clsItem
      Public nome As String
      Public testo As String
      Public Sub New(ByVal nome As String, ByVal testo As String)
        Me.nome = nome
        Me.testo = testo
      End Sub
      Public Overrides Function ToString() As String
        Return testo
      End Function
    End Class
  End Class

#Region "Eventi esposti"
  Public Event evItemClick(ByVal nome As String) Implements IMenuAvvio.evItemClick
  Public Event evBarRiduci()
  Public Event evBarEspandi()
#End Region
#Region "Private variables"
  ''' <summary>
  ''' Index of the row under the mouse, or -1 when there is none; it is compared with the Integer
  ''' e.Index while drawing.
  ''' </summary>
  Private idxMove As Double = -1
  ''' <summary>
  ''' Dictionary.Add throws on a duplicate key. Item throws for an unknown key, so fnMnuButton and
  ''' fnSelectMnuButton need a registered nome.
  ''' </summary>
  Private lstMenu As New Dictionary(Of String, clsOutlookBarButton)
#End Region
#Region "Events outlookbar"
  Private Sub mnu_ButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu.ButtonClicked
    Dim b As clsOutlookBarButton = mnu.SelectedButton

    titolo.Text = b.Text
    ' The list is rebuilt on each click, so items added to a group after it is shown appear only
    ' when that group is clicked again.
    lst.Items.Clear()
    lst.SuspendLayout()
    For Each i As clsOutlookBarButton.clsItem In b.items
      lst.Items.Add(i)
    Next
    lst.ResumeLayout()
  End Sub
#End Region
#Region "Add /select item"
  Public Function fnAddMnuButton(ByVal nome As String, ByVal testo As String) As clsOutlookBarButton
    Dim b As New clsOutlookBarButton(testo)
    ' A duplicate nome throws here, before the button reaches mnu, so the bar stays unchanged.
    lstMenu.Add(nome, b)
    mnu.Height = 10000
    Return mnu.Buttons.Add(b)
  End Function

  Public Function fnMnuButton(ByVal nome As String) As clsOutlookBarButton
    Return lstMenu.Item(nome)
  End Function

  Public Sub fnSelectMnuButton(ByVal nome As String)
    mnu.SetSelectionChanged(lstMenu.Item(nome))
  End Sub

  ''' <summary>
  ''' Searches the selected group's items in order and selects the first case-insensitive match,
  ''' which raises evItemClick through SelectedIndexChanged. When nothing matches, the selection is
  ''' left as it was.
  ''' </summary>
  Public Sub fnSelectItem(ByVal nome As String)
    Dim b As clsOutlookBarButton = mnu.SelectedButton

    Dim i As Integer = 0
    Dim itm As clsOutlookBarButton.clsItem

    For i = 0 To b.items.Count - 1
      itm = b.items.Item(i)
      If itm.nome.Equals(nome, StringComparison.OrdinalIgnoreCase) Then
        lst.SelectedItem = itm
        Exit Sub
      End If
    Next
  End Sub
#End Region

#Region "Menu avvio dynamic"

#End Region

#Region "Public Property"
  Public ReadOnly Property ndMnu As Altea.OutlookBar
    Get
      Return mnu
    End Get
  End Property
#End Region

#Region "Constratc events item"
  Private Sub lst_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles lst.DrawItem
    ' Index is -1 when an empty list is drawn, and there is no item to read.
    If e.Index < 0 Then
      Exit Sub
    End If

    Dim txt As String = CType(lst.Items(e.Index), clsOutlookBarButton.clsItem).testo

    Dim y As Integer = e.Bounds.Y
    Dim x As Integer = e.Bounds.X
    Dim w As Integer = e.Bounds.Width
    Dim h As Integer = e.Bounds.Height

    ' The cases are checked in order: selected rows are orange with italic text, the hovered row
    ' is aqua, and all other rows are lavender.
    If (e.State And DrawItemState.Selected) <> 0 Then
      Dim c As New Drawing2D.LinearGradientBrush(e.Bounds, Color.Orange, Color.White, Drawing2D.LinearGradientMode.Horizontal)
      e.Graphics.FillRectangle(c, e.Bounds)
      c.Dispose()
      e.Graphics.DrawRectangle(Pens.Black, e.Bounds)

      Using f As New Font(lst.Font, lst.Font.Style Or Drawing.FontStyle.Italic)
        e.Graphics.DrawString(txt, f, Brushes.Black, x + lP, y + lP)
      End Using

    ElseIf e.Index = idxMove Then
      Dim c As New Drawing2D.LinearGradientBrush(e.Bounds, Color.Aqua, Color.White, Drawing2D.LinearGradientMode.Horizontal)
      e.Graphics.FillRectangle(c, e.Bounds)
      c.Dispose()
      e.Graphics.DrawRectangle(Pens.Black, e.Bounds)

      If (e.State And DrawItemState.Selected) <> 0 Then
        Using f As New Font(lst.Font, lst.Font.Style Or Drawing.FontStyle.Bold)
          e.Graphics.DrawString(txt, f, Brushes.Black, x + lP, y + lP)
        End Using
      Else
        Using f As New Font(lst.Font, lst.Font.Style)
          e.Graphics.DrawString(txt, f, Brushes.Black, x + lP, y + lP)
        End Using
      End If

    Else
      Dim c As New Drawing2D.LinearGradientBrush(e.Bounds, Color.Lavender, Color.White, Drawing2D.LinearGradientMode.Horizontal)
      e.Graphics.FillRectangle(c, e.Bounds)
      c.Dispose()
      e.Graphics.DrawRectangle(Pens.Black, e.Bounds)
      e.Graphics.DrawString(txt, lst.Font, Brushes.Black, x + lP, y + lP)
    End If
  End Sub

  Private Sub lst_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.MouseLeave
    idxMove = -1
    lst.Invalidate()
  End Sub

  Private Sub lst_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lst.MouseMove
    Dim idx As Double

    ' A Y of 0 or less counts as no hover.
    If e.Y > 0 Then
      ' The row is the truncated quotient, e.g. Y 50 with ItemHeight 24 gives 2.08, so row 2,
      ' offset by the first visible entry.
      idx = Fix(e.Y / lst.ItemHeight) + lst.TopIndex

      ' A point below the last row gives -1; for example, with 3 items, row 5 fails 3 > 5.
      If lst.Items.Count > idx Then
      Else
        idx = -1
      End If
    Else
      idx = -1
    End If
    ' Repainting only when the hovered row changes avoids a refresh on every mouse move.
    If idxMove <> idx Then
      idxMove = idx
      lst.Refresh()
    End If
  End Sub

  Private Sub lst_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.SelectedIndexChanged
    ' SelectedItem is Nothing after fnFormActivate clears it, so clearing raises no evItemClick.
    If lst.SelectedItem Is Nothing Then
      Exit Sub
    End If

    RaiseEvent evItemClick(CType(lst.SelectedItem, clsOutlookBarButton.clsItem).nome)
  End Sub

  ''' <summary>
  ''' Keeps the selection only when its nome matches formName, ignoring case, so the highlighted
  ''' entry follows the active form.
  ''' </summary>
  Public Sub fnFormActivate(ByVal formName As String)
    If IsNothing(lst.SelectedItem) Then
      Exit Sub
    End If

    Dim voce As clsOutlookBarButton.clsItem = lst.SelectedItem

    If voce.nome.Equals(formName, System.StringComparison.OrdinalIgnoreCase) = False Then
      lst.SelectedItem = Nothing
    End If
  End Sub
#End Region
#Region "Constrat events CtlTitolo"
  Private Sub titolo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles titolo.Click
    If titolo.blnRidotto Then
      '-- ridotto
      titolo.blnRidotto = False
      Me.Width = ndMaxLarg
      RaiseEvent evBarEspandi()

      titolo.Invalidate()

    Else
      '-- espanso
      titolo.blnRidotto = True
      ' The current width is saved before shrinking, so expanding returns to whatever width the
      ' bar had.
      ndMaxLarg = Me.Width
      Me.Width = ndMinLarg
      RaiseEvent evBarRiduci()
      titolo.Invalidate()
    End If
  End Sub
#End Region
End Class
