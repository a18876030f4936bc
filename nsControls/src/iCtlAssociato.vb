' Declares what every control bound to a clsDati data set shares: setup from the data and its
' clsDatiInfo, appearance refresh, initial values, error access, a modified flag and an
' end-of-binding event.
Imports ns.nsDB
Imports Microsoft.Practices.Unity

Public Interface iCtlAssociato

    ReadOnly Property ndDati() As clsDati
    Property ndNomeTabella() As String
    Property ndAggAutomatico() As Boolean

    Function getErr() As clsErrore
    Sub fnClearErr()

    Property ndVisualizzaMessaggio As delVisualizzaMessaggio

    Function isModified() As Boolean

    ''' <summary>
    ''' The Unity Dependency attribute marks this property for injection when the container builds
    ''' the control.
    ''' </summary>
    <Dependency()>
    Property ndUserInfo As clsUserInfo

    Sub fnInitialize(dati As clsDati, datiInfo As clsDatiInfo)

    Sub fnAggiornaAspetto(motivo As enAggiornaAspetto)

    Sub setValoriIniziali()


    Event evAssociaAllControlEnd(sender As Object, e As EventArgs)
    Sub onAssociaAllControlEnd()

End Interface
