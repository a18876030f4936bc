' Prints invoices with their article lines: the caller's query becomes derived table F, each
' invoice repeats once per fatture_articoli row, and the overrides name the detail row type,
' report and data source.
Imports System.Data.SqlClient

Public Class frmStampaElencoFattureDettaglio
    Inherits _frmStampaModello

    Public Sub New(ByVal cmd As SqlCommand)
        MyBase.New(cmd)

        InitializeComponent()
        ' The left join keeps an invoice with no articles as one row whose article columns are
        ' null.
        _cmd.CommandText = "Select F.*,FA.* from (" & cmd.CommandText & ") F left join fatture_articoli FA on FA.id_Padre=F.id order by F.numero"
    End Sub

    Protected Overrides Function ndClassType() As System.Type
        Return GetType(nsStampe.clsStampaElencoFattureDettagli)
    End Function

    Protected Overrides Function ndReportEmbeddedResource() As String
        Return "nsQuaneZoDemo.rptElencoFattureDettaglio.rdlc"
    End Function

    Protected Overrides Function ndNameDataSource() As String
        Return "clsStampaElencoFatture"
    End Function

End Class
