<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ndIndirizzoBreve
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.indirizzo = New nsControls.ndTextBox
        Me.CAP = New nsControls.ndComboBox
        Me.comune = New nsControls.ndTextBox
        Me.provincia = New nsControls.ndTextBox
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.Controls.Add(Me.indirizzo, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CAP, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.comune, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.provincia, 2, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(701, 60)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'indirizzo
        '
        Me.indirizzo.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.indirizzo.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.SetColumnSpan(Me.indirizzo, 3)
        Me.indirizzo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.indirizzo.Location = New System.Drawing.Point(0, 5)
        Me.indirizzo.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.indirizzo.Name = "indirizzo"
        Me.indirizzo.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.indirizzo.ndLblText = "Indirizzo"
        Me.indirizzo.Size = New System.Drawing.Size(701, 20)
        Me.indirizzo.TabIndex = 0
        '
        'CAP
        '
        Me.CAP.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CAP.BackColor = System.Drawing.Color.Transparent
        Me.CAP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CAP.Location = New System.Drawing.Point(0, 35)
        Me.CAP.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.CAP.Name = "CAP"
        Me.CAP.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.CAP.ndLblText = "CAP"
        Me.CAP.Size = New System.Drawing.Size(240, 20)
        Me.CAP.TabIndex = 1
        '
        'comune
        '
        Me.comune.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.comune.BackColor = System.Drawing.Color.Transparent
        Me.comune.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comune.Location = New System.Drawing.Point(246, 35)
        Me.comune.Name = "comune"
        Me.comune.ndLblFont = New System.Drawing.Font("Verdana", 8.25!)
        Me.comune.ndLblText = "Comune"
        Me.comune.ndLblWidth = 60
        Me.comune.Size = New System.Drawing.Size(343, 20)
        Me.comune.TabIndex = 2
        '
        'provincia
        '
        Me.provincia.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.provincia.BackColor = System.Drawing.Color.Transparent
        Me.provincia.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.provincia.Location = New System.Drawing.Point(595, 35)
        Me.provincia.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.provincia.Name = "provincia"
        Me.provincia.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.provincia.ndLblText = "Prov."
        Me.provincia.ndLblWidth = 40
        Me.provincia.Size = New System.Drawing.Size(106, 20)
        Me.provincia.TabIndex = 3
        '
        'ndIndirizzoBreve
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ndIndirizzoBreve"
        Me.Size = New System.Drawing.Size(701, 60)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents indirizzo As ndTextBox
    Public WithEvents provincia As ndTextBox
    Public WithEvents CAP As ndComboBox
    Public WithEvents comune As ndTextBox
    Public WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
End Class
