' Turns a tree menu and a panel of clsNdSchedeTab pages into one tabbed control: selecting a menu
' node shows the page whose nomeNodo matches the node name, ignoring case, and hides the page
' shown before. Each page added through Tabs is hidden, placed in pnlTab and wired to two tab
' events. The control keeps in ndStato which pages are changed or in error. It raises its own
' evCambiatoChanged or evErroreChanged only when that summary changes, and recolours the matching
' nodes. Nodes can be hidden and restored by name, keeping their original order.
Imports ns.nsGen

<System.ComponentModel.Designer(GetType(clsNdSchedeDesigner))> _
Public Class ndSchede
  Private Class clsNdStatoSchede
    Public cambiato As Boolean
    ''' <summary>
    ''' Summary error last reported by evErroreChanged; it starts as nessuno, so the first real
    ''' error counts as a change.
    ''' </summary>
    Public errore As New clsErrore(enTipoErrore.nessuno, "")
    Public infoErrori As New clsInfoErrori
    ''' <summary>
    ''' Used as a set of changed pages; the DBNull values carry nothing.
    ''' </summary>
    Public lstCambiato As Dictionary(Of clsNdSchedeTab, DBNull) = New Dictionary(Of clsNdSchedeTab, DBNull)

  End Class

  Private Class clsInfoErrori
    Public lstCampiErrori As Dictionary(Of clsNdSchedeTab, clsErrore) = New Dictionary(Of clsNdSchedeTab, clsErrore)

    ''' <summary>
    ''' An interno error wins at once; otherwise the last esterno error met in the loop is returned;
    ''' with none, a new nessuno error.
    ''' </summary>
    Public ReadOnly Property errore() As clsErrore
      Get
        Dim tmp As New clsErrore(enTipoErrore.nessuno, "")

        For Each myTmp As clsErrore In lstCampiErrori.Values
          If myTmp.tipo = enTipoErrore.interno Then Return myTmp
          If myTmp.tipo = enTipoErrore.esterno Then
            tmp = myTmp
          End If
        Next
        Return tmp
      End Get
    End Property
  End Class

  Public Event evCambiatoChanged(ByVal sender As Object, ByVal e As EventArgs)
  Public Event evErroreChanged(ByVal sender As Object, ByVal e As EventArgs)
  Public Event evNodeSelected(ByVal nodeName As String)
  Private WithEvents myTabs As New clsNdSchedeTabCollection
  Private WithEvents tabVis As clsNdSchedeTab = Nothing
  Private ndStato As New clsNdStatoSchede
  Private fntNodoSelezionato As Font = Nothing
  Private fntNodoNormale As Font = Nothing

  <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Content)> _
  Public ReadOnly Property nodes As TreeNodeCollection
    Get
      Return menu.Nodes
    End Get
  End Property


  <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Content)> _
Public Property Tabs() As clsNdSchedeTabCollection
    Get
      Return myTabs
    End Get
    Set(ByVal value As clsNdSchedeTabCollection)
      lblTitolo.Text = Now.ToString
      ' Assigning the same collection must return here, or the Clear below would empty the
      ' collection being assigned.
      If value Is myTabs Then Return
      myTabs.Clear()
      myTabs = value
      ' Replacing the WithEvents field does not raise evAdd for items already in the new
      ' collection, so each one is wired by hand.
      For A As Integer = 0 To myTabs.Count - 1 Step 1
        myTabs_evAdd(myTabs(A))
      Next A
    End Set
  End Property


  Private Sub myTabs_evAdd(ByVal item As clsNdSchedeTab) Handles myTabs.evAdd
    AddHandler item.evCambiatoChanged, AddressOf tab_evCambiatoChanged
    AddHandler item.evErroreChanged, AddressOf tab_evErroreChanged

    ' New pages start hidden; only fnRendiVisibileTab shows one.
    If pnlTab.Controls.Contains(item) = False Then
      item.Visible = False
      pnlTab.Controls.Add(item)
    End If
  End Sub


  Private Sub tab_evCambiatoChanged(ByVal sender As Object, ByVal e As EventArgs)
    Dim myTab As clsNdSchedeTab = CType(sender, clsNdSchedeTab)


    If myTab.cambiato = True Then
      ' The ContainsKey check keeps repeated true notices from throwing on a duplicate key.
      If ndStato.lstCambiato.ContainsKey(myTab) = False Then ndStato.lstCambiato.Add(myTab, DBNull.Value)


    Else

      ndStato.lstCambiato.Remove(myTab)

    End If

    ' Example: pages A and B changed gives a count of 2 and one event; A reverting leaves 1 and no
    ' event; B reverting leaves 0 and raises the event again.
    verificaCambiatoChanged()

    fnAggiornaAspettoNodi(menu.Nodes, myTab)
  End Sub

  Private Sub verificaCambiatoChanged()

    If Me.ndStato.lstCambiato.Count = 0 AndAlso ndStato.cambiato = True Then
      Me.ndStato.cambiato = False
      RaiseEvent evCambiatoChanged(Me, New EventArgs())

    ElseIf Me.ndStato.lstCambiato.Count > 0 AndAlso ndStato.cambiato = False Then
      ndStato.cambiato = True

      RaiseEvent evCambiatoChanged(Me, New EventArgs())

    End If
  End Sub

  Private Sub tab_evErroreChanged(ByVal sender As Object, ByVal e As EventArgs)
    Dim myTab As clsNdSchedeTab = CType(sender, clsNdSchedeTab)

    ' aggiorno i errori
    Me.ndStato.infoErrori.lstCampiErrori.Remove(myTab)
    If myTab.errore.tipo <> enTipoErrore.nessuno Then
      Me.ndStato.infoErrori.lstCampiErrori.Add(myTab, myTab.errore)
    End If

    verificaErroreChanged()

    fnAggiornaAspettoNodi(menu.Nodes, myTab)
  End Sub

#Region "aggiornaAspetto"


  Private Sub verificaErroreChanged()
    ' Comparison uses clsErrore's own <> operator against the last summary, so the event fires
    ' only when that operator reports a difference.
    If Me.ndStato.infoErrori.errore <> Me.ndStato.errore Then
      Me.ndStato.errore = Me.ndStato.infoErrori.errore
      RaiseEvent evErroreChanged(Me, New EventArgs())

    End If
  End Sub

#End Region

#Region "Visibilita dei tab"
  Public Sub fnRendiVisibileTab(ByVal tab As clsNdSchedeTab)

    ' Selecting the page already shown does nothing.
    If (tabVis Is tab) = False Then
      tab.SuspendLayout()
      tab.Dock = System.Windows.Forms.DockStyle.Fill
      tab.ResumeLayout()
      ' The new page is shown before the old one is hidden.
      tab.Visible = True
      If IsNothing(tabVis) = False Then tabVis.Visible = False
      tabVis = tab

      '---------------------
      ' cerco il titolo del tab
      For Each childNode As TreeNode In menu.Nodes
        ' Only top-level nodes are searched for the title; if several match, the last one sets it.
        If childNode.Name.Equals(tab.nomeNodo, StringComparison.OrdinalIgnoreCase) = True Then
          If childNode.ToolTipText <> "" Then
            lblTitolo.Text = childNode.ToolTipText
          Else
            lblTitolo.Text = childNode.FullPath
          End If
        End If
      Next
      '---------------------

    End If
  End Sub
#End Region


  Private Sub ndSchede_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.HandleCreated
    ' Selects the first node when the handle is created, which runs menu_AfterSelect and shows its
    ' page.
    If IsNothing(menu.SelectedNode) = True Then
      If menu.Nodes.Count > 0 Then
        menu.SelectedNode = menu.Nodes.Item(0)
      End If
    End If
  End Sub


  Private Sub ndSchede_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
    lblTitolo.Top = 0
    ' The title label is laid out against pnlTab and pnlTop on every resize.
    lblTitolo.Left = pnlTab.Left - 3
    lblTitolo.Width = pnlTop.Width - lblTitolo.Left - 3
    lblTitolo.Height = pnlTop.Height
    Me.Invalidate()
    pnlTab.Invalidate()
    pnlLeft.Invalidate()
  End Sub

  Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
    MyBase.OnPaint(e)
    ' The outer border is drawn only while the title bar is visible.
    If showTitle = True Then
      GroupBoxRenderer.DrawGroupBox(e.Graphics, New Rectangle(0, 0, _
         Me.Width - 1, Me.Height - 1), _
         VisualStyles.GroupBoxState.Normal)
    End If

  End Sub

  Private Sub pnlTab_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlTab.Paint
    GroupBoxRenderer.DrawGroupBox(e.Graphics, New Rectangle(0, 0, _
     pnlTab.Width - 1, pnlTab.Height - 1), _
     VisualStyles.GroupBoxState.Normal)
  End Sub

  Private Sub pnlLeft_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlLeft.Paint
    GroupBoxRenderer.DrawGroupBox(e.Graphics, New Rectangle(0, 0, _
     pnlLeft.Width - 1, pnlLeft.Height - 1), _
     VisualStyles.GroupBoxState.Normal)
  End Sub

#Region "menu"

  Private Sub menu_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles menu.AfterSelect
    Dim OK As Boolean

    ' Only top-level nodes get the bold italic or regular font; child nodes keep their font.
    ' The two fonts are made once and shared by every top-level node, also by hidden ones.
    If IsNothing(fntNodoSelezionato) Then
      fntNodoSelezionato = New Font(Me.menu.Font, FontStyle.Bold Or FontStyle.Italic)
      fntNodoNormale = New Font(Me.menu.Font, FontStyle.Regular)
    End If
    For A As Integer = 0 To Me.menu.Nodes.Count - 1 Step 1
      If Me.menu.Nodes.Item(A) Is Me.menu.SelectedNode Then
        Me.menu.Nodes.Item(A).NodeFont = fntNodoSelezionato
      Else
        Me.menu.Nodes.Item(A).NodeFont = fntNodoNormale
      End If
    Next A

    ' cerco il titolo del tab
    If e.Node.ToolTipText <> "" Then
      lblTitolo.Text = e.Node.ToolTipText
    Else
      lblTitolo.Text = e.Node.FullPath
    End If


    OK = False
    For A As Integer = 0 To Tabs.Count - 1 Step 1
      ' Every matching page is passed to fnRendiVisibileTab in turn, so with duplicate names the
      ' last match stays visible.
      If (LCase(Tabs(A).nomeNodo) = LCase(e.Node.Name)) Then
        OK = True
        lblNonTrovato.Visible = False
        fnRendiVisibileTab(Tabs(A))
      End If
    Next A

    ' No page matches: the current page is hidden and the not-found label shown instead.
    If OK = False Then
      lblNonTrovato.Visible = True
      If IsNothing(tabVis) = False Then tabVis.Visible = False
      tabVis = Nothing
    End If

    ' Raised on every selection, whether or not a page was found.
    RaiseEvent evNodeSelected(e.Node.Name)

  End Sub


  Private Sub menu_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles menu.MouseDown
    Dim oNode As TreeNode

    If e.Button = Windows.Forms.MouseButtons.Left Then
      ' A left click selects the node under the cursor at once; clicks on empty space are ignored.
      oNode = menu.HitTest(e.Location).Node
      If IsNothing(oNode) = False Then
        menu.SelectedNode = oNode
      End If
    End If
  End Sub

#End Region

#Region "Proprieta menu"
  <System.ComponentModel.DefaultValue(True)> _
  Public Property showTitle() As Boolean

    Get
      Return pnlTop.Visible
    End Get
    Set(ByVal value As Boolean)
      pnlTop.Visible = value
    End Set
  End Property


  Public Property menuWidth() As Integer

    Get
      Return pnlLeft.Width
    End Get
    Set(ByVal value As Integer)
      pnlLeft.Width = value
    End Set
  End Property


#End Region

#Region "m_lstNodiClick"
  ''' <summary>
  ''' Snapshot of the top-level nodes in their original order, taken once; nodes added later are not
  ''' in it.
  ''' </summary>
  Private _elencoNodi As List(Of TreeNode)

  '------------------------------------------------------------
  Private Function ndGetElencoNodi() As List(Of TreeNode)
    '------------------------------------------------------------
    If IsNothing(_elencoNodi) = True Then
      _elencoNodi = New List(Of TreeNode)

      For i As Integer = 0 To Me.treeNode.Nodes.Count - 1

        Dim nodo As TreeNode = Me.treeNode.Nodes.Item(i)
        _elencoNodi.Add(nodo)
      Next

    End If
    Return _elencoNodi
  End Function

  '------------------------------------------------------------
  Public Sub ndNascondiNodo(nodo As String)
    '------------------------------------------------------------
    Dim nodeTMP As TreeNode


    ' The snapshot must exist before the first removal, or a hidden node could not be restored.
    ndGetElencoNodi()

    For Each nodeTMP In treeNode.Nodes
      ' Only the first top-level node matching the name is removed; Exit For also stops the loop
      ' after the collection changes.
      If ns.nsGen._string.fnEquals(nodeTMP.Name, nodo) = True Then
        treeNode.Nodes.Remove(nodeTMP)
        Exit For
      End If
    Next
  End Sub

  '------------------------------------------------------------
  Public Sub ndVisualizzaNodo(nodo As String)
    '------------------------------------------------------------
    Dim elencoNodi As List(Of TreeNode) = ndGetElencoNodi()
    Dim nodeTMP As TreeNode
    Dim k As Integer = 0

    For i As Integer = 0 To elencoNodi.Count - 1
      nodeTMP = elencoNodi(i)
      ' k counts snapshot nodes still attached to a tree before and including the current one,
      ' giving the insertion index. Example: snapshot A, B, C with B hidden: A gives k = 1, B is
      ' detached so k stays 1, and B goes back at index 1 as A, B, C.
      If IsNothing(nodeTMP.TreeView) = False Then k += 1
      If ns.nsGen._string.fnEquals(nodeTMP.Name, nodo) = True Then
        ' A node already in a tree is left in place, so showing a visible node twice adds nothing.
        If IsNothing(nodeTMP.TreeView) = True Then
          treeNode.Nodes.Insert(k, nodeTMP)
        End If
      End If
    Next

  End Sub
#End Region


  '------------------------------------------------------------
  <System.ComponentModel.Browsable(False)> _
  Public Property treeNode() As TreeView
    '------------------------------------------------------------

    Get
      Return menu
    End Get
    Set(ByVal value As TreeView)
      menu = value
    End Set
  End Property


  '------------------------------------------------------------
  Public Property showLines() As Boolean
    '------------------------------------------------------------
    Get
      Return menu.ShowLines
    End Get
    Set(ByVal value As Boolean)
      menu.ShowLines = value
    End Set
  End Property

  Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
    lblTitolo.Text = e.Control.GetType.Name
    MyBase.OnControlAdded(e)
  End Sub

  '------------------------------------------------------------
  Private Sub fnAggiornaAspettoNodi(ByVal nodes As System.Windows.Forms.TreeNodeCollection, ByVal tab As clsNdSchedeTab)
    '------------------------------------------------------------

    For Each childNode As TreeNode In nodes
      ' cerco il tab nei nodi
      If LCase(childNode.Name) = LCase(tab.nomeNodo) Then
        ' colore rosso se c'è stato un errore
        If tab.errore.tipo <> enTipoErrore.nessuno Then
          childNode.BackColor = System.Drawing.Color.OrangeRed
        ElseIf tab.cambiato = True Then
          ' colore azzurro se  cambiato
          childNode.BackColor = System.Drawing.Color.LightBlue
        Else
          childNode.BackColor = SystemColors.ControlLight
        End If
      End If

      ' Recurses so nodes at any depth with the page's name are recoloured.
      If childNode.Nodes.Count > 0 Then
        fnAggiornaAspettoNodi(childNode.Nodes, tab)
      End If
    Next

  End Sub

  '-----------------------------------------------------------------------
  Private Sub menu_DrawNode(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawTreeNodeEventArgs) Handles menu.DrawNode
    '-----------------------------------------------------------------------
    Dim noderect As New Rectangle(e.Bounds.Location, e.Bounds.Size)
    ' Text is drawn 10 pixels to the right of the node bounds, always in black.
    noderect.X += 10


    If IsNothing(e.Node) = False Then
      ' Nodes without a font of their own, such as child nodes, or top-level nodes before the
      ' first selection, use the menu font.
      If IsNothing(e.Node.NodeFont) = True Then
        e.Graphics.DrawString(e.Node.Text, menu.Font, Brushes.Black, noderect)
      Else
        ' Draw the node.    
        e.Graphics.DrawString(e.Node.Text, e.Node.NodeFont, Brushes.Black, noderect)

      End If


    End If

  End Sub

End Class
