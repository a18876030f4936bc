''' <summary>
''' A control whose layout is saved and loaded by iSettingsGest. admin selects the administrator
''' layout; otherwise the per-user one.
''' </summary>
Public Interface iSettings
    Property settings(admin As Boolean) As Byte()
End Interface
