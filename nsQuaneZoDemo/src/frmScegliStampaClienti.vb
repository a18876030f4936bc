''' <summary>
''' Records which of two buttons the user pressed in ndScelta and then closes the form, so the
''' caller reads ndScelta once the form has closed.
''' </summary>
Public Class frmScegliStampaClienti

    Enum enScelta
        annulla
        busta
        situazioneContabile
    End Enum

    ''' <summary>
    ''' Stays annulla if the form is closed without either button being pressed.
    ''' </summary>
    Public ndScelta As enScelta = enScelta.annulla

    Private Sub btnBusta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBusta.Click
        ndScelta = enScelta.busta
        Close()
    End Sub

    Private Sub btnSituazioneContabile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSituazioneContabile.Click
        ndScelta = enScelta.situazioneContabile
        Close()
    End Sub
End Class
