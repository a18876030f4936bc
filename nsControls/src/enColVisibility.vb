''' <summary>
''' Values start at 1, so an unset variable (0) is neither show nor disable.
''' </summary>
Friend Enum enColVisibility
    show = 1
    disable = 2
End Enum
