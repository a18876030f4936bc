Imports Microsoft.Reporting.WinForms
Imports System.Data.SqlClient

Public Class frmStampaElencoDepositi

    ''' <summary>
    ''' Sorts by numero. The caller's SqlCommand is changed in place, because _cmd refers to the
    ''' same object.
    ''' </summary>
    Public Sub New(ByVal cmd As SqlCommand)
        MyBase.New(cmd)

        'Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        'Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        _cmd.CommandText = "Select * from (" & cmd.CommandText & ") T order by T.numero"
    End Sub

    Protected Overrides Function ndClassType() As System.Type
        Return GetType(nsQuaneZoDemo.nsStampe.clsStampaDepositi)
    End Function
    Protected Overrides Function ndReportEmbeddedResource() As String
        Return "nsQuaneZoDemo.rptDepositi.rdlc"
    End Function
    ''' <summary>
    ''' This must equal the dataset name inside the report. The base form gives its only data source
    ''' this name before binding.
    ''' </summary>
    Protected Overrides Function ndNameDataSource() As String
        Return "clsStampaDepositi"
    End Function

End Class

''' <summary>
''' Same query, sort and row class as frmStampaElencoDepositi. Only the report layout,
''' rptDepositiNew, differs.
''' </summary>
Public Class frmStampaElencoDepositiNew

    Public Sub New(ByVal cmd As SqlCommand)
        MyBase.New(cmd)

        'Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        'Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        _cmd.CommandText = "Select * from (" & cmd.CommandText & ") T order by T.numero"
    End Sub

    Protected Overrides Function ndClassType() As System.Type
        Return GetType(nsQuaneZoDemo.nsStampe.clsStampaDepositi)
    End Function
    Protected Overrides Function ndReportEmbeddedResource() As String
        Return "nsQuaneZoDemo.rptDepositiNew.rdlc"
    End Function
    Protected Overrides Function ndNameDataSource() As String
        Return "clsStampaDepositi"
    End Function

End Class

Public Class frmStampaElencoDepositiStorico

    ''' <summary>
    ''' Sorting by anno first keeps December of one year before January of the next.
    ''' </summary>
    Public Sub New(ByVal cmd As SqlCommand)
        MyBase.New(cmd)

        'Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        'Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        _cmd.CommandText = "Select * from (" & cmd.CommandText & ") T order by T.anno,T.mese"
    End Sub

    Protected Overrides Function ndClassType() As System.Type
        Return GetType(nsQuaneZoDemo.nsStampe.clsStampaDepositiStorico)
    End Function
    Protected Overrides Function ndReportEmbeddedResource() As String
        Return "nsQuaneZoDemo.rptDepositiStorico.rdlc"
    End Function
    Protected Overrides Function ndNameDataSource() As String
        Return "clsStampaDepositiStorico"
    End Function

End Class
