' Holds one row of the solleciti report as read-only values that the constructor copies from a
' DataRow.
Imports ns.nsCore
Imports ns.ndGen
Imports ns.nsDB
Imports Microsoft.Practices.Unity
Imports nsOffice = ns.nsOffice
Imports ns.nsExcel
Imports ns.nsWord

Namespace nsStampe

Public Class clsStampaElencoSolleciti

    Public ReadOnly Property idSolleciti() As Long

    Public ReadOnly Property numero() As Integer

    Public ReadOnly Property data() As Date

    Public ReadOnly Property cliente() As String

    Public ReadOnly Property totaleRimanente() As Decimal

    ''' <summary>
    ''' The nome column feeds cliente. Each value goes through a strict conversion, so a DBNull or a
    ''' missing column throws here.
    ''' </summary>
    Public Sub New(ByVal dr As DataRow)
        _idSolleciti = CLng(dr("id"))
        _numero = CInt(dr("numero"))
        _data = CDate(dr("data"))
        _cliente = CStr(dr("nome"))
        _totaleRimanente = CDec(dr("totaleRimanente"))
    End Sub

End Class

End Namespace
