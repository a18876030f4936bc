''' <summary>
''' Prints invoices with labour and goods totals: fatture_articoli rows and fatture_righe rows
''' (discount taken as 0) are unioned, grouped per vFatture invoice and split by unit. Lines with
''' unit 'h' feed totOre and totImportoOre, and every other unit feeds totMerce. Each amount is
''' quantita*prezzoU*(100-sconto)/100 rounded to 2 decimals. The caller's query, wrapped as F, is
''' left-joined to these sums, and isnull turns missing sums into 0.
''' </summary>
Public Class frmStampaOreLavoroMerce
    Inherits _frmStampaModello

    Public Sub New(ByVal cmd As SqlClient.SqlCommand)
        MyBase.New(cmd)

        InitializeComponent()
        _cmd.CommandText = "Select F.*,isnull(FA.totOre,0) as totOre,isnull(FA.totImportoOre,0) as totImportoOre,isnull(FA.totMerce,0) as totMerce from (" & cmd.CommandText & ") F left join (select F.id,	sum(case when FA.um__A='h' then FA.quantita__A else 0 end) as totOre,sum(case when FA.um__A='h' then ROUND(FA.quantita__A*FA.prezzoU__A*(100-FA.sconto__A)/100,2) else 0 end) as totImportoOre,sum(case when FA.um__A<>'h' then ROUND(FA.quantita__A*FA.prezzoU__A*(100-FA.sconto__A)/100,2) else 0 end) as totMerce from vFatture F inner join (select id,id_Padre,um__A,quantita__A,prezzoU__A,sconto__A from fatture_articoli union select id,id_Padre,um__R,quantita__R,prezzoU__R,0 from fatture_righe) FA on FA.id_Padre=F.id group by F.id) FA on FA.id=F.id order by F.numero"
    End Sub

    Protected Overrides Function ndClassType() As System.Type
        Return GetType(nsStampe.clsStampaElencoFatture)
    End Function

    Protected Overrides Function ndReportEmbeddedResource() As String
        Return "nsQuaneZoDemo.rptOreLavoroMerce.rdlc"
    End Function

    Protected Overrides Function ndNameDataSource() As String
        Return "clsStampaElencoFatture"
    End Function

End Class
