' Prints a customer's invoices with payment method and vehicle make and model. One constructor
' builds its own query from a customer id, the other runs the caller's command as given, and the
' overrides name the row type, report and data source.
Imports System.Data.SqlClient

Public Class frmStampaElencoFatturePagamenti
    Inherits _frmStampaModello

    Public Sub New(ByVal idClienti As Long)
        MyBase.New(Nothing)

        InitializeComponent()
        ' The base receives Nothing, so _cmd is only set here, after InitializeComponent.
        _cmd = ndQuery(idClienti)
    End Sub

    Public Sub New(ByVal cmd As SqlCommand)
        MyBase.New(cmd)

        InitializeComponent()
    End Sub

    Private Function ndQuery(ByVal idClienti As Long) As SqlCommand
        Dim cmd As New SqlCommand
        Dim sWhere As String = " where F.id_Clienti=" & idClienti

        cmd.CommandText = "select F.id as idFatture,F.*,P.pagamento,V.marca,V.modello from fatture F left join Pagamenti P on F.id_Pagamenti=P.id left join veicoli V on F.id_Veicoli=V.id " & sWhere & " order by numero"

        Return cmd
    End Function

    Protected Overrides Function ndClassType() As System.Type
        Return GetType(nsStampe.clsStampaElencoFatture)
    End Function

    Protected Overrides Function ndReportEmbeddedResource() As String
        Return "nsQuaneZoDemo.rptElencoFatturePagamenti.rdlc"
    End Function

    Protected Overrides Function ndNameDataSource() As String
        Return "clsStampaElencoFatture"
    End Function

End Class
