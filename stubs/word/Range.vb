' Stand-in for Microsoft.Office.Interop.Word (Word can't be had here): ranges, find and replace, tables.
' A range is the whole document, one cell, or the paragraph or cell where Find found its text.
' Find matches plain text (MatchWildcards and the sounds-like options are not supported); the
' replacement text knows ^p (paragraph), ^l (line break), ^t (tab), ^& (found text) and ^^.
Imports System.Text.RegularExpressions

Public Class Range
    Private _doc As Document
    Private _testo As ITesto

    Friend Sub New(doc As Document, testo As ITesto)
        _doc = doc
        _testo = testo
    End Sub

    Public ReadOnly Property Find As New Find(Me)

    Friend ReadOnly Property doc As Document
        Get
            Return _doc
        End Get
    End Property

    Friend Property testo As ITesto
        Get
            Return _testo
        End Get
        Set(value As ITesto)
            _testo = value
        End Set
    End Property

    Public Property Text As String
        Get
            ' A cell's text comes back without the end-of-cell marker (carriage return plus
            ' Chr(7)) that Word adds to a cell range's Text. The whole document gives the
            ' column-aligned print text, while Word's Content.Text separates cells with those
            ' markers instead.
            Return If(_testo Is Nothing, _doc.fnTestoStampa, _testo.testo)
        End Get
        Set(value As String)
            ' Word lets Content.Text be set, replacing the whole document; here that throws.
            If _testo Is Nothing Then Throw New NotSupportedException("Word (stand-in): Text si scrive solo in una cella o in un paragrafo")
            _testo.testo = value
            _doc.Saved = False
        End Set
    End Property

    Public ReadOnly Property Tables As Tables
        Get
            If TypeOf _testo Is Cell Then Return New Tables({CType(_testo, Cell).riga.tabella})
            If _testo IsNot Nothing Then Return New Tables({})
            Return New Tables(_doc.blocchi.OfType(Of Table))
        End Get
    End Property
End Class

Public Class Find
    Private _range As Range

    Friend Sub New(range As Range)
        _range = range
    End Sub

    Public Property Found As Boolean

    ''' <summary>
    ''' Without Replace the range moves to the first paragraph or cell holding FindText; with
    ''' wdReplaceOne or wdReplaceAll the text is replaced in the range. True when something matched.
    ''' </summary>
    Public Function Execute(Optional FindText As Object = Nothing, Optional MatchCase As Object = Nothing, Optional MatchWholeWord As Object = Nothing,
                            Optional MatchWildcards As Object = Nothing, Optional MatchSoundsLike As Object = Nothing, Optional MatchAllWordForms As Object = Nothing,
                            Optional Forward As Object = Nothing, Optional Wrap As Object = Nothing, Optional Format As Object = Nothing,
                            Optional ReplaceWith As Object = Nothing, Optional Replace As Object = Nothing) As Boolean
        ' Forward, Wrap and Format are ignored. The search always runs through every paragraph and
        ' cell of the range from the first one, in document order, wherever Word's wrap setting
        ' would stop.
        Dim modello = Regex.Escape(CStr(FindText))
        If CBool(If(MatchWholeWord, False)) Then modello = "(?<!\w)" & modello & "(?!\w)"
        Dim re As New Regex(modello, If(CBool(If(MatchCase, False)), RegexOptions.None, RegexOptions.IgnoreCase))
        Dim sost = CType(CInt(If(Replace, WdReplace.wdReplaceNone)), WdReplace)
        Dim testi = If(_range.testo Is Nothing, _range.doc.fnTesti, New List(Of ITesto) From {_range.testo})
        Found = False
        For Each t In testi
            If Not re.IsMatch(t.testo) Then Continue For
            Found = True
            If sost = WdReplace.wdReplaceNone Then
                _range.testo = t
                Exit For
            End If
            t.testo = re.Replace(t.testo, Function(m) fnSostituzione(CStr(If(ReplaceWith, "")), m.Value), If(sost = WdReplace.wdReplaceOne, 1, -1))
            _range.doc.Saved = False
            If sost = WdReplace.wdReplaceOne Then Exit For
        Next
        Return Found
    End Function

    Private Shared Function fnSostituzione(testo As String, trovato As String) As String
        Return Regex.Replace(testo, "\^(.)", Function(m)
                                                 Select Case m.Groups(1).Value
                                                     Case "p" : Return vbCr
                                                     Case "l" : Return ChrW(11)
                                                     Case "t" : Return vbTab
                                                     Case "&" : Return trovato
                                                     ' Any other caret code gives just the character
                                                     ' after the caret. So ^c, which Word replaces with
                                                     ' the clipboard contents, becomes a plain c.
                                                     Case Else : Return m.Groups(1).Value
                                                 End Select
                                             End Function)
    End Function
End Class

Public Class Tables
    Implements IEnumerable
    Private _lista As List(Of Table)

    Friend Sub New(lista As IEnumerable(Of Table))
        _lista = lista.ToList
    End Sub

    Default Public ReadOnly Property Item(index As Integer) As Table
        Get
            Return _lista(index - 1)
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return _lista.Count
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return _lista.GetEnumerator
    End Function
End Class

Public Class Table
    Friend doc As Document
    Friend righe As New List(Of Row)

    Friend Sub New(doc As Document)
        Me.doc = doc
    End Sub

    Public ReadOnly Property Rows As Rows
        Get
            Return New Rows(Me)
        End Get
    End Property
End Class

Public Class Rows
    Private _tab As Table

    Friend Sub New(tab As Table)
        _tab = tab
    End Sub

    Default Public ReadOnly Property Item(index As Integer) As Row
        Get
            Return _tab.righe(index - 1)
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return _tab.righe.Count
        End Get
    End Property

    ''' <summary>The new row, empty, takes the cells and borders of the last row (or of BeforeRow, before which it goes).</summary>
    Public Function Add(Optional BeforeRow As Object = Nothing) As Row
        Dim modello = If(CType(BeforeRow, Row), _tab.righe.Last)
        Dim r As New Row(_tab)
        For i = 1 To modello.celle.Count
            r.celle.Add(New Cell(r) With {.testo = ""})
        Next
        For Each b In modello.bordi
            r.bordi(b.Key) = b.Value
        Next
        If BeforeRow Is Nothing Then _tab.righe.Add(r) Else _tab.righe.Insert(_tab.righe.IndexOf(modello), r)
        _tab.doc.Saved = False
        Return r
    End Function
End Class

Public Class Row
    Friend tabella As Table
    Friend celle As New List(Of Cell)
    Friend bordi As New Dictionary(Of WdBorderType, WdLineStyle)

    Friend Sub New(tabella As Table)
        Me.tabella = tabella
    End Sub

    Public ReadOnly Property Cells As Cells
        Get
            Return New Cells(Me)
        End Get
    End Property

    Public ReadOnly Property Borders As Borders
        Get
            Return New Borders(Me)
        End Get
    End Property

    Public Sub Delete()
        tabella.righe.Remove(Me)
        tabella.doc.Saved = False
    End Sub
End Class

Public Class Cells
    Private _riga As Row

    Friend Sub New(riga As Row)
        _riga = riga
    End Sub

    Default Public ReadOnly Property Item(index As Integer) As Cell
        Get
            Return _riga.celle(index - 1)
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return _riga.celle.Count
        End Get
    End Property
End Class

Public Class Cell
    Implements ITesto
    Friend riga As Row

    Friend Sub New(riga As Row)
        Me.riga = riga
    End Sub

    Friend Property testo As String Implements ITesto.testo

    Public ReadOnly Property Range As Range
        Get
            Return New Range(riga.tabella.doc, Me)
        End Get
    End Property
End Class

Public Class Borders
    Private _riga As Row

    Friend Sub New(riga As Row)
        _riga = riga
    End Sub

    Default Public ReadOnly Property Item(index As WdBorderType) As Border
        Get
            Return New Border(_riga, index)
        End Get
    End Property
End Class

Public Class Border
    Private _riga As Row
    Private _tipo As WdBorderType

    Friend Sub New(riga As Row, tipo As WdBorderType)
        _riga = riga
        _tipo = tipo
    End Sub

    ''' <summary>Only the top border is kept in the saved document and printed.</summary>
    Public Property LineStyle As WdLineStyle
        Get
            Dim s As WdLineStyle
            Return If(_riga.bordi.TryGetValue(_tipo, s), s, WdLineStyle.wdLineStyleNone)
        End Get
        Set(value As WdLineStyle)
            _riga.bordi(_tipo) = value
            _riga.tabella.doc.Saved = False
        End Set
    End Property
End Class
