''' <summary>
''' Button values are bit flags combined with Or, as YesNo shows.
''' </summary>
<Flags>
Public Enum enMsgButton
    Ok = 1
    Yes = 2
    No = 4
    Cancel = 8
    YesNo = Yes Or No
End Enum
Public Enum enMsgType
    attenzione = 1
    errore = 2
    informazione = 3
    domanda = 4
End Enum
