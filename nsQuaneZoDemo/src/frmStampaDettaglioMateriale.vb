' Prints invoices with one row per material article line: the constructor wraps the caller's query
' and joins article rows and units, and the overrides name the detail row type, report and data
' source for _frmStampaModello.
Imports System.Data.SqlClient

Public Class frmStampaDettaglioMateriale
    Inherits _frmStampaModello

    Public Sub New(ByVal cmd As SqlCommand)
        MyBase.New(cmd)

        InitializeComponent()
        ' The WHERE test on U.manodopera also drops invoices that have no matching article line or
        ' unit.
        _cmd.CommandText = "Select F.*,FA.* from (" & cmd.CommandText & ") F left join fatture_articoli FA on FA.id_Padre=F.id left join unitaMisura U on FA.um__A=U.um where U.manodopera=0 order by F.numero"
    End Sub

    Protected Overrides Function ndClassType() As System.Type
        Return GetType(nsStampe.clsStampaElencoFattureDettagli)
    End Function

    Protected Overrides Function ndReportEmbeddedResource() As String
        Return "nsQuaneZoDemo.rptDettaglioMateriale.rdlc"
    End Function

    Protected Overrides Function ndNameDataSource() As String
        Return "clsStampaElencoFatture"
    End Function

End Class
