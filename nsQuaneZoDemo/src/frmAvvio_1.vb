' Serves as a start panel where the user picks one of three areas (Officina, Soccorso/Deposito,
' Noleggio) and then opens list views within it. Each picture box and its matching link label call
' fnAttiva with the same enModulo value. fnAttiva shows only that area's group box and selects a
' menu button through frmAvvio.nav. The other links each call a small fn routine that hands a view
' form type to app.frm.fnApriFormVista, always passing frmAvvio first, this form fourth and False
' last. The three invoice links share frmVFatture and differ only in the "lineaFatt" value in the
' parameter dictionary.
Imports ns

Public Class frmAvvio_1

    ''' <summary>
    ''' Identifies the three areas; fnAttiva maps each member to its group box and to a menu-button
    ''' key string.
    ''' </summary>
    Private Enum enModulo
        Officina
        SoccorsoDeposito
        Noleggio
    End Enum

#Region "Officina"

    Private Sub lnkOfficina_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkOfficina.LinkClicked
        fnAttiva(enModulo.Officina)
    End Sub

    ''' <summary>
    ''' The picture box and the link both route to fnAttiva, so either control produces the same
    ''' display state.
    ''' </summary>
    Private Sub pbOfficina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbOfficina.Click
        fnAttiva(enModulo.Officina)
    End Sub

    ''' <summary>
    ''' Hiding all three groups before the Select Case leaves at most one group visible. A value
    ''' outside the three enum members would leave every group hidden and no menu button selected.
    ''' </summary>
    Private Sub fnAttiva(ByVal modulo As enModulo)

        'Visualizza il gruppo relativo al modulo scelto

        grbOfficina.Visible = False
        grbSoccorsoDeposito.Visible = False
        grbNoleggio.Visible = False

        Select Case modulo

            Case enModulo.Officina

                grbOfficina.Visible = True
                frmAvvio.nav.fnSelectMnuButton("Officina")

            Case enModulo.SoccorsoDeposito

                grbSoccorsoDeposito.Visible = True
                ' The key passed here is "Deposito", which differs from the enum member name, so
                ' the menu keys cannot be derived from enModulo names.
                frmAvvio.nav.fnSelectMnuButton("Deposito")

            Case enModulo.Noleggio

                grbNoleggio.Visible = True
                frmAvvio.nav.fnSelectMnuButton("Noleggio")

        End Select

    End Sub

    ''' <summary>
    ''' Width / 2 yields a Double that is converted to Integer with round-half-to-even, so a width
    ''' of 801 gives 400 (400.5 rounds down) and 803 gives 402. Because this runs on every resize,
    ''' the panes return to equal halves and any position the user dragged is overridden.
    ''' </summary>
    Private Sub SplitContainer1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles SplitContainer1.Resize

        'Imposta lo spliter a metà larghezza del form

        SplitContainer1.SplitterDistance = SplitContainer1.Width / 2

    End Sub

    Private Sub lnkSolleciti_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSolleciti.LinkClicked

        fnSolleciti()

    End Sub

    Private Sub lnkFatture_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkFattureOfficina.LinkClicked

        fnFattureOfficina()

    End Sub

    Private Sub lnkSchede_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSchede.LinkClicked

        fnSchede()

    End Sub

    ''' <summary>
    ''' Passes Nothing instead of a parameter dictionary, unlike the invoice openers.
    ''' </summary>
    Private Sub fnSchede()

        'Apre lista delle schede

        app.frm.fnApriFormVista(frmAvvio, GetType(frmVSchede), Nothing, Me, False)

    End Sub

    Private Sub fnSolleciti()

        'Apre lista dei solleciti

        app.frm.fnApriFormVista(frmAvvio, GetType(frmVSolleciti), Nothing, Me, False)

    End Sub

    Private Sub fnFattureOfficina()

        'Apre lista delle fatture per l'Officina

        Dim Parametri As Dictionary(Of String, Object) = _string.ndToDictionary("lineaFatt", "E")

        app.frm.fnApriFormVista(frmAvvio, GetType(frmVFatture), Parametri, Me, False)

    End Sub

#End Region

#Region "Soccorso / Deposito"

    ''' <summary>
    ''' Together with the picture-box handler below, either control activates the Soccorso/Deposito
    ''' group.
    ''' </summary>
    Private Sub lnkSoccorsoDeposito_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSoccorsoDeposito.LinkClicked

        fnAttiva(enModulo.SoccorsoDeposito)

    End Sub

    Private Sub pbSoccorsoDeposito_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbSoccorsoDeposito.Click

        fnAttiva(enModulo.SoccorsoDeposito)

    End Sub

#End Region

#Region "Noleggio"

    Private Sub pbNoleggio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbNoleggio.Click

        fnAttiva(enModulo.Noleggio)

    End Sub

    ''' <summary>
    ''' Pairs with pbNoleggio_Click so both controls activate the Noleggio group.
    ''' </summary>
    Private Sub lnkNoleggio_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkNoleggio.LinkClicked

        fnAttiva(enModulo.Noleggio)

    End Sub

    Private Sub lnkDepositi_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDepositi.LinkClicked

        fnDepositi()

    End Sub

    Private Sub lnkFattureSoccorsoDeposito_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkFattureSoccorsoDeposito.LinkClicked

        fnFattureSoccorsoDeposito()

    End Sub

    Private Sub fnDepositi()

        'Apre lista dei depositi / soccorsi

        app.frm.fnApriFormVista(frmAvvio, GetType(frmVDepositi), Nothing, Me, False)

    End Sub

    ''' <summary>
    ''' Opens the same frmVFatture view as the Officina and Noleggio invoice links, here with
    ''' "lineaFatt" set to "G".
    ''' </summary>
    Private Sub fnFattureSoccorsoDeposito()

        'Apre lista delle fatture

        Dim Parametri As Dictionary(Of String, Object) = _string.ndToDictionary("lineaFatt", "G")

        app.frm.fnApriFormVista(frmAvvio, GetType(frmVFatture), Parametri, Me, False)

    End Sub

#End Region

#Region "Noleggio"

    Private Sub lnkPrenotazioni_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkPrenotazioni.LinkClicked

        fnPrenotazioni()

    End Sub

    Private Sub lnkContratti_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkContratti.LinkClicked

        fnContratti()

    End Sub

    Private Sub lnkFattureNoleggio_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkFattureNoleggio.LinkClicked

        fnFattureNoleggio()

    End Sub

    ''' <summary>
    ''' Like fnSchede, opens its view with no parameter dictionary.
    ''' </summary>
    Private Sub fnPrenotazioni()

        'Apre lista delle prenotazioni di noleggio

        app.frm.fnApriFormVista(frmAvvio, GetType(frmVPrenotazioni), Nothing, Me, False)

    End Sub

    Private Sub fnContratti()

        'Apre lista dei contratti

        app.frm.fnApriFormVista(frmAvvio, GetType(frmVContratti), Nothing, Me, False)

    End Sub

    ''' <summary>
    ''' Sets "lineaFatt" to "A" for this area's invoice list; everything else matches the other two
    ''' invoice openers.
    ''' </summary>
    Private Sub fnFattureNoleggio()

        'Apre lista delle fatture per il Noleggio

        Dim Parametri As Dictionary(Of String, Object) = _string.ndToDictionary("lineaFatt", "A")

        app.frm.fnApriFormVista(frmAvvio, GetType(frmVFatture), Parametri, Me, False)

    End Sub

#End Region

#Region "Uscita"

    Private Sub lnkUscita_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkUscita.LinkClicked

        fnUscita()

    End Sub

    Private Sub pbUscita_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbUscita.Click

        fnUscita()

    End Sub

    ''' <summary>
    ''' Both exit controls end here, so they behave identically.
    ''' </summary>
    Private Sub fnUscita()
        ' Closes frmAvvio, the form passed first to every view opener, rather than Me.
        frmAvvio.Close()
    End Sub

#End Region

    Private Sub lnkTrasferimenti_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTrasferimenti.LinkClicked

        fnTrasferimenti()

    End Sub

    ''' <summary>
    ''' Reached from a link outside the three area regions, and opens its view with no parameters in
    ''' the same way as the other list openers.
    ''' </summary>
    Private Sub fnTrasferimenti()


        'Apre lista dei trasferimenti

        app.frm.fnApriFormVista(frmAvvio, GetType(frmVTrasferimenti), Nothing, Me, False)

    End Sub
End Class
