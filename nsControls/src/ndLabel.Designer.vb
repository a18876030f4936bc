<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ndLabel
    Inherits System.Windows.Forms.UserControl

    Private components As System.ComponentModel.IContainer
    <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso Not Me.components Is Nothing Then
                Me.components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        ' 
        ' ndLabel
        ' 
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0F, 13.0F)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Name = "ndLabel"
        Me.Size = New System.Drawing.Size(295, 20)
        Me.ResumeLayout(False)

    End Sub
End Class
