' Validates payment types. pagamento is required and spese defaults to False. salva refuses a
' pagamento text already used by another row. The count query runs on the connection of par.t and
' inside that transaction.
Imports System.Data.SqlClient
Imports ns.nsDB
Imports ns
Imports nsServer

Public Class clsPagamenti
	Implements nsServer.iOpCustomTabUno


	Public Sub elimina(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.elimina

	End Sub

	Public Sub elimina2(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.elimina2

	End Sub

	Public Sub eliminaAfter(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.eliminaAfter

	End Sub

	Public Sub infoTabella(par As nsServer.clsFunzioniCustom.clsInfoTabellaPar, ris As nsServer.clsFunzioniCustom.clsInfoTabellaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.infoTabella
		ris.lstCampiObbligatori.Add("pagamento")
		' spese is only given a default. salva ignores it, so two rows with the same pagamento are
		' rejected whatever their spese values are.
		ris.lstDefault.Add("spese", False)
	End Sub

	Public Sub salva(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.salva
		Dim iNumero As Integer
		' Example: saving id 2 with a pagamento that row 6 already holds counts 1. Saving row 6
		' itself with that text counts 0, because id<> excludes it.
		Dim cmd As New SqlClient.SqlCommand("Select count(*) from pagamenti where id<>" & dati.id & " and pagamento=@pagamento", par.t.Connection, par.t)
		cmd.Parameters.Add("@pagamento", SqlDbType.VarChar).Value = dati.record("pagamento")
		iNumero = db.fnExeScalar(cmd)
		' The error is reported on pagamento, the field being compared.
		If iNumero > 0 Then ris.lstCampiErrori.Add(dati.id, "pagamento", "Esiste già questo tipo di pagamento", False)
	End Sub

	Public Sub salva2(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.salva2

	End Sub

	Public Sub salvaAfter(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.salvaAfter

	End Sub
End Class
