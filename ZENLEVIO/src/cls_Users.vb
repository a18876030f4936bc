' Supplies rules for the user table. infoTabella sets three flags to False as defaults. salvaAfter
' passes the save's transaction to remObject.fnAggiornaListaUtenti. No required fields or save
' checks are declared, and the delete hooks are empty.
Imports ns
Imports nsServer

Public Class cls_Users
	Implements nsServer.iOpCustomTabUno

	Public Sub elimina(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.elimina

	End Sub

	Public Sub elimina2(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.elimina2

	End Sub

	Public Sub eliminaAfter(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.eliminaAfter

	End Sub

	Public Sub infoTabella(par As nsServer.clsFunzioniCustom.clsInfoTabellaPar, ris As nsServer.clsFunzioniCustom.clsInfoTabellaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.infoTabella
		
		' Each flag defaults to False, so a new user starts with none of the three set.
		ris.lstDefault.Add("flgSegreteria", False)
		ris.lstDefault.Add("flgMedico", False)
		ris.lstDefault.Add("flgTecnico", False)

	End Sub

	''' <summary>
	''' salva adds no checks, so this class never blocks a user save.
	''' </summary>
	Public Sub salva(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.salva

	End Sub

	Public Sub salva2(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.salva2

	End Sub

	Public Sub salvaAfter(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.salvaAfter
		' The call receives par.t, the transaction the save used, rather than opening its own.
		remObject.fnAggiornaListaUtenti(par.t)
	End Sub
End Class
