' Numbers corrispettivi records within the year of their data. infoTabella makes data required and
' defaults it to today's date and aliquota to 22.00. salva either fills numero from
' modFunzioni.getNumero or checks the number already present with modFunzioni.fnExistNumero. Both
' calls get the table name, the year of data, the date column name and an empty extra filter.
Imports System.Data.SqlClient
Imports ns.nsDB
Imports ns
Imports nsServer

Public Class clsCorrispettivi
	Implements nsServer.iOpCustomTabUno

	Public Sub elimina(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.elimina

	End Sub

	Public Sub elimina2(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.elimina2

	End Sub

	Public Sub eliminaAfter(par As nsServer.clsFunzioniCustom.clsEliminaPar, ris As nsServer.clsFunzioniCustom.clsEliminaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.eliminaAfter

	End Sub

	Public Sub infoTabella(par As nsServer.clsFunzioniCustom.clsInfoTabellaPar, ris As nsServer.clsFunzioniCustom.clsInfoTabellaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.infoTabella
		ris.lstCampiObbligatori.Add("data")
		ris.lstDefault.Add("data", Now.Date)
		ris.lstDefault.Add("aliquota", 22.00D)
	End Sub

	Public Sub salva(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.salva
		Dim nuovoNumero As Boolean
		' A number is generated only when the record is new and nvl resolves numero to 0. A new
		' record with a typed number goes through the checks below instead.
		nuovoNumero = par.blnNuovo AndAlso _object.nvl(dati.record("numero"), 0) = 0
		If nuovoNumero Then
			dati.record("numero") = modFunzioni.getNumero("corrispettivi", Year(dati.record("data")), "data", "")
		Else
			' An existing record whose numero resolves to 0 is rejected with an error rather than
			' being renumbered.
			If _object.nvl(dati.record("numero"), 0) = 0 Then
				ris.lstCampiErrori.Add(dati.id, "numero", "campo obbligatorio", False)
			Else
				' Example: numero 7 on a record dated in year Y, when fnExistNumero reports a 7
				' for that year, gives the duplicate error. dati.id is passed along with the
				' number.
				If modFunzioni.fnExistNumero("corrispettivi", dati.id, dati.record("numero"), Year(dati.record("data")), "data", "") Then
					ris.lstCampiErrori.Add(dati.id, "numero", "numero già esistente", False)
				End If
			End If
		End If
	End Sub


	Public Sub salva2(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.salva2

	End Sub

	Public Sub salvaAfter(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.salvaAfter

	End Sub
End Class
