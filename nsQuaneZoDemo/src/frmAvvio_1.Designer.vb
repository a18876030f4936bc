<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAvvio_1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tlpContatori = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblDipInForza = New System.Windows.Forms.Label()
        Me.lnkOfficina = New System.Windows.Forms.LinkLabel()
        Me.lnkSoccorsoDeposito = New System.Windows.Forms.LinkLabel()
        Me.lnkNoleggio = New System.Windows.Forms.LinkLabel()
        Me.grbAvvio = New System.Windows.Forms.GroupBox()
        Me.lnkUscita = New System.Windows.Forms.LinkLabel()
        Me.pbUscita = New System.Windows.Forms.PictureBox()
        Me.pbNoleggio = New System.Windows.Forms.PictureBox()
        Me.pbSoccorsoDeposito = New System.Windows.Forms.PictureBox()
        Me.pbOfficina = New System.Windows.Forms.PictureBox()
        Me.grbOfficina = New System.Windows.Forms.GroupBox()
        Me.lnkSolleciti = New System.Windows.Forms.LinkLabel()
        Me.lnkFattureOfficina = New System.Windows.Forms.LinkLabel()
        Me.lnkSchede = New System.Windows.Forms.LinkLabel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.grbSoccorsoDeposito = New System.Windows.Forms.GroupBox()
        Me.lnkFattureSoccorsoDeposito = New System.Windows.Forms.LinkLabel()
        Me.lnkDepositi = New System.Windows.Forms.LinkLabel()
        Me.grbNoleggio = New System.Windows.Forms.GroupBox()
        Me.lnkTrasferimenti = New System.Windows.Forms.LinkLabel()
        Me.lnkFattureNoleggio = New System.Windows.Forms.LinkLabel()
        Me.lnkContratti = New System.Windows.Forms.LinkLabel()
        Me.lnkPrenotazioni = New System.Windows.Forms.LinkLabel()
        Me.pnOfficina = New System.Windows.Forms.Panel()
        Me.pnDeposito = New System.Windows.Forms.Panel()
        Me.pnNoleggio = New System.Windows.Forms.Panel()
        Me.tlpContatori.SuspendLayout()
        Me.grbAvvio.SuspendLayout()
        CType(Me.pbUscita, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbNoleggio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSoccorsoDeposito, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbOfficina, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbOfficina.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.grbSoccorsoDeposito.SuspendLayout()
        Me.grbNoleggio.SuspendLayout()
        Me.pnOfficina.SuspendLayout()
        Me.pnDeposito.SuspendLayout()
        Me.pnNoleggio.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpContatori
        '
        Me.tlpContatori.AutoSize = True
        Me.tlpContatori.BackColor = System.Drawing.Color.AliceBlue
        Me.tlpContatori.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Inset
        Me.tlpContatori.ColumnCount = 2
        Me.tlpContatori.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpContatori.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpContatori.Controls.Add(Me.Label3, 0, 0)
        Me.tlpContatori.Location = New System.Drawing.Point(0, 0)
        Me.tlpContatori.Name = "tlpContatori"
        Me.tlpContatori.RowCount = 1
        Me.tlpContatori.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpContatori.Size = New System.Drawing.Size(200, 100)
        Me.tlpContatori.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 2)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(175, 96)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Numero di dipendenti dimessi:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDipInForza
        '
        Me.lblDipInForza.AutoSize = True
        Me.lblDipInForza.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblDipInForza.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDipInForza.Location = New System.Drawing.Point(188, 12)
        Me.lblDipInForza.Name = "lblDipInForza"
        Me.lblDipInForza.Size = New System.Drawing.Size(23, 9)
        Me.lblDipInForza.TabIndex = 3
        Me.lblDipInForza.Text = "10"
        Me.lblDipInForza.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkOfficina
        '
        Me.lnkOfficina.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lnkOfficina.AutoSize = True
        Me.lnkOfficina.Font = New System.Drawing.Font("Verdana", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkOfficina.Location = New System.Drawing.Point(191, 89)
        Me.lnkOfficina.Name = "lnkOfficina"
        Me.lnkOfficina.Size = New System.Drawing.Size(102, 29)
        Me.lnkOfficina.TabIndex = 1
        Me.lnkOfficina.TabStop = True
        Me.lnkOfficina.Text = "Officina"
        '
        'lnkSoccorsoDeposito
        '
        Me.lnkSoccorsoDeposito.AutoSize = True
        Me.lnkSoccorsoDeposito.Font = New System.Drawing.Font("Verdana", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSoccorsoDeposito.Location = New System.Drawing.Point(189, 40)
        Me.lnkSoccorsoDeposito.Name = "lnkSoccorsoDeposito"
        Me.lnkSoccorsoDeposito.Size = New System.Drawing.Size(256, 29)
        Me.lnkSoccorsoDeposito.TabIndex = 3
        Me.lnkSoccorsoDeposito.TabStop = True
        Me.lnkSoccorsoDeposito.Text = "Soccorso / Deposito"
        '
        'lnkNoleggio
        '
        Me.lnkNoleggio.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lnkNoleggio.AutoSize = True
        Me.lnkNoleggio.Font = New System.Drawing.Font("Verdana", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkNoleggio.Location = New System.Drawing.Point(192, 49)
        Me.lnkNoleggio.Name = "lnkNoleggio"
        Me.lnkNoleggio.Size = New System.Drawing.Size(117, 29)
        Me.lnkNoleggio.TabIndex = 5
        Me.lnkNoleggio.TabStop = True
        Me.lnkNoleggio.Text = "Noleggio"
        '
        'grbAvvio
        '
        Me.grbAvvio.Controls.Add(Me.pnNoleggio)
        Me.grbAvvio.Controls.Add(Me.pnDeposito)
        Me.grbAvvio.Controls.Add(Me.pnOfficina)
        Me.grbAvvio.Controls.Add(Me.lnkUscita)
        Me.grbAvvio.Controls.Add(Me.pbUscita)
        Me.grbAvvio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grbAvvio.Font = New System.Drawing.Font("Verdana", 18.0!)
        Me.grbAvvio.ForeColor = System.Drawing.Color.Blue
        Me.grbAvvio.Location = New System.Drawing.Point(0, 0)
        Me.grbAvvio.Name = "grbAvvio"
        Me.grbAvvio.Size = New System.Drawing.Size(500, 664)
        Me.grbAvvio.TabIndex = 6
        Me.grbAvvio.TabStop = False
        Me.grbAvvio.Text = "Menù principale"
        '
        'lnkUscita
        '
        Me.lnkUscita.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lnkUscita.AutoSize = True
        Me.lnkUscita.Font = New System.Drawing.Font("Verdana", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkUscita.Location = New System.Drawing.Point(207, 545)
        Me.lnkUscita.Name = "lnkUscita"
        Me.lnkUscita.Size = New System.Drawing.Size(86, 29)
        Me.lnkUscita.TabIndex = 7
        Me.lnkUscita.TabStop = True
        Me.lnkUscita.Text = "Uscita"
        '
        'pbUscita
        '
        Me.pbUscita.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pbUscita.BackColor = System.Drawing.Color.White
        Me.pbUscita.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbUscita.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbUscita.Image = My.Resources.Resources.uscita
        Me.pbUscita.Location = New System.Drawing.Point(34, 521)
        Me.pbUscita.Name = "pbUscita"
        Me.pbUscita.Size = New System.Drawing.Size(154, 80)
        Me.pbUscita.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbUscita.TabIndex = 6
        Me.pbUscita.TabStop = False
        '
        'pbNoleggio
        '
        Me.pbNoleggio.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pbNoleggio.BackColor = System.Drawing.Color.White
        Me.pbNoleggio.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbNoleggio.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbNoleggio.Image = My.Resources.Resources.noleggio
        Me.pbNoleggio.Location = New System.Drawing.Point(19, 10)
        Me.pbNoleggio.Name = "pbNoleggio"
        Me.pbNoleggio.Size = New System.Drawing.Size(154, 106)
        Me.pbNoleggio.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbNoleggio.TabIndex = 4
        Me.pbNoleggio.TabStop = False
        '
        'pbSoccorsoDeposito
        '
        Me.pbSoccorsoDeposito.BackColor = System.Drawing.Color.White
        Me.pbSoccorsoDeposito.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbSoccorsoDeposito.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbSoccorsoDeposito.Image = My.Resources.Resources.soccorso
        Me.pbSoccorsoDeposito.Location = New System.Drawing.Point(16, 7)
        Me.pbSoccorsoDeposito.Name = "pbSoccorsoDeposito"
        Me.pbSoccorsoDeposito.Size = New System.Drawing.Size(154, 104)
        Me.pbSoccorsoDeposito.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbSoccorsoDeposito.TabIndex = 2
        Me.pbSoccorsoDeposito.TabStop = False
        '
        'pbOfficina
        '
        Me.pbOfficina.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pbOfficina.BackColor = System.Drawing.Color.White
        Me.pbOfficina.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbOfficina.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbOfficina.Image = My.Resources.Resources.Officina
        Me.pbOfficina.Location = New System.Drawing.Point(18, 14)
        Me.pbOfficina.Name = "pbOfficina"
        Me.pbOfficina.Size = New System.Drawing.Size(154, 168)
        Me.pbOfficina.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbOfficina.TabIndex = 0
        Me.pbOfficina.TabStop = False
        '
        'grbOfficina
        '
        Me.grbOfficina.Controls.Add(Me.lnkSolleciti)
        Me.grbOfficina.Controls.Add(Me.lnkFattureOfficina)
        Me.grbOfficina.Controls.Add(Me.lnkSchede)
        Me.grbOfficina.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grbOfficina.Font = New System.Drawing.Font("Verdana", 18.0!)
        Me.grbOfficina.ForeColor = System.Drawing.Color.Blue
        Me.grbOfficina.Location = New System.Drawing.Point(0, 0)
        Me.grbOfficina.Name = "grbOfficina"
        Me.grbOfficina.Size = New System.Drawing.Size(496, 664)
        Me.grbOfficina.TabIndex = 6
        Me.grbOfficina.TabStop = False
        Me.grbOfficina.Text = "Officina"
        Me.grbOfficina.Visible = False
        '
        'lnkSolleciti
        '
        Me.lnkSolleciti.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lnkSolleciti.AutoSize = True
        Me.lnkSolleciti.Font = New System.Drawing.Font("Verdana", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSolleciti.Location = New System.Drawing.Point(200, 346)
        Me.lnkSolleciti.Name = "lnkSolleciti"
        Me.lnkSolleciti.Size = New System.Drawing.Size(104, 29)
        Me.lnkSolleciti.TabIndex = 5
        Me.lnkSolleciti.TabStop = True
        Me.lnkSolleciti.Text = "Solleciti"
        '
        'lnkFattureOfficina
        '
        Me.lnkFattureOfficina.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lnkFattureOfficina.AutoSize = True
        Me.lnkFattureOfficina.Font = New System.Drawing.Font("Verdana", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkFattureOfficina.Location = New System.Drawing.Point(204, 300)
        Me.lnkFattureOfficina.Name = "lnkFattureOfficina"
        Me.lnkFattureOfficina.Size = New System.Drawing.Size(98, 29)
        Me.lnkFattureOfficina.TabIndex = 3
        Me.lnkFattureOfficina.TabStop = True
        Me.lnkFattureOfficina.Text = "Fatture"
        '
        'lnkSchede
        '
        Me.lnkSchede.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lnkSchede.AutoSize = True
        Me.lnkSchede.Font = New System.Drawing.Font("Verdana", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSchede.Location = New System.Drawing.Point(204, 255)
        Me.lnkSchede.Name = "lnkSchede"
        Me.lnkSchede.Size = New System.Drawing.Size(100, 29)
        Me.lnkSchede.TabIndex = 1
        Me.lnkSchede.TabStop = True
        Me.lnkSchede.Text = "Schede"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.SplitContainer1.BackColor = System.Drawing.Color.Lavender
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.grbAvvio)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.grbSoccorsoDeposito)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grbOfficina)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grbNoleggio)
        Me.SplitContainer1.Size = New System.Drawing.Size(1000, 664)
        Me.SplitContainer1.SplitterDistance = 500
        Me.SplitContainer1.TabIndex = 7
        '
        'grbSoccorsoDeposito
        '
        Me.grbSoccorsoDeposito.Controls.Add(Me.lnkFattureSoccorsoDeposito)
        Me.grbSoccorsoDeposito.Controls.Add(Me.lnkDepositi)
        Me.grbSoccorsoDeposito.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grbSoccorsoDeposito.Font = New System.Drawing.Font("Verdana", 18.0!)
        Me.grbSoccorsoDeposito.ForeColor = System.Drawing.Color.Blue
        Me.grbSoccorsoDeposito.Location = New System.Drawing.Point(0, 0)
        Me.grbSoccorsoDeposito.Name = "grbSoccorsoDeposito"
        Me.grbSoccorsoDeposito.Size = New System.Drawing.Size(496, 664)
        Me.grbSoccorsoDeposito.TabIndex = 7
        Me.grbSoccorsoDeposito.TabStop = False
        Me.grbSoccorsoDeposito.Text = "Soccorso / Deposito"
        Me.grbSoccorsoDeposito.Visible = False
        '
        'lnkFattureSoccorsoDeposito
        '
        Me.lnkFattureSoccorsoDeposito.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lnkFattureSoccorsoDeposito.AutoSize = True
        Me.lnkFattureSoccorsoDeposito.Font = New System.Drawing.Font("Verdana", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkFattureSoccorsoDeposito.Location = New System.Drawing.Point(204, 300)
        Me.lnkFattureSoccorsoDeposito.Name = "lnkFattureSoccorsoDeposito"
        Me.lnkFattureSoccorsoDeposito.Size = New System.Drawing.Size(98, 29)
        Me.lnkFattureSoccorsoDeposito.TabIndex = 3
        Me.lnkFattureSoccorsoDeposito.TabStop = True
        Me.lnkFattureSoccorsoDeposito.Text = "Fatture"
        '
        'lnkDepositi
        '
        Me.lnkDepositi.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lnkDepositi.AutoSize = True
        Me.lnkDepositi.Font = New System.Drawing.Font("Verdana", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkDepositi.Location = New System.Drawing.Point(204, 255)
        Me.lnkDepositi.Name = "lnkDepositi"
        Me.lnkDepositi.Size = New System.Drawing.Size(244, 29)
        Me.lnkDepositi.TabIndex = 1
        Me.lnkDepositi.TabStop = True
        Me.lnkDepositi.Text = "Depositi / Soccorsi"
        '
        'grbNoleggio
        '
        Me.grbNoleggio.Controls.Add(Me.lnkTrasferimenti)
        Me.grbNoleggio.Controls.Add(Me.lnkFattureNoleggio)
        Me.grbNoleggio.Controls.Add(Me.lnkContratti)
        Me.grbNoleggio.Controls.Add(Me.lnkPrenotazioni)
        Me.grbNoleggio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grbNoleggio.Font = New System.Drawing.Font("Verdana", 18.0!)
        Me.grbNoleggio.ForeColor = System.Drawing.Color.Blue
        Me.grbNoleggio.Location = New System.Drawing.Point(0, 0)
        Me.grbNoleggio.Name = "grbNoleggio"
        Me.grbNoleggio.Size = New System.Drawing.Size(496, 664)
        Me.grbNoleggio.TabIndex = 8
        Me.grbNoleggio.TabStop = False
        Me.grbNoleggio.Text = "Noleggio"
        Me.grbNoleggio.Visible = False
        '
        'lnkTrasferimenti
        '
        Me.lnkTrasferimenti.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lnkTrasferimenti.AutoSize = True
        Me.lnkTrasferimenti.Font = New System.Drawing.Font("Verdana", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkTrasferimenti.Location = New System.Drawing.Point(204, 317)
        Me.lnkTrasferimenti.Name = "lnkTrasferimenti"
        Me.lnkTrasferimenti.Size = New System.Drawing.Size(170, 29)
        Me.lnkTrasferimenti.TabIndex = 6
        Me.lnkTrasferimenti.TabStop = True
        Me.lnkTrasferimenti.Text = "Trasferimenti"
        '
        'lnkFattureNoleggio
        '
        Me.lnkFattureNoleggio.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lnkFattureNoleggio.AutoSize = True
        Me.lnkFattureNoleggio.Font = New System.Drawing.Font("Verdana", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkFattureNoleggio.Location = New System.Drawing.Point(204, 360)
        Me.lnkFattureNoleggio.Name = "lnkFattureNoleggio"
        Me.lnkFattureNoleggio.Size = New System.Drawing.Size(98, 29)
        Me.lnkFattureNoleggio.TabIndex = 5
        Me.lnkFattureNoleggio.TabStop = True
        Me.lnkFattureNoleggio.Text = "Fatture"
        '
        'lnkContratti
        '
        Me.lnkContratti.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lnkContratti.AutoSize = True
        Me.lnkContratti.Font = New System.Drawing.Font("Verdana", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkContratti.Location = New System.Drawing.Point(204, 271)
        Me.lnkContratti.Name = "lnkContratti"
        Me.lnkContratti.Size = New System.Drawing.Size(117, 29)
        Me.lnkContratti.TabIndex = 3
        Me.lnkContratti.TabStop = True
        Me.lnkContratti.Text = "Contratti"
        '
        'lnkPrenotazioni
        '
        Me.lnkPrenotazioni.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lnkPrenotazioni.AutoSize = True
        Me.lnkPrenotazioni.Font = New System.Drawing.Font("Verdana", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkPrenotazioni.Location = New System.Drawing.Point(204, 226)
        Me.lnkPrenotazioni.Name = "lnkPrenotazioni"
        Me.lnkPrenotazioni.Size = New System.Drawing.Size(159, 29)
        Me.lnkPrenotazioni.TabIndex = 1
        Me.lnkPrenotazioni.TabStop = True
        Me.lnkPrenotazioni.Text = "Prenotazioni"
        '
        'pnOfficina
        '
        Me.pnOfficina.Controls.Add(Me.lnkOfficina)
        Me.pnOfficina.Controls.Add(Me.pbOfficina)
        Me.pnOfficina.Location = New System.Drawing.Point(16, 48)
        Me.pnOfficina.Name = "pnOfficina"
        Me.pnOfficina.Size = New System.Drawing.Size(369, 193)
        Me.pnOfficina.TabIndex = 8
        '
        'pnDeposito
        '
        Me.pnDeposito.Controls.Add(Me.lnkSoccorsoDeposito)
        Me.pnDeposito.Controls.Add(Me.pbSoccorsoDeposito)
        Me.pnDeposito.Location = New System.Drawing.Point(18, 249)
        Me.pnDeposito.Name = "pnDeposito"
        Me.pnDeposito.Size = New System.Drawing.Size(462, 117)
        Me.pnDeposito.TabIndex = 9
        '
        'pnNoleggio
        '
        Me.pnNoleggio.Controls.Add(Me.lnkNoleggio)
        Me.pnNoleggio.Controls.Add(Me.pbNoleggio)
        Me.pnNoleggio.Location = New System.Drawing.Point(15, 377)
        Me.pnNoleggio.Name = "pnNoleggio"
        Me.pnNoleggio.Size = New System.Drawing.Size(419, 126)
        Me.pnNoleggio.TabIndex = 10
        '
        'frmAvvio_1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Lavender
        Me.ClientSize = New System.Drawing.Size(1000, 664)
        Me.ControlBox = False
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAvvio_1"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.tlpContatori.ResumeLayout(False)
        Me.tlpContatori.PerformLayout()
        Me.grbAvvio.ResumeLayout(False)
        Me.grbAvvio.PerformLayout()
        CType(Me.pbUscita, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbNoleggio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSoccorsoDeposito, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbOfficina, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbOfficina.ResumeLayout(False)
        Me.grbOfficina.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.grbSoccorsoDeposito.ResumeLayout(False)
        Me.grbSoccorsoDeposito.PerformLayout()
        Me.grbNoleggio.ResumeLayout(False)
        Me.grbNoleggio.PerformLayout()
        Me.pnOfficina.ResumeLayout(False)
        Me.pnOfficina.PerformLayout()
        Me.pnDeposito.ResumeLayout(False)
        Me.pnDeposito.PerformLayout()
        Me.pnNoleggio.ResumeLayout(False)
        Me.pnNoleggio.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlpContatori As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblDipInForza As System.Windows.Forms.Label
    Friend WithEvents grbAvvio As System.Windows.Forms.GroupBox
    Friend WithEvents lnkUscita As System.Windows.Forms.LinkLabel
    Friend WithEvents pbUscita As System.Windows.Forms.PictureBox
    Friend WithEvents lnkSolleciti As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkFattureOfficina As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSchede As System.Windows.Forms.LinkLabel
    Friend WithEvents grbOfficina As System.Windows.Forms.GroupBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents grbSoccorsoDeposito As System.Windows.Forms.GroupBox
    Friend WithEvents lnkFattureSoccorsoDeposito As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkDepositi As System.Windows.Forms.LinkLabel
    Friend WithEvents grbNoleggio As System.Windows.Forms.GroupBox
    Friend WithEvents lnkFattureNoleggio As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkContratti As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkPrenotazioni As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkTrasferimenti As System.Windows.Forms.LinkLabel
    Friend WithEvents pnDeposito As System.Windows.Forms.Panel
    Friend WithEvents pnOfficina As System.Windows.Forms.Panel
    Public WithEvents pbOfficina As System.Windows.Forms.PictureBox
    Public WithEvents lnkOfficina As System.Windows.Forms.LinkLabel
    Public WithEvents lnkSoccorsoDeposito As System.Windows.Forms.LinkLabel
    Public WithEvents pbSoccorsoDeposito As System.Windows.Forms.PictureBox
    Public WithEvents lnkNoleggio As System.Windows.Forms.LinkLabel
    Public WithEvents pbNoleggio As System.Windows.Forms.PictureBox
    Public WithEvents pnNoleggio As System.Windows.Forms.Panel
End Class
