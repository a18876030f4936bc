' Implements the iOpCustomTabUno hooks for the articoli table. infoTabella names the required
' fields, sets defaults and locks the two audit fields. salva stamps those audit fields and then
' checks that codice is not used by another article. The delete hooks, salva2 and salvaAfter are
' empty, so those stages get no custom logic from this class.
Imports ns

Public Class clsArticoli
    Implements nsServer.iOpCustomTabUno


    Public Sub elimina(ByVal par As nsServer.clsFunzioniCustom.clsEliminaPar, ByVal ris As nsServer.clsFunzioniCustom.clsEliminaRis, ByVal dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.elimina

    End Sub

    Public Sub elimina2(ByVal par As nsServer.clsFunzioniCustom.clsEliminaPar, ByVal ris As nsServer.clsFunzioniCustom.clsEliminaRis, ByVal dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.elimina2

    End Sub

    Public Sub eliminaAfter(ByVal par As nsServer.clsFunzioniCustom.clsEliminaPar, ByVal ris As nsServer.clsFunzioniCustom.clsEliminaRis, ByVal dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.eliminaAfter

    End Sub

    Public Sub infoTabella(ByVal par As nsServer.clsFunzioniCustom.clsInfoTabellaPar, ByVal ris As nsServer.clsFunzioniCustom.clsInfoTabellaRis, ByVal dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.infoTabella
        ris.lstCampiObbligatori.Add("codice")
        ris.lstCampiObbligatori.Add("articolo")
        ris.lstDefault.Add("m", 0)

        ' The modifying user is taken from the lstUser entry for par.ticket.
        ris.lstDefault.Add("id_Users__modify", modAvvio.app.lstUser(par.ticket).id)
        ' Both audit fields are locked with an explanatory message, since salva overwrites them on
        ' every save.
        ris.blocchi.addBloccaCampo("dataModify", "Dato inserito in automatico dal sistema")
        ris.blocchi.addBloccaCampo("id_Users__modify", "Dato inserito in automatico dal sistema")
    End Sub

    Public Sub salva(ByVal par As nsServer.clsFunzioniCustom.clsSalvaPar, ByVal ris As nsServer.clsFunzioniCustom.clsSalvaRis, ByVal dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.salva
        ' Stamped on every save, new or existing, with the server clock and the user behind
        ' par.ticket.
        dati.record("dataModify") = Now
        dati.record("id_Users__modify") = modAvvio.app.lstUser(par.ticket).id

        ' Counts other articles with the same codice, and excluding dati.id lets a record keep its
        ' own code when re-saved. For example, if record 12 already holds A01, saving another
        ' record with A01 gives a count of 1 and a field error. The command runs on par.t's
        ' connection and transaction.
        Dim cmd As New Data.SqlClient.SqlCommand("Select count(*) from articoli where id<>" & dati.id & " and codice=@codice", par.t.Connection, par.t)
        cmd.Parameters.Add("@codice", SqlDbType.VarChar).Value = dati.record("codice")
        If nsServer.modAvvio.db.fnExeScalar(cmd) > 0 Then
            ris.lstCampiErrori.Add(dati.id, "codice", "Esiste già un articolo con questo codice", False)
        End If

    End Sub

    Public Sub salva2(ByVal par As nsServer.clsFunzioniCustom.clsSalvaPar, ByVal ris As nsServer.clsFunzioniCustom.clsSalvaRis, ByVal dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.salva2

    End Sub

    Public Sub salvaAfter(ByVal par As nsServer.clsFunzioniCustom.clsSalvaPar, ByVal ris As nsServer.clsFunzioniCustom.clsSalvaRis, ByVal dati As nsDB.clsDati) Implements nsServer.iOpCustomTabUno.salvaAfter

    End Sub
End Class
