' Declares one lookup source per named group of the _list table, each built from the shared db, a
' query that aliases code as id and keeps value, and the name of one column ('value' or 'id').
' fnClear resets all twelve at once. Because these are module field initializers, db must already
' be set when any member of ls is first used.
Imports nsClient

Module ls
    ''' <summary>
    ''' The sources differ only in the nameList literal, the class used (plain or _OnlyValue) and
    ''' the third argument; a group added here also needs a matching call in fnClear to be reset
    ''' with the others.
    ''' </summary>
    Public marche As New nsControls.clsSourceControlListSql_OnlyValue(db, "select code as id, value from _list where nameList='marche'", "value")
    Public metodiPagamento As New nsControls.clsSourceControlListSql_OnlyValue(db, "select code as id, value from _list where nameList='metodiPagamento'", "value")
    Public tipoInterventoPrelievo As New nsControls.clsSourceControlListSql(db, "select code as id, value from _list where nameList='tipoInterventoPrelievo'", "value")
    Public tipoDeposito As New nsControls.clsSourceControlListSql(db, "select code as id, value from _list where nameList='tipoDeposito'", "value")
    ''' <summary>
    ''' tipoVeicolo, periodiCostiDeposito and tipoCliente pass "id" as the third argument instead of
    ''' "value".
    ''' </summary>
    Public tipoVeicolo As New nsControls.clsSourceControlListSql(db, "select code as id, value from _list where nameList='tipoVeicolo'", "id")
    Public periodiCostiDeposito As New nsControls.clsSourceControlListSql_OnlyValue(db, "select code as id, value from _list where nameList='periodiCostiDeposito'", "id")
    Public lineeFatt As New nsControls.clsSourceControlListSql(db, "select code as id, value from _list where nameList='lineeFatt'", "value")
    Public lineeFattAccredito As New nsControls.clsSourceControlListSql(db, "select code as id, value from _list where nameList='lineeFattAccredito'", "value")
    Public lineeFattDeposito As New nsControls.clsSourceControlListSql(db, "select code as id, value from _list where nameList='lineeFattDeposito'", "value")
    Public aliquote As New nsControls.clsSourceControlListSql_OnlyValue(db, "select code as id, value from _list where nameList='aliquote'", "value")
    Public tipoCliente As New nsControls.clsSourceControlListSql(db, "select code as id, value from _list where nameList='tipoCliente'", "id")
    Public categorieVeicoliNoleggio As New nsControls.clsSourceControlListSql_OnlyValue(db, "select code as id, value from _list where nameList='categorieVeicoliNoleggio'", "value")


    ''' <summary>
    ''' Calls fnClear on each of the twelve sources, in declaration order.
    ''' </summary>
    Public Sub fnClear()
        marche.fnClear()
        metodiPagamento.fnClear()
        tipoInterventoPrelievo.fnClear()
        tipoDeposito.fnClear()
        tipoVeicolo.fnClear()
        periodiCostiDeposito.fnClear()
        lineeFatt.fnClear()
        lineeFattAccredito.fnClear()
        lineeFattDeposito.fnClear()
        aliquote.fnClear()
        tipoCliente.fnClear()
        categorieVeicoliNoleggio.fnClear()
    End Sub
End Module
