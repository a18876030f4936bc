-- Database of the program (dbNDGestione): every table and view the code names, and the rows a fresh install needs.
-- Ids are bigint and come from the server (fnNewId, counter in _id); child tables are parent_child with id_Padre, nRiga
-- and their columns' suffix. Text the code reads without a null check is NOT NULL DEFAULT ''.

-- ===== system tables =====

CREATE TABLE _id (
    id bigint NOT NULL
)
GO

CREATE TABLE _users (
    id bigint NOT NULL PRIMARY KEY,
    userName nvarchar(50) NOT NULL DEFAULT '',
    password nvarchar(100) NOT NULL DEFAULT '',
    nomeCompleto nvarchar(100) NOT NULL DEFAULT '',
    email nvarchar(255) NOT NULL DEFAULT '',
    flgAmministratore bit NOT NULL DEFAULT 0,
    flgNoleggio bit NOT NULL DEFAULT 0,
    flgNoNoleggio bit NOT NULL DEFAULT 0,
    flgSegreteria bit NOT NULL DEFAULT 0,
    flgMedico bit NOT NULL DEFAULT 0,
    flgTecnico bit NOT NULL DEFAULT 0
)
GO

CREATE TABLE _list (
    id bigint NOT NULL PRIMARY KEY,
    nameList nvarchar(50) NOT NULL DEFAULT '',
    code smallint NULL,
    value nvarchar(255) NOT NULL DEFAULT ''
)
GO

CREATE TABLE _Settings (
    id bigint NOT NULL PRIMARY KEY,
    id_users bigint NULL,
    chiave nvarchar(255) NOT NULL DEFAULT '',
    valore varbinary(max) NULL
)
GO

CREATE TABLE _doc (
    id bigint NOT NULL PRIMARY KEY,
    name nvarchar(255) NOT NULL DEFAULT '',
    extension nvarchar(20) NOT NULL DEFAULT '',
    dateCreate datetime NULL,
    size int NOT NULL DEFAULT 0,
    compress bit NOT NULL DEFAULT 0,
    content varbinary(max) NULL
)
GO

CREATE TABLE documenti (
    id bigint NOT NULL PRIMARY KEY,
    id_doc bigint NULL,
    tipo nvarchar(50) NOT NULL DEFAULT '',
    cancel bit NOT NULL DEFAULT 0,
    cartella nvarchar(255) NOT NULL DEFAULT '',
    id_Fatture bigint NULL,
    id_Schede bigint NULL,
    id_Solleciti bigint NULL,
    id_Contratti bigint NULL,
    id_Depositi bigint NULL,
    id_Prenotazioni bigint NULL,
    id_Trasferimenti bigint NULL
)
GO

-- ===== registry and lookups =====

CREATE TABLE pagamenti (
    id bigint NOT NULL PRIMARY KEY,
    pagamento nvarchar(100) NOT NULL DEFAULT '',
    spese bit NOT NULL DEFAULT 0,
    importo decimal(18,2) NOT NULL DEFAULT 0,
    percentuale decimal(18,2) NOT NULL DEFAULT 0,
    mesi int NULL,
    fineMese bit NOT NULL DEFAULT 0
)
GO

CREATE TABLE unitaMisura (
    id bigint NOT NULL PRIMARY KEY,
    um nvarchar(20) NOT NULL DEFAULT '',
    manodopera bit NOT NULL DEFAULT 0
)
GO

CREATE TABLE clienti (
    id bigint NOT NULL PRIMARY KEY,
    nome nvarchar(255) NOT NULL DEFAULT '',
    tipoCliente smallint NOT NULL DEFAULT 0,
    indirizzo nvarchar(255) NOT NULL DEFAULT '',
    cap nvarchar(10) NOT NULL DEFAULT '',
    comune nvarchar(100) NOT NULL DEFAULT '',
    provincia nvarchar(10) NOT NULL DEFAULT '',
    codiceFiscale nvarchar(20) NOT NULL DEFAULT '',
    partitaIva nvarchar(20) NOT NULL DEFAULT '',
    tel nvarchar(50) NOT NULL DEFAULT '',
    fax nvarchar(50) NOT NULL DEFAULT '',
    cell nvarchar(50) NOT NULL DEFAULT '',
    email nvarchar(255) NOT NULL DEFAULT '',
    banca nvarchar(100) NOT NULL DEFAULT '',
    abi nvarchar(10) NOT NULL DEFAULT '',
    cab nvarchar(10) NOT NULL DEFAULT '',
    iban nvarchar(50) NOT NULL DEFAULT '',
    id_Pagamenti bigint NULL,
    dataNascita datetime NULL,
    luogoNascita nvarchar(100) NOT NULL DEFAULT '',
    provinciaNascita nvarchar(10) NOT NULL DEFAULT '',
    patente nvarchar(50) NOT NULL DEFAULT '',
    rilasciataA nvarchar(100) NOT NULL DEFAULT '',
    dataRilascio datetime NULL,
    dataScadenza datetime NULL,
    recapitoLocale nvarchar(255) NOT NULL DEFAULT '',
    note nvarchar(max) NOT NULL DEFAULT '',
    old_id_deposito nvarchar(50) NULL,
    old_id_noleggio nvarchar(50) NULL,
    old_id_officina nvarchar(50) NULL
)
GO

CREATE TABLE veicoli (
    id bigint NOT NULL PRIMARY KEY,
    targa nvarchar(20) NOT NULL DEFAULT '',
    marca nvarchar(100) NOT NULL DEFAULT '',
    modello nvarchar(100) NOT NULL DEFAULT '',
    telaio nvarchar(50) NOT NULL DEFAULT '',
    km int NULL,
    venduto datetime NULL,
    dataAcquisto datetime NULL,
    tipoVeicolo smallint NULL,
    id_Clienti__Proprietario bigint NULL
)
GO

CREATE TABLE articoli (
    id bigint NOT NULL PRIMARY KEY,
    codice nvarchar(50) NOT NULL DEFAULT '',
    articolo nvarchar(255) NOT NULL DEFAULT '',
    um nvarchar(20) NOT NULL DEFAULT '',
    prezzo decimal(18,2) NOT NULL DEFAULT 0,
    costo decimal(18,2) NOT NULL DEFAULT 0,
    m int NOT NULL DEFAULT 0,
    dataModify datetime NULL,
    id_Users__modify bigint NULL,
    old_id_magazzino nvarchar(50) NULL
)
GO

CREATE TABLE caricoMagazzino (
    id bigint NOT NULL PRIMARY KEY,
    data datetime NULL,
    codice nvarchar(50) NOT NULL DEFAULT '',
    quantita decimal(18,2) NOT NULL DEFAULT 0,
    flgInventario bit NOT NULL DEFAULT 0
)
GO

CREATE TABLE carristi (
    id bigint NOT NULL PRIMARY KEY,
    nome nvarchar(100) NOT NULL DEFAULT ''
)
GO

CREATE TABLE luoghiDeposito (
    id bigint NOT NULL PRIMARY KEY,
    luogo nvarchar(255) NOT NULL DEFAULT ''
)
GO

CREATE TABLE motiviDeposito (
    id bigint NOT NULL PRIMARY KEY,
    motivo nvarchar(255) NOT NULL DEFAULT ''
)
GO

CREATE TABLE ordinantiDeposito (
    id bigint NOT NULL PRIMARY KEY,
    ordinante nvarchar(255) NOT NULL DEFAULT '',
    datiPerLettera nvarchar(max) NOT NULL DEFAULT ''
)
GO

CREATE TABLE mezziPrelievo (
    id bigint NOT NULL PRIMARY KEY,
    targa nvarchar(20) NOT NULL DEFAULT '',
    modello nvarchar(100) NOT NULL DEFAULT '',
    descrizione nvarchar(255) NOT NULL DEFAULT ''
)
GO

CREATE TABLE costiVociSoccorso (
    id bigint NOT NULL PRIMARY KEY,
    nome nvarchar(100) NOT NULL DEFAULT ''
)
GO

CREATE TABLE costiDettaglioVociSoccorso (
    id bigint NOT NULL PRIMARY KEY,
    id_costiVociSoccorso bigint NULL,
    nome nvarchar(100) NOT NULL DEFAULT '',
    importo decimal(18,2) NOT NULL DEFAULT 0
)
GO

CREATE TABLE costiVociNoleggio (
    id bigint NOT NULL PRIMARY KEY,
    nome nvarchar(100) NOT NULL DEFAULT ''
)
GO

CREATE TABLE costiDettaglioVociNoleggio (
    id bigint NOT NULL PRIMARY KEY,
    id_costiVociNoleggio bigint NULL,
    nome nvarchar(100) NOT NULL DEFAULT '',
    importo decimal(18,2) NOT NULL DEFAULT 0
)
GO

CREATE TABLE stazioniNoleggio (
    id bigint NOT NULL PRIMARY KEY,
    luogo nvarchar(255) NOT NULL DEFAULT ''
)
GO

-- ===== workshop: job sheets, invoices, reminders =====

CREATE TABLE schede (
    id bigint NOT NULL PRIMARY KEY,
    numero int NULL,
    data datetime NULL,
    id_Clienti bigint NULL,
    id_Veicoli bigint NULL,
    id_Users__Meccanico bigint NULL,
    collaudo bit NULL,
    descrizioneLavoro nvarchar(max) NOT NULL DEFAULT '',
    richiesteCliente nvarchar(max) NOT NULL DEFAULT '',
    consegna datetime NULL,
    note nvarchar(max) NOT NULL DEFAULT '',
    nome nvarchar(255) NOT NULL DEFAULT '',
    indirizzo nvarchar(255) NOT NULL DEFAULT '',
    cap nvarchar(10) NOT NULL DEFAULT '',
    comune nvarchar(100) NOT NULL DEFAULT '',
    provincia nvarchar(10) NOT NULL DEFAULT '',
    codiceFiscale nvarchar(20) NOT NULL DEFAULT '',
    partitaIva nvarchar(20) NOT NULL DEFAULT '',
    targa nvarchar(20) NOT NULL DEFAULT '',
    marca nvarchar(100) NOT NULL DEFAULT '',
    modello nvarchar(100) NOT NULL DEFAULT '',
    telaio nvarchar(50) NOT NULL DEFAULT '',
    totaleMateriale decimal(18,2) NOT NULL DEFAULT 0,
    totaleManodopera decimal(18,2) NOT NULL DEFAULT 0,
    totaleEsente decimal(18,2) NOT NULL DEFAULT 0,
    totaleImponibile decimal(18,2) NOT NULL DEFAULT 0,
    totaleImposta decimal(18,2) NOT NULL DEFAULT 0,
    totaleFattura decimal(18,2) NOT NULL DEFAULT 0
)
GO

CREATE TABLE schede_articoli (
    id bigint NOT NULL PRIMARY KEY,
    id_Padre bigint NOT NULL,
    nRiga int NOT NULL DEFAULT 0,
    quantita__A decimal(18,2) NOT NULL DEFAULT 0,
    codice__A nvarchar(50) NOT NULL DEFAULT '',
    articolo__A nvarchar(255) NOT NULL DEFAULT '',
    um__A nvarchar(20) NOT NULL DEFAULT '',
    prezzoU__A decimal(18,2) NOT NULL DEFAULT 0,
    sconto__A decimal(18,2) NOT NULL DEFAULT 0,
    esente__A bit NOT NULL DEFAULT 0
)
GO

CREATE TABLE fatture (
    id bigint NOT NULL PRIMARY KEY,
    numero int NULL,
    data datetime NULL,
    tipoFattura smallint NULL,
    generica bit NOT NULL DEFAULT 0,
    id_Clienti bigint NULL,
    id_Contratti bigint NULL,
    id_Veicoli bigint NULL,
    id_Depositi bigint NULL,
    id_Schede bigint NULL,
    id_Pagamenti bigint NULL,
    scadenza datetime NULL,
    note nvarchar(max) NOT NULL DEFAULT '',
    nome nvarchar(255) NOT NULL DEFAULT '',
    indirizzo nvarchar(255) NOT NULL DEFAULT '',
    cap nvarchar(10) NOT NULL DEFAULT '',
    comune nvarchar(100) NOT NULL DEFAULT '',
    provincia nvarchar(10) NOT NULL DEFAULT '',
    codiceFiscale nvarchar(20) NOT NULL DEFAULT '',
    partitaIva nvarchar(20) NOT NULL DEFAULT '',
    marcaC nvarchar(100) NULL,
    modelloC nvarchar(100) NULL,
    targaC nvarchar(20) NULL,
    banca nvarchar(100) NOT NULL DEFAULT '',
    iban nvarchar(50) NOT NULL DEFAULT '',
    speseIncasso decimal(18,2) NOT NULL DEFAULT 0,
    arrotondamento decimal(18,2) NOT NULL DEFAULT 0,
    totaleImponibile decimal(18,2) NOT NULL DEFAULT 0,
    totaleImposta decimal(18,2) NOT NULL DEFAULT 0,
    totaleEsente decimal(18,2) NOT NULL DEFAULT 0,
    totaleFattura decimal(18,2) NOT NULL DEFAULT 0,
    pagAcconto1 decimal(18,2) NOT NULL DEFAULT 0,
    pagDataAcconto1 datetime NULL,
    pagModAcconto1 nvarchar(100) NOT NULL DEFAULT '',
    pagNoteAcconto1 nvarchar(255) NOT NULL DEFAULT '',
    pagSaldo decimal(18,2) NOT NULL DEFAULT 0,
    pagDataSaldo datetime NULL,
    pagModSaldo nvarchar(100) NOT NULL DEFAULT '',
    pagNoteSaldo nvarchar(255) NOT NULL DEFAULT ''
)
GO

CREATE TABLE fatture_articoli (
    id bigint NOT NULL PRIMARY KEY,
    id_Padre bigint NOT NULL,
    nRiga int NOT NULL DEFAULT 0,
    quantita__A decimal(18,2) NOT NULL DEFAULT 0,
    codice__A nvarchar(50) NOT NULL DEFAULT '',
    articolo__A nvarchar(255) NOT NULL DEFAULT '',
    um__A nvarchar(20) NOT NULL DEFAULT '',
    prezzoU__A decimal(18,2) NOT NULL DEFAULT 0,
    sconto__A decimal(18,2) NOT NULL DEFAULT 0,
    esente__A bit NOT NULL DEFAULT 0
)
GO

CREATE TABLE fatture_righe (
    id bigint NOT NULL PRIMARY KEY,
    id_Padre bigint NOT NULL,
    nRiga int NOT NULL DEFAULT 0,
    descrizione__R nvarchar(max) NOT NULL DEFAULT '',
    quantita__R decimal(18,2) NOT NULL DEFAULT 0,
    um__R nvarchar(20) NOT NULL DEFAULT '',
    prezzoU__R decimal(18,2) NOT NULL DEFAULT 0,
    esente__R bit NOT NULL DEFAULT 0
)
GO

CREATE TABLE fatture_costiNoleggio (
    id bigint NOT NULL PRIMARY KEY,
    id_Padre bigint NOT NULL,
    nRiga int NOT NULL DEFAULT 0,
    quantita__C decimal(18,2) NOT NULL DEFAULT 0,
    id_costiVociNoleggio__C bigint NULL,
    descrizione__C nvarchar(255) NOT NULL DEFAULT '',
    giornateNoleggio__C decimal(18,2) NULL,
    um__C nvarchar(20) NOT NULL DEFAULT '',
    prezzoU__C decimal(18,2) NOT NULL DEFAULT 0,
    esente__C bit NOT NULL DEFAULT 0
)
GO

CREATE TABLE solleciti (
    id bigint NOT NULL PRIMARY KEY,
    numero int NULL,
    data datetime NULL,
    id_Clienti bigint NULL,
    nome nvarchar(255) NOT NULL DEFAULT '',
    indirizzo nvarchar(255) NOT NULL DEFAULT '',
    cap nvarchar(10) NOT NULL DEFAULT '',
    comune nvarchar(100) NOT NULL DEFAULT '',
    provincia nvarchar(10) NOT NULL DEFAULT '',
    codiceFiscale nvarchar(20) NOT NULL DEFAULT '',
    partitaIva nvarchar(20) NOT NULL DEFAULT '',
    totaleRimanente decimal(18,2) NOT NULL DEFAULT 0
)
GO

CREATE TABLE solleciti_fatture (
    id bigint NOT NULL PRIMARY KEY,
    id_Padre bigint NOT NULL,
    nRiga int NOT NULL DEFAULT 0,
    id_Fatture__F bigint NULL,
    numero__F int NULL,
    data__F datetime NULL,
    tipoFattura__F smallint NULL,
    tipo__F nvarchar(1) NOT NULL DEFAULT '',
    totaleImponibile__F decimal(18,2) NOT NULL DEFAULT 0,
    totaleImposta__F decimal(18,2) NOT NULL DEFAULT 0,
    totaleFattura__F decimal(18,2) NOT NULL DEFAULT 0,
    pagamento__F nvarchar(100) NULL,
    rimanente__F decimal(18,2) NOT NULL DEFAULT 0
)
GO

-- ===== storage, rescue and interventions =====

CREATE TABLE depositi (
    id bigint NOT NULL PRIMARY KEY,
    numero int NULL,
    inizioDepositoDataOra datetime NULL,
    trasporto bit NOT NULL DEFAULT 0,
    archiviato bit NOT NULL DEFAULT 0,
    veicoloNonTrovato bit NOT NULL DEFAULT 0,
    recupero bit NOT NULL DEFAULT 0,
    trainoConBarra bit NOT NULL DEFAULT 0,
    trainoSollevato bit NOT NULL DEFAULT 0,
    incidente bit NOT NULL DEFAULT 0,
    guasto bit NOT NULL DEFAULT 0,
    riparatoSulPosto bit NOT NULL DEFAULT 0,
    preventivoProprietario bit NOT NULL DEFAULT 0,
    id_Veicoli bigint NULL,
    targa nvarchar(20) NOT NULL DEFAULT '',
    marca nvarchar(100) NOT NULL DEFAULT '',
    modello nvarchar(100) NOT NULL DEFAULT '',
    tipoVeicolo smallint NULL,
    tipoDeposito smallint NULL,
    tipoInterventoPrelievo smallint NULL,
    id_motiviDeposito bigint NULL,
    id_ordinantiDeposito bigint NULL,
    id_luoghiDeposito bigint NULL,
    id_mezziPrelievo bigint NULL,
    id_carristi bigint NULL,
    id_Clienti__Prop bigint NULL,
    propNome nvarchar(255) NOT NULL DEFAULT '',
    propIndirizzo nvarchar(255) NOT NULL DEFAULT '',
    propCap nvarchar(10) NOT NULL DEFAULT '',
    propComune nvarchar(100) NOT NULL DEFAULT '',
    propProvincia nvarchar(10) NOT NULL DEFAULT '',
    prelievoIndirizzo nvarchar(255) NOT NULL DEFAULT '',
    prelievoCAP nvarchar(10) NOT NULL DEFAULT '',
    prelievoComune nvarchar(100) NOT NULL DEFAULT '',
    prelievoProvincia nvarchar(10) NOT NULL DEFAULT '',
    oraArrivo datetime NULL,
    oraTermine datetime NULL,
    lavoriEseguiti nvarchar(max) NOT NULL DEFAULT '',
    verbale nvarchar(100) NOT NULL DEFAULT '',
    verbaleDataOra datetime NULL,
    verbaleRiferimento nvarchar(255) NOT NULL DEFAULT '',
    ordinanzaData datetime NULL,
    kmSoccorso decimal(18,2) NOT NULL DEFAULT 0,
    EuroPerKm decimal(18,2) NOT NULL DEFAULT 0,
    preventivoStampatoIl datetime NULL,
    note nvarchar(max) NOT NULL DEFAULT ''
)
GO

CREATE TABLE depositi_costiDeposito (
    id bigint NOT NULL PRIMARY KEY,
    id_Padre bigint NOT NULL,
    nRiga int NOT NULL DEFAULT 0,
    periodo__C nvarchar(255) NOT NULL DEFAULT '',
    giorni__C decimal(18,2) NOT NULL DEFAULT 0,
    prezzoU__C decimal(18,2) NOT NULL DEFAULT 0,
    esente__C bit NOT NULL DEFAULT 0
)
GO

CREATE TABLE depositi_costiSoccorso (
    id bigint NOT NULL PRIMARY KEY,
    id_Padre bigint NOT NULL,
    nRiga int NOT NULL DEFAULT 0,
    id_costiVociSoccorso__CS bigint NULL,
    descrizione__CS nvarchar(255) NOT NULL DEFAULT '',
    importo__CS decimal(18,2) NOT NULL DEFAULT 0,
    esente__CS bit NOT NULL DEFAULT 0
)
GO

CREATE TABLE interventi (
    id bigint NOT NULL PRIMARY KEY,
    numero int NULL,
    dataOra datetime NULL,
    descrizione nvarchar(max) NOT NULL DEFAULT ''
)
GO

-- ===== rental =====

CREATE TABLE veicoliNoleggio (
    id bigint NOT NULL PRIMARY KEY,
    marca nvarchar(100) NOT NULL DEFAULT '',
    modello nvarchar(100) NOT NULL DEFAULT '',
    targa nvarchar(20) NOT NULL DEFAULT '',
    categoria nvarchar(100) NOT NULL DEFAULT '',
    km int NULL,
    kmTagliando int NULL,
    cilindrata nvarchar(20) NOT NULL DEFAULT '',
    assicurazione nvarchar(100) NOT NULL DEFAULT '',
    scadenzaAssicurazione datetime NULL,
    descrizione nvarchar(255) NOT NULL DEFAULT '',
    noteAttuali nvarchar(max) NOT NULL DEFAULT '',
    noteAvvisi nvarchar(max) NOT NULL DEFAULT '',
    noteStoriche nvarchar(max) NOT NULL DEFAULT '',
    disabilitato bit NOT NULL DEFAULT 0,
    nonDiProprieta bit NOT NULL DEFAULT 0
)
GO

CREATE TABLE prenotazioni (
    id bigint NOT NULL PRIMARY KEY,
    numero int NULL,
    data datetime NULL,
    chiuso bit NOT NULL DEFAULT 0,
    dataChiusura datetime NULL,
    dataOraUscita datetime NULL,
    dataOraRientro datetime NULL,
    id_StazioniNoleggio__Uscita bigint NULL,
    id_StazioniNoleggio__Rientro bigint NULL,
    id_Pagamenti__Cauzione bigint NULL,
    importoCauzione decimal(18,2) NOT NULL DEFAULT 0,
    id_Clienti__Conducente1 bigint NULL,
    id_Clienti__Conducente2 bigint NULL,
    id_Clienti__Fatturazione bigint NULL,
    id_VeicoliNoleggio bigint NULL,
    note nvarchar(max) NOT NULL DEFAULT ''
)
GO

CREATE TABLE prenotazioni_costi (
    id bigint NOT NULL PRIMARY KEY,
    id_Padre bigint NOT NULL,
    nRiga int NOT NULL DEFAULT 0,
    id_costiVociNoleggio__C bigint NULL,
    descrizione__C nvarchar(255) NOT NULL DEFAULT '',
    importo__C decimal(18,2) NOT NULL DEFAULT 0,
    giornateNoleggio__C decimal(18,2) NULL,
    esente__C bit NOT NULL DEFAULT 0
)
GO

CREATE TABLE contratti (
    id bigint NOT NULL PRIMARY KEY,
    numero int NULL,
    data datetime NULL,
    chiuso bit NOT NULL DEFAULT 0,
    dataChiusura datetime NULL,
    id_Users__Opened bigint NULL,
    id_Users__Closed bigint NULL,
    id_Prenotazioni bigint NULL,
    dataOraUscita datetime NULL,
    dataOraRientroPrevisto datetime NULL,
    dataOraRientro datetime NULL,
    id_VeicoliNoleggio bigint NULL,
    km int NULL,
    kmRientro int NULL,
    kmEffettuati int NULL,
    carburanteRientro nvarchar(50) NULL,
    giorniNoleggio decimal(18,2) NULL,
    id_StazioniNoleggio__Uscita bigint NULL,
    id_StazioniNoleggio__RientroPrevisto bigint NULL,
    id_StazioniNoleggio__Rientro bigint NULL,
    id_Pagamenti__Cauzione bigint NULL,
    importoCauzione decimal(18,2) NOT NULL DEFAULT 0,
    id_Pagamenti bigint NULL,
    id_Clienti__Conducente1 bigint NULL,
    id_Clienti__Conducente2 bigint NULL,
    id_Clienti__Fatturazione bigint NULL,
    note nvarchar(max) NOT NULL DEFAULT '',
    noteChiusura nvarchar(max) NOT NULL DEFAULT ''
)
GO

CREATE TABLE contratti_costi (
    id bigint NOT NULL PRIMARY KEY,
    id_Padre bigint NOT NULL,
    nRiga int NOT NULL DEFAULT 0,
    id_costiVociNoleggio__C bigint NULL,
    descrizione__C nvarchar(255) NOT NULL DEFAULT '',
    importo__C decimal(18,2) NOT NULL DEFAULT 0,
    giornateNoleggio__C decimal(18,2) NULL,
    esente__C bit NOT NULL DEFAULT 0
)
GO

CREATE TABLE trasferimenti (
    id bigint NOT NULL PRIMARY KEY,
    numero int NULL,
    data datetime NULL,
    chiuso bit NOT NULL DEFAULT 0,
    dataChiusura datetime NULL,
    dataOraUscita datetime NULL,
    dataOraRientroPrevisto datetime NULL,
    dataOraRientro datetime NULL,
    id_VeicoliNoleggio bigint NULL,
    km int NULL,
    kmRientro int NULL,
    id_StazioniNoleggio__Uscita bigint NULL,
    id_StazioniNoleggio__RientroPrevisto bigint NULL,
    id_StazioniNoleggio__Rientro bigint NULL,
    id_Clienti__Conducente bigint NULL,
    note nvarchar(max) NOT NULL DEFAULT ''
)
GO

-- ===== accounting =====

CREATE TABLE primaNota (
    id bigint NOT NULL PRIMARY KEY,
    numero int NULL,
    data datetime NULL,
    noleggio bit NOT NULL DEFAULT 0,
    descrizione nvarchar(255) NOT NULL DEFAULT '',
    metodoPagamento nvarchar(100) NOT NULL DEFAULT '',
    documento nvarchar(100) NOT NULL DEFAULT '',
    cassaEntrate decimal(18,2) NOT NULL DEFAULT 0,
    cassaUscite decimal(18,2) NOT NULL DEFAULT 0,
    bancaVers decimal(18,2) NOT NULL DEFAULT 0,
    bancaPrel decimal(18,2) NOT NULL DEFAULT 0,
    note nvarchar(max) NOT NULL DEFAULT ''
)
GO

CREATE TABLE corrispettivi (
    id bigint NOT NULL PRIMARY KEY,
    numero int NULL,
    data datetime NULL,
    descrizione nvarchar(255) NOT NULL DEFAULT '',
    metodoPagamento nvarchar(100) NOT NULL DEFAULT '',
    importo decimal(18,2) NOT NULL DEFAULT 0,
    aliquota decimal(5,2) NOT NULL DEFAULT 22,
    importoIvato decimal(18,2) NOT NULL DEFAULT 0,
    note nvarchar(max) NOT NULL DEFAULT ''
)
GO

-- the demo grid of nsControls' Form1
CREATE TABLE test (
    id bigint NOT NULL PRIMARY KEY,
    testo nvarchar(255) NOT NULL DEFAULT ''
)
GO

-- ===== views =====

-- invoices with their payment's name; rimanente is what is still to be paid, numeroF the number with the line letter (12/E)
CREATE VIEW vFatture AS
SELECT F.*, P.pagamento,
    F.totaleFattura - F.pagAcconto1 - F.pagSaldo AS rimanente,
    CAST(F.numero AS varchar(10)) + '/' +
        CASE abs(F.tipoFattura) WHEN 1 THEN 'A' WHEN 2 THEN 'B' WHEN 3 THEN 'C' WHEN 4 THEN 'D'
            WHEN 5 THEN 'E' WHEN 6 THEN 'F' WHEN 7 THEN 'G' ELSE '' END AS numeroF
FROM fatture F
LEFT JOIN pagamenti P ON P.id = F.id_Pagamenti
GO

-- deposits with the names of their ordering party, place and reason, and the vehicle as make and model
CREATE VIEW vDepositi AS
SELECT D.*, O.ordinante, L.luogo, M.motivo, D.marca + ' ' + D.modello AS veicolo
FROM depositi D
LEFT JOIN ordinantiDeposito O ON O.id = D.id_ordinantiDeposito
LEFT JOIN luoghiDeposito L ON L.id = D.id_luoghiDeposito
LEFT JOIN motiviDeposito M ON M.id = D.id_motiviDeposito
GO

-- each article's stock: its loads less what invoices used (credit notes give back); a job sheet's goods leave
-- with its invoice, so on saving a sheet (frmMSchede.fnSalva) the stock is still the one before the sheet
CREATE VIEW vMagazzino AS
SELECT A.id, A.codice, A.articolo, A.um, A.prezzo, A.costo,
    isnull(C.quantita, 0) - isnull(F.quantita, 0) AS quantita
FROM articoli A
LEFT JOIN (SELECT codice, sum(quantita) AS quantita FROM caricoMagazzino GROUP BY codice) C ON C.codice = A.codice
LEFT JOIN (SELECT FA.codice__A AS codice,
        sum(CASE WHEN FT.tipoFattura < 0 THEN 0 - FA.quantita__A ELSE FA.quantita__A END) AS quantita
    FROM fatture_articoli FA
    INNER JOIN fatture FT ON FT.id = FA.id_Padre
    GROUP BY FA.codice__A) F ON F.codice = A.codice
GO

-- per year and month: deposits started (entrate) and deposits invoiced (uscite, by the invoice's date)
CREATE VIEW vReportDepositiStorico AS
SELECT anno, mese, sum(entrate) AS entrate, sum(uscite) AS uscite
FROM (
    SELECT year(inizioDepositoDataOra) AS anno, month(inizioDepositoDataOra) AS mese, 1 AS entrate, 0 AS uscite
    FROM depositi WHERE inizioDepositoDataOra IS NOT NULL
    UNION ALL
    SELECT year(F.data), month(F.data), 0, 1
    FROM fatture F WHERE F.id_Depositi IS NOT NULL AND F.tipoFattura > 0 AND F.data IS NOT NULL
) T
GROUP BY anno, mese
GO

-- per year and month, the rescues (depositi with trasporto) by kind of intervention (_list tipoInterventoPrelievo)
CREATE VIEW vReportSoccorsi AS
SELECT year(inizioDepositoDataOra) AS anno, month(inizioDepositoDataOra) AS mese,
    sum(CASE WHEN tipoInterventoPrelievo = 1 THEN 1 ELSE 0 END) AS diurno,
    sum(CASE WHEN tipoInterventoPrelievo = 2 THEN 1 ELSE 0 END) AS diurnoFuoriOrario,
    sum(CASE WHEN tipoInterventoPrelievo = 3 THEN 1 ELSE 0 END) AS notturno,
    sum(CASE WHEN tipoInterventoPrelievo = 4 THEN 1 ELSE 0 END) AS festivo
FROM depositi
WHERE trasporto = 1 AND inizioDepositoDataOra IS NOT NULL
GROUP BY year(inizioDepositoDataOra), month(inizioDepositoDataOra)
GO

-- rental invoices with the rented vehicle of their contract; fatturato is the invoice total
CREATE VIEW vReportNoleggi AS
SELECT F.id, F.data, F.totaleFattura AS fatturato, C.id_VeicoliNoleggio, V.marca, V.modello, V.targa
FROM fatture F
INNER JOIN contratti C ON C.id = F.id_Contratti
LEFT JOIN veicoliNoleggio V ON V.id = C.id_VeicoliNoleggio
GO

-- ===== rows of a fresh install =====

-- ids 1..999 are kept for these rows; fnNewId gives 1001 and on
INSERT INTO _id (id) VALUES (1000)
GO

-- the administrator; the password is stored as plain text (admin / admin)
INSERT INTO _users (id, userName, password, nomeCompleto, email, flgAmministratore) VALUES (1, 'admin', 'admin', 'Amministratore', '', 1)
GO

INSERT INTO pagamenti (id, pagamento, spese, importo, percentuale, mesi, fineMese) VALUES (1, 'contanti', 0, 0, 0, 0, 0)
INSERT INTO pagamenti (id, pagamento, spese, importo, percentuale, mesi, fineMese) VALUES (2, 'bonifico', 0, 0, 0, 0, 0)
INSERT INTO pagamenti (id, pagamento, spese, importo, percentuale, mesi, fineMese) VALUES (3, 'bonifico 30 gg F.M.', 0, 0, 0, 1, 1)
INSERT INTO pagamenti (id, pagamento, spese, importo, percentuale, mesi, fineMese) VALUES (4, 'bonifico 60 gg F.M.', 0, 0, 0, 2, 1)
INSERT INTO pagamenti (id, pagamento, spese, importo, percentuale, mesi, fineMese) VALUES (5, 'riba 30 gg F.M.', 1, 2.00, 0, 1, 1)
GO

INSERT INTO unitaMisura (id, um, manodopera) VALUES (11, 'pz', 0)
INSERT INTO unitaMisura (id, um, manodopera) VALUES (12, 'h', 1)
INSERT INTO unitaMisura (id, um, manodopera) VALUES (13, 'lt', 0)
INSERT INTO unitaMisura (id, um, manodopera) VALUES (14, 'kg', 0)
INSERT INTO unitaMisura (id, um, manodopera) VALUES (15, 'km', 0)
INSERT INTO unitaMisura (id, um, manodopera) VALUES (16, 'giorni', 0)
INSERT INTO unitaMisura (id, um, manodopera) VALUES (17, 'Unità', 0)
GO

INSERT INTO _list (id, nameList, code, value) VALUES (101, 'marche', 1, 'ALFA ROMEO')
INSERT INTO _list (id, nameList, code, value) VALUES (102, 'marche', 2, 'BMW')
INSERT INTO _list (id, nameList, code, value) VALUES (103, 'marche', 3, 'CITROEN')
INSERT INTO _list (id, nameList, code, value) VALUES (104, 'marche', 4, 'FIAT')
INSERT INTO _list (id, nameList, code, value) VALUES (105, 'marche', 5, 'FORD')
INSERT INTO _list (id, nameList, code, value) VALUES (106, 'marche', 6, 'LANCIA')
INSERT INTO _list (id, nameList, code, value) VALUES (107, 'marche', 7, 'MERCEDES')
INSERT INTO _list (id, nameList, code, value) VALUES (108, 'marche', 8, 'OPEL')
INSERT INTO _list (id, nameList, code, value) VALUES (109, 'marche', 9, 'PEUGEOT')
INSERT INTO _list (id, nameList, code, value) VALUES (110, 'marche', 10, 'RENAULT')
INSERT INTO _list (id, nameList, code, value) VALUES (111, 'marche', 11, 'VOLKSWAGEN')
GO

INSERT INTO _list (id, nameList, code, value) VALUES (121, 'metodiPagamento', 1, 'Contanti')
INSERT INTO _list (id, nameList, code, value) VALUES (122, 'metodiPagamento', 2, 'Assegno')
INSERT INTO _list (id, nameList, code, value) VALUES (123, 'metodiPagamento', 3, 'Bonifico')
INSERT INTO _list (id, nameList, code, value) VALUES (124, 'metodiPagamento', 4, 'Bancomat')
INSERT INTO _list (id, nameList, code, value) VALUES (125, 'metodiPagamento', 5, 'Carta di credito')
GO

INSERT INTO _list (id, nameList, code, value) VALUES (131, 'tipoInterventoPrelievo', 1, 'Diurno')
INSERT INTO _list (id, nameList, code, value) VALUES (132, 'tipoInterventoPrelievo', 2, 'Diurno fuori orario')
INSERT INTO _list (id, nameList, code, value) VALUES (133, 'tipoInterventoPrelievo', 3, 'Notturno')
INSERT INTO _list (id, nameList, code, value) VALUES (134, 'tipoInterventoPrelievo', 4, 'Festivo')
GO

INSERT INTO _list (id, nameList, code, value) VALUES (141, 'tipoDeposito', 1, 'Sequestro amministrativo')
INSERT INTO _list (id, nameList, code, value) VALUES (142, 'tipoDeposito', 2, 'Fermo amministrativo')
INSERT INTO _list (id, nameList, code, value) VALUES (143, 'tipoDeposito', 3, 'Sequestro penale')
INSERT INTO _list (id, nameList, code, value) VALUES (144, 'tipoDeposito', 4, 'Custodia')
GO

INSERT INTO _list (id, nameList, code, value) VALUES (151, 'tipoVeicolo', 1, 'Autovettura')
INSERT INTO _list (id, nameList, code, value) VALUES (152, 'tipoVeicolo', 2, 'Motociclo')
INSERT INTO _list (id, nameList, code, value) VALUES (153, 'tipoVeicolo', 3, 'Ciclomotore')
INSERT INTO _list (id, nameList, code, value) VALUES (154, 'tipoVeicolo', 4, 'Autocarro')
INSERT INTO _list (id, nameList, code, value) VALUES (155, 'tipoVeicolo', 5, 'Rimorchio')
GO

INSERT INTO _list (id, nameList, code, value) VALUES (161, 'periodiCostiDeposito', 1, 'Primo giorno')
INSERT INTO _list (id, nameList, code, value) VALUES (162, 'periodiCostiDeposito', 2, 'Giorni successivi')
GO

INSERT INTO _list (id, nameList, code, value) VALUES (171, 'lineeFatt', 1, 'A - Noleggio')
INSERT INTO _list (id, nameList, code, value) VALUES (172, 'lineeFatt', 2, 'B - Soccorso')
INSERT INTO _list (id, nameList, code, value) VALUES (173, 'lineeFatt', 3, 'C - Noleggio varie')
INSERT INTO _list (id, nameList, code, value) VALUES (174, 'lineeFatt', 4, 'D - Deposito')
INSERT INTO _list (id, nameList, code, value) VALUES (175, 'lineeFatt', 5, 'E - Officina')
INSERT INTO _list (id, nameList, code, value) VALUES (176, 'lineeFatt', 6, 'F - Noleggio altro')
INSERT INTO _list (id, nameList, code, value) VALUES (177, 'lineeFatt', 7, 'G - Soccorso / Deposito')
GO

INSERT INTO _list (id, nameList, code, value) VALUES (181, 'lineeFattAccredito', -1, 'A - Nota di accredito Noleggio')
INSERT INTO _list (id, nameList, code, value) VALUES (182, 'lineeFattAccredito', -2, 'B - Nota di accredito Soccorso')
INSERT INTO _list (id, nameList, code, value) VALUES (183, 'lineeFattAccredito', -3, 'C - Nota di accredito Noleggio varie')
INSERT INTO _list (id, nameList, code, value) VALUES (184, 'lineeFattAccredito', -4, 'D - Nota di accredito Deposito')
INSERT INTO _list (id, nameList, code, value) VALUES (185, 'lineeFattAccredito', -5, 'E - Nota di accredito Officina')
INSERT INTO _list (id, nameList, code, value) VALUES (186, 'lineeFattAccredito', -6, 'F - Nota di accredito Noleggio altro')
INSERT INTO _list (id, nameList, code, value) VALUES (187, 'lineeFattAccredito', -7, 'G - Nota di accredito Soccorso / Deposito')
GO

INSERT INTO _list (id, nameList, code, value) VALUES (191, 'lineeFattDeposito', 2, 'B - Soccorso')
INSERT INTO _list (id, nameList, code, value) VALUES (192, 'lineeFattDeposito', 4, 'D - Deposito')
INSERT INTO _list (id, nameList, code, value) VALUES (193, 'lineeFattDeposito', 7, 'G - Soccorso / Deposito')
GO

INSERT INTO _list (id, nameList, code, value) VALUES (201, 'aliquote', 1, '22')
INSERT INTO _list (id, nameList, code, value) VALUES (202, 'aliquote', 2, '10')
INSERT INTO _list (id, nameList, code, value) VALUES (203, 'aliquote', 3, '4')
INSERT INTO _list (id, nameList, code, value) VALUES (204, 'aliquote', 4, '0')
GO

INSERT INTO _list (id, nameList, code, value) VALUES (211, 'tipoCliente', 0, 'Privato')
INSERT INTO _list (id, nameList, code, value) VALUES (212, 'tipoCliente', 10, 'Azienda')
GO

INSERT INTO _list (id, nameList, code, value) VALUES (221, 'categorieVeicoliNoleggio', 1, 'A - Utilitaria')
INSERT INTO _list (id, nameList, code, value) VALUES (222, 'categorieVeicoliNoleggio', 2, 'B - Berlina')
INSERT INTO _list (id, nameList, code, value) VALUES (223, 'categorieVeicoliNoleggio', 3, 'C - Monovolume')
INSERT INTO _list (id, nameList, code, value) VALUES (224, 'categorieVeicoliNoleggio', 4, 'D - Furgone')
GO
