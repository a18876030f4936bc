<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMList
    Inherits nsClient.frmModelloMod

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.nameList = New nsControls.ndTextBox()
        Me.value = New nsControls.ndTextBox()
        Me.SuspendLayout()
        '
        'nameList
        '
        Me.nameList.BackColor = System.Drawing.Color.Transparent
        Me.nameList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nameList.Location = New System.Drawing.Point(13, 13)
        Me.nameList.Name = "nameList"
        Me.nameList.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.nameList.ndLblText = "Lista"
        Me.nameList.ndLblWidth = 100
        Me.nameList.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.nameList.Size = New System.Drawing.Size(400, 20)
        Me.nameList.TabIndex = 0
        Me.nameList.TabStop = False
        '
        'value
        '
        Me.value.BackColor = System.Drawing.Color.Transparent
        Me.value.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.value.Location = New System.Drawing.Point(13, 39)
        Me.value.Name = "value"
        Me.value.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.value.ndLblText = "Valore"
        Me.value.ndLblWidth = 100
        Me.value.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.value.Size = New System.Drawing.Size(400, 20)
        Me.value.TabIndex = 1
        '
        'frmMList
        '
        Me.ClientSize = New System.Drawing.Size(426, 131)
        Me.Controls.Add(Me.nameList)
        Me.Controls.Add(Me.value)
        Me.Name = "frmMList"
        Me.Text = "Valore"
        Me.Controls.SetChildIndex(Me.value, 0)
        Me.Controls.SetChildIndex(Me.nameList, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents nameList As nsControls.ndTextBox
    Friend WithEvents value As nsControls.ndTextBox
End Class
