''' <summary>
''' Report form for the solleciti list. It wraps the caller's query as a subquery ordered by numero,
''' and through overrides it names the row class, the embedded rdlc report and the data source name.
''' </summary>
Public Class frmStampaElencoSolleciti

    Public Sub New(ByVal cmd As SqlClient.SqlCommand)
        MyBase.New(cmd)

        InitializeComponent()

        _cmd.CommandText = "Select S.* from (" & cmd.CommandText & ") S order by S.numero"
    End Sub

    Protected Overrides Function ndClassType() As System.Type
        Return GetType(nsQuaneZoDemo.nsStampe.clsStampaElencoSolleciti)
    End Function

    Protected Overrides Function ndReportEmbeddedResource() As String
        Return "nsQuaneZoDemo.rptElencoSolleciti.rdlc"
    End Function

    Protected Overrides Function ndNameDataSource() As String
        Return "clsStampaElencoSolleciti"
    End Function

End Class
