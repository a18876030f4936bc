<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMDepositiTipoTrasporto
    Inherits frmMDepositi

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.id_motiviDeposito.Visible = False
        Me.id_ordinantiDeposito.Visible = False
        Me.tipoDeposito.Visible = False
        Me.id_luoghiDeposito.Visible = False
        Me.verbale.Visible = False
        Me.verbaleDataOra.Visible = False
        Me.verbaleRiferimento.Visible = False
        Me.ordinanzaData.Visible = False
        Me.preventivoProprietario.Visible = False
        Me.gbCostiDeposito.Visible = False
        Me.inizioDepositoDataOra.ndLblText = "Data e ora chiamata"
        '
        'frmMDepositiTipoTrasporto
        '
        Me.Name = "frmMDepositiTipoTrasporto"
        Me.Text = "Trasporto"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
