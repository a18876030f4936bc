' Checks client records. nome is required and tipoCliente starts at 0. salva rejects a save when
' another row matches on nome, tipoCliente and cap together. Only infoTabella and salva hold code.
' The count query takes par.cn as its connection and par.t as its transaction.
Imports System.Data.SqlClient
Imports ns.nsDB
Imports ns
Imports nsServer

Public Class clsClienti
	Implements nsServer.iOpCustomTabUno

	Public Sub elimina(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.elimina

	End Sub

	Public Sub elimina2(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.elimina2

	End Sub

	Public Sub eliminaAfter(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.eliminaAfter

	End Sub

	Public Sub infoTabella(par As nsServer.clsFunzioniCustom.clsInfoTabellaPar, ris As nsServer.clsFunzioniCustom.clsInfoTabellaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.infoTabella
		ris.lstCampiObbligatori.Add("nome")
		' tipoCliente is part of the uniqueness key used in salva, so its default of 0 decides
		' which group a new client is compared against.
		ris.lstDefault.Add("tipoCliente", 0)
	End Sub

	Public Sub salva(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.salva
		Dim iNumero As Integer
		' All three columns must match at once, and id<> skips the row itself. Example: the same
		' nome with a different cap, or with another tipoCliente, gives count 0 and is accepted.
		Dim cmd As New SqlClient.SqlCommand("Select count(*) from clienti where nome=@nome and tipoCliente=@tipoCliente and cap=@cap and id<>" & dati.id, par.cn, par.t)
		cmd.Parameters.Add("@nome", SqlDbType.VarChar).Value = dati.record("nome")
		cmd.Parameters.Add("@tipoCliente", SqlDbType.SmallInt).Value = dati.record("tipoCliente")
		' If cap holds a database null, cap=@cap is not true under standard SQL null comparison,
		' so that record finds no duplicate.
		cmd.Parameters.Add("@cap", SqlDbType.VarChar).Value = dati.record("cap")
		iNumero = db.fnExeScalar(cmd)
		' The error is always placed on nome, even though the match depends on all three fields.
		If iNumero > 0 Then ris.lstCampiErrori.Add(dati.id, "nome", "Quest'azienda è già presente in anagrafica", False)
	End Sub

	Public Sub salva2(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.salva2

	End Sub

	Public Sub salvaAfter(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.salvaAfter

	End Sub
End Class
