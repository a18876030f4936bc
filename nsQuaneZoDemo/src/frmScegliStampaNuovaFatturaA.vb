''' <summary>
''' Sets the public ndScelta field to FatturaContratto or FatturaGenerica according to the button
''' clicked and closes the form at once; a form closed without a click keeps annulla.
''' </summary>
Public Class frmScegliStampaNuovaFatturaA
    Public Enum enScelta
        annulla
        FatturaContratto
        FatturaGenerica
    End Enum

    Public ndScelta As enScelta = enScelta.annulla

    Private Sub btnFatturaContratto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFatturaContratto.Click
        ndScelta = enScelta.FatturaContratto
        Me.Close()
    End Sub

    Private Sub btnFatturaGenerica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFatturaGenerica.Click
        ndScelta = enScelta.FatturaGenerica
        Me.Close()
    End Sub
End Class
