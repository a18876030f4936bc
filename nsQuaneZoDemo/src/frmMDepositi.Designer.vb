<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMDepositi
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.numero = New nsControls.ndTextBox()
        Me.inizioDepositoDataOra = New nsControls.ndDataOra()
        Me.id_Veicoli = New nsControls.ndTextBox()
        Me.targa = New nsControls.ndTextBox()
        Me.marca = New nsControls.ndTextBox()
        Me.modello = New nsControls.ndTextBox()
        Me.tipoVeicolo = New nsControls.ndComboBox()
        Me.id_motiviDeposito = New nsControls.ndComboBox()
        Me.id_ordinantiDeposito = New nsControls.ndComboBox()
        Me.tipoDeposito = New nsControls.ndComboBox()
        Me.id_luoghiDeposito = New nsControls.ndComboBox()
        Me.verbale = New nsControls.ndTextBox()
        Me.verbaleDataOra = New nsControls.ndDataOra()
        Me.verbaleRiferimento = New nsControls.ndTextBox()
        Me.ordinanzaData = New nsControls.ndTextBox()
        Me.id_Clienti__Prop = New nsControls.ndTextBox()
        Me.propNome = New nsControls.ndTextBox()
        Me.propIndirizzo = New nsControls.ndTextBox()
        Me.propCap = New nsControls.ndTextBox()
        Me.propComune = New nsControls.ndTextBox()
        Me.propProvincia = New nsControls.ndTextBox()
        Me.preventivoProprietario = New nsControls.ndCheckBox()
        Me.prelievoIndirizzo = New nsControls.ndTextBox()
        Me.prelievoCAP = New nsControls.ndTextBox()
        Me.prelievoComune = New nsControls.ndTextBox()
        Me.prelievoProvincia = New nsControls.ndTextBox()
        Me.tipoInterventoPrelievo = New nsControls.ndComboBox()
        Me.id_mezziPrelievo = New nsControls.ndComboBox()
        Me.id_carristi = New nsControls.ndComboBox()
        Me.oraArrivo = New nsControls.ndDataOra()
        Me.oraTermine = New nsControls.ndDataOra()
        Me.kmSoccorso = New nsControls.ndTextBox()
        Me.EuroPerKm = New nsControls.ndTextBox()
        Me.veicoloNonTrovato = New nsControls.ndCheckBox()
        Me.recupero = New nsControls.ndCheckBox()
        Me.trainoConBarra = New nsControls.ndCheckBox()
        Me.trainoSollevato = New nsControls.ndCheckBox()
        Me.incidente = New nsControls.ndCheckBox()
        Me.guasto = New nsControls.ndCheckBox()
        Me.riparatoSulPosto = New nsControls.ndCheckBox()
        Me.lavoriEseguiti = New nsControls.ndTextBox()
        Me.note = New nsControls.ndTextBox()
        Me.gbCostiDeposito = New System.Windows.Forms.GroupBox()
        Me.gbCostiSoccorso = New System.Windows.Forms.GroupBox()
        Me.depositi_costiDeposito = New nsControls.ndGrigliaMolti()
        Me.depositi_costiSoccorso = New nsControls.ndGrigliaMolti()
        Me.gbCostiDeposito.SuspendLayout()
        Me.gbCostiSoccorso.SuspendLayout()
        CType(Me.depositi_costiDeposito, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.depositi_costiSoccorso, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'numero
        '
        Me.numero.BackColor = System.Drawing.Color.Transparent
        Me.numero.Location = New System.Drawing.Point(12, 4)
        Me.numero.Name = "numero"
        Me.numero.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.numero.ndLblText = "Numero"
        Me.numero.ndLblWidth = 140
        Me.numero.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.numero.Size = New System.Drawing.Size(440, 20)
        Me.numero.TabIndex = 0
        '
        'inizioDepositoDataOra
        '
        Me.inizioDepositoDataOra.BackColor = System.Drawing.Color.Transparent
        Me.inizioDepositoDataOra.Location = New System.Drawing.Point(12, 30)
        Me.inizioDepositoDataOra.Name = "inizioDepositoDataOra"
        Me.inizioDepositoDataOra.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.inizioDepositoDataOra.ndLblText = "Inizio deposito"
        Me.inizioDepositoDataOra.ndLblWidth = 140
        Me.inizioDepositoDataOra.Size = New System.Drawing.Size(440, 20)
        Me.inizioDepositoDataOra.TabIndex = 1
        '
        'id_Veicoli
        '
        Me.id_Veicoli.BackColor = System.Drawing.Color.Transparent
        Me.id_Veicoli.Location = New System.Drawing.Point(12, 56)
        Me.id_Veicoli.Name = "id_Veicoli"
        Me.id_Veicoli.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_Veicoli.ndLblText = "Veicolo"
        Me.id_Veicoli.ndLblWidth = 140
        Me.id_Veicoli.ndSfoglia = True
        Me.id_Veicoli.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.id_Veicoli.Size = New System.Drawing.Size(440, 20)
        Me.id_Veicoli.TabIndex = 2
        '
        'targa
        '
        Me.targa.BackColor = System.Drawing.Color.Transparent
        Me.targa.Location = New System.Drawing.Point(12, 82)
        Me.targa.Name = "targa"
        Me.targa.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.targa.ndLblText = "Targa"
        Me.targa.ndLblWidth = 140
        Me.targa.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.targa.Size = New System.Drawing.Size(440, 20)
        Me.targa.TabIndex = 3
        '
        'marca
        '
        Me.marca.BackColor = System.Drawing.Color.Transparent
        Me.marca.Location = New System.Drawing.Point(12, 108)
        Me.marca.Name = "marca"
        Me.marca.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.marca.ndLblText = "Marca"
        Me.marca.ndLblWidth = 140
        Me.marca.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.marca.Size = New System.Drawing.Size(440, 20)
        Me.marca.TabIndex = 4
        '
        'modello
        '
        Me.modello.BackColor = System.Drawing.Color.Transparent
        Me.modello.Location = New System.Drawing.Point(12, 134)
        Me.modello.Name = "modello"
        Me.modello.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.modello.ndLblText = "Modello"
        Me.modello.ndLblWidth = 140
        Me.modello.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.modello.Size = New System.Drawing.Size(440, 20)
        Me.modello.TabIndex = 5
        '
        'tipoVeicolo
        '
        Me.tipoVeicolo.BackColor = System.Drawing.Color.Transparent
        Me.tipoVeicolo.Location = New System.Drawing.Point(12, 160)
        Me.tipoVeicolo.Name = "tipoVeicolo"
        Me.tipoVeicolo.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.tipoVeicolo.ndLblText = "Tipo veicolo"
        Me.tipoVeicolo.ndLblWidth = 140
        Me.tipoVeicolo.Size = New System.Drawing.Size(440, 21)
        Me.tipoVeicolo.TabIndex = 6
        '
        'id_motiviDeposito
        '
        Me.id_motiviDeposito.BackColor = System.Drawing.Color.Transparent
        Me.id_motiviDeposito.Location = New System.Drawing.Point(12, 186)
        Me.id_motiviDeposito.Name = "id_motiviDeposito"
        Me.id_motiviDeposito.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_motiviDeposito.ndLblText = "Motivo"
        Me.id_motiviDeposito.ndLblWidth = 140
        Me.id_motiviDeposito.Size = New System.Drawing.Size(440, 21)
        Me.id_motiviDeposito.TabIndex = 7
        '
        'id_ordinantiDeposito
        '
        Me.id_ordinantiDeposito.BackColor = System.Drawing.Color.Transparent
        Me.id_ordinantiDeposito.Location = New System.Drawing.Point(12, 212)
        Me.id_ordinantiDeposito.Name = "id_ordinantiDeposito"
        Me.id_ordinantiDeposito.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_ordinantiDeposito.ndLblText = "Ordinante"
        Me.id_ordinantiDeposito.ndLblWidth = 140
        Me.id_ordinantiDeposito.Size = New System.Drawing.Size(440, 21)
        Me.id_ordinantiDeposito.TabIndex = 8
        '
        'tipoDeposito
        '
        Me.tipoDeposito.BackColor = System.Drawing.Color.Transparent
        Me.tipoDeposito.Location = New System.Drawing.Point(12, 238)
        Me.tipoDeposito.Name = "tipoDeposito"
        Me.tipoDeposito.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.tipoDeposito.ndLblText = "Tipo deposito"
        Me.tipoDeposito.ndLblWidth = 140
        Me.tipoDeposito.Size = New System.Drawing.Size(440, 21)
        Me.tipoDeposito.TabIndex = 9
        '
        'id_luoghiDeposito
        '
        Me.id_luoghiDeposito.BackColor = System.Drawing.Color.Transparent
        Me.id_luoghiDeposito.Location = New System.Drawing.Point(12, 264)
        Me.id_luoghiDeposito.Name = "id_luoghiDeposito"
        Me.id_luoghiDeposito.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_luoghiDeposito.ndLblText = "Luogo deposito"
        Me.id_luoghiDeposito.ndLblWidth = 140
        Me.id_luoghiDeposito.Size = New System.Drawing.Size(440, 21)
        Me.id_luoghiDeposito.TabIndex = 10
        '
        'verbale
        '
        Me.verbale.BackColor = System.Drawing.Color.Transparent
        Me.verbale.Location = New System.Drawing.Point(12, 290)
        Me.verbale.Name = "verbale"
        Me.verbale.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.verbale.ndLblText = "Verbale"
        Me.verbale.ndLblWidth = 140
        Me.verbale.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.verbale.Size = New System.Drawing.Size(440, 20)
        Me.verbale.TabIndex = 11
        '
        'verbaleDataOra
        '
        Me.verbaleDataOra.BackColor = System.Drawing.Color.Transparent
        Me.verbaleDataOra.Location = New System.Drawing.Point(12, 316)
        Me.verbaleDataOra.Name = "verbaleDataOra"
        Me.verbaleDataOra.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.verbaleDataOra.ndLblText = "Data verbale"
        Me.verbaleDataOra.ndLblWidth = 140
        Me.verbaleDataOra.Size = New System.Drawing.Size(440, 20)
        Me.verbaleDataOra.TabIndex = 12
        '
        'verbaleRiferimento
        '
        Me.verbaleRiferimento.BackColor = System.Drawing.Color.Transparent
        Me.verbaleRiferimento.Location = New System.Drawing.Point(12, 342)
        Me.verbaleRiferimento.Name = "verbaleRiferimento"
        Me.verbaleRiferimento.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.verbaleRiferimento.ndLblText = "Riferimento verbale"
        Me.verbaleRiferimento.ndLblWidth = 140
        Me.verbaleRiferimento.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.verbaleRiferimento.Size = New System.Drawing.Size(440, 20)
        Me.verbaleRiferimento.TabIndex = 13
        '
        'ordinanzaData
        '
        Me.ordinanzaData.BackColor = System.Drawing.Color.Transparent
        Me.ordinanzaData.Location = New System.Drawing.Point(12, 368)
        Me.ordinanzaData.Name = "ordinanzaData"
        Me.ordinanzaData.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.ordinanzaData.ndLblText = "Data ordinanza"
        Me.ordinanzaData.ndLblWidth = 140
        Me.ordinanzaData.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.ordinanzaData.Size = New System.Drawing.Size(440, 20)
        Me.ordinanzaData.TabIndex = 14
        '
        'id_Clienti__Prop
        '
        Me.id_Clienti__Prop.BackColor = System.Drawing.Color.Transparent
        Me.id_Clienti__Prop.Location = New System.Drawing.Point(470, 4)
        Me.id_Clienti__Prop.Name = "id_Clienti__Prop"
        Me.id_Clienti__Prop.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_Clienti__Prop.ndLblText = "Proprietario"
        Me.id_Clienti__Prop.ndLblWidth = 140
        Me.id_Clienti__Prop.ndSfoglia = True
        Me.id_Clienti__Prop.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.id_Clienti__Prop.Size = New System.Drawing.Size(440, 20)
        Me.id_Clienti__Prop.TabIndex = 15
        '
        'propNome
        '
        Me.propNome.BackColor = System.Drawing.Color.Transparent
        Me.propNome.Location = New System.Drawing.Point(470, 30)
        Me.propNome.Name = "propNome"
        Me.propNome.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.propNome.ndLblText = "Nome"
        Me.propNome.ndLblWidth = 140
        Me.propNome.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.propNome.Size = New System.Drawing.Size(440, 20)
        Me.propNome.TabIndex = 16
        '
        'propIndirizzo
        '
        Me.propIndirizzo.BackColor = System.Drawing.Color.Transparent
        Me.propIndirizzo.Location = New System.Drawing.Point(470, 56)
        Me.propIndirizzo.Name = "propIndirizzo"
        Me.propIndirizzo.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.propIndirizzo.ndLblText = "Indirizzo"
        Me.propIndirizzo.ndLblWidth = 140
        Me.propIndirizzo.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.propIndirizzo.Size = New System.Drawing.Size(440, 20)
        Me.propIndirizzo.TabIndex = 17
        '
        'propCap
        '
        Me.propCap.BackColor = System.Drawing.Color.Transparent
        Me.propCap.Location = New System.Drawing.Point(470, 82)
        Me.propCap.Name = "propCap"
        Me.propCap.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.propCap.ndLblText = "CAP"
        Me.propCap.ndLblWidth = 140
        Me.propCap.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.propCap.Size = New System.Drawing.Size(440, 20)
        Me.propCap.TabIndex = 18
        '
        'propComune
        '
        Me.propComune.BackColor = System.Drawing.Color.Transparent
        Me.propComune.Location = New System.Drawing.Point(470, 108)
        Me.propComune.Name = "propComune"
        Me.propComune.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.propComune.ndLblText = "Comune"
        Me.propComune.ndLblWidth = 140
        Me.propComune.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.propComune.Size = New System.Drawing.Size(440, 20)
        Me.propComune.TabIndex = 19
        '
        'propProvincia
        '
        Me.propProvincia.BackColor = System.Drawing.Color.Transparent
        Me.propProvincia.Location = New System.Drawing.Point(470, 134)
        Me.propProvincia.Name = "propProvincia"
        Me.propProvincia.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.propProvincia.ndLblText = "Provincia"
        Me.propProvincia.ndLblWidth = 140
        Me.propProvincia.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.propProvincia.Size = New System.Drawing.Size(440, 20)
        Me.propProvincia.TabIndex = 20
        '
        'preventivoProprietario
        '
        Me.preventivoProprietario.BackColor = System.Drawing.Color.Transparent
        Me.preventivoProprietario.Location = New System.Drawing.Point(470, 160)
        Me.preventivoProprietario.Name = "preventivoProprietario"
        Me.preventivoProprietario.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.preventivoProprietario.ndLblText = "Preventivo al proprietario"
        Me.preventivoProprietario.ndLblWidth = 180
        Me.preventivoProprietario.Size = New System.Drawing.Size(440, 20)
        Me.preventivoProprietario.TabIndex = 21
        Me.preventivoProprietario.value = System.Windows.Forms.CheckState.Unchecked
        '
        'prelievoIndirizzo
        '
        Me.prelievoIndirizzo.BackColor = System.Drawing.Color.Transparent
        Me.prelievoIndirizzo.Location = New System.Drawing.Point(470, 186)
        Me.prelievoIndirizzo.Name = "prelievoIndirizzo"
        Me.prelievoIndirizzo.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.prelievoIndirizzo.ndLblText = "Indirizzo prelievo"
        Me.prelievoIndirizzo.ndLblWidth = 140
        Me.prelievoIndirizzo.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.prelievoIndirizzo.Size = New System.Drawing.Size(440, 20)
        Me.prelievoIndirizzo.TabIndex = 22
        '
        'prelievoCAP
        '
        Me.prelievoCAP.BackColor = System.Drawing.Color.Transparent
        Me.prelievoCAP.Location = New System.Drawing.Point(470, 212)
        Me.prelievoCAP.Name = "prelievoCAP"
        Me.prelievoCAP.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.prelievoCAP.ndLblText = "CAP prelievo"
        Me.prelievoCAP.ndLblWidth = 140
        Me.prelievoCAP.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.prelievoCAP.Size = New System.Drawing.Size(440, 20)
        Me.prelievoCAP.TabIndex = 23
        '
        'prelievoComune
        '
        Me.prelievoComune.BackColor = System.Drawing.Color.Transparent
        Me.prelievoComune.Location = New System.Drawing.Point(470, 238)
        Me.prelievoComune.Name = "prelievoComune"
        Me.prelievoComune.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.prelievoComune.ndLblText = "Comune prelievo"
        Me.prelievoComune.ndLblWidth = 140
        Me.prelievoComune.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.prelievoComune.Size = New System.Drawing.Size(440, 20)
        Me.prelievoComune.TabIndex = 24
        '
        'prelievoProvincia
        '
        Me.prelievoProvincia.BackColor = System.Drawing.Color.Transparent
        Me.prelievoProvincia.Location = New System.Drawing.Point(470, 264)
        Me.prelievoProvincia.Name = "prelievoProvincia"
        Me.prelievoProvincia.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.prelievoProvincia.ndLblText = "Provincia prelievo"
        Me.prelievoProvincia.ndLblWidth = 140
        Me.prelievoProvincia.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.prelievoProvincia.Size = New System.Drawing.Size(440, 20)
        Me.prelievoProvincia.TabIndex = 25
        '
        'tipoInterventoPrelievo
        '
        Me.tipoInterventoPrelievo.BackColor = System.Drawing.Color.Transparent
        Me.tipoInterventoPrelievo.Location = New System.Drawing.Point(470, 290)
        Me.tipoInterventoPrelievo.Name = "tipoInterventoPrelievo"
        Me.tipoInterventoPrelievo.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.tipoInterventoPrelievo.ndLblText = "Tipo intervento"
        Me.tipoInterventoPrelievo.ndLblWidth = 140
        Me.tipoInterventoPrelievo.Size = New System.Drawing.Size(440, 21)
        Me.tipoInterventoPrelievo.TabIndex = 26
        '
        'id_mezziPrelievo
        '
        Me.id_mezziPrelievo.BackColor = System.Drawing.Color.Transparent
        Me.id_mezziPrelievo.Location = New System.Drawing.Point(470, 316)
        Me.id_mezziPrelievo.Name = "id_mezziPrelievo"
        Me.id_mezziPrelievo.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_mezziPrelievo.ndLblText = "Mezzo"
        Me.id_mezziPrelievo.ndLblWidth = 140
        Me.id_mezziPrelievo.Size = New System.Drawing.Size(440, 21)
        Me.id_mezziPrelievo.TabIndex = 27
        '
        'id_carristi
        '
        Me.id_carristi.BackColor = System.Drawing.Color.Transparent
        Me.id_carristi.Location = New System.Drawing.Point(470, 342)
        Me.id_carristi.Name = "id_carristi"
        Me.id_carristi.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.id_carristi.ndLblText = "Carrista"
        Me.id_carristi.ndLblWidth = 140
        Me.id_carristi.Size = New System.Drawing.Size(440, 21)
        Me.id_carristi.TabIndex = 28
        '
        'oraArrivo
        '
        Me.oraArrivo.BackColor = System.Drawing.Color.Transparent
        Me.oraArrivo.Location = New System.Drawing.Point(470, 368)
        Me.oraArrivo.Name = "oraArrivo"
        Me.oraArrivo.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.oraArrivo.ndLblText = "Ora arrivo"
        Me.oraArrivo.ndLblWidth = 140
        Me.oraArrivo.Size = New System.Drawing.Size(440, 20)
        Me.oraArrivo.TabIndex = 29
        '
        'oraTermine
        '
        Me.oraTermine.BackColor = System.Drawing.Color.Transparent
        Me.oraTermine.Location = New System.Drawing.Point(470, 394)
        Me.oraTermine.Name = "oraTermine"
        Me.oraTermine.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.oraTermine.ndLblText = "Ora termine"
        Me.oraTermine.ndLblWidth = 140
        Me.oraTermine.Size = New System.Drawing.Size(440, 20)
        Me.oraTermine.TabIndex = 30
        '
        'kmSoccorso
        '
        Me.kmSoccorso.BackColor = System.Drawing.Color.Transparent
        Me.kmSoccorso.Location = New System.Drawing.Point(470, 420)
        Me.kmSoccorso.Name = "kmSoccorso"
        Me.kmSoccorso.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.kmSoccorso.ndLblText = "Km soccorso"
        Me.kmSoccorso.ndLblWidth = 140
        Me.kmSoccorso.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.kmSoccorso.Size = New System.Drawing.Size(440, 20)
        Me.kmSoccorso.TabIndex = 31
        '
        'EuroPerKm
        '
        Me.EuroPerKm.BackColor = System.Drawing.Color.Transparent
        Me.EuroPerKm.Location = New System.Drawing.Point(470, 446)
        Me.EuroPerKm.Name = "EuroPerKm"
        Me.EuroPerKm.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.EuroPerKm.ndLblText = "Euro per km"
        Me.EuroPerKm.ndLblWidth = 140
        Me.EuroPerKm.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EuroPerKm.Size = New System.Drawing.Size(440, 20)
        Me.EuroPerKm.TabIndex = 32
        '
        'veicoloNonTrovato
        '
        Me.veicoloNonTrovato.BackColor = System.Drawing.Color.Transparent
        Me.veicoloNonTrovato.Location = New System.Drawing.Point(12, 476)
        Me.veicoloNonTrovato.Name = "veicoloNonTrovato"
        Me.veicoloNonTrovato.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.veicoloNonTrovato.ndLblText = "Veicolo non trovato"
        Me.veicoloNonTrovato.ndLblWidth = 180
        Me.veicoloNonTrovato.Size = New System.Drawing.Size(215, 20)
        Me.veicoloNonTrovato.TabIndex = 33
        Me.veicoloNonTrovato.value = System.Windows.Forms.CheckState.Unchecked
        '
        'recupero
        '
        Me.recupero.BackColor = System.Drawing.Color.Transparent
        Me.recupero.Location = New System.Drawing.Point(237, 476)
        Me.recupero.Name = "recupero"
        Me.recupero.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.recupero.ndLblText = "Recupero"
        Me.recupero.ndLblWidth = 180
        Me.recupero.Size = New System.Drawing.Size(215, 20)
        Me.recupero.TabIndex = 34
        Me.recupero.value = System.Windows.Forms.CheckState.Unchecked
        '
        'trainoConBarra
        '
        Me.trainoConBarra.BackColor = System.Drawing.Color.Transparent
        Me.trainoConBarra.Location = New System.Drawing.Point(462, 476)
        Me.trainoConBarra.Name = "trainoConBarra"
        Me.trainoConBarra.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.trainoConBarra.ndLblText = "Traino con barra"
        Me.trainoConBarra.ndLblWidth = 180
        Me.trainoConBarra.Size = New System.Drawing.Size(215, 20)
        Me.trainoConBarra.TabIndex = 35
        Me.trainoConBarra.value = System.Windows.Forms.CheckState.Unchecked
        '
        'trainoSollevato
        '
        Me.trainoSollevato.BackColor = System.Drawing.Color.Transparent
        Me.trainoSollevato.Location = New System.Drawing.Point(687, 476)
        Me.trainoSollevato.Name = "trainoSollevato"
        Me.trainoSollevato.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.trainoSollevato.ndLblText = "Traino sollevato"
        Me.trainoSollevato.ndLblWidth = 180
        Me.trainoSollevato.Size = New System.Drawing.Size(215, 20)
        Me.trainoSollevato.TabIndex = 36
        Me.trainoSollevato.value = System.Windows.Forms.CheckState.Unchecked
        '
        'incidente
        '
        Me.incidente.BackColor = System.Drawing.Color.Transparent
        Me.incidente.Location = New System.Drawing.Point(12, 502)
        Me.incidente.Name = "incidente"
        Me.incidente.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.incidente.ndLblText = "Incidente"
        Me.incidente.ndLblWidth = 180
        Me.incidente.Size = New System.Drawing.Size(215, 20)
        Me.incidente.TabIndex = 37
        Me.incidente.value = System.Windows.Forms.CheckState.Unchecked
        '
        'guasto
        '
        Me.guasto.BackColor = System.Drawing.Color.Transparent
        Me.guasto.Location = New System.Drawing.Point(237, 502)
        Me.guasto.Name = "guasto"
        Me.guasto.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.guasto.ndLblText = "Guasto"
        Me.guasto.ndLblWidth = 180
        Me.guasto.Size = New System.Drawing.Size(215, 20)
        Me.guasto.TabIndex = 38
        Me.guasto.value = System.Windows.Forms.CheckState.Unchecked
        '
        'riparatoSulPosto
        '
        Me.riparatoSulPosto.BackColor = System.Drawing.Color.Transparent
        Me.riparatoSulPosto.Location = New System.Drawing.Point(462, 502)
        Me.riparatoSulPosto.Name = "riparatoSulPosto"
        Me.riparatoSulPosto.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.riparatoSulPosto.ndLblText = "Riparato sul posto"
        Me.riparatoSulPosto.ndLblWidth = 180
        Me.riparatoSulPosto.Size = New System.Drawing.Size(215, 20)
        Me.riparatoSulPosto.TabIndex = 39
        Me.riparatoSulPosto.value = System.Windows.Forms.CheckState.Unchecked
        '
        'lavoriEseguiti
        '
        Me.lavoriEseguiti.BackColor = System.Drawing.Color.Transparent
        Me.lavoriEseguiti.Location = New System.Drawing.Point(12, 532)
        Me.lavoriEseguiti.Name = "lavoriEseguiti"
        Me.lavoriEseguiti.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.lavoriEseguiti.ndLblText = "Lavori eseguiti"
        Me.lavoriEseguiti.ndLblWidth = 140
        Me.lavoriEseguiti.ndMultiLine = True
        Me.lavoriEseguiti.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.lavoriEseguiti.Size = New System.Drawing.Size(440, 50)
        Me.lavoriEseguiti.TabIndex = 40
        '
        'note
        '
        Me.note.BackColor = System.Drawing.Color.Transparent
        Me.note.Location = New System.Drawing.Point(470, 532)
        Me.note.Name = "note"
        Me.note.ndLblFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.note.ndLblText = "Note"
        Me.note.ndLblWidth = 140
        Me.note.ndMultiLine = True
        Me.note.ndTextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.note.Size = New System.Drawing.Size(440, 50)
        Me.note.TabIndex = 41
        '
        'gbCostiDeposito
        '
        Me.gbCostiDeposito.Controls.Add(Me.depositi_costiDeposito)
        Me.gbCostiDeposito.Location = New System.Drawing.Point(12, 588)
        Me.gbCostiDeposito.Name = "gbCostiDeposito"
        Me.gbCostiDeposito.Size = New System.Drawing.Size(440, 160)
        Me.gbCostiDeposito.TabIndex = 42
        Me.gbCostiDeposito.TabStop = False
        Me.gbCostiDeposito.Text = "Costi di deposito"
        '
        'gbCostiSoccorso
        '
        Me.gbCostiSoccorso.Controls.Add(Me.depositi_costiSoccorso)
        Me.gbCostiSoccorso.Location = New System.Drawing.Point(470, 588)
        Me.gbCostiSoccorso.Name = "gbCostiSoccorso"
        Me.gbCostiSoccorso.Size = New System.Drawing.Size(440, 160)
        Me.gbCostiSoccorso.TabIndex = 43
        Me.gbCostiSoccorso.TabStop = False
        Me.gbCostiSoccorso.Text = "Costi di soccorso"
        '
        'depositi_costiDeposito
        '
        Me.depositi_costiDeposito.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.depositi_costiDeposito.Dock = System.Windows.Forms.DockStyle.Fill
        Me.depositi_costiDeposito.Location = New System.Drawing.Point(3, 16)
        Me.depositi_costiDeposito.Name = "depositi_costiDeposito"
        Me.depositi_costiDeposito.ndNomeTabella = Nothing
        Me.depositi_costiDeposito.Size = New System.Drawing.Size(434, 141)
        Me.depositi_costiDeposito.TabIndex = 44
        '
        'depositi_costiSoccorso
        '
        Me.depositi_costiSoccorso.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.depositi_costiSoccorso.Dock = System.Windows.Forms.DockStyle.Fill
        Me.depositi_costiSoccorso.Location = New System.Drawing.Point(3, 16)
        Me.depositi_costiSoccorso.Name = "depositi_costiSoccorso"
        Me.depositi_costiSoccorso.ndNomeTabella = Nothing
        Me.depositi_costiSoccorso.Size = New System.Drawing.Size(434, 141)
        Me.depositi_costiSoccorso.TabIndex = 45
        '
        'frmMDepositi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(922, 815)
        Me.Controls.Add(Me.numero)
        Me.Controls.Add(Me.inizioDepositoDataOra)
        Me.Controls.Add(Me.id_Veicoli)
        Me.Controls.Add(Me.targa)
        Me.Controls.Add(Me.marca)
        Me.Controls.Add(Me.modello)
        Me.Controls.Add(Me.tipoVeicolo)
        Me.Controls.Add(Me.id_motiviDeposito)
        Me.Controls.Add(Me.id_ordinantiDeposito)
        Me.Controls.Add(Me.tipoDeposito)
        Me.Controls.Add(Me.id_luoghiDeposito)
        Me.Controls.Add(Me.verbale)
        Me.Controls.Add(Me.verbaleDataOra)
        Me.Controls.Add(Me.verbaleRiferimento)
        Me.Controls.Add(Me.ordinanzaData)
        Me.Controls.Add(Me.id_Clienti__Prop)
        Me.Controls.Add(Me.propNome)
        Me.Controls.Add(Me.propIndirizzo)
        Me.Controls.Add(Me.propCap)
        Me.Controls.Add(Me.propComune)
        Me.Controls.Add(Me.propProvincia)
        Me.Controls.Add(Me.preventivoProprietario)
        Me.Controls.Add(Me.prelievoIndirizzo)
        Me.Controls.Add(Me.prelievoCAP)
        Me.Controls.Add(Me.prelievoComune)
        Me.Controls.Add(Me.prelievoProvincia)
        Me.Controls.Add(Me.tipoInterventoPrelievo)
        Me.Controls.Add(Me.id_mezziPrelievo)
        Me.Controls.Add(Me.id_carristi)
        Me.Controls.Add(Me.oraArrivo)
        Me.Controls.Add(Me.oraTermine)
        Me.Controls.Add(Me.kmSoccorso)
        Me.Controls.Add(Me.EuroPerKm)
        Me.Controls.Add(Me.veicoloNonTrovato)
        Me.Controls.Add(Me.recupero)
        Me.Controls.Add(Me.trainoConBarra)
        Me.Controls.Add(Me.trainoSollevato)
        Me.Controls.Add(Me.incidente)
        Me.Controls.Add(Me.guasto)
        Me.Controls.Add(Me.riparatoSulPosto)
        Me.Controls.Add(Me.lavoriEseguiti)
        Me.Controls.Add(Me.note)
        Me.Controls.Add(Me.gbCostiDeposito)
        Me.Controls.Add(Me.gbCostiSoccorso)
        Me.Name = "frmMDepositi"
        Me.Text = "Deposito"
        Me.Controls.SetChildIndex(Me.numero, 0)
        Me.Controls.SetChildIndex(Me.inizioDepositoDataOra, 0)
        Me.Controls.SetChildIndex(Me.id_Veicoli, 0)
        Me.Controls.SetChildIndex(Me.targa, 0)
        Me.Controls.SetChildIndex(Me.marca, 0)
        Me.Controls.SetChildIndex(Me.modello, 0)
        Me.Controls.SetChildIndex(Me.tipoVeicolo, 0)
        Me.Controls.SetChildIndex(Me.id_motiviDeposito, 0)
        Me.Controls.SetChildIndex(Me.id_ordinantiDeposito, 0)
        Me.Controls.SetChildIndex(Me.tipoDeposito, 0)
        Me.Controls.SetChildIndex(Me.id_luoghiDeposito, 0)
        Me.Controls.SetChildIndex(Me.verbale, 0)
        Me.Controls.SetChildIndex(Me.verbaleDataOra, 0)
        Me.Controls.SetChildIndex(Me.verbaleRiferimento, 0)
        Me.Controls.SetChildIndex(Me.ordinanzaData, 0)
        Me.Controls.SetChildIndex(Me.id_Clienti__Prop, 0)
        Me.Controls.SetChildIndex(Me.propNome, 0)
        Me.Controls.SetChildIndex(Me.propIndirizzo, 0)
        Me.Controls.SetChildIndex(Me.propCap, 0)
        Me.Controls.SetChildIndex(Me.propComune, 0)
        Me.Controls.SetChildIndex(Me.propProvincia, 0)
        Me.Controls.SetChildIndex(Me.preventivoProprietario, 0)
        Me.Controls.SetChildIndex(Me.prelievoIndirizzo, 0)
        Me.Controls.SetChildIndex(Me.prelievoCAP, 0)
        Me.Controls.SetChildIndex(Me.prelievoComune, 0)
        Me.Controls.SetChildIndex(Me.prelievoProvincia, 0)
        Me.Controls.SetChildIndex(Me.tipoInterventoPrelievo, 0)
        Me.Controls.SetChildIndex(Me.id_mezziPrelievo, 0)
        Me.Controls.SetChildIndex(Me.id_carristi, 0)
        Me.Controls.SetChildIndex(Me.oraArrivo, 0)
        Me.Controls.SetChildIndex(Me.oraTermine, 0)
        Me.Controls.SetChildIndex(Me.kmSoccorso, 0)
        Me.Controls.SetChildIndex(Me.EuroPerKm, 0)
        Me.Controls.SetChildIndex(Me.veicoloNonTrovato, 0)
        Me.Controls.SetChildIndex(Me.recupero, 0)
        Me.Controls.SetChildIndex(Me.trainoConBarra, 0)
        Me.Controls.SetChildIndex(Me.trainoSollevato, 0)
        Me.Controls.SetChildIndex(Me.incidente, 0)
        Me.Controls.SetChildIndex(Me.guasto, 0)
        Me.Controls.SetChildIndex(Me.riparatoSulPosto, 0)
        Me.Controls.SetChildIndex(Me.lavoriEseguiti, 0)
        Me.Controls.SetChildIndex(Me.note, 0)
        Me.Controls.SetChildIndex(Me.gbCostiDeposito, 0)
        Me.Controls.SetChildIndex(Me.gbCostiSoccorso, 0)
        Me.gbCostiDeposito.ResumeLayout(False)
        Me.gbCostiSoccorso.ResumeLayout(False)
        CType(Me.depositi_costiDeposito, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.depositi_costiSoccorso, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents numero As nsControls.ndTextBox
    Friend WithEvents inizioDepositoDataOra As nsControls.ndDataOra
    Friend WithEvents id_Veicoli As nsControls.ndTextBox
    Friend WithEvents targa As nsControls.ndTextBox
    Friend WithEvents marca As nsControls.ndTextBox
    Friend WithEvents modello As nsControls.ndTextBox
    Friend WithEvents tipoVeicolo As nsControls.ndComboBox
    Friend WithEvents id_motiviDeposito As nsControls.ndComboBox
    Friend WithEvents id_ordinantiDeposito As nsControls.ndComboBox
    Friend WithEvents tipoDeposito As nsControls.ndComboBox
    Friend WithEvents id_luoghiDeposito As nsControls.ndComboBox
    Friend WithEvents verbale As nsControls.ndTextBox
    Friend WithEvents verbaleDataOra As nsControls.ndDataOra
    Friend WithEvents verbaleRiferimento As nsControls.ndTextBox
    Friend WithEvents ordinanzaData As nsControls.ndTextBox
    Friend WithEvents id_Clienti__Prop As nsControls.ndTextBox
    Friend WithEvents propNome As nsControls.ndTextBox
    Friend WithEvents propIndirizzo As nsControls.ndTextBox
    Friend WithEvents propCap As nsControls.ndTextBox
    Friend WithEvents propComune As nsControls.ndTextBox
    Friend WithEvents propProvincia As nsControls.ndTextBox
    Friend WithEvents preventivoProprietario As nsControls.ndCheckBox
    Friend WithEvents prelievoIndirizzo As nsControls.ndTextBox
    Friend WithEvents prelievoCAP As nsControls.ndTextBox
    Friend WithEvents prelievoComune As nsControls.ndTextBox
    Friend WithEvents prelievoProvincia As nsControls.ndTextBox
    Friend WithEvents tipoInterventoPrelievo As nsControls.ndComboBox
    Friend WithEvents id_mezziPrelievo As nsControls.ndComboBox
    Friend WithEvents id_carristi As nsControls.ndComboBox
    Friend WithEvents oraArrivo As nsControls.ndDataOra
    Friend WithEvents oraTermine As nsControls.ndDataOra
    Friend WithEvents kmSoccorso As nsControls.ndTextBox
    Friend WithEvents EuroPerKm As nsControls.ndTextBox
    Friend WithEvents veicoloNonTrovato As nsControls.ndCheckBox
    Friend WithEvents recupero As nsControls.ndCheckBox
    Friend WithEvents trainoConBarra As nsControls.ndCheckBox
    Friend WithEvents trainoSollevato As nsControls.ndCheckBox
    Friend WithEvents incidente As nsControls.ndCheckBox
    Friend WithEvents guasto As nsControls.ndCheckBox
    Friend WithEvents riparatoSulPosto As nsControls.ndCheckBox
    Friend WithEvents lavoriEseguiti As nsControls.ndTextBox
    Friend WithEvents note As nsControls.ndTextBox
    Friend WithEvents gbCostiDeposito As System.Windows.Forms.GroupBox
    Friend WithEvents gbCostiSoccorso As System.Windows.Forms.GroupBox
    Friend WithEvents depositi_costiDeposito As nsControls.ndGrigliaMolti
    Friend WithEvents depositi_costiSoccorso As nsControls.ndGrigliaMolti
End Class
