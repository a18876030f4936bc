' Stand-in for Microsoft.Office.Interop.Outlook (Outlook can't be had here). There is no Outlook
' to select mails in, so the active explorer's selection is always empty: no mail selected.

Public Enum OlSaveAsType
    olMSG = 3
End Enum

Public Class Application
    Private ReadOnly _explorer As New Explorer()

    Public Function ActiveExplorer() As Explorer
        Return _explorer
    End Function
End Class

Public Class Explorer
    Public ReadOnly Property Selection As New Selection()
End Class

Public Class Selection
    Private ReadOnly _items As New List(Of Object)

    Public ReadOnly Property Count As Integer
        Get
            Return _items.Count
        End Get
    End Property

    ''' <summary>1-based, as in Outlook.</summary>
    Public Function Item(ByVal index As Object) As Object
        Return _items(CInt(index) - 1)
    End Function
End Class

Public Class MailItem
    Public Property Subject As String = ""

    ''' <summary>Writes the mail in a plain text form of this stand-in (its subject).</summary>
    Public Sub SaveAs(ByVal Path As String, Optional ByVal Type As Object = Nothing)
        IO.File.WriteAllText(Path, "Subject: " & Subject & vbCrLf)
    End Sub
End Class
