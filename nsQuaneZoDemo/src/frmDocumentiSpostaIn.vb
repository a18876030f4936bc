' Dialog for choosing a node in a copy of a caller's tree; on OK, ris receives the selected node's
' path relative to the root, or stays empty when the root itself is chosen.
Imports nsClient
Imports System.Windows.Forms
Public Class frmDocumentiSpostaIn
    Public ris As String = ""
    Sub New(ByVal _trv As TreeView)
        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()
        ' Cloning copies the first root node with all its children, so the caller's own tree is
        ' never altered.
        Me.trv.Nodes.Add(_trv.Nodes(0).Clone)

        trv.ExpandAll()
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub bttAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttAnnulla.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub bttOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttOk.Click

        Dim aNode As TreeNode

        aNode = Me.trv.SelectedNode
        If Not IsNothing(aNode) Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            If aNode.Level = 0 Then
                ris = ""
            Else
                ' Strips the root text plus one separator; for example, root "Docs" and path
                ' "Docs\A\B" give "A\B". This requires the cloned root's key to be nRoot.
                ris = aNode.FullPath.Substring(Me.trv.Nodes("nRoot").Text.Length + 1)
            End If
        End If

        Me.Close()

    End Sub
End Class
