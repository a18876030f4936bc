''' <summary>
''' normalRow is 0, so an unset enRowState reads as a normal row.
''' </summary>
Friend Enum enRowState
    normalRow = 0
    editRow = 1
    newRow = 2
End Enum
