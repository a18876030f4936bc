' Declares module-level lookup sources, each built from a connection, a SELECT query and the name
' of one result column. All use the shared db except comuni, which reads app.mdb, so db and app
' must be set before any member of l is first touched, since module fields are initialized then.
' Plain classes get an id column with the display text; _OnlyValue ones mostly select the display
' column alone.
Imports nsClient

Module l
    Public comuni As New nsControls.clsSourceControlListMdb_OnlyValue(app.mdb, "Select cap, comune, provincia, frazione from comuni", "")
    Public articoli As New nsControls.clsSourceControlListSql_OnlyValue(db, "select codice from articoli", "codice")
    Public clienti As New nsControls.clsSourceControlListSql(db, "select id, nome,dataScadenza,note from clienti", "nome")
    Public clienti_OnlyValue As New nsControls.clsSourceControlListSql_OnlyValue(db, "select nome from clienti", "nome")
    Public pagamenti As New nsControls.clsSourceControlListSql(db, "select * from pagamenti", "pagamento")
    Public utenti As New nsControls.clsSourceControlListSql(db, "select id, nomeCompleto from _users", "nomeCompleto")
    Public veicoli As New nsControls.clsSourceControlListSql(db, "select id, targa from veicoli", "targa")
    Public veicoli_targa As New nsControls.clsSourceControlListSql_OnlyValue(db, "select targa from veicoli", "targa")
    ''' <summary>
    ''' numero is cast to varchar so the display column is text; depositi, prenotazioni and
    ''' contratti do the same.
    ''' </summary>
    Public schede As New nsControls.clsSourceControlListSql(db, "select id, cast(numero as varchar) as numero from schede", "numero")
    Public depositi As New nsControls.clsSourceControlListSql(db, "select id, cast(numero as varchar) as numero from depositi", "numero")
    Public prenotazioni As New nsControls.clsSourceControlListSql(db, "select id, cast(numero as varchar) as numero from prenotazioni", "numero")
    Public contratti As New nsControls.clsSourceControlListSql(db, "select id, cast(numero as varchar) as numero, giorniNoleggio from contratti", "numero")
    Public um As New nsControls.clsSourceControlListSql_OnlyValue(db, "select um,manodopera from unitaMisura", "um")
    ''' <summary>
    ''' distinct lists each bank name used in clienti once.
    ''' </summary>
    Public banche As New nsControls.clsSourceControlListSql_OnlyValue(db, "select distinct banca from clienti", "banca")
    Public carristi As New nsControls.clsSourceControlListSql(db, "select id, nome from carristi", "nome")
    Public luoghiDeposito As New nsControls.clsSourceControlListSql(db, "select id, luogo from luoghiDeposito", "luogo")
    ''' <summary>
    ''' The display text joins targa and modello with a space, e.g. 'X1' and 'M' give 'X1 M'.
    ''' </summary>
    Public mezziPrelievo As New nsControls.clsSourceControlListSql(db, "select id, targa+' '+modello as mezzo from mezziPrelievo", "mezzo")
    Public motiviDeposito As New nsControls.clsSourceControlListSql(db, "select id, motivo from motiviDeposito", "motivo")
    Public ordinantiDeposito As New nsControls.clsSourceControlListSql(db, "select id, ordinante from ordinantiDeposito", "ordinante")
    Public costiVociSoccorso As New nsControls.clsSourceControlListSql(db, "select id, nome from costiVociSoccorso", "nome")
    ''' <summary>
    ''' Keeps id_costiVociSoccorso and importo alongside nome in each row, as
    ''' costiDettaglioVociNoleggio does for its own parent key.
    ''' </summary>
    Public costiDettaglioVociSoccorso As New nsControls.clsSourceControlListSql_OnlyValue(db, "select id,id_costiVociSoccorso,nome,importo from costiDettaglioVociSoccorso", "nome")
    ''' <summary>
    ''' disponibile is 1 when the vehicle id is absent from both open contracts and open transfers
    ''' (chiuso=0): a vehicle with an open contract gets a matching C.id and so 0. UNION removes
    ''' duplicate ids, so a vehicle open in both still joins only once.
    ''' </summary>
    Public veicoliNoleggio As New nsControls.clsSourceControlListSql(db, "select V.id, V.marca+' '+V.modello+' ('+V.targa+')' as value, V.disabilitato, case when C.id is null then 1 else 0 end as disponibile from veicoliNoleggio V left join (Select C.id_veicoliNoleggio as id from Contratti C where C.chiuso=0 union Select T.id_veicoliNoleggio as id from Trasferimenti T where T.chiuso=0) C on C.id=V.id", "value")
    Public stazioniNoleggio As New nsControls.clsSourceControlListSql(db, "select id, luogo from stazioniNoleggio", "luogo")
    Public costiVociNoleggio As New nsControls.clsSourceControlListSql(db, "select id, nome from costiVociNoleggio", "nome")
    Public costiDettaglioVociNoleggio As New nsControls.clsSourceControlListSql_OnlyValue(db, "select id,id_costiVociNoleggio,nome,importo from costiDettaglioVociNoleggio", "nome")
End Module
