' Holds the row types named by the print forms' ndClassType. clsStampaElencoFatture copies one
' DataRow of an invoice query into read-only properties, and clsStampaElencoFattureDettagli
' extends it with one article line's quantity, unit, code, description and line price. Columns
' found only in some queries (id_Veicoli, totOre, totImportoOre, totMerce) are checked with
' Columns.Contains and otherwise keep their default 0, so one class serves the plain, hours and
' goods lists. Every other column is read unconditionally and must be present in the row.
Namespace nsStampe

    ''' <summary>
    ''' One invoice row; all state is set once in the constructor and exposed read-only.
    ''' </summary>
    Public Class clsStampaElencoFatture
#Region "Private declarations"
        Private _idFatture As Long
        ''' <summary>
        ''' 1 when the row has an id_Veicoli value, 0 when it is null or the column is absent.
        ''' </summary>
        Private _veicolo As Byte
        Private _numero As Integer
        Private _tipoFattura As Short
        Private _data As Date
        Private _cliente As String
        Private _CF As String
        Private _PIva As String
        Private _marca As String
        Private _modello As String
        Private _targa As String
        Private _note As String
        Private _pagamento As String
        Private _totaleImponibile As Decimal
        Private _totaleEsente As Decimal
        Private _totaleFattura As Decimal
        Private _pagAcconto1 As Decimal
        Private _pagSaldo As Decimal
        ''' <summary>
        ''' These three stay 0 unless the query adds the matching columns, as the labour and goods
        ''' print queries do.
        ''' </summary>
        Private _totOre As Decimal
        Private _totImportoOre As Decimal
        Private _totMerce As Decimal
#End Region

#Region "Public property"
        Public ReadOnly Property idFatture As Long
            Get
                Return _idFatture
            End Get
        End Property
        Public ReadOnly Property veicolo As Byte
            Get
                Return _veicolo
            End Get
        End Property
        Public ReadOnly Property numero As Integer
            Get
                Return _numero
            End Get
        End Property
        Public ReadOnly Property tipoFattura As Short
            Get
                Return _tipoFattura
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
        Public ReadOnly Property CF As String
            Get
                Return _CF
            End Get
        End Property
        Public ReadOnly Property PIva As String
            Get
                Return _PIva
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
        Public ReadOnly Property note As String
            Get
                Return _note
            End Get
        End Property
        Public ReadOnly Property pagamento As String
            Get
                Return _pagamento
            End Get
        End Property
        Public ReadOnly Property totaleImponibile As Decimal
            Get
                Return _totaleImponibile
            End Get
        End Property
        Public ReadOnly Property totaleEsente As Decimal
            Get
                Return _totaleEsente
            End Get
        End Property
        Public ReadOnly Property totaleFattura As Decimal
            Get
                Return _totaleFattura
            End Get
        End Property
        Public ReadOnly Property pagAcconto1 As Decimal
            Get
                Return _pagAcconto1
            End Get
        End Property
        Public ReadOnly Property pagSaldo As Decimal
            Get
                Return _pagSaldo
            End Get
        End Property
        ''' <summary>
        ''' Outstanding balance derived from the stored totals rather than read from the row:
        ''' totaleFattura 100, pagAcconto1 30 and pagSaldo 50 give 20, and overpayment makes it
        ''' negative.
        ''' </summary>
        Public ReadOnly Property pagRimanente As Decimal
            Get
                Return (_totaleFattura - _pagAcconto1 - _pagSaldo)
            End Get
        End Property
        Public ReadOnly Property totOre As Decimal
            Get
                Return _totOre
            End Get
        End Property
        Public ReadOnly Property totImportoOre As Decimal
            Get
                Return _totImportoOre
            End Get
        End Property
        Public ReadOnly Property totMerce As Decimal
            Get
                Return _totMerce
            End Get
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' Columns read without a Contains check must exist in dr.Table, or the DataRow indexer
        ''' throws; values assigned to the Long, Integer, Short, Date and Decimal fields must also
        ''' not be DBNull, since that conversion fails.
        ''' </summary>
        Public Sub New(ByVal dr As DataRow)
            ' The invoice key comes from column id, not idFatture, so every query must expose the
            ' invoice id under that name.
            Me._idFatture = dr("id")
            ' Only whether a vehicle is linked is recorded, not which one.
            If dr.Table.Columns.Contains("id_Veicoli") Then Me._veicolo = IIf(IsDBNull(dr("id_Veicoli")), 0, 1)
            Me._numero = dr("numero")
            Me._tipoFattura = dr("tipoFattura")
            Me._data = dr("data")
            Me._cliente = dr("nome")
            Me._CF = dr("codiceFiscale")
            Me._PIva = dr("partitaIVA")
            Me._marca = ns._object.nvl(dr("marcaC"), "")
            Me._modello = ns._object.nvl(dr("modelloC"), "")
            Me._targa = ns._object.nvl(dr("targaC"), "")
            Me._note = dr("note")
            Me._pagamento = ns._object.nvl(dr("pagamento"), "")
            Me._totaleImponibile = dr("totaleImponibile")
            Me._totaleEsente = dr("totaleEsente")
            Me._totaleFattura = dr("totaleFattura")
            Me._pagAcconto1 = dr("pagAcconto1")
            Me._pagSaldo = dr("pagSaldo")
            If dr.Table.Columns.Contains("totOre") Then Me._totOre = dr("totOre")
            If dr.Table.Columns.Contains("totImportoOre") Then Me._totImportoOre = dr("totImportoOre")
            If dr.Table.Columns.Contains("totMerce") Then Me._totMerce = dr("totMerce")
        End Sub
#End Region

    End Class

    ''' <summary>
    ''' One article line of an invoice; the base constructor fills the invoice fields from the same
    ''' row, so an invoice's data repeats on each of its article lines.
    ''' </summary>
    Public Class clsStampaElencoFattureDettagli
        Inherits clsStampaElencoFatture

#Region "Private declarations"
        Private _quantita As Decimal
        Private _um As String
        Private _codice As String
        Private _articolo As String
        Private _prezzoRiga As Decimal
#End Region

#Region "Public property"
        Public ReadOnly Property quantita As Decimal
            Get
                Return _quantita
            End Get
        End Property
        Public ReadOnly Property um As String
            Get
                Return _um
            End Get
        End Property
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
        Public ReadOnly Property prezzoRiga As Decimal
            Get
                Return _prezzoRiga
            End Get
        End Property
#End Region

#Region "Constructor"
        Public Sub New(ByVal dr As DataRow)
            ' Base fields are filled first; the article columns below are read unconditionally, so
            ' the query must include the FA columns even when the left join finds no article.
            MyBase.New(dr)
            _quantita = ns._object.nvl(dr("quantita__A"), 0)
            _um = ns._object.nvl(dr("um__A"), "")
            _codice = ns._object.nvl(dr("codice__A"), "")
            _articolo = ns._object.nvl(dr("articolo__A"), "")
            ' With quantita 2, prezzoU 15.50 and sconto 10 this gives 2*15.50*90/100 = 27.90;
            ' Math.Round defaults to banker's rounding, so a half-cent tie goes to the even digit.
            Me._prezzoRiga = Math.Round(ns._object.nvl(dr("quantita__A"), 0) * ns._object.nvl(dr("prezzoU__A"), 0) * (100 - ns._object.nvl(dr("sconto__A"), 0)) / 100, 2)
            ' Invoices with negative tipoFattura report line prices negated, so 27.90 becomes
            ' -27.90.
            If dr("tipoFattura") < 0 Then Me._prezzoRiga = -Me._prezzoRiga
        End Sub
#End Region
    End Class

End Namespace
