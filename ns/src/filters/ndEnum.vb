Public Module ndEnum
    ''' <summary>
    ''' How clsFilter compares its column with its value. Several names mean the same comparison
    ''' (the files use more than one vocabulary).
    ''' </summary>
    Public Enum enFilterType
        ''' <summary>column = value; a Nothing/DBNull value means IS NULL</summary>
        uguale
        Equal
        equalTo
        filEqual
        fieldEquals
        maggiore
        maggioreUguale
        minoreUguale
        ''' <summary>on the day of a date value: > d means from the next day, &lt;= d up to the end of d</summary>
        dataMaggiore
        dataMaggioreUguale
        dataMinore
        dataMinoreUguale
        ''' <summary>the column contains the text (wildcards in the text are taken literally)</summary>
        testoFrase
        fieldLike
        ''' <summary>column LIKE value, the value being the pattern</summary>
        Like_
        ''' <summary>a flag with null taken as False: ISNULL(column, 0) = value</summary>
        isFalse
    End Enum
End Module
