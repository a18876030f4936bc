' Read-only row object for the card-list report. Its constructor copies one DataRow into private
' fields, and the report reads them through the public properties. Several properties take their
' values from columns with different names. idSchede comes from id, and cliente comes from nome.
Namespace nsStampe
Public Class clsStampaElencoSchede
    Private _idSchede As Long
    Private _numero As Integer
    Private _data As Date
    Private _cliente As String
    Private _marca As String
    Private _modello As String
    Private _targa As String
    Private _operatore As String
    Private _fatturata As Boolean
    Private _totaleFattura As Decimal

    Public ReadOnly Property idSchede As Long
        Get
            Return _idSchede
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
    Public ReadOnly Property cliente As String
        Get
            Return _cliente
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
    Public ReadOnly Property operatore As String
        Get
            Return _operatore
        End Get
    End Property
    Public ReadOnly Property fatturata As Boolean
        Get
            Return _fatturata
        End Get
    End Property
    Public ReadOnly Property totaleFattura As Decimal
        Get
            Return _totaleFattura
        End Get
    End Property

    ''' <summary>
    ''' Every listed column must be present in the row, or the indexer throws. None of the columns
    ''' is null-guarded, so a DBNull in any of them makes the implicit conversion fail. That
    ''' includes marca, modello, targa and totaleFattura, which clsStampaNoleggi guards with nvl.
    ''' </summary>
    Public Sub New(dr As DataRow)
        _idSchede = dr("id")
        _numero = dr("numero")
        _data = dr("data")
        ' The client name is read from the nome column, not from a cliente column.
        _cliente = dr("nome")
        _marca = dr("marca")
        _modello = dr("modello")
        _targa = dr("targa")
        _operatore = dr("operatore")
        _fatturata = dr("fatturata")
        _totaleFattura = dr("totaleFattura")
    End Sub
End Class
End Namespace
