' Read-only row objects for the deposit reports: each constructor copies one DataRow's columns
' into private fields, and the report reads them back through matching properties. Option Strict
' Off lets each Object column value convert implicitly to its field's type. Only through the
' DataRow constructor can instances be made, and modStampe.getList calls it by reflection for
' every result row.
Option Strict Off
Option Explicit On 

Imports System.Data.SqlClient

Namespace nsStampe

''' <summary>
''' One deposit entry per query row, which frmStampaElencoDepositi sorts by numero before building.
''' </summary>
Public Class clsStampaDepositi
    Private _id As Long
    Private _numero As Integer
    Private _inizioDepositoDataOra As Date
    Private _verbale As String
    Private _ordinante As String
    Private _targa As String
    Private _veicolo As String
    Private _luogoDeposito As String
    ''' <summary>
    ''' Nullable, so a row without a verbale date can carry no value instead of a date.
    ''' </summary>
    Private _verbaleDataOra As Nullable(Of Date)
    Private _verbaleRiferimento As String
    Private _motivo As String
    Private _marca As String
    Private _modello As String
    Private _propNome As String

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
    Public ReadOnly Property inizioDepositoDataOra() As Date
        Get
            Return _inizioDepositoDataOra
        End Get
    End Property
    Public ReadOnly Property verbale() As String
        Get
            Return _verbale
        End Get
    End Property
    Public ReadOnly Property ordinante() As String
        Get
            Return _ordinante
        End Get
    End Property
    Public ReadOnly Property targa() As String
        Get
            Return _targa
        End Get
    End Property
    Public ReadOnly Property veicolo() As String
        Get
            Return _veicolo
        End Get
    End Property
    Public ReadOnly Property luogoDeposito() As String
        Get
            Return _luogoDeposito
        End Get
    End Property
    Public ReadOnly Property verbaleDataOra() As Nullable(Of Date)
        Get
            Return _verbaleDataOra
        End Get
    End Property
    Public ReadOnly Property verbaleRiferimento() As String
        Get
            Return _verbaleRiferimento
        End Get
    End Property
    Public ReadOnly Property motivo() As String
        Get
            Return _motivo
        End Get
    End Property
    Public ReadOnly Property marca() As String
        Get
            Return _marca
        End Get
    End Property
    Public ReadOnly Property modello() As String
        Get
            Return _modello
        End Get
    End Property
    Public ReadOnly Property propNome() As String
        Get
            Return _propNome
        End Get
    End Property

    ''' <summary>
    ''' The DataRow must contain every column named below, or indexing by name fails.
    ''' </summary>
    Public Sub New(ByVal dr As DataRow)
        ' id, numero, inizioDepositoDataOra, verbale and targa are not wrapped in nvl, so the
        ' query must return non-null values for them or the implicit conversion fails.
        _id = dr("id")
        _numero = dr("numero")
        _inizioDepositoDataOra = dr("inizioDepositoDataOra")
        _verbale = dr("verbale")
        _ordinante = ns._object.nvl(dr("ordinante"), "")
        _targa = dr("targa")
        _veicolo = ns._object.nvl(dr("veicolo"), "")
        ' The property is luogoDeposito, but the column read is "luogo".
        _luogoDeposito = ns._object.nvl(dr("luogo"), "")
        ' Unlike the string fields, the fallback here is Nothing rather than "", matching the
        ' Nullable field.
        _verbaleDataOra = ns._object.nvl(dr("verbaleDataOra"), Nothing)
        _verbaleRiferimento = ns._object.nvl(dr("verbaleRiferimento"), "")
        _motivo = ns._object.nvl(dr("motivo"), "")
        _marca = ns._object.nvl(dr("marca"), "")
        _modello = ns._object.nvl(dr("modello"), "")
        _propNome = ns._object.nvl(dr("propNome"), "")
    End Sub

End Class

''' <summary>
''' Monthly totals of entrate and uscite; its form sorts rows by anno and then mese.
''' </summary>
Public Class clsStampaDepositiStorico
    Private _anno As Integer
    Private _mese As Integer
    Private _entrate As Integer
    Private _uscite As Integer

    Public ReadOnly Property anno() As Integer
        Get
            Return _anno
        End Get
    End Property
    Public ReadOnly Property mese() As Integer
        Get
            Return _mese
        End Get
    End Property
    Public ReadOnly Property entrate() As Integer
        Get
            Return _entrate
        End Get
    End Property
    Public ReadOnly Property uscite() As Integer
        Get
            Return _uscite
        End Get
    End Property
    ''' <summary>
    ''' All four columns are converted directly to Integer, so none may be null.
    ''' </summary>
    Public Sub New(ByVal dr As DataRow)
        _anno = dr("anno")
        _mese = dr("mese")
        _entrate = dr("entrate")
        _uscite = dr("uscite")
    End Sub
End Class

End Namespace
