''' <summary>
''' Filters joined by AND (clsFilterAnd) or OR (clsFilterOr). Nothing items and empty filters are
''' left out; with none left the filter is empty ("").
''' </summary>
Public MustInherit Class clsFilterLista
    Implements iFilter

    ''' <summary>
    ''' This list never holds Nothing, because add leaves it out.
    ''' </summary>
    Private _lst As New List(Of iFilter)
    Private _operatore As String

    Protected Sub New(ByVal operatore As String, ByVal filtri() As iFilter)
        _operatore = operatore
        If Not IsNothing(filtri) Then
            For Each f As iFilter In filtri
                add(f)
            Next
        End If
    End Sub

    Public Sub add(ByVal filter As iFilter)
        If Not IsNothing(filter) Then _lst.Add(filter)
    End Sub

    Private Function fnUnisci(ByVal parti As List(Of String)) As String
        ' One part needs no parentheses. When there are several, each is wrapped so inner
        ' operators keep their grouping: a OR b and c joined by AND give (a OR b) AND (c). No
        ' parts give "".
        If parti.Count = 1 Then Return parti(0)
        Return String.Join(" " & _operatore & " ", parti.Select(Function(p) "(" & p & ")"))
    End Function

    Public Function ndToDT() As String Implements iFilter.ndToDT
        ' Empty results are dropped before joining, so an AND made only of empty filters is itself
        ' empty.
        Return fnUnisci(_lst.Select(Function(f) f.ndToDT()).Where(Function(s) s <> "").ToList)
    End Function

    Public Function ndToSQL() As clsFilterSQL Implements iFilter.ndToSQL
        Dim ris As New clsFilterSQL
        Dim parti As New List(Of String)
        For Each f As iFilter In _lst
            Dim r As clsFilterSQL = f.ndToSQL()
            ' Empty sub-filters are skipped, and the parameters of the kept ones are gathered in
            ' the same order. Their names do not clash because clsFilter numbers them
            ' program-wide.
            If r.ndStrSql <> "" Then
                parti.Add(r.ndStrSql)
                ris.ndParameters.AddRange(r.ndParameters)
            End If
        Next
        ris.ndStrSql = fnUnisci(parti)
        Return ris
    End Function
End Class

Public Class clsFilterAnd
    Inherits clsFilterLista
    Public Sub New(ByVal ParamArray filtri() As iFilter)
        MyBase.New("AND", filtri)
    End Sub
End Class

Public Class clsFilterOr
    Inherits clsFilterLista
    Public Sub New(ByVal ParamArray filtri() As iFilter)
        MyBase.New("OR", filtri)
    End Sub
End Class
