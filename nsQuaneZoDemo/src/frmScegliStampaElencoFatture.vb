''' <summary>
''' Offers a fixed set of choices, one per button, and records the picked one in the public field
''' ndScelta. Each click handler stores its enScelta value and then closes the form at once, so only
''' one choice is ever recorded. A caller can read ndScelta after the form has closed to see what
''' was picked. ndScelta starts as annulla, so closing the form any other way, such as through the
''' window's close box, leaves annulla, which shows that no choice was made.
''' </summary>
Public Class frmScegliStampaElencoFatture
    Public ndScelta As enScelta = enScelta.annulla
    Public Enum enScelta
        annulla
        dettaglio
        dettaglioMateriale
        dettaglioOre
        situazionePagamenti
        passaggiNonFord
    End Enum
    Private Sub btnDettaglio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDettaglio.Click
        ndScelta = enScelta.dettaglio
        Me.Close()
    End Sub

    Private Sub btnDettaglioMateriale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDettaglioMateriale.Click
        ndScelta = enScelta.dettaglioMateriale
        Me.Close()
    End Sub

    Private Sub btnDettaglioOre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDettaglioOre.Click
        ndScelta = enScelta.dettaglioOre
        Me.Close()
    End Sub

    Private Sub btnSituazionePagamenti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSituazionePagamenti.Click
        ndScelta = enScelta.situazionePagamenti
        Me.Close()
    End Sub

    Private Sub btnPassaggiNonFord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPassaggiNonFord.Click
        ndScelta = enScelta.passaggiNonFord
        Me.Close()
    End Sub

End Class
