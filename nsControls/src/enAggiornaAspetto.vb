''' <summary>
''' Reason passed to fnAggiornaAspetto. ndRadioButton ignores it and refreshes everything.
''' </summary>
Public Enum enAggiornaAspetto
    altro = 0
    Resize = 1
    valueChanged = 2
    erroriEsterni = 3
End Enum
