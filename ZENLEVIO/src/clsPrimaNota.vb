' Numbers primaNota records by year and by noleggio kind, so each kind keeps its own sequence.
' infoTabella defaults data to today and takes the noleggio default from the caller's lstPar.
' salva turns noleggio into 0 or 1 and passes it as an extra filter to modFunzioni.getNumero and
' modFunzioni.fnExistNumero.
Imports System.Data.SqlClient
Imports ns.nsDB
Imports ns
Imports nsServer

Public Class clsPrimaNota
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
		' Only an lstPar value equal to True gives a noleggio default of True. Any other value
		' falls to the False branch.
		If par.lstPar("noleggio") = True Then
			ris.lstDefault.Add("noleggio", True)
		Else
			ris.lstDefault.Add("noleggio", False)
		End If
	End Sub

	Public Sub salva(par As nsServer.clsFunzioniCustom.clsSalvaPar, ris As nsServer.clsFunzioniCustom.clsSalvaRis, dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.salva
		' The filter text becomes noleggio=0 or noleggio=1. Numbers are therefore kept apart by
		' kind as well as by the year of data.
		Dim tipoNoleggio As Integer = IIf(dati.record("noleggio") = False, 0, 1)
		Dim nuovoNumero As Boolean
		' A number is generated only for a new record whose numero nvl resolves to 0. Typed
		' numbers go to the checks below.
		nuovoNumero = par.blnNuovo AndAlso _object.nvl(dati.record("numero"), 0) = 0
		If nuovoNumero Then
			dati.record("numero") = modFunzioni.getNumero("primaNota", Year(dati.record("data")), "data", "noleggio=" & tipoNoleggio)
		Else
			' An existing record with numero 0 is rejected rather than renumbered.
			If _object.nvl(dati.record("numero"), 0) = 0 Then
				ris.lstCampiErrori.Add(dati.id, "numero", "campo obbligatorio", False)
			Else
				' Example: a noleggio record numbered 4 in year Y is checked only against noleggio
				' records of year Y, never against a 4 with noleggio=0.
				If modFunzioni.fnExistNumero("primaNota", dati.id, dati.record("numero"), Year(dati.record("data")), "data", "noleggio=" & tipoNoleggio) Then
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
