' Stand-in for Microsoft.Office.Interop.Word (Word can't be had here): the application, created with New
' or CreateObject("Word.Application"). Its documents are plain text files (format in Document.vb); when
' visible it shows each document in a window, and PrintOut writes the printed text to a file.
Imports System.Runtime.InteropServices

<ProgId("Word.Application")>
Public Class Application
    Private _visible As Boolean

    Public ReadOnly Property Documents As New Documents(Me)
    Public ReadOnly Property NormalTemplate As New Template
    Public Property ActivePrinter As String = "Stampante predefinita"

    Public Property Visible As Boolean
        Get
            Return _visible
        End Get
        Set(value As Boolean)
            _visible = value
            For Each d In Documents.lista.ToArray
                d.fnMostra(value)
            Next
        End Set
    End Property

    Public Sub Quit(Optional SaveChanges As Object = Nothing)
        For Each d In Documents.lista.ToArray
            d.Close(SaveChanges)
        Next
    End Sub

    ''' <summary>
    ''' The printer is a folder named after ActivePrinter under the temp folder; the path of the
    ''' printed file goes to the console.
    ''' </summary>
    Friend Sub fnStampa(doc As Document)
        Dim cartella = IO.Path.Combine(IO.Path.GetTempPath(), "WordStampe", String.Join("_", ActivePrinter.Split(IO.Path.GetInvalidFileNameChars)))
        IO.Directory.CreateDirectory(cartella)
        Dim file = IO.Path.Combine(cartella, IO.Path.GetFileNameWithoutExtension(doc.Name) & "_" & Now.ToString("yyyyMMdd_HHmmss_fff") & ".txt")
        IO.File.WriteAllText(file, doc.fnTestoStampa, Text.Encoding.UTF8)
        Console.WriteLine("Word (stand-in): " & doc.Name & " stampato su """ & ActivePrinter & """ nel file " & file)
    End Sub
End Class

Public Class Documents
    Implements IEnumerable
    Private _app As Application
    Friend lista As New List(Of Document)

    Friend Sub New(app As Application)
        _app = app
    End Sub

    Public Function Open(FileName As Object, Optional ConfirmConversions As Object = Nothing, Optional [ReadOnly] As Object = Nothing) As Document
        Dim d As New Document(_app, CStr(FileName), CBool(If([ReadOnly], False)))
        lista.Add(d)
        If _app.Visible Then d.fnMostra(True)
        Return d
    End Function

    Public ReadOnly Property Count As Integer
        Get
            Return lista.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(index As Object) As Document
        Get
            Return lista(CInt(index) - 1)
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return lista.GetEnumerator
    End Function
End Class

Public Class Template
    Public Property Saved As Boolean = True
End Class

''' <summary>
''' The window of a visible document: its plain text, editable unless the document is protected or
''' read-only. Closing it closes the document, asking first whether to save the text the user changed.
''' </summary>
Friend Class frmDocumento
    Inherits Form
    Private _doc As Document
    Private txt As New TextBox With {.Multiline = True, .Dock = DockStyle.Fill, .ScrollBars = ScrollBars.Both, .WordWrap = False, .Font = New Font(FontFamily.GenericMonospace, 9)}
    Friend chiusaDalDocumento As Boolean

    Friend Sub New(doc As Document)
        _doc = doc
        Text = doc.Name & " - Word (stand-in)"
        Size = New Size(800, 600)
        txt.Text = doc.fnTestoSemplice
        txt.ReadOnly = doc.ReadOnly OrElse doc.ProtectionType <> WdProtectionType.wdNoProtection
        Controls.Add(txt)
    End Sub

    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        MyBase.OnFormClosing(e)
        If chiusaDalDocumento OrElse e.Cancel Then Return
        If txt.Modified AndAlso Not txt.ReadOnly Then
            Select Case MessageBox.Show("Salvare le modifiche a " & _doc.Name & "?", "Word", MessageBoxButtons.YesNoCancel)
                Case DialogResult.Cancel
                    e.Cancel = True
                    Return
                Case DialogResult.Yes
                    _doc.fnLeggi(txt.Text)
                    _doc.Save()
            End Select
        End If
        _doc.Close(WdSaveOptions.wdDoNotSaveChanges)
    End Sub
End Class
