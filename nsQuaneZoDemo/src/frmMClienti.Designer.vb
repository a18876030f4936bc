<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMClienti
    Inherits frmModelloMod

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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.nome = New nsControls.ndTextBox
        Me.tipoCliente = New nsControls.ndComboBox
        Me.indirizzo = New nsControls.ndTextBox
        Me.cap = New nsControls.ndTextBox
        Me.comune = New nsControls.ndTextBox
        Me.provincia = New nsControls.ndTextBox
        Me.codiceFiscale = New nsControls.ndTextBox
        Me.partitaIva = New nsControls.ndTextBox
        Me.id_Pagamenti = New nsControls.ndComboBox
        Me.banca = New nsControls.ndTextBox
        Me.abi = New nsControls.ndTextBox
        Me.cab = New nsControls.ndTextBox
        Me.iban = New nsControls.ndTextBox
        Me.tel = New nsControls.ndTextBox
        Me.fax = New nsControls.ndTextBox
        Me.cell = New nsControls.ndTextBox
        Me.email = New nsControls.ndTextBox
        Me.dataNascita = New nsControls.ndTextBox
        Me.luogoNascita = New nsControls.ndTextBox
        Me.provinciaNascita = New nsControls.ndTextBox
        Me.patente = New nsControls.ndTextBox
        Me.rilasciataA = New nsControls.ndTextBox
        Me.dataRilascio = New nsControls.ndTextBox
        Me.dataScadenza = New nsControls.ndTextBox
        Me.recapitoLocale = New nsControls.ndTextBox
        Me.note = New nsControls.ndTextBox
        Me.SuspendLayout()
        '
        'nome
        '
        Me.nome.BackColor = System.Drawing.Color.Transparent
        Me.nome.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nome.Location = New System.Drawing.Point(12, 12)
        Me.nome.Name = "nome"
        Me.nome.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.nome.ndLblText = "Nome"
        Me.nome.ndLblWidth = 120
        Me.nome.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.nome.Size = New System.Drawing.Size(415, 20)
        Me.nome.TabIndex = 0
        '
        'tipoCliente
        '
        Me.tipoCliente.BackColor = System.Drawing.Color.Transparent
        Me.tipoCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tipoCliente.Location = New System.Drawing.Point(12, 38)
        Me.tipoCliente.Name = "tipoCliente"
        Me.tipoCliente.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.tipoCliente.ndLblText = "Tipo cliente"
        Me.tipoCliente.ndLblWidth = 120
        Me.tipoCliente.Size = New System.Drawing.Size(415, 21)
        Me.tipoCliente.TabIndex = 1
        '
        'indirizzo
        '
        Me.indirizzo.BackColor = System.Drawing.Color.Transparent
        Me.indirizzo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.indirizzo.Location = New System.Drawing.Point(12, 64)
        Me.indirizzo.Name = "indirizzo"
        Me.indirizzo.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.indirizzo.ndLblText = "Indirizzo"
        Me.indirizzo.ndLblWidth = 120
        Me.indirizzo.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.indirizzo.Size = New System.Drawing.Size(415, 20)
        Me.indirizzo.TabIndex = 2
        '
        'cap
        '
        Me.cap.BackColor = System.Drawing.Color.Transparent
        Me.cap.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cap.Location = New System.Drawing.Point(12, 90)
        Me.cap.Name = "cap"
        Me.cap.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.cap.ndLblText = "CAP"
        Me.cap.ndLblWidth = 120
        Me.cap.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.cap.Size = New System.Drawing.Size(415, 20)
        Me.cap.TabIndex = 3
        '
        'comune
        '
        Me.comune.BackColor = System.Drawing.Color.Transparent
        Me.comune.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comune.Location = New System.Drawing.Point(12, 116)
        Me.comune.Name = "comune"
        Me.comune.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.comune.ndLblText = "Comune"
        Me.comune.ndLblWidth = 120
        Me.comune.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.comune.Size = New System.Drawing.Size(415, 20)
        Me.comune.TabIndex = 4
        '
        'provincia
        '
        Me.provincia.BackColor = System.Drawing.Color.Transparent
        Me.provincia.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.provincia.Location = New System.Drawing.Point(12, 142)
        Me.provincia.Name = "provincia"
        Me.provincia.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.provincia.ndLblText = "Provincia"
        Me.provincia.ndLblWidth = 120
        Me.provincia.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.provincia.Size = New System.Drawing.Size(415, 20)
        Me.provincia.TabIndex = 5
        '
        'codiceFiscale
        '
        Me.codiceFiscale.BackColor = System.Drawing.Color.Transparent
        Me.codiceFiscale.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.codiceFiscale.Location = New System.Drawing.Point(12, 168)
        Me.codiceFiscale.Name = "codiceFiscale"
        Me.codiceFiscale.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.codiceFiscale.ndLblText = "Codice fiscale"
        Me.codiceFiscale.ndLblWidth = 120
        Me.codiceFiscale.ndSfoglia = True
        Me.codiceFiscale.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.codiceFiscale.Size = New System.Drawing.Size(415, 20)
        Me.codiceFiscale.TabIndex = 6
        '
        'partitaIva
        '
        Me.partitaIva.BackColor = System.Drawing.Color.Transparent
        Me.partitaIva.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.partitaIva.Location = New System.Drawing.Point(12, 194)
        Me.partitaIva.Name = "partitaIva"
        Me.partitaIva.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.partitaIva.ndLblText = "Partita IVA"
        Me.partitaIva.ndLblWidth = 120
        Me.partitaIva.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.partitaIva.Size = New System.Drawing.Size(415, 20)
        Me.partitaIva.TabIndex = 7
        '
        'id_Pagamenti
        '
        Me.id_Pagamenti.BackColor = System.Drawing.Color.Transparent
        Me.id_Pagamenti.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.id_Pagamenti.Location = New System.Drawing.Point(12, 220)
        Me.id_Pagamenti.Name = "id_Pagamenti"
        Me.id_Pagamenti.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_Pagamenti.ndLblText = "Pagamento"
        Me.id_Pagamenti.ndLblWidth = 120
        Me.id_Pagamenti.ndSfoglia = True
        Me.id_Pagamenti.Size = New System.Drawing.Size(415, 21)
        Me.id_Pagamenti.TabIndex = 8
        '
        'banca
        '
        Me.banca.BackColor = System.Drawing.Color.Transparent
        Me.banca.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.banca.Location = New System.Drawing.Point(12, 246)
        Me.banca.Name = "banca"
        Me.banca.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.banca.ndLblText = "Banca"
        Me.banca.ndLblWidth = 120
        Me.banca.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.banca.Size = New System.Drawing.Size(415, 20)
        Me.banca.TabIndex = 9
        '
        'abi
        '
        Me.abi.BackColor = System.Drawing.Color.Transparent
        Me.abi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.abi.Location = New System.Drawing.Point(12, 272)
        Me.abi.Name = "abi"
        Me.abi.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.abi.ndLblText = "ABI"
        Me.abi.ndLblWidth = 120
        Me.abi.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.abi.Size = New System.Drawing.Size(415, 20)
        Me.abi.TabIndex = 10
        '
        'cab
        '
        Me.cab.BackColor = System.Drawing.Color.Transparent
        Me.cab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cab.Location = New System.Drawing.Point(12, 298)
        Me.cab.Name = "cab"
        Me.cab.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.cab.ndLblText = "CAB"
        Me.cab.ndLblWidth = 120
        Me.cab.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.cab.Size = New System.Drawing.Size(415, 20)
        Me.cab.TabIndex = 11
        '
        'iban
        '
        Me.iban.BackColor = System.Drawing.Color.Transparent
        Me.iban.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.iban.Location = New System.Drawing.Point(12, 324)
        Me.iban.Name = "iban"
        Me.iban.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.iban.ndLblText = "IBAN"
        Me.iban.ndLblWidth = 120
        Me.iban.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.iban.Size = New System.Drawing.Size(415, 20)
        Me.iban.TabIndex = 12
        '
        'tel
        '
        Me.tel.BackColor = System.Drawing.Color.Transparent
        Me.tel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tel.Location = New System.Drawing.Point(445, 12)
        Me.tel.Name = "tel"
        Me.tel.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.tel.ndLblText = "Telefono"
        Me.tel.ndLblWidth = 120
        Me.tel.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.tel.Size = New System.Drawing.Size(415, 20)
        Me.tel.TabIndex = 13
        '
        'fax
        '
        Me.fax.BackColor = System.Drawing.Color.Transparent
        Me.fax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fax.Location = New System.Drawing.Point(445, 38)
        Me.fax.Name = "fax"
        Me.fax.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.fax.ndLblText = "Fax"
        Me.fax.ndLblWidth = 120
        Me.fax.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.fax.Size = New System.Drawing.Size(415, 20)
        Me.fax.TabIndex = 14
        '
        'cell
        '
        Me.cell.BackColor = System.Drawing.Color.Transparent
        Me.cell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cell.Location = New System.Drawing.Point(445, 64)
        Me.cell.Name = "cell"
        Me.cell.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.cell.ndLblText = "Cellulare"
        Me.cell.ndLblWidth = 120
        Me.cell.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.cell.Size = New System.Drawing.Size(415, 20)
        Me.cell.TabIndex = 15
        '
        'email
        '
        Me.email.BackColor = System.Drawing.Color.Transparent
        Me.email.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.email.Location = New System.Drawing.Point(445, 90)
        Me.email.Name = "email"
        Me.email.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.email.ndLblText = "E-mail"
        Me.email.ndLblWidth = 120
        Me.email.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.email.Size = New System.Drawing.Size(415, 20)
        Me.email.TabIndex = 16
        '
        'dataNascita
        '
        Me.dataNascita.BackColor = System.Drawing.Color.Transparent
        Me.dataNascita.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dataNascita.Location = New System.Drawing.Point(445, 116)
        Me.dataNascita.Name = "dataNascita"
        Me.dataNascita.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.dataNascita.ndLblText = "Data di nascita"
        Me.dataNascita.ndLblWidth = 120
        Me.dataNascita.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.dataNascita.Size = New System.Drawing.Size(415, 20)
        Me.dataNascita.TabIndex = 17
        '
        'luogoNascita
        '
        Me.luogoNascita.BackColor = System.Drawing.Color.Transparent
        Me.luogoNascita.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.luogoNascita.Location = New System.Drawing.Point(445, 142)
        Me.luogoNascita.Name = "luogoNascita"
        Me.luogoNascita.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.luogoNascita.ndLblText = "Luogo di nascita"
        Me.luogoNascita.ndLblWidth = 120
        Me.luogoNascita.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.luogoNascita.Size = New System.Drawing.Size(415, 20)
        Me.luogoNascita.TabIndex = 18
        '
        'provinciaNascita
        '
        Me.provinciaNascita.BackColor = System.Drawing.Color.Transparent
        Me.provinciaNascita.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.provinciaNascita.Location = New System.Drawing.Point(445, 168)
        Me.provinciaNascita.Name = "provinciaNascita"
        Me.provinciaNascita.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.provinciaNascita.ndLblText = "Provincia di nascita"
        Me.provinciaNascita.ndLblWidth = 120
        Me.provinciaNascita.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.provinciaNascita.Size = New System.Drawing.Size(415, 20)
        Me.provinciaNascita.TabIndex = 19
        '
        'patente
        '
        Me.patente.BackColor = System.Drawing.Color.Transparent
        Me.patente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.patente.Location = New System.Drawing.Point(445, 194)
        Me.patente.Name = "patente"
        Me.patente.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.patente.ndLblText = "Patente"
        Me.patente.ndLblWidth = 120
        Me.patente.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.patente.Size = New System.Drawing.Size(415, 20)
        Me.patente.TabIndex = 20
        '
        'rilasciataA
        '
        Me.rilasciataA.BackColor = System.Drawing.Color.Transparent
        Me.rilasciataA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rilasciataA.Location = New System.Drawing.Point(445, 220)
        Me.rilasciataA.Name = "rilasciataA"
        Me.rilasciataA.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.rilasciataA.ndLblText = "Rilasciata a"
        Me.rilasciataA.ndLblWidth = 120
        Me.rilasciataA.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.rilasciataA.Size = New System.Drawing.Size(415, 20)
        Me.rilasciataA.TabIndex = 21
        '
        'dataRilascio
        '
        Me.dataRilascio.BackColor = System.Drawing.Color.Transparent
        Me.dataRilascio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dataRilascio.Location = New System.Drawing.Point(445, 246)
        Me.dataRilascio.Name = "dataRilascio"
        Me.dataRilascio.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.dataRilascio.ndLblText = "Data rilascio"
        Me.dataRilascio.ndLblWidth = 120
        Me.dataRilascio.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.dataRilascio.Size = New System.Drawing.Size(415, 20)
        Me.dataRilascio.TabIndex = 22
        '
        'dataScadenza
        '
        Me.dataScadenza.BackColor = System.Drawing.Color.Transparent
        Me.dataScadenza.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dataScadenza.Location = New System.Drawing.Point(445, 272)
        Me.dataScadenza.Name = "dataScadenza"
        Me.dataScadenza.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.dataScadenza.ndLblText = "Data scadenza"
        Me.dataScadenza.ndLblWidth = 120
        Me.dataScadenza.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.dataScadenza.Size = New System.Drawing.Size(415, 20)
        Me.dataScadenza.TabIndex = 23
        '
        'recapitoLocale
        '
        Me.recapitoLocale.BackColor = System.Drawing.Color.Transparent
        Me.recapitoLocale.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.recapitoLocale.Location = New System.Drawing.Point(445, 298)
        Me.recapitoLocale.Name = "recapitoLocale"
        Me.recapitoLocale.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.recapitoLocale.ndLblText = "Recapito locale"
        Me.recapitoLocale.ndLblWidth = 120
        Me.recapitoLocale.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.recapitoLocale.Size = New System.Drawing.Size(415, 20)
        Me.recapitoLocale.TabIndex = 24
        '
        'note
        '
        Me.note.BackColor = System.Drawing.Color.Transparent
        Me.note.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.note.Location = New System.Drawing.Point(12, 350)
        Me.note.Name = "note"
        Me.note.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.note.ndLblText = "Note"
        Me.note.ndLblWidth = 120
        Me.note.ndMultiLine = True
        Me.note.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.note.Size = New System.Drawing.Size(848, 55)
        Me.note.TabIndex = 25
        '
        'frmMClienti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(872, 472)
        Me.Controls.Add(Me.note)
        Me.Controls.Add(Me.recapitoLocale)
        Me.Controls.Add(Me.dataScadenza)
        Me.Controls.Add(Me.dataRilascio)
        Me.Controls.Add(Me.rilasciataA)
        Me.Controls.Add(Me.patente)
        Me.Controls.Add(Me.provinciaNascita)
        Me.Controls.Add(Me.luogoNascita)
        Me.Controls.Add(Me.dataNascita)
        Me.Controls.Add(Me.email)
        Me.Controls.Add(Me.cell)
        Me.Controls.Add(Me.fax)
        Me.Controls.Add(Me.tel)
        Me.Controls.Add(Me.iban)
        Me.Controls.Add(Me.cab)
        Me.Controls.Add(Me.abi)
        Me.Controls.Add(Me.banca)
        Me.Controls.Add(Me.id_Pagamenti)
        Me.Controls.Add(Me.partitaIva)
        Me.Controls.Add(Me.codiceFiscale)
        Me.Controls.Add(Me.provincia)
        Me.Controls.Add(Me.comune)
        Me.Controls.Add(Me.cap)
        Me.Controls.Add(Me.indirizzo)
        Me.Controls.Add(Me.tipoCliente)
        Me.Controls.Add(Me.nome)
        Me.Name = "frmMClienti"
        Me.Text = "Cliente"
        Me.Controls.SetChildIndex(Me.nome, 0)
        Me.Controls.SetChildIndex(Me.tipoCliente, 0)
        Me.Controls.SetChildIndex(Me.indirizzo, 0)
        Me.Controls.SetChildIndex(Me.cap, 0)
        Me.Controls.SetChildIndex(Me.comune, 0)
        Me.Controls.SetChildIndex(Me.provincia, 0)
        Me.Controls.SetChildIndex(Me.codiceFiscale, 0)
        Me.Controls.SetChildIndex(Me.partitaIva, 0)
        Me.Controls.SetChildIndex(Me.id_Pagamenti, 0)
        Me.Controls.SetChildIndex(Me.banca, 0)
        Me.Controls.SetChildIndex(Me.abi, 0)
        Me.Controls.SetChildIndex(Me.cab, 0)
        Me.Controls.SetChildIndex(Me.iban, 0)
        Me.Controls.SetChildIndex(Me.tel, 0)
        Me.Controls.SetChildIndex(Me.fax, 0)
        Me.Controls.SetChildIndex(Me.cell, 0)
        Me.Controls.SetChildIndex(Me.email, 0)
        Me.Controls.SetChildIndex(Me.dataNascita, 0)
        Me.Controls.SetChildIndex(Me.luogoNascita, 0)
        Me.Controls.SetChildIndex(Me.provinciaNascita, 0)
        Me.Controls.SetChildIndex(Me.patente, 0)
        Me.Controls.SetChildIndex(Me.rilasciataA, 0)
        Me.Controls.SetChildIndex(Me.dataRilascio, 0)
        Me.Controls.SetChildIndex(Me.dataScadenza, 0)
        Me.Controls.SetChildIndex(Me.recapitoLocale, 0)
        Me.Controls.SetChildIndex(Me.note, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents nome As nsControls.ndTextBox
    Friend WithEvents tipoCliente As nsControls.ndComboBox
    Friend WithEvents indirizzo As nsControls.ndTextBox
    Friend WithEvents cap As nsControls.ndTextBox
    Friend WithEvents comune As nsControls.ndTextBox
    Friend WithEvents provincia As nsControls.ndTextBox
    Friend WithEvents codiceFiscale As nsControls.ndTextBox
    Friend WithEvents partitaIva As nsControls.ndTextBox
    Friend WithEvents id_Pagamenti As nsControls.ndComboBox
    Friend WithEvents banca As nsControls.ndTextBox
    Friend WithEvents abi As nsControls.ndTextBox
    Friend WithEvents cab As nsControls.ndTextBox
    Friend WithEvents iban As nsControls.ndTextBox
    Friend WithEvents tel As nsControls.ndTextBox
    Friend WithEvents fax As nsControls.ndTextBox
    Friend WithEvents cell As nsControls.ndTextBox
    Friend WithEvents email As nsControls.ndTextBox
    Friend WithEvents dataNascita As nsControls.ndTextBox
    Friend WithEvents luogoNascita As nsControls.ndTextBox
    Friend WithEvents provinciaNascita As nsControls.ndTextBox
    Friend WithEvents patente As nsControls.ndTextBox
    Friend WithEvents rilasciataA As nsControls.ndTextBox
    Friend WithEvents dataRilascio As nsControls.ndTextBox
    Friend WithEvents dataScadenza As nsControls.ndTextBox
    Friend WithEvents recapitoLocale As nsControls.ndTextBox
    Friend WithEvents note As nsControls.ndTextBox
End Class
