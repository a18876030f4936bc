' Sorts the caller's query by id and feeds the total-invoiced report using the
' clsStampaElencoFatture row class.
Imports Microsoft.Reporting.WinForms
Public Class frmStampaTotaleFatturato

    Public Sub New(cmd As SqlClient.SqlCommand)
        MyBase.New(cmd)
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Ordering by T.id requires the inner query to return an id column.
        _cmd.CommandText = "Select * from (" & cmd.CommandText & ") T order by T.id"
    End Sub

    Protected Overrides Function ndClassType() As System.Type
        ' The row type and the data source name below both refer to clsStampaElencoFatture, so
        ' they must be changed together.
        Return GetType(nsStampe.clsStampaElencoFatture)
    End Function
    Protected Overrides Function ndReportEmbeddedResource() As String
        Return "nsQuaneZoDemo.rptTotaleFatturato.rdlc"
    End Function
    Protected Overrides Function ndNameDataSource() As String
        Return "clsStampaElencoFatture"
    End Function
End Class
