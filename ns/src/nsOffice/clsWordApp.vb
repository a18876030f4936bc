Imports Microsoft.Office.Interop

Namespace nsOffice
    ''' <summary>
    ''' A Word application for the program's prints: opens documents as clsWordDoc.
    ''' </summary>
    Public Class clsWordApp
        Private _app As Word.Application

        Public Sub New(ByVal visible As Boolean)
            _app = New Word.Application
            _app.Visible = visible
        End Sub

        Public ReadOnly Property ndBase As Word.Application
            Get
                Return _app
            End Get
        End Property

        Public Function fnOpenDoc(ByVal fileName As String, ByVal blnReadOnly As Boolean) As clsWordDoc
            Return New clsWordDoc(_app.Documents.Open(FileName:=fileName, [ReadOnly]:=blnReadOnly))
        End Function

        ''' <summary>
        ''' Documents still open are closed without saving.
        ''' </summary>
        Public Sub fnQuit()
            _app.Quit(Word.WdSaveOptions.wdDoNotSaveChanges)
        End Sub
    End Class
End Namespace
