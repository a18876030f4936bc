Option Strict Off
Option Explicit On 

Imports System.Data.SqlClient

Namespace nsStampe

    ''' <summary>
    ''' Read-only row for the receipts report, which reads each value through these public property
    ''' names.
    ''' </summary>
    Public Class clsStampaCorrispettivi
        ''' <summary>
        ''' Every field is set only in the constructor and has no setter, so a row keeps the values
        ''' it was built with.
        ''' </summary>
        Private _id As Long
        ''' <summary>
        ''' A value from the row that lies outside the Integer range throws an OverflowException in
        ''' the constructor.
        ''' </summary>
        Private _numero As Integer
        Private _data As Date
        Private _descrizione As String
        Private _metodoPagamento As String
        Private _importo As Decimal
        Private _aliquota As Decimal
        ''' <summary>
        ''' The value is read as stored and is never worked out from importo and aliquota, so the
        ''' class does not check that the three amounts agree.
        ''' </summary>
        Private _importoIvato As Decimal
        Private _note As String

        Public ReadOnly Property id() As Long
            Get
                Return _id
            End Get
        End Property
        Public ReadOnly Property numero() As Integer
            Get
                Return _numero
            End Get
        End Property
        Public ReadOnly Property data() As Date
            Get
                Return _data
            End Get
        End Property
        Public ReadOnly Property descrizione() As String
            Get
                Return _descrizione
            End Get
        End Property
        Public ReadOnly Property metodoPagamento() As String
            Get
                Return _metodoPagamento
            End Get
        End Property
        Public ReadOnly Property importo() As Decimal
            Get
                Return _importo
            End Get
        End Property
        Public ReadOnly Property aliquota() As Decimal
            Get
                Return _aliquota
            End Get
        End Property
        Public ReadOnly Property importoIvato() As Decimal
            Get
                Return _importoIvato
            End Get
        End Property
        Public ReadOnly Property note() As String
            Get
                Return _note
            End Get
        End Property

        ''' <summary>
        ''' Every column is converted without a null check, so a NULL anywhere, even in note, throws
        ''' here. A missing column throws too.
        ''' </summary>
        Public Sub New(ByVal dr As DataRow)
            ' With Option Strict Off, each Object from the row is converted to the field's type at
            ' run time. A string column holding "12" still fills a numeric field, while text that
            ' cannot be converted throws InvalidCastException.
            _id = dr("id")
            _numero = dr("numero")
            _data = dr("data")
            _descrizione = dr("descrizione")
            _metodoPagamento = dr("metodoPagamento")
            _importo = dr("importo")
            _aliquota = dr("aliquota")
            _importoIvato = dr("importoIvato")
            ' The assignments are independent, so their order does not matter, but the first
            ' failing column stops construction.
            _note = dr("note")
        End Sub

    End Class

End Namespace
