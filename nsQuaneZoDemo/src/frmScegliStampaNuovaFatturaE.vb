''' <summary>
''' Records which of two buttons the user pressed in a public field, then closes the form so the
''' caller can read that choice.
''' </summary>
Public Class frmScegliStampaNuovaFatturaE
    Public Enum enScelta
        annulla
        FatturaScheda
        FatturaGenerica
    End Enum

    ''' <summary>
    ''' Starts as annulla, so closing the form any other way reads as no choice.
    ''' </summary>
    Public ndScelta As enScelta = enScelta.annulla

    Private Sub btnFatturaScheda_Click(sender As Object, e As EventArgs) Handles btnFatturaScheda.Click
        ndScelta = enScelta.FatturaScheda
        Me.Close()
    End Sub

    Private Sub btnFatturaGenerica_Click(sender As Object, e As EventArgs) Handles btnFatturaGenerica.Click
        ndScelta = enScelta.FatturaGenerica
        Me.Close()
    End Sub

End Class
