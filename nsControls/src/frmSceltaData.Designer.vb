<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSceltaData
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btt2 = New System.Windows.Forms.Button()
        Me.bttAnnulla = New System.Windows.Forms.Button()
        Me.btt1 = New System.Windows.Forms.Button()
        Me.btt3 = New System.Windows.Forms.Button()
        Me.btt4 = New System.Windows.Forms.Button()
        Me.mc = New Pabo.Calendar.MonthCalendar()
        Me.btt5 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btt2
        '
        Me.btt2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btt2.Location = New System.Drawing.Point(298, 38)
        Me.btt2.Name = "btt2"
        Me.btt2.Size = New System.Drawing.Size(101, 32)
        Me.btt2.TabIndex = 2
        Me.btt2.Text = "Oggi"
        Me.btt2.UseVisualStyleBackColor = True
        '
        'bttAnnulla
        '
        Me.bttAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bttAnnulla.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bttAnnulla.Location = New System.Drawing.Point(34, 2)
        Me.bttAnnulla.Name = "bttAnnulla"
        Me.bttAnnulla.Size = New System.Drawing.Size(52, 23)
        Me.bttAnnulla.TabIndex = 5
        Me.bttAnnulla.TabStop = False
        Me.bttAnnulla.Text = "Annulla"
        Me.bttAnnulla.UseVisualStyleBackColor = True
        '
        'btt1
        '
        Me.btt1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btt1.Location = New System.Drawing.Point(298, 0)
        Me.btt1.Name = "btt1"
        Me.btt1.Size = New System.Drawing.Size(101, 32)
        Me.btt1.TabIndex = 1
        Me.btt1.Text = "Ieri"
        Me.btt1.UseVisualStyleBackColor = True
        '
        'btt3
        '
        Me.btt3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btt3.Location = New System.Drawing.Point(298, 76)
        Me.btt3.Name = "btt3"
        Me.btt3.Size = New System.Drawing.Size(101, 32)
        Me.btt3.TabIndex = 3
        Me.btt3.Text = "Domani"
        Me.btt3.UseVisualStyleBackColor = True
        '
        'btt4
        '
        Me.btt4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btt4.Location = New System.Drawing.Point(298, 114)
        Me.btt4.Name = "btt4"
        Me.btt4.Size = New System.Drawing.Size(101, 54)
        Me.btt4.TabIndex = 4
        Me.btt4.Text = "Fine mese precedente"
        Me.btt4.UseVisualStyleBackColor = True
        '
        'mc
        '
        Me.mc.ActiveMonth.Month = 9
        Me.mc.ActiveMonth.Year = 2007
        Me.mc.Culture = New System.Globalization.CultureInfo("it-IT")
        Me.mc.ExtendedSelectionKey = Pabo.Calendar.mcExtendedSelectionKey.None
        Me.mc.Footer.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mc.Header.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mc.Header.TextColor = System.Drawing.Color.White
        Me.mc.ImageList = Nothing
        Me.mc.Location = New System.Drawing.Point(0, 0)
        Me.mc.MaxDate = New Date(2017, 9, 12, 10, 51, 42, 243)
        Me.mc.MinDate = New Date(1997, 9, 12, 10, 51, 42, 243)
        Me.mc.Month.BackgroundImage = Nothing
        Me.mc.Month.DateFont = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mc.Month.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mc.Name = "mc"
        Me.mc.SelectionMode = Pabo.Calendar.mcSelectionMode.One
        Me.mc.ShowFooter = False
        Me.mc.Size = New System.Drawing.Size(292, 239)
        Me.mc.TabIndex = 0
        Me.mc.Weekdays.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mc.Weeknumbers.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'btt5
        '
        Me.btt5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btt5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btt5.Location = New System.Drawing.Point(298, 174)
        Me.btt5.Name = "btt5"
        Me.btt5.Size = New System.Drawing.Size(101, 32)
        Me.btt5.TabIndex = 6
        Me.btt5.Text = "Libero"
        Me.btt5.UseVisualStyleBackColor = True
        Me.btt5.Visible = False
        '
        'frmSceltaData
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Lavender
        Me.CancelButton = Me.bttAnnulla
        Me.ClientSize = New System.Drawing.Size(402, 243)
        Me.Controls.Add(Me.btt5)
        Me.Controls.Add(Me.mc)
        Me.Controls.Add(Me.btt4)
        Me.Controls.Add(Me.btt3)
        Me.Controls.Add(Me.btt1)
        Me.Controls.Add(Me.btt2)
        Me.Controls.Add(Me.bttAnnulla)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSceltaData"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Selezionare la data"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents bttAnnulla As System.Windows.Forms.Button
    Public WithEvents btt5 As System.Windows.Forms.Button
    Public WithEvents btt2 As System.Windows.Forms.Button
    Public WithEvents btt1 As System.Windows.Forms.Button
    Public WithEvents btt3 As System.Windows.Forms.Button
    Public WithEvents btt4 As System.Windows.Forms.Button
    Public WithEvents mc As Pabo.Calendar.MonthCalendar
End Class
