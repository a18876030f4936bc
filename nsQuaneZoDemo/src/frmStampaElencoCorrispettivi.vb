Imports Microsoft.Reporting.WinForms
Imports System.Data.SqlClient

Public Class frmStampaElencoCorrispettivi

    ''' <summary>
    ''' The base constructor stores cmd in _cmd, so this rewrites the caller's command. The inner
    ''' query must expose a data column and have no ORDER BY without TOP.
    ''' </summary>
    Public Sub New(ByVal cmd As SqlCommand)
        MyBase.New(cmd)

        'Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        'Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        _cmd.CommandText = "Select * from (" & cmd.CommandText & ") T order by T.data"
    End Sub

    Protected Overrides Function ndClassType() As System.Type
        Return GetType(nsQuaneZoDemo.nsStampe.clsStampaCorrispettivi)
    End Function
    Protected Overrides Function ndReportEmbeddedResource() As String
        Return "nsQuaneZoDemo.rptCorrispettivi.rdlc"
    End Function
    Protected Overrides Function ndNameDataSource() As String
        Return "clsStampaCorrispettivi"
    End Function

End Class
