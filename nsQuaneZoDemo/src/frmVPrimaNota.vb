' A list view of the primaNota table: a grid reads rows from a SQL query, and the date and
' noleggio filter controls add conditions to it through their evFilterCustom handlers. Each time
' the grid's data changes, the form works out cash and bank totals and opening and closing
' balances for the visible period. That period is the year from the data control, narrowed by the
' Da and A filters. The noleggio state is kept in the filter control and in lstPar, and is passed
' on to the print-list dialog.
Imports ns
Imports ns.ndGen
Imports nsClient

Public Class frmVPrimaNota
    Inherits frmModelloVista

    Public WithEvents dgv As nsControls.clsGriglia


    Protected Overrides Sub fnInitialize()
        dgv = ui.BuildUp(dgvControl).p
        Me.frmModType = GetType(frmMPrimaNota)

        ' The data source is set before fnInitializeControls and dgv.fnInitialize run, so the grid
        ' is built on the primaNota query.
        dgv.ndDataSource = New nsControls.clsDataSourceSQL(db, "select PN.* from primaNota PN", 50)

        ndNomeTabella = "primaNota"

        fnInitializeControls(dgv, pnl, mnu)
        ' The starting noleggio state comes from s.parametro and goes both to the checkbox and to
        ' _lstPar, so the key always exists when filterNoleggio_evFilterChanged later checks for
        ' it.
        If s.parametro = True Then
            filterNoleggio.Checked = True
            _lstPar.Add("noleggio", True)
        Else
            filterNoleggio.Checked = False
            _lstPar.Add("noleggio", False)
        End If

        ' flgNoleggio only locks the filter at the value just set, while flgNoNoleggio both locks
        ' it and clears it.
        If app.user.flgNoleggio Then
            filterNoleggio.Enabled = False
        End If
        If app.user.flgNoNoleggio Then
            filterNoleggio.Enabled = False
            filterNoleggio.Checked = False
        End If

        dgv.fnInitialize(True)

        ' Sorting puts the highest numero first, and the refresh after it loads the grid with that
        ' order and the filters above.
        dgv.setOrderBy(False, New String() {"numero desc"})
        dgv.fnRefresh()
    End Sub

    Protected Overrides Sub fnMnuEliminaClick()
        MyBase.fnMnuEliminaClick()

    End Sub


    Protected Overrides Sub fnMnuStampaClick()

    End Sub

    ''' <summary>
    ''' The case-insensitive comparer makes "Noleggio" and "noleggio" the same key.
    ''' </summary>
    Private _lstPar As New Dictionary(Of String, Object)(New clsCaseInsensitiveEqualityComparer)
    Public Overrides ReadOnly Property lstPar() As System.Collections.Generic.Dictionary(Of String, Object)
        Get
            Return _lstPar
        End Get
    End Property
    Private Sub btnStampaPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub filterDa_evFilterCustom(ByVal sender As nsControls.iCtlFilter, ByVal e As nsControls.clsFilterCustomEventArgs) Handles filterDa.evFilterCustom
        ' Text that is not a date, or a date with year 1800 or earlier, leaves e.filtro unset, so
        ' this handler adds no lower bound.
        If IsDate(filterDa.Text) AndAlso CDate(filterDa.Text).Year > 1800 Then
            e.filtro = New clsFilter(ndEnum.enFilterType.maggioreUguale, "data", CDate(filterDa.Text))
        End If
    End Sub

    Private Sub filterA_evFilterCustom(ByVal sender As nsControls.iCtlFilter, ByVal e As nsControls.clsFilterCustomEventArgs) Handles filterA.evFilterCustom
        If IsDate(filterA.Text) AndAlso CDate(filterA.Text).Year > 1800 Then
            ' Inclusive upper bound on data, with the same rules on the text as the Da filter.
            e.filtro = New clsFilter(ndEnum.enFilterType.minoreUguale, "data", CDate(filterA.Text))
        End If
    End Sub

    Private Sub btnStampaElenco_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStampaElenco.Click
        Dim periodo As clsDataIeF = Me.ndPeriodoVisualizzato
        ' The dialog gets the same narrowed period and noleggio choice that the totals panel
        ' shows.
        Dim frmStampa As New frmStampaElencoPrimaNota(periodo.dataI, periodo.dataF, filterNoleggio.Checked)
        frmStampa.ShowDialog()
        ' ShowDialog does not dispose a form, so it is disposed here once it closes.
        frmStampa.Dispose()
    End Sub

    Partial Private Class clsDataIeF
        Public dataI As Date
        Public dataF As Date
        ''' <summary>The whole year: from 1 January to 31 December.</summary>
        Public Sub New(ByVal anno As Integer)
            dataI = New Date(anno, 1, 1)
            dataF = New Date(anno, 12, 31)
        End Sub
    End Class
    ''' <summary>
    ''' Filters can only shrink the year, never widen it. For example, a Da date in March of the
    ''' shown year moves dataI to that day, but a Da date from the year before leaves 1 January.
    ''' Unlike the filter handlers, there is no year check here.
    ''' </summary>
    Private Function ndPeriodoVisualizzato() As clsDataIeF
        Dim ret As New clsDataIeF(CInt(data.ndValue))

        If IsDate(filterDa.Text) AndAlso CDate(filterDa.Text) > ret.dataI Then
            ret.dataI = CDate(filterDa.Text)
        End If

        If IsDate(filterA.Text) AndAlso CDate(filterA.Text) < ret.dataF Then
            ret.dataF = CDate(filterA.Text)
        End If


        Return ret
    End Function
    Private Sub dgv_evDataChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgv.evDataChanged
        Using cn As SqlClient.SqlConnection = db.fnOpenCn
            Dim periodo As clsDataIeF = Me.ndPeriodoVisualizzato
            grbCassa.Text = "Cassa dal " & periodo.dataI.ToString("dd/MM/yyyy") & " al " & periodo.dataF.ToString("dd/MM/yyyy")
            grbBanca.Text = "Banca dal " & periodo.dataI.ToString("dd/MM/yyyy") & " al " & periodo.dataF.ToString("dd/MM/yyyy")
            lblCassaSaldoI.ndText = "Saldo al " & periodo.dataI.ToString("dd/MM/yyyy")
            lblCassaSaldoF.ndText = "Saldo al " & periodo.dataF.ToString("dd/MM/yyyy")

            lblBancaSaldoI.ndText = "Saldo al " & periodo.dataI.ToString("dd/MM/yyyy")
            lblBancaSaldoF.ndText = "Saldo al " & periodo.dataF.ToString("dd/MM/yyyy")
            ' The query returns a single row over entries up to dataF. Entries before dataI add up
            ' to the opening balance, and entries from dataI onward add up to the period's
            ' movements. The noleggio condition is written into the SQL as 1 or 0 from the
            ' checkbox.
            Dim cmd As New SqlClient.SqlCommand("select sum(case when data>=@dataI then cassaEntrate else 0 end) as cassaEntrate , " & _
                                            "sum(case when data>=@dataI then cassaUscite else 0 end) as cassaUscite , " & _
                                            "sum(case when data>=@dataI then bancaVers else 0 end) as bancaVers , " & _
                                            "sum(case when data>=@dataI then bancaPrel else 0 end) as bancaPrel  , " & _
                                            "sum(case when data<@dataI then cassaEntrate-cassaUscite else 0 end) as saldoIniziale , " & _
                                            "sum(case when data<@dataI then bancaVers-bancaPrel else 0 end) as bancaIniziale " & _
                                             "from primaNota where data <= @dataF and noleggio=" & IIf(filterNoleggio.Checked, "1", "0"), cn)
            cmd.Parameters.AddWithValue("@dataI", periodo.dataI)
            cmd.Parameters.AddWithValue("@dataF", periodo.dataF)

            Dim r As DataRow = _DbCommand.ndExeDR(cmd)
            'cassa
            Dim cassaAvere As Decimal = _object.nvl(r("cassaEntrate"), 0)
            Dim cassaDare As Decimal = _object.nvl(r("cassaUscite"), 0)
            Dim CassaSaldoI As Decimal = _object.nvl(r("saldoIniziale"), 0)
            lblTotEntrate.Text = "€ " & cassaAvere.ToString("#,0.00")
            lblTotUscite.Text = "€ " & cassaDare.ToString("#,0.00")
            lblCassaSaldoIniziale.Text = "€ " & CassaSaldoI.ToString("#,0.00")
            ' Closing balance is opening plus entries minus exits. For example, 100 + 50 − 30
            ' shows "€ 120.00".
            lblCassaSaldoFinale.Text = "€ " & (cassaAvere - cassaDare + CassaSaldoI).ToString("#,0.00")
            'banca
            Dim bancaAvere As Decimal = _object.nvl(r("bancaVers"), 0)
            Dim bancaDare As Decimal = _object.nvl(r("bancaPrel"), 0)
            Dim bancaSaldoI As Decimal = _object.nvl(r("bancaIniziale"), 0)
            lblTotVersamenti.Text = "€ " & bancaAvere.ToString("#,0.00")
            lblTotPrelievi.Text = "€ " & bancaDare.ToString("#,0.00")
            lblBancaSaldoIniziale.Text = "€ " & bancaSaldoI.ToString("#,0.00")
            ' Same rule for the bank: opening plus deposits minus withdrawals.
            lblBancaSaldoFinale.Text = "€ " & (bancaAvere - bancaDare + bancaSaldoI).ToString("#,0.00")
        End Using
    End Sub

    Private Sub filterNoleggio_evFilterChanged(ByVal sender As nsControls.iCtlFilter, ByVal e As System.EventArgs) Handles filterNoleggio.evFilterChanged
        ' Only an existing key is updated, so lstPar follows the checkbox after fnInitialize has
        ' added it.
        If _lstPar.ContainsKey("noleggio") Then
            _lstPar.Item("noleggio") = filterNoleggio.Checked
        End If
    End Sub

    Private Sub filterNoleggio_evFilterCustom(ByVal sender As nsControls.iCtlFilter, ByVal e As nsControls.clsFilterCustomEventArgs) Handles filterNoleggio.evFilterCustom
        ' Both branches use enFilterType.isFalse on noleggio and differ only in the value passed,
        ' which is the checkbox state.
        If filterNoleggio.Checked = False Then
            e.filtro = New clsFilter(ndEnum.enFilterType.isFalse, "noleggio", False)
        Else
            e.filtro = New clsFilter(ndEnum.enFilterType.isFalse, "noleggio", True)
        End If
    End Sub
End Class
