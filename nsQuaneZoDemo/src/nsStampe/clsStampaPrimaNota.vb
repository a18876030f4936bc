Namespace nsStampe
''' <summary>
''' One cash journal entry. Cash movements (cassaEntrate, cassaUscite) and bank movements
''' (bancaVers, bancaPrel) are kept in separate columns.
''' </summary>
Public Class clsStampaPrimaNota
    ''' <summary>
    ''' Fields are set only in the constructor and exposed only through read-only properties, so
    ''' each instance is a fixed copy of one row, and later edits to the DataRow do not reach it.
    ''' </summary>
    Private _id As Long
    Private _numero As Integer
    Private _data As Date
    Private _documento As String
    Private _descrizione As String
    Private _metodoPagamento As String
    Private _cassaEntrate As Decimal
    Private _cassaUscite As Decimal
    Private _bancaVers As Decimal
    Private _bancaPrel As Decimal
    Private _note As String

    Public ReadOnly Property id As Long
        Get
            Return _id
        End Get
    End Property
    Public ReadOnly Property numero As Integer
        Get
            Return _numero
        End Get
    End Property
    Public ReadOnly Property data As Date
        Get
            Return _data
        End Get
    End Property
    Public ReadOnly Property documento As String
        Get
            Return _documento
        End Get
    End Property
    Public ReadOnly Property descrizione As String
        Get
            Return _descrizione
        End Get
    End Property
    Public ReadOnly Property metodoPagamento As String
        Get
            Return _metodoPagamento
        End Get
    End Property
    Public ReadOnly Property cassaEntrate As Decimal
        Get
            Return _cassaEntrate
        End Get
    End Property
    Public ReadOnly Property cassaUscite As Decimal
        Get
            Return _cassaUscite
        End Get
    End Property
    Public ReadOnly Property bancaVers As Decimal
        Get
            Return _bancaVers
        End Get
    End Property
    Public ReadOnly Property note As String
        Get
            Return _note
        End Get
    End Property
    Public ReadOnly Property bancaPrel As Decimal
        Get
            Return _bancaPrel
        End Get
    End Property

    ''' <summary>
    ''' Every column, note included, is read without a null default, so a DBNull in any of them
    ''' throws while the row is built.
    ''' </summary>
    Public Sub New(dr As DataRow)
        ' Each dr(...) lookup needs a column with that name, or the DataRow indexer throws before
        ' any conversion happens.
        _id = dr("id")
        ' The indexer returns Object, which is narrowed implicitly to the field's type, so a
        ' stored value of the wrong kind, such as non-numeric text in numero, throws an invalid
        ' cast here.
        _numero = dr("numero")
        ' The value must convert to Date; a time part, if present, is kept as is.
        _data = dr("data")
        _documento = dr("documento")
        _descrizione = dr("descrizione")
        _metodoPagamento = dr("metodoPagamento")
        ' The four amount columns are converted to Decimal one by one, and no total or balance is
        ' computed from them here.
        _cassaEntrate = dr("cassaEntrate")
        _cassaUscite = dr("cassaUscite")
        _bancaVers = dr("bancaVers")
        _bancaPrel = dr("bancaPrel")
        ' Any non-null value is turned into its string form, so a number 5 becomes "5".
        _note = dr("note")

    End Sub
End Class
End Namespace
