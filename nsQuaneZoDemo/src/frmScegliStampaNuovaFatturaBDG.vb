''' <summary>
''' Offers a two-button choice whose result lands in ndScelta, FatturaDeposito or FatturaGenerica,
''' set just before the form closes so a reader after closing sees it; otherwise it stays annulla.
''' </summary>
Public Class frmScegliStampaNuovaFatturaBDG
    Public Enum enScelta
        annulla
        FatturaDeposito
        FatturaGenerica
    End Enum

    Public ndScelta As enScelta = enScelta.annulla

    Private Sub btnFatturaDeposito_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFatturaDeposito.Click
        ndScelta = enScelta.FatturaDeposito
        Me.Close()
    End Sub

    Private Sub btnFatturaGenerica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFatturaGenerica.Click
        ndScelta = enScelta.FatturaGenerica
        Me.Close()
    End Sub
End Class
