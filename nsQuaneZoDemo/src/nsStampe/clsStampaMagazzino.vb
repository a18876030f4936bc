' Read-only warehouse row for the report. The constructor copies codice, articolo, quantity, price
' and cost from a DataRow.
Namespace nsStampe
Public Class clsStampaMagazzino
    Private _codice As String
    Private _articolo As String
    Private _quantita As Decimal
    Private _prezzo As Decimal
    Private _costo As Decimal

    Public ReadOnly Property codice As String
        Get
            Return _codice
        End Get
    End Property
    Public ReadOnly Property articolo As String
        Get
            Return _articolo
        End Get
    End Property
    Public ReadOnly Property quantita As Decimal
        Get
            Return _quantita
        End Get
    End Property
    Public ReadOnly Property prezzo As Decimal
        Get
            Return _prezzo
        End Get
    End Property
    Public ReadOnly Property costo As Decimal
        Get
            Return _costo
        End Get
    End Property

    ''' <summary>
    ''' No column is null-guarded. A DBNull in any of the five columns breaks the conversion, unlike
    ''' the nvl-protected fields of clsStampaNoleggi.
    ''' </summary>
    Public Sub New(dr As DataRow)
        _codice = dr("codice")
        _articolo = dr("articolo")
        _quantita = dr("quantita")
        _prezzo = dr("prezzo")
        _costo = dr("costo")
    End Sub
End Class
End Namespace
