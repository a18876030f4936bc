' Validates units of measure. um is required and manodopera defaults to False. salva rejects a um
' that another row already uses, counting matches on the connection of par.t and inside that
' transaction.
Imports System.Data.SqlClient
Imports ns.nsDB
Imports ns
Imports nsServer

Public Class clsUnitaMisura
	Implements nsServer.iOpCustomTabUno

	Public Sub elimina(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.elimina

	End Sub

	Public Sub elimina2(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.elimina2

	End Sub

	Public Sub eliminaAfter(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.eliminaAfter

	End Sub

	Public Sub infoTabella(par As nsServer.clsFunzioniCustom.clsInfoTabellaPar, ris As nsServer.clsFunzioniCustom.clsInfoTabellaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.infoTabella
		ris.lstCampiObbligatori.Add("um")
		' manodopera is only defaulted. The uniqueness check in salva looks at um alone, so it
		' does not matter whether manodopera is set.
		ris.lstDefault.Add("manodopera", False)
	End Sub

	Public Sub salva(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.salva
		Dim iNumero As Integer
		' id<> leaves the saved row out of the count. Example: re-saving id 3 with its own um
		' counts 0, while reusing the um of id 8 counts 1.
		Dim cmd As New SqlClient.SqlCommand("Select count(*) from unitaMisura where id<>" & dati.id & " and um=@um", par.t.Connection, par.t)
		cmd.Parameters.Add("@um", SqlDbType.VarChar).Value = dati.record("um")
		iNumero = db.fnExeScalar(cmd)
		' Any match blocks the save, and the error is attached to um.
		If iNumero > 0 Then ris.lstCampiErrori.Add(dati.id, "um", "Esiste già un'unità di misura con questo nome", False)
	End Sub

	Public Sub salva2(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.salva2

	End Sub

	Public Sub salvaAfter(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.salvaAfter

	End Sub
End Class
