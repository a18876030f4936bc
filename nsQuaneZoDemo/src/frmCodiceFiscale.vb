''' <summary>
''' Dialog that shows a person's surname, name, birthplace, birth date and sex as passed in by the
''' caller, and lets the user work out the value shown in txtCodiceFiscale. The link handler passes
''' the current field texts to ROFP.getCF. Each button closes the form with OK or Cancel as its
''' DialogResult.
''' </summary>
Public Class frmCodiceFiscale

    Public Sub New(ByVal cognome As String, ByVal nome As String, ByVal luogoNascita As String, ByVal dataNascita As String, ByVal sesso As String)

        ' Add any initialization after the InitializeComponent() call.
        InitializeComponent()

        txtCognome.Text = cognome
        txtNome.Text = nome
        txtLuogoNascita.Text = luogoNascita
        txtDataNascita.Text = dataNascita
        cmbSesso.Text = sesso
    End Sub
    Public Sub New(ByVal cognomeNome As String, ByVal luogoNascita As String, ByVal dataNascita As String, ByVal sesso As String)

        ' Add any initialization after the InitializeComponent() call.
        InitializeComponent()
        ' Trimming first keeps a leading space from producing an empty surname.
        cognomeNome = cognomeNome.Trim
        Dim cognome As String = ""
        Dim nome As String = ""
        ' Splits at the first space only: "ROSSI MARIO LUCA" gives surname "ROSSI" and name "MARIO
        ' LUCA". With no space, the whole text becomes the surname and the name stays empty.
        If cognomeNome.Contains(" ") Then
            cognome = cognomeNome.Substring(0, cognomeNome.IndexOf(" "))
            nome = cognomeNome.Substring(cognomeNome.IndexOf(" ") + 1)
        Else
            cognome = cognomeNome
        End If

        txtCognome.Text = cognome
        txtNome.Text = nome
        txtLuogoNascita.Text = luogoNascita
        txtDataNascita.Text = dataNascita
        cmbSesso.Text = sesso
    End Sub
    Private Sub bttAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttAnnulla.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub bttOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttOk.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub bttCalcolaCodiceFiscale_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles bttCalcolaCodiceFiscale.LinkClicked
        ' Only sex is checked before calculating; the other fields go to ROFP.getCF as typed, even
        ' when empty.
        If cmbSesso.Text = "" Then
            MsgBox("Inserire il sesso della persona", vbInformation, "Attenzione")
            Return
        End If
        txtCodiceFiscale.Text = ROFP.getCF(txtCognome.Text, txtNome.Text, cmbSesso.Text, txtLuogoNascita.Text, txtDataNascita.Text)
    End Sub
End Class
