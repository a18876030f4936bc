Imports nsClientUpdate.nsAppoggio._Appoggio

Namespace nd
Public Class frmSincronizza
    Inherits Form

    Private lblFile As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}
    Private pbr As New ProgressBar With {.Dock = DockStyle.Bottom}

    Public Sub New()
        Text = "Aggiornamento in corso"
        ClientSize = New Size(420, 90)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        Controls.Add(lblFile)
        Controls.Add(pbr)
    End Sub

    ''' <summary>
    ''' Each name is fetched through fileSync and written under stato.cartellaAvvio with the same
    ''' relative name. A failure shows its error, titled with the file name, and the loop goes on.
    ''' </summary>
    Public Sub fnSincronizza(lstFile As List(Of String))
        pbr.Maximum = lstFile.Count
        For Each nome As String In lstFile
            lblFile.Text = nome
            ' Lets the label repaint before the fetch blocks the UI thread.
            Application.DoEvents()
            Dim ris As clsFileSync.clsRiceviFileParRis = fileSync.fnRiceviFile(New clsFileSync.clsRiceviFilePar(nome))
            If ris.ndEsito = clsFileSync.clsRiceviFileParRis.enEsitoRiceviFile.successo Then
                ris.fnScriviFile(IO.Path.Combine(stato.cartellaAvvio, nome))
            Else
                MsgBox(ris.ndErrore, MsgBoxStyle.Critical, nome)
            End If
            ' Failed files also advance the bar, so it ends at Maximum, the list's count.
            pbr.Value += 1
        Next
    End Sub
End Class
End Namespace
