' A designer for the ndSchede control that lets no control be dropped into it at design time. It
' hands mouse input to the control only for points inside its pnlLeft panel.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Windows.Forms.Design
Imports System.ComponentModel.Design


Public Class clsNdSchedeDesigner
    Inherits ParentControlDesigner

    Public Overrides Function CanParent(ByVal control As System.Windows.Forms.Control) As Boolean
        Return False
    End Function

    Protected Overrides Function GetHitTest(ByVal point As System.Drawing.Point) As Boolean
        Dim ND As ndSchede
        ND = CType(Me.Control, ndSchede)
        ' The point arrives in screen coordinates and is converted to client ones. Both bounds are
        ' exclusive on each axis, so a point exactly on pnlLeft's edge is not a hit.
        If Me.Control.PointToClient(point).X > ND.pnlLeft.Left And _
            Me.Control.PointToClient(point).X < (ND.pnlLeft.Width + ND.pnlLeft.Left) Then
            If Me.Control.PointToClient(point).Y > ND.pnlLeft.Top And _
                Me.Control.PointToClient(point).Y < (ND.pnlLeft.Height + ND.pnlLeft.Top) Then
                Return True
            End If
        End If
        Return False
    End Function
End Class
