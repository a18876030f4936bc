''' <summary>
''' Records which of two buttons the user pressed in ndScelta, AccreditoConArticoli or
''' AccreditoGenerica, then closes the form; closing it any other way leaves the initial annulla
''' value in place.
''' </summary>
Public Class frmScegliStampaNuovaAccreditoE
    Public Enum enScelta
        annulla
        AccreditoConArticoli
        AccreditoGenerica
    End Enum

    Public ndScelta As enScelta = enScelta.annulla

    Private Sub btnAccreditoArticoli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccreditoArticoli.Click
        ndScelta = enScelta.AccreditoConArticoli
        Me.Close()
    End Sub

    Private Sub btnAccreditoGenerica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccreditoGenerica.Click
        ndScelta = enScelta.AccreditoGenerica
        Me.Close()
    End Sub

End Class
