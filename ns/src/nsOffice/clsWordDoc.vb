Imports Microsoft.Office.Interop

Namespace nsOffice
    ''' <summary>
    ''' A Word document being filled: $placeholders$ replaced by text or by the fields of DataRows,
    ''' tables found by a marker written in one of their cells.
    ''' </summary>
    Public Class clsWordDoc
        Private _doc As Word.Document

        ''' <summary>
        ''' The rows whose fields fill the template: each key names a row, and the field campo of the
        ''' row with key K fills the placeholder $K.campo$ (e.g. $F.numero$).
        ''' </summary>
        Public Class clsReplacePar
            Public lstDataRow As New Dictionary(Of String, DataRow)
        End Class

        Public Sub New(ByVal doc As Word.Document)
            _doc = doc
        End Sub

        Public ReadOnly Property ndBase As Word.Document
            Get
                Return _doc
            End Get
        End Property

        Public Property ndSaved As Boolean
            Get
                Return _doc.Saved
            End Get
            Set(ByVal value As Boolean)
                _doc.Saved = value
            End Set
        End Property

        Public Property ndVisibleApp As Boolean
            Get
                Return _doc.Application.Visible
            End Get
            Set(ByVal value As Boolean)
                _doc.Application.Visible = value
            End Set
        End Property

        ''' <summary>
        ''' Replaces every occurrence of findText. In replaceText Chr(7) starts a new line (vbCr a new
        ''' paragraph); a Nothing or DBNull value clears the placeholder.
        ''' </summary>
        Public Sub fnReplace(ByVal findText As String, ByVal replaceText As Object, Optional ByVal matchCase As Boolean = False,
                             Optional ByVal matchWholeWord As Boolean = False, Optional ByVal matchWildcards As Boolean = False)
            Dim testo As String = If(replaceText Is Nothing OrElse IsDBNull(replaceText), "", CStr(replaceText)).Replace("^", "^^").Replace(ChrW(7), "^l")
            _doc.Content.Find.Execute(FindText:=findText, MatchCase:=matchCase, MatchWholeWord:=matchWholeWord, MatchWildcards:=matchWildcards,
                                      ReplaceWith:=testo, Replace:=Word.WdReplace.wdReplaceAll)
        End Sub

        ''' <summary>
        ''' Fills $K.campo$ from every field of every row of par; a row that is Nothing leaves its
        ''' placeholders as they are. ucase writes the values in capitals.
        ''' </summary>
        Public Sub fnReplace(ByVal par As clsReplacePar, Optional ByVal ucase As Boolean = False)
            For Each kv In par.lstDataRow
                If kv.Value Is Nothing Then Continue For
                For Each col As DataColumn In kv.Value.Table.Columns
                    Dim testo = fnFormat(kv.Value(col))
                    If ucase Then testo = testo.ToUpper
                    fnReplace("$" & kv.Key & "." & col.ColumnName & "$", testo)
                Next
            Next
        End Sub

        ''' <summary>
        ''' Dates as dd/MM/yyyy (with HH.mm when they carry a time), amounts as #,0.00, flags as X or
        ''' nothing, null as nothing.
        ''' </summary>
        Private Function fnFormat(ByVal value As Object) As String
            If IsDBNull(value) OrElse value Is Nothing Then Return ""
            If TypeOf value Is Date Then
                Dim d = CDate(value)
                Return d.ToString(If(d.TimeOfDay = TimeSpan.Zero, "dd/MM/yyyy", "dd/MM/yyyy HH.mm"))
            End If
            If TypeOf value Is Decimal Then Return CDec(value).ToString("#,0.00")
            If TypeOf value Is Boolean Then Return If(CBool(value), "X", "")
            Return CStr(value)
        End Function

        ''' <summary>
        ''' The table holding marker in one of its cells, Nothing when the marker is not found.
        ''' </summary>
        Public Function fnFindTable(ByVal marker As String) As clsWordTable
            Dim rng = _doc.Content
            If Not rng.Find.Execute(FindText:=marker) Then Return Nothing
            Return New clsWordTable(rng.Tables(1))
        End Function

        Public Sub fnProtect(ByVal type As Word.WdProtectionType, ByVal noReset As Boolean, ByVal password As String)
            _doc.Protect(type, noReset, password)
        End Sub

        Public Sub fnSave()
            _doc.Save()
        End Sub

        ''' <summary>
        ''' Closes without saving: callers save first with fnSave.
        ''' </summary>
        Public Sub fnClose()
            _doc.Close(Word.WdSaveOptions.wdDoNotSaveChanges)
        End Sub
    End Class
End Namespace
