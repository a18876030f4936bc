' Validates detail lines tied to a costiVociSoccorso entry. Both the parent id and nome are
' required. salva lets a given nome appear only once under each parent. The count runs on the
' connection of par.t inside that transaction and leaves out the row being saved by its id.
Imports System.Data.SqlClient
Imports ns.nsDB
Imports ns
Imports nsServer

Public Class clsCostiDettaglioVociSoccorso
	Implements nsServer.iOpCustomTabUno

	Public Sub elimina(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.elimina

	End Sub

	Public Sub elimina2(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.elimina2

	End Sub

	Public Sub eliminaAfter(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.eliminaAfter

	End Sub

	Public Sub infoTabella(par As nsServer.clsFunzioniCustom.clsInfoTabellaPar, ris As nsServer.clsFunzioniCustom.clsInfoTabellaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.infoTabella
		ris.lstCampiObbligatori.Add("id_costiVociSoccorso")
		ris.lstCampiObbligatori.Add("nome")
	End Sub

	Public Sub salva(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.salva
		Dim iNumero As Integer
		' Example: nome X under parent 3 and nome X under parent 4 are both accepted. A second X
		' under parent 3 counts 1 and is refused.
		Dim cmd As New SqlClient.SqlCommand("Select count(*) from costiDettaglioVociSoccorso where id<>" & dati.id & " and nome=@nome and id_costiVociSoccorso=@id_costiVociSoccorso", par.t.Connection, par.t)
		cmd.Parameters.Add("@nome", SqlDbType.VarChar).Value = dati.record("nome")
		' The parent id is bound as BigInt. Since infoTabella lists it as required, the filter
		' expects a value here.
		cmd.Parameters.Add("@id_costiVociSoccorso", SqlDbType.BigInt).Value = dati.record("id_costiVociSoccorso")
		iNumero = db.fnExeScalar(cmd)
		' The message is attached to nome, not to id_costiVociSoccorso, although both fields form
		' the rule.
		If iNumero > 0 Then ris.lstCampiErrori.Add(dati.id, "nome", "Esiste già questa descrizione per questa voce", False)
	End Sub

	Public Sub salva2(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.salva2

	End Sub

	Public Sub salvaAfter(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.salvaAfter

	End Sub

End Class
