' Sorts the caller's query by year and month and binds the rows to the roadside-assistance report
' through clsStampaSoccorsi.
Imports Microsoft.Reporting.WinForms
Public Class frmStampaSoccorsi

    Public Sub New(cmd As SqlClient.SqlCommand)
        MyBase.New(cmd)
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' anno and mese must be returned by the inner query, as clsStampaSoccorsi also reads them.
        _cmd.CommandText = "Select * from (" & cmd.CommandText & ") T order by T.anno,T.mese"
    End Sub

    Protected Overrides Function ndClassType() As System.Type
        Return GetType(nsStampe.clsStampaSoccorsi)
    End Function
    Protected Overrides Function ndReportEmbeddedResource() As String
        Return "nsQuaneZoDemo.rptSoccorsi.rdlc"
    End Function
    Protected Overrides Function ndNameDataSource() As String
        Return "clsStampaSoccorsi"
    End Function
End Class
