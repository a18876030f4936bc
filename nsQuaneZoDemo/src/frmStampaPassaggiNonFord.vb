''' <summary>
''' Prints the caller's invoices whose marcaC does not start with FORD; the explicit null test keeps
''' invoices with no marcaC, which NOT LIKE alone would drop because a comparison with null yields
''' unknown.
''' </summary>
Public Class frmStampaPassaggiNonFord
    Inherits _frmStampaModello

    Public Sub New(ByVal cmd As SqlClient.SqlCommand)
        MyBase.New(cmd)

        InitializeComponent()
        _cmd.CommandText = "Select F.* from (" & cmd.CommandText & ") F where (F.marcaC not like 'FORD%' or F.marcaC is null) order by F.numero"
    End Sub

    Protected Overrides Function ndClassType() As System.Type
        Return GetType(nsStampe.clsStampaElencoFatture)
    End Function

    Protected Overrides Function ndReportEmbeddedResource() As String
        Return "nsQuaneZoDemo.rptPassaggiNonFord.rdlc"
    End Function

    Protected Overrides Function ndNameDataSource() As String
        Return "clsStampaElencoFatture"
    End Function

End Class
