' Shows a main message and a detail message in two labels, and lets the caller check afterwards
' whether the form was closed with its close button.
Imports ndCore.clsUtil
#Region "MsgClosedBox"

Public Class frmDocClosed
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' The flag is set before Close, so blnManualClose reads True only when this button closed
        ' the form; any other way of closing leaves it False.
        _blnManualClose = True
        Me.Close()
    End Sub

    Private _blnManualClose = False
    Public WriteOnly Property msg() As String
        Set(ByVal value As String)
            lbl.Text = value
        End Set
    End Property
    Public WriteOnly Property msgDett() As String
        Set(ByVal value As String)
            lblDett.Text = value
        End Set
    End Property
    Public ReadOnly Property blnManualClose() As Boolean
        Get
            Return _blnManualClose
        End Get
    End Property
End Class

#End Region '"MsgClosedBox"
