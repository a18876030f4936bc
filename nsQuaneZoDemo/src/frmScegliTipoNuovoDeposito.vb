Public Class frmScegliTipoNuovoDeposito
    Public Enum enScelta
        annulla
        deposito
        trasporto
    End Enum

    ''' <summary>
    ''' Stays annulla unless a button is clicked, so closing the window any other way opens nothing.
    ''' </summary>
    Public ndScelta As enScelta = enScelta.annulla

    Private Sub btnDeposito_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeposito.Click
        ndScelta = enScelta.deposito
        Me.Close()
    End Sub

    Private Sub btnTrasporto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrasporto.Click
        ndScelta = enScelta.trasporto
        Me.Close()
    End Sub
End Class
