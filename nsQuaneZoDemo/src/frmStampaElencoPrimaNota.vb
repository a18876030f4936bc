' Builds a cash-book (primaNota) listing for a date range, restricted to rows whose noleggio flag
' matches the caller's choice and ordered by date. The constructor stores the range and flag and
' places the listing query in the inherited _cmd. ndParameters later reuses the stored values to
' run two SUM queries for the opening and closing balances, which become report parameters. The
' remaining overrides name the row class, the embedded report definition and the data source name.
Imports ns
Imports nsClient
Imports Microsoft.Reporting.WinForms

Public Class frmStampaElencoPrimaNota
    Private _dataInizio As Date
    Private _dataFine As Date
    Private _noleggio As Boolean
    Public Sub New(dataInizio As Date, dataFine As Date, noleggio As Boolean)
        MyBase.NEw()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        _dataInizio = dataInizio
        _dataFine = dataFine
        _noleggio = noleggio

        ' The flag is written into the SQL as a literal 1 or 0, while the dates go in as
        ' parameters; BETWEEN includes both the start and the end date.
        Dim cmd As New SqlClient.SqlCommand("Select * from primaNota where (data between @da and @a) and noleggio=" & IIf(noleggio, "1", "0") & " order by data")
        cmd.Parameters.Add("@da", SqlDbType.DateTime).Value = dataInizio
        cmd.Parameters.Add("@a", SqlDbType.DateTime).Value = dataFine
        _cmd = cmd

    End Sub

    Protected Overrides Function ndParameters() As System.Collections.Generic.List(Of Microsoft.Reporting.WinForms.ReportParameter)
        Dim lp As System.Collections.Generic.List(Of Microsoft.Reporting.WinForms.ReportParameter) = MyBase.ndParameters()
        Dim cmd As SqlClient.SqlCommand

        ' Opening balance covers only rows strictly before the start date, so rows on the start
        ' date count toward the period's changes instead.
        cmd = New SqlClient.SqlCommand("Select sum(cassaEntrate-cassaUscite) as saldoIniziale from primaNota where data <@da and noleggio=" & IIf(_noleggio, "1", "0"))
        cmd.Parameters.Add("@da", SqlDbType.DateTime).Value = _dataInizio
        ' SUM yields NULL when no earlier rows exist, so the value goes through nvl with 0 as the
        ' fallback; for example, entries 100 and exits 30 give 70.
        Dim saldoIniziale As Decimal = _object.nvl(db.fnExeScalar(cmd), 0)
        Dim rp As New Microsoft.Reporting.WinForms.ReportParameter("saldoIniziale", CStr(saldoIniziale))
        lp.Add(rp)

        cmd = New SqlClient.SqlCommand("Select sum(cassaEntrate-cassaUscite) as variazioni from primaNota where (data between @da and @a) and noleggio=" & IIf(_noleggio, "1", "0"))
        cmd.Parameters.Add("@da", SqlDbType.DateTime).Value = _dataInizio
        cmd.Parameters.Add("@a", SqlDbType.DateTime).Value = _dataFine
        ' Closing balance adds the period's net movement to the opening one; for example, opening
        ' 70 and period movement -20 give 50.
        Dim saldoFinale As Decimal = _object.nvl(db.fnExeScalar(cmd), 0) + saldoIniziale
        rp = New Microsoft.Reporting.WinForms.ReportParameter("saldoFinale", CStr(saldoFinale))
        lp.Add(rp)


        Return lp
    End Function

    Protected Overrides Function ndClassType() As System.Type
        Return GetType(nsStampe.clsStampaPrimaNota)
    End Function
    Protected Overrides Function ndReportEmbeddedResource() As String
        Return "nsQuaneZoDemo.rptElencoPrimaNota.rdlc"
    End Function
    Protected Overrides Function ndNameDataSource() As String
        Return "clsStampaPrimaNota"
    End Function
End Class
