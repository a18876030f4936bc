' Reorders the caller's query by codice and binds its rows to the warehouse report through
' clsStampaMagazzino.
Imports Microsoft.Reporting.WinForms
Public Class frmStampaMagazzino

    Public Sub New(cmd As SqlClient.SqlCommand)
        MyBase.New(cmd)
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Sorting is applied outside the inner query, so the inner query must return a codice
        ' column.
        _cmd.CommandText = "Select M.* from (" & cmd.CommandText & ") M order by M.codice"
    End Sub

    Protected Overrides Function ndClassType() As System.Type
        Return GetType(nsStampe.clsStampaMagazzino)
    End Function
    Protected Overrides Function ndReportEmbeddedResource() As String
        Return "nsQuaneZoDemo.rptMagazzino.rdlc"
    End Function
    Protected Overrides Function ndNameDataSource() As String
        Return "clsStampaMagazzino"
    End Function
End Class
