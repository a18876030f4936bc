' Extends iCtlAssociato and ICloneable for a control bound to one column, with events for changes
' to its value, modified state or error, and locks of each enTipoBlocco kind.
Imports ns.nsDB
Public Interface iCtlAssociatoSingoloCampo
    Inherits iCtlAssociato, ICloneable

    '----GET-SET
    Property ndNomeCampo() As String
    Property ndObbligatorio() As Boolean 'ridefinizione del campo nella tabella
    Property ndDigitazioneConsentita As Boolean
    Property ndNegaLettura As Boolean

    ReadOnly Property ndDr() As DataRow
    '-----

    Event evDataValueChanged(sender As Object, e As EventArgs)
    Event evModifiedChanged(sender As Object, e As EventArgs)
    Event evErrChanged(sender As Object, e As EventArgs)

    Sub setErr(err As clsErrore)

    ''' <summary>
    ''' A lock is added with a description but removed by its enTipoBlocco kind alone.
    ''' </summary>
    Sub fnAggiungiBlocco(tipoBlocco As enTipoBlocco, descrizione As String)
    Sub fnRimuoviBlocco(tipoBlocco As enTipoBlocco)


    Sub fnAssocia(dati As clsDati,
               nomeTabella As String, Optional numRecord As Integer = 0, Optional id As Long = -1)


    Sub setValoriIniziali(value As Object)

End Interface
