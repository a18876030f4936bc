''' <summary>
''' Prints Ford invoices with labour totals: the caller's query, wrapped as F, is left-joined to
''' per-invoice sums over vFatture article lines with unit 'h'. Each line amount is
''' quantita*prezzoU*(100-sconto)/100 rounded to 2 decimals, so 3 h at 40 with sconto 10 gives
''' 108.00. isnull shows 0 for invoices without hours, and only marcaC starting with FORD is kept.
''' </summary>
Public Class frmStampaOreLavoroFord
    Inherits _frmStampaModello

    Public Sub New(ByVal cmd As SqlClient.SqlCommand)
        MyBase.New(cmd)

        InitializeComponent()
        _cmd.CommandText = "Select F.*,isnull(FA.totOre,0) as totOre,isnull(FA.totImportoOre,0) as totImportoOre from (" & cmd.CommandText & ") F left join (select F.id,sum(FA.quantita__A) as totOre,SUM(ROUND(FA.quantita__A*FA.prezzoU__A*(100-FA.sconto__A)/100,2)) as totImportoOre from vFatture F inner join fatture_articoli FA on FA.id_Padre=F.id where FA.um__A='h' group by F.id) FA on FA.id=F.id where F.marcaC like 'FORD%' order by F.numero"
    End Sub

    Protected Overrides Function ndClassType() As System.Type
        Return GetType(nsStampe.clsStampaElencoFatture)
    End Function

    Protected Overrides Function ndReportEmbeddedResource() As String
        Return "nsQuaneZoDemo.rptOreLavoroFord.rdlc"
    End Function

    Protected Overrides Function ndNameDataSource() As String
        Return "clsStampaElencoFatture"
    End Function

End Class
