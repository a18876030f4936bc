' Stand-in for a document scanner, which can't be had on this machine: each acquisition gives a
' blank letter-size page (8.5 x 11 inches) at the resolution asked, with the time of the
' acquisition written at its top, as a page fed through an empty scanner would come back.

Public Class clsScanner

    Public Function fnAcquisisci(Optional ByVal dpi As Integer = 100) As Bitmap
        Dim bmp As New Bitmap(CInt(8.5 * dpi), 11 * dpi)
        bmp.SetResolution(dpi, dpi)
        Using g As Graphics = Graphics.FromImage(bmp), f As New Font("Arial", 10)
            g.Clear(Color.White)
            g.DrawString("Pagina acquisita il " & Now.ToString("dd/MM/yyyy HH:mm:ss"), f, Brushes.Black, dpi \ 2, dpi \ 2)
        End Using
        Return bmp
    End Function

End Class
