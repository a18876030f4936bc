''' <summary>
''' A tool strip button whose enButton constructor gives it the fixed icon and caption for that
''' value, shown side by side at the icon's own size; the parameterless constructor only runs
''' designer initialization.
''' </summary>
Public Class ndToolStripButton
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

    End Sub

    Public Sub New(ByVal button As enButton)
        ' Runs designer initialization first, so the appearance settings below are applied after
        ' it.
        MyClass.New()
        DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
        ' Icons are drawn at their resource size rather than scaled to the strip's image size.
        ImageScaling = ToolStripItemImageScaling.None
        ' White pixels in each icon are drawn transparent.
        ImageTransparentColor = Color.White

        Select Case button
            Case enButton.Stampa
                Image = My.Resources.stampa
                Text = "Stampa"

            Case enButton.PDF
                Image = My.Resources.pdf_ico
                Text = "PDF"

            Case enButton.Busta
                Image = My.Resources.Mail
                Text = "Busta"

            Case enButton.Fattura
                Image = My.Resources.Fattura
                Text = "Fattura"

            Case enButton.Chiusura
                Image = My.Resources.LucchettoChiuso
                Text = "Chiusura"

            Case enButton.AnnullaChiusura
                Image = My.Resources.LucchettoChiusoAnnulla
                Text = "Annulla chiusura"

            Case enButton.SpostaIn
                Image = My.Resources.spostaIn
                Text = "Sposta in..."

            ' Reached by any integer cast to enButton outside the seven members, such as CType(7,
            ' enButton).
            Case Else
                Throw New Exception("Caso non gestito")
        End Select

    End Sub
End Class

''' <summary>The buttons that ndToolStripButton builds, each with its icon and caption.</summary>
Public Enum enButton
    ''' <summary>
    ''' Each new member needs a matching Case in the constructor, or building that button throws.
    ''' </summary>
    Stampa
    PDF
    Busta
    Fattura
    Chiusura
    AnnullaChiusura
    SpostaIn
End Enum
