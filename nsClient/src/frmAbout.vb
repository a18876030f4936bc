''' <summary>
''' Information on the program: its name and version and the company it is licensed to.
''' </summary>
Public Class frmAbout

    Public Sub New(ByVal nomeAzienda As String)
        InitializeComponent()
        lblProdotto.Text = Application.ProductName
        lblVersione.Text = "Versione " & Application.ProductVersion
        lblLicenza.Text = "Licenza d'uso concessa a: " & nomeAzienda
    End Sub
End Class
