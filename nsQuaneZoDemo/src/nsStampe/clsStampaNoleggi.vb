' Read-only rental row for the report, built from one DataRow. The date and invoiced amount are
' copied directly, so they must be non-null. The vehicle fields each pass through nvl with a
' fallback.
Imports ns
Namespace nsStampe
Public Class clsStampaNoleggi
    Private _data As Date
    Private _fatturato As Decimal
    Private _marca As String
    Private _modello As String
    Private _targa As String
    Private _idVeicoli As Long
    Public ReadOnly Property data As Date
        Get
            Return _data
        End Get
    End Property
    Public ReadOnly Property fatturato As Decimal
        Get
            Return _fatturato
        End Get
    End Property
    Public ReadOnly Property marca As String
        Get
            Return _marca
        End Get
    End Property
    Public ReadOnly Property modello As String
        Get
            Return _modello
        End Get
    End Property
    Public ReadOnly Property targa As String
        Get
            Return _targa
        End Get
    End Property
    Public ReadOnly Property idVeicoli As Long
        Get
            Return _idVeicoli
        End Get
    End Property

    Public Sub New(dr As DataRow)
        _data = dr("data")
        _fatturato = dr("fatturato")
        ' marca, modello and targa get an empty string as the nvl fallback, so the report receives
        ' text instead of DBNull.
        _marca = _object.nvl(dr("marca"), "")
        _modello = _object.nvl(dr("modello"), "")
        _targa = _object.nvl(dr("targa"), "")
        ' The vehicle id column is id_VeicoliNoleggio, and -1 is the fallback passed to nvl when
        ' the row has no value there.
        _idVeicoli = _object.nvl(dr("id_VeicoliNoleggio"), -1)
    End Sub
End Class
End Namespace
