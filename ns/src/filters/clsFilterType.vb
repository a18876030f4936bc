''' <summary>
''' What kind of value a filter type takes in a grid's filter row: a typed value (stringa), a
''' value from a list (combo), or no value at all (isnotnull).
''' </summary>
Public Enum enFilterCategory
    stringa
    combo
    isnotnull
End Enum

''' <summary>A filter type as the grid shows it: its symbol and its category.</summary>
Public Class clsFilterType
    Public Sub New(ByVal type As ndEnum.enFilterType, ByVal category As enFilterCategory, ByVal symbol As String)
        _type = type
        _category = category
        _symbol = symbol
    End Sub
    Private _type As ndEnum.enFilterType
    Private _category As enFilterCategory
    Private _symbol As String
    Public ReadOnly Property [type] As ndEnum.enFilterType
        Get
            Return _type
        End Get
    End Property
    Public ReadOnly Property category As enFilterCategory
        Get
            Return _category
        End Get
    End Property
    Public ReadOnly Property symbol As String
        Get
            Return _symbol
        End Get
    End Property
End Class
