''' <summary>
''' The kind of a column as the controls handle it. The files name each kind in several
''' vocabularies (Formati, clsGriglia, clsGrigliaMolti, clsMoltiGest); the names of one kind share
''' one value, so a column's category matches in each of them.
''' </summary>
Public Enum enTypeCategory
    stringa = 1
    testo = stringa
    text = stringa
    etichetta = stringa
    number = 2
    numero = number
    NUMERIC = number
    decimale = number
    [decimal] = number
    decimals = number
    imponibile = number
    money = number
    aFont = number
    iDate = number
    [date] = 3
    data = [date]
    datatime = [date]
    calendar = [date]
    DATESDISTANCE = [date]
    [boolean] = 4
    image = 5
    combo = 6
End Enum

''' <summary>The real type of a column: the TypeCode of its DataColumn.DataType (Object for Byte()).</summary>
Public Enum enType
    [Object] = TypeCode.Object
    [Boolean] = TypeCode.Boolean
    [Byte] = TypeCode.Byte
    Int16 = TypeCode.Int16
    Int32 = TypeCode.Int32
    Int64 = TypeCode.Int64
    [Single] = TypeCode.Single
    [Double] = TypeCode.Double
    [Decimal] = TypeCode.Decimal
    DateTime = TypeCode.DateTime
    [String] = TypeCode.String
End Enum
