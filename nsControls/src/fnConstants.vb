Public Module fnConstants
    ''' <summary>
    ''' How a grid column goes to Excel: original exports the value, formatted the text shown.
    ''' </summary>
    Public Enum enExpExcelType As Byte
        original = 0
        formatted = 1
    End Enum
End Module
