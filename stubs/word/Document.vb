' Stand-in for Microsoft.Office.Interop.Word (Word can't be had here): a document kept in a plain text
' form of its own, UTF-8, one line each:
'   #PROTEZIONE n        protection (WdProtectionType), when not wdNoProtection
'   #VAR name=value      a document variable
'   [TABELLA]            starts a table; each following line is a row, its cells separated by tabs
'   [BORDO]              (inside a table) the next row has a single top border
'   [/TABELLA]           ends the table
'   any other line       a paragraph
' In cells and variable values \n is a line break, \t a tab, \\ a backslash. A field shows a document
' variable: {DOCVARIABLE name} or, after Fields.Update, {DOCVARIABLE name|result}.
' While open the file stays open (others may only read it), as Word keeps it locked.
Imports System.Text.RegularExpressions

Public Interface _Document
    ReadOnly Property Fields As Fields
    ReadOnly Property Variables As Variables
End Interface

Friend Interface ITesto
    Property testo As String
End Interface

Friend Class Paragrafo
    Implements ITesto
    Public Property testo As String Implements ITesto.testo
End Class

Public Class Document
    Implements _Document
    Private _fs As IO.FileStream
    Private _frm As frmDocumento
    Friend blocchi As New List(Of Object)
    Friend variabili As New Dictionary(Of String, Variable)(StringComparer.OrdinalIgnoreCase)
    Friend Shared reCampo As New Regex("\{DOCVARIABLE\s+([^\s|}]+)(?:\|([^}]*))?\}")

    Public ReadOnly Property Application As Application
    Public ReadOnly Property FullName As String
    Public ReadOnly Property [ReadOnly] As Boolean
    Public Property Saved As Boolean = True
    Public ReadOnly Property ProtectionType As WdProtectionType = WdProtectionType.wdNoProtection

    Friend Sub New(app As Application, fileName As String, soloLettura As Boolean)
        Application = app
        FullName = IO.Path.GetFullPath(fileName)
        [ReadOnly] = soloLettura OrElse (IO.File.GetAttributes(FullName) And IO.FileAttributes.ReadOnly) <> 0
        _fs = New IO.FileStream(FullName, IO.FileMode.Open, If([ReadOnly], IO.FileAccess.Read, IO.FileAccess.ReadWrite), IO.FileShare.Read)
        Using sr As New IO.StreamReader(_fs, Text.Encoding.UTF8, True, 4096, True)
            fnLeggi(sr.ReadToEnd)
        End Using
    End Sub

    Public ReadOnly Property Name As String
        Get
            Return IO.Path.GetFileName(FullName)
        End Get
    End Property

    Public ReadOnly Property Content As Range
        Get
            Return New Range(Me, Nothing)
        End Get
    End Property

    Public ReadOnly Property Fields As Fields Implements _Document.Fields
        Get
            Return New Fields(Me)
        End Get
    End Property

    Public ReadOnly Property Variables As Variables Implements _Document.Variables
        Get
            Return New Variables(Me)
        End Get
    End Property

    Public Sub Activate()
        If _frm IsNot Nothing Then _frm.Activate()
    End Sub

    Public Sub Protect(Type As WdProtectionType, Optional NoReset As Object = Nothing, Optional Password As Object = Nothing)
        ' NoReset and Password are ignored here, and the document keeps no password; Word stores
        ' the password given to Protect and asks for it again to unprotect.
        _ProtectionType = Type
        Saved = False
    End Sub

    Public Sub PrintOut()
        Application.fnStampa(Me)
    End Sub

    Public Sub Save()
        If [ReadOnly] Then Throw New IO.IOException("Documento di sola lettura: " & FullName)
        Dim enc As New Text.UTF8Encoding(True)
        Dim dati = enc.GetPreamble.Concat(enc.GetBytes(fnTestoSemplice)).ToArray
        _fs.SetLength(0)
        _fs.Write(dati, 0, dati.Length)
        _fs.Flush(True)
        Saved = True
    End Sub

    ''' <summary>
    ''' SaveChanges missing means prompt, which only a visible document can do; otherwise the changes
    ''' are dropped.
    ''' </summary>
    Public Sub Close(Optional SaveChanges As Object = Nothing)
        If _fs Is Nothing Then Return
        Dim opz = If(SaveChanges Is Nothing, WdSaveOptions.wdPromptToSaveChanges, CType(CInt(SaveChanges), WdSaveOptions))
        If Not Saved AndAlso Not [ReadOnly] Then
            If opz = WdSaveOptions.wdSaveChanges OrElse (opz = WdSaveOptions.wdPromptToSaveChanges AndAlso _frm IsNot Nothing AndAlso _frm.Visible AndAlso
                MessageBox.Show("Salvare le modifiche a " & Name & "?", "Word", MessageBoxButtons.YesNo) = DialogResult.Yes) Then Save()
        End If
        _fs.Dispose()
        _fs = Nothing
        Application.Documents.lista.Remove(Me)
        If _frm IsNot Nothing Then
            _frm.chiusaDalDocumento = True
            If _frm.InvokeRequired Then _frm.Invoke(New MethodInvoker(AddressOf _frm.Close)) Else _frm.Close()
            _frm = Nothing
        End If
    End Sub

    Friend Sub fnMostra(visibile As Boolean)
        If visibile AndAlso _frm Is Nothing Then
            _frm = New frmDocumento(Me)
            _frm.Show()
        ElseIf _frm IsNot Nothing Then
            If _frm.InvokeRequired Then _frm.Invoke(Sub() _frm.Visible = visibile) Else _frm.Visible = visibile
        End If
    End Sub

    ''' <summary>Every text of the document in order: paragraphs and table cells.</summary>
    Friend Function fnTesti() As List(Of ITesto)
        Dim l As New List(Of ITesto)
        For Each b In blocchi
            If TypeOf b Is Table Then
                For Each r In CType(b, Table).righe
                    l.AddRange(r.celle)
                Next
            Else
                l.Add(CType(b, Paragrafo))
            End If
        Next
        Return l
    End Function

    Friend Sub fnLeggi(testo As String)
        blocchi.Clear()
        variabili.Clear()
        _ProtectionType = WdProtectionType.wdNoProtection
        Dim righe = testo.Replace(vbCrLf, vbLf).Split(CChar(vbLf)).ToList
        If righe.Count > 0 AndAlso righe.Last = "" Then righe.RemoveAt(righe.Count - 1)
        Dim tab As Table = Nothing, bordo As Boolean
        For Each riga In righe
            If tab IsNot Nothing Then
                If riga = "[/TABELLA]" Then
                    tab = Nothing
                ElseIf riga = "[BORDO]" Then
                    bordo = True
                Else
                    Dim r As New Row(tab)
                    For Each c In riga.Split(CChar(vbTab))
                        r.celle.Add(New Cell(r) With {.testo = fnDecodifica(c)})
                    Next
                    If bordo Then r.bordi(WdBorderType.wdBorderTop) = WdLineStyle.wdLineStyleSingle
                    bordo = False
                    tab.righe.Add(r)
                End If
            ElseIf riga = "[TABELLA]" Then
                tab = New Table(Me)
                blocchi.Add(tab)
            ElseIf riga.StartsWith("#VAR ") AndAlso riga.Contains("=") Then
                Dim n = riga.Substring(5, riga.IndexOf("=") - 5)
                variabili(n) = New Variable(Me, n, fnDecodifica(riga.Substring(riga.IndexOf("=") + 1)))
            ElseIf riga.StartsWith("#PROTEZIONE ") Then
                _ProtectionType = CType(CInt(riga.Substring(12)), WdProtectionType)
            Else
                blocchi.Add(New Paragrafo With {.testo = riga})
            End If
        Next
    End Sub

    Friend Function fnTestoSemplice() As String
        Dim sb As New Text.StringBuilder
        If ProtectionType <> WdProtectionType.wdNoProtection Then sb.Append("#PROTEZIONE " & CInt(ProtectionType) & vbCrLf)
        For Each v In variabili.Values
            sb.Append("#VAR " & v.Name & "=" & fnCodifica(v.Value) & vbCrLf)
        Next
        For Each b In blocchi
            If TypeOf b Is Table Then
                sb.Append("[TABELLA]" & vbCrLf)
                For Each r In CType(b, Table).righe
                    If r.Borders(WdBorderType.wdBorderTop).LineStyle <> WdLineStyle.wdLineStyleNone Then sb.Append("[BORDO]" & vbCrLf)
                    sb.Append(String.Join(vbTab, r.celle.Select(Function(c) fnCodifica(c.testo))) & vbCrLf)
                Next
                sb.Append("[/TABELLA]" & vbCrLf)
            Else
                For Each l In fnRighe(CType(b, Paragrafo).testo)
                    sb.Append(l & vbCrLf)
                Next
            End If
        Next
        Return sb.ToString
    End Function

    ''' <summary>The printed page: fields show their result, tables come out in aligned columns.</summary>
    Friend Function fnTestoStampa() As String
        Dim sb As New Text.StringBuilder
        For Each b In blocchi
            If TypeOf b Is Table Then
                Dim righe = CType(b, Table).righe
                Dim larg As New List(Of Integer)
                For Each r In righe
                    For i = 0 To r.celle.Count - 1
                        If larg.Count <= i Then larg.Add(0)
                        larg(i) = Math.Max(larg(i), fnRighe(fnRisultati(r.celle(i).testo)).Max(Function(x) x.Length))
                    Next
                Next
                For Each r In righe
                    If r.Borders(WdBorderType.wdBorderTop).LineStyle <> WdLineStyle.wdLineStyleNone Then sb.Append(New String("-"c, larg.Sum + 3 * Math.Max(larg.Count - 1, 0)) & vbCrLf)
                    Dim celle = r.celle.Select(Function(c) fnRighe(fnRisultati(c.testo))).ToList
                    For k = 0 To celle.Max(Function(c) c.Length) - 1
                        Dim kk = k
                        sb.Append(String.Join(" | ", celle.Select(Function(c, i) If(kk < c.Length, c(kk), "").PadRight(larg(i)))).TrimEnd & vbCrLf)
                    Next
                Next
            Else
                For Each l In fnRighe(fnRisultati(CType(b, Paragrafo).testo))
                    sb.Append(l & vbCrLf)
                Next
            End If
        Next
        Return sb.ToString
    End Function

    Private Shared Function fnRisultati(testo As String) As String
        Return reCampo.Replace(testo, Function(m) m.Groups(2).Value)
    End Function

    Private Shared Function fnRighe(testo As String) As String()
        Return testo.Replace(vbCrLf, vbCr).Split(New Char() {CChar(vbCr), CChar(vbLf), ChrW(11)})
    End Function

    Private Shared Function fnCodifica(testo As String) As String
        Return String.Join("\n", fnRighe(testo.Replace("\", "\\").Replace(vbTab, "\t")))
    End Function

    Private Shared Function fnDecodifica(testo As String) As String
        Return Regex.Replace(testo, "\\(.)", Function(m) If(m.Groups(1).Value = "n", vbCr, If(m.Groups(1).Value = "t", vbTab, m.Groups(1).Value)))
    End Function
End Class

Public Class Variables
    Private _doc As Document

    Friend Sub New(doc As Document)
        _doc = doc
    End Sub

    Default Public ReadOnly Property Item(index As Object) As Variable
        Get
            ' The index is always turned into a name, so Variables(1) looks for a variable called
            ' "1"; Word also accepts a number here and takes it as the variable's 1-based
            ' position.
            If Not _doc.variabili.ContainsKey(CStr(index)) Then Throw New ArgumentException("Variabile inesistente: " & CStr(index))
            Return _doc.variabili(CStr(index))
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return _doc.variabili.Count
        End Get
    End Property
End Class

Public Class Variable
    Private _doc As Document
    Private _value As String
    Public ReadOnly Property Name As String

    Friend Sub New(doc As Document, name As String, value As String)
        _doc = doc
        Me.Name = name
        _value = value
    End Sub

    Public Property Value As String
        Get
            Return _value
        End Get
        Set(value As String)
            _value = value
            _doc.Saved = False
        End Set
    End Property
End Class

Public Class Fields
    Private _doc As Document

    Friend Sub New(doc As Document)
        _doc = doc
    End Sub

    ''' <summary>Each field takes the current value of its variable (an unknown one shows nothing).</summary>
    Public Function Update() As Integer
        For Each t In _doc.fnTesti
            ' Word, unlike this stub, gives an error message as the result of a field whose
            ' variable does not exist.
            Dim nuovo = Document.reCampo.Replace(t.testo, Function(m) "{DOCVARIABLE " & m.Groups(1).Value & "|" &
                If(_doc.variabili.ContainsKey(m.Groups(1).Value), _doc.variabili(m.Groups(1).Value).Value, "") & "}")
            If nuovo <> t.testo Then
                t.testo = nuovo
                _doc.Saved = False
            End If
        Next
        ' Always 0 here; Word returns 0 only when every field updated without error, and otherwise
        ' the index of the first field that failed.
        Return 0
    End Function
End Class
