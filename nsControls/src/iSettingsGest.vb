''' <summary>
''' Saves and loads iSettings objects by string key; getKey yields a control's key.
''' </summary>
Public Interface iSettingsGest
    Sub save(key As String, obj As iSettings)
    Sub load(key As String, obj As iSettings, Optional onlyAdmin As Boolean = False)

    Function getKey(ctl As Control) As String
End Interface
