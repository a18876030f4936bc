' Sorts the caller's query by date, then vehicle id, and binds the rows to the rental report
' through clsStampaNoleggi.
Imports Microsoft.Reporting.WinForms
Public Class frmStampaNoleggi

    Public Sub New(cmd As SqlClient.SqlCommand)
        MyBase.New(cmd)
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' The inner query must return data and id_VeicoliNoleggio, which are also the columns
        ' clsStampaNoleggi reads.
        _cmd.CommandText = "Select * from (" & cmd.CommandText & ") T order by T.data,T.id_VeicoliNoleggio"
    End Sub

    Protected Overrides Function ndClassType() As System.Type
        Return GetType(nsStampe.clsStampaNoleggi)
    End Function
    Protected Overrides Function ndReportEmbeddedResource() As String
        Return "nsQuaneZoDemo.rptNoleggi.rdlc"
    End Function
    Protected Overrides Function ndNameDataSource() As String
        Return "clsStampaNoleggi"
    End Function
End Class
