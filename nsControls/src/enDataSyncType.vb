''' <summary>
''' Values start at 1, so an unset variable (0) matches no kind.
''' </summary>
Public Enum enDataSyncType
    deleted = 1
    created = 2
    modified = 3
End Enum
