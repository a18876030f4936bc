''' <summary>
''' Multiline text box that resizes its height to fit its wrapped text on each data value change;
''' the first resize waits until both the handle exists and fnAssociaEnd has run, and whichever of
''' the two comes last triggers it.
''' </summary>
Public Class ndTextBoxExpand
    Inherits ndTextBox

    Private blnHandleCreated As Boolean
    Private blnRefreshEnd As Boolean

    Public Sub New()
        Me.ndMultiLine = True
    End Sub

    Private Sub ndTextBoxExpand_HandleCreated(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles Me.HandleCreated
        blnHandleCreated = True
        If blnRefreshEnd Then ndTextBoxExpand_evDataValueChanged(Me, New System.EventArgs)
    End Sub

    Private Sub ndTextBoxExpand_evDataValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles Me.evDataValueChanged
        If Me.DesignMode Then Return

        Dim sNewHeight As Integer
        Dim size As Size

        ' Appending a character keeps empty text or a trailing line break from measuring short;
        ' wrapping uses the client width of txt, then 8 pixels of padding are added.
        size = TextRenderer.MeasureText(Me.Text & "a", Me.Font, New Size(txt.ClientSize.Width, Integer.MaxValue), TextFormatFlags.WordBreak Or TextFormatFlags.TextBoxControl)
        sNewHeight = size.Height + 8

        If Me.Height <> sNewHeight Then
            Me.Height = sNewHeight
        End If
    End Sub

    Protected Overrides Sub fnAssociaEnd()
        blnRefreshEnd = True
        MyBase.fnAssociaEnd()
        If blnHandleCreated Then ndTextBoxExpand_evDataValueChanged(Me, New System.EventArgs)
    End Sub
End Class
