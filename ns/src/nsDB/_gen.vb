Namespace nsDB
    Public Module _gen
        ''' <summary>
        ''' The filter types as a grid's filter row shows them: each type with its symbol and the
        ''' category of value it takes. Every type takes a typed value (stringa). Names that mean the
        ''' same comparison share a symbol, and a symbol leads back to the first type that has it.
        ''' </summary>
        Public Class ndFilterGest
            Private Shared ReadOnly _lst As clsFilterType() = {
                New clsFilterType(ndEnum.enFilterType.uguale, enFilterCategory.stringa, "="),
                New clsFilterType(ndEnum.enFilterType.Equal, enFilterCategory.stringa, "="),
                New clsFilterType(ndEnum.enFilterType.equalTo, enFilterCategory.stringa, "="),
                New clsFilterType(ndEnum.enFilterType.filEqual, enFilterCategory.stringa, "="),
                New clsFilterType(ndEnum.enFilterType.fieldEquals, enFilterCategory.stringa, "="),
                New clsFilterType(ndEnum.enFilterType.maggiore, enFilterCategory.stringa, ">"),
                New clsFilterType(ndEnum.enFilterType.maggioreUguale, enFilterCategory.stringa, ">="),
                New clsFilterType(ndEnum.enFilterType.minoreUguale, enFilterCategory.stringa, "<="),
                New clsFilterType(ndEnum.enFilterType.dataMaggiore, enFilterCategory.stringa, "dopo il"),
                New clsFilterType(ndEnum.enFilterType.dataMaggioreUguale, enFilterCategory.stringa, "dal"),
                New clsFilterType(ndEnum.enFilterType.dataMinore, enFilterCategory.stringa, "prima del"),
                New clsFilterType(ndEnum.enFilterType.dataMinoreUguale, enFilterCategory.stringa, "fino al"),
                New clsFilterType(ndEnum.enFilterType.testoFrase, enFilterCategory.stringa, "contiene"),
                New clsFilterType(ndEnum.enFilterType.fieldLike, enFilterCategory.stringa, "contiene"),
                New clsFilterType(ndEnum.enFilterType.Like_, enFilterCategory.stringa, "like"),
                New clsFilterType(ndEnum.enFilterType.isFalse, enFilterCategory.stringa, "= (vuoto=falso)")}

            Public Shared Function getInfo(ByVal type As ndEnum.enFilterType) As clsFilterType
                Return _lst.First(Function(f) f.type = type)
            End Function

            Public Shared Function getInfo(ByVal symbol As String) As clsFilterType
                Return _lst.First(Function(f) f.symbol = symbol)
            End Function

            ''' <summary>The symbols of the given types, in their order, for a filter row's combo cell.</summary>
            Public Shared Function getLstSymbol(ByVal lstType As List(Of ndEnum.enFilterType)) As List(Of String)
                Return lstType.Select(Function(t) getInfo(t).symbol).Distinct.ToList
            End Function
        End Class
    End Module
End Namespace
