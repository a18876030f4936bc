' Hooks for the luoghiDeposito table. luogo is required, and salva reports a luogo that another
' row already uses.
Imports nsServer.clsFunzioniCustom
Imports ns.nsDB
Imports System.Data.SqlClient


Public Class clsLuoghiDeposito
    Implements iOpCustomTabUno


    Sub elimina(par As clsEliminaPar, ris As clsEliminaRis, dati As clsDati) Implements iOpCustomTabUno.elimina

    End Sub

    Sub elimina2(par As clsEliminaPar, ris As clsEliminaRis, dati As clsDati) Implements iOpCustomTabUno.elimina2

    End Sub

    Sub eliminaAfter(par As clsEliminaPar, ris As clsEliminaRis, dati As clsDati) Implements iOpCustomTabUno.eliminaAfter

    End Sub

    Sub infoTabella(par As clsInfoTabellaPar, ris As clsInfoTabellaRis, dati As clsDati) Implements iOpCustomTabUno.infoTabella
        ris.lstCampiObbligatori.Add("luogo")

    End Sub

    Sub salva(par As clsSalvaPar, ris As clsSalvaRis, dati As clsDati) Implements iOpCustomTabUno.salva
        ' The count skips the row's own id, so re-saving a record unchanged does not clash with
        ' itself. The command uses par.t's connection and transaction, so rows already written in
        ' the same transaction are counted too.
        Dim cm As New SqlCommand("Select count(*) from luoghiDeposito where id<>" & dati.id & " and luogo=@luogo", par.t.Connection, par.t)
        cm.Parameters.Add("@luogo", SqlDbType.VarChar).value = dati.record("luogo")
        ' Any count above zero becomes an error on luogo rather than an exception.
        If db.fnExeScalar(cm) > 0 Then
            ris.lstCampiErrori.Add(dati.id, "luogo", "Esiste già questo luogo")
        End If

    End Sub

    Sub salva2(par As clsSalvaPar, ris As clsSalvaRis, dati As clsDati) Implements iOpCustomTabUno.salva2

    End Sub

    Sub salvaAfter(par As clsSalvaPar, ris As clsSalvaRis, dati As clsDati) Implements iOpCustomTabUno.salvaAfter

    End Sub
End Class
