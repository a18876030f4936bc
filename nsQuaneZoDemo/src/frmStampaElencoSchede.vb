' Reorders the caller's query by numero and binds its rows to the card-list report through
' clsStampaElencoSchede.
Imports Microsoft.Reporting.WinForms
Public Class frmStampaElencoSchede

    Public Sub New(cmd As SqlClient.SqlCommand)
        MyBase.New(cmd)
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' The inner query must expose numero and, on SQL Server, cannot keep its own ORDER BY
        ' without TOP.
        _cmd.CommandText = "Select S.* from (" & cmd.CommandText & ") S order by S.numero"
    End Sub

    Protected Overrides Function ndClassType() As System.Type
        Return GetType(nsStampe.clsStampaElencoSchede)
    End Function
    Protected Overrides Function ndReportEmbeddedResource() As String
        Return "nsQuaneZoDemo.rptElencoSchede.rdlc"
    End Function
    Protected Overrides Function ndNameDataSource() As String
        Return "clsStampaElencoSchede"
    End Function
End Class
