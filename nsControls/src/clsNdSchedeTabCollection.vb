''' <summary>
''' Collection che gestisce le schede di un controllo ndSchedeTab
''' </summary>
Public Class clsNdSchedeTabCollection
    Implements System.Collections.Generic.IList(Of clsNdSchedeTab), System.Collections.IList

    ''' <summary>
    ''' Backing store; every member below, generic or not, ends up forwarding to this list.
    ''' </summary>
    Private myList As New System.Collections.Generic.List(Of clsNdSchedeTab)
    ''' <summary>
    ''' The same list object seen through the non-generic interface, used to report List's own
    ''' IsSynchronized, SyncRoot, IsFixedSize and IsReadOnly values.
    ''' </summary>
    Private myIList As System.Collections.IList = myList
    ''' <summary>
    ''' Raised by Add and Insert before the item is stored, so handlers still see the collection
    ''' without it; the Item setter and the removal members do not raise it.
    ''' </summary>
    Public Event evAdd(item As clsNdSchedeTab)

#Region "System.Collections.ICollection"

    Private Sub CopyTo(ByVal array As System.Array, ByVal index As Integer) Implements System.Collections.ICollection.CopyTo
        ' An array whose element type is not clsNdSchedeTab makes CType throw InvalidCastException
        ' before anything is copied.
        Me.CopyTo(CType(array, clsNdSchedeTab()), index)
    End Sub

    Private ReadOnly Property Count1() As Integer Implements System.Collections.ICollection.Count
        Get
            Return Me.Count
        End Get
    End Property

    Private ReadOnly Property IsSynchronized() As Boolean Implements System.Collections.ICollection.IsSynchronized
        Get
            Return myIList.IsSynchronized
        End Get
    End Property

    Private ReadOnly Property SyncRoot() As Object Implements System.Collections.ICollection.SyncRoot
        Get
            Return myIList.SyncRoot
        End Get
    End Property

#End Region

#Region "System.Collections.IEnumerable"

    Private Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        ' Non-generic enumeration hands back the generic List enumerator, so both views yield the
        ' same order.
        Return Me.GetEnumerator
    End Function

#End Region

#Region "System.Collections.IList"

    Private Function Add1(ByVal value As Object) As Integer Implements System.Collections.IList.Add
        ' A value of another type fails in CType before evAdd is raised, leaving the list
        ' unchanged.
        Me.Add(CType(value, clsNdSchedeTab))
        ' Valid because Add always appends: with 3 items the new one lands at index 3, and Count -
        ' 1 after the append is also 3.
        Return myList.Count - 1
    End Function

    Private Sub Clear1() Implements System.Collections.IList.Clear
        Me.Clear()
    End Sub

    Private Function Contains1(ByVal value As Object) As Boolean Implements System.Collections.IList.Contains
        Return Me.Contains(CType(value, clsNdSchedeTab))
    End Function

    Private Function IndexOf1(ByVal value As Object) As Integer Implements System.Collections.IList.IndexOf
        Return Me.IndexOf(CType(value, clsNdSchedeTab))
    End Function

    Private Sub Insert1(ByVal index As Integer, ByVal value As Object) Implements System.Collections.IList.Insert
        Me.Insert(index, CType(value, clsNdSchedeTab))
    End Sub

    Private ReadOnly Property IsFixedSize() As Boolean Implements System.Collections.IList.IsFixedSize
        Get
            Return myIList.IsFixedSize
        End Get
    End Property

    Private ReadOnly Property IsReadOnly1() As Boolean Implements System.Collections.IList.IsReadOnly
        Get
            Return myIList.IsReadOnly
        End Get
    End Property

    Private Property Item1(ByVal index As Integer) As Object Implements System.Collections.IList.Item
        Get
            Return Me.Item(index)
        End Get
        Set(ByVal Value As Object)
            ' The cast runs before the list is touched, so a wrongly typed value throws without
            ' replacing anything.
            Me.Item(index) = CType(Value, clsNdSchedeTab)
        End Set
    End Property

    Private Sub Remove1(ByVal value As Object) Implements System.Collections.IList.Remove
        Me.Remove(CType(value, clsNdSchedeTab))
    End Sub

    Private Sub RemoveAt1(ByVal index As Integer) Implements System.Collections.IList.RemoveAt
        Me.RemoveAt(index)
    End Sub

#End Region

#Region "System.Collections.Generic.ICollection"

    Public Sub Add(ByVal item As clsNdSchedeTab) Implements System.Collections.Generic.ICollection(Of clsNdSchedeTab).Add
        ' The event comes first, then the append; List accepts Nothing, which handlers also
        ' receive as the item.
        RaiseEvent evAdd(item)
        myList.Add(item)
    End Sub

    Public Sub Clear() Implements System.Collections.Generic.ICollection(Of clsNdSchedeTab).Clear
        ' Clears without any notification, like Remove and RemoveAt.
        myList.Clear()
    End Sub

    Public Function Contains(ByVal item As clsNdSchedeTab) As Boolean Implements System.Collections.Generic.ICollection(Of clsNdSchedeTab).Contains
        Return myList.Contains(item)
    End Function

    Public Sub CopyTo(ByVal array() As clsNdSchedeTab, ByVal arrayIndex As Integer) Implements System.Collections.Generic.ICollection(Of clsNdSchedeTab).CopyTo
        myList.CopyTo(array, arrayIndex)
    End Sub

    Public ReadOnly Property Count() As Integer Implements System.Collections.Generic.ICollection(Of clsNdSchedeTab).Count
        Get
            Return myList.Count
        End Get
    End Property

    Public ReadOnly Property IsReadOnly() As Boolean Implements System.Collections.Generic.ICollection(Of clsNdSchedeTab).IsReadOnly
        Get
            ' List(Of T) reports False here, so callers treat the collection as writable.
            Return CType(myList, System.Collections.Generic.ICollection(Of clsNdSchedeTab)).IsReadOnly
        End Get
    End Property

    Public Function Remove(ByVal item As clsNdSchedeTab) As Boolean Implements System.Collections.Generic.ICollection(Of clsNdSchedeTab).Remove
        ' Removes only the first match by Equals, which clsNdSchedeTab does not override, so the
        ' match is the same instance; it returns False when the item is absent.
        Return myList.Remove(item)
    End Function

#End Region

#Region "System.Collections.Generic.IEnumerable"

    Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of clsNdSchedeTab) Implements System.Collections.Generic.IEnumerable(Of clsNdSchedeTab).GetEnumerator
        Return myList.GetEnumerator
    End Function

#End Region

#Region "System.Collections.Generic.IList"

    Public Function IndexOf(ByVal item As clsNdSchedeTab) As Integer Implements System.Collections.Generic.IList(Of clsNdSchedeTab).IndexOf
        Return myList.IndexOf(item)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal item As clsNdSchedeTab) Implements System.Collections.Generic.IList(Of clsNdSchedeTab).Insert
        ' Same event-then-store order as Add; an index outside 0 to Count makes List.Insert throw
        ' after evAdd has already fired.
        RaiseEvent evAdd(item)
        myList.Insert(index, item)
    End Sub

    Default Public Property Item(ByVal index As Integer) As clsNdSchedeTab Implements System.Collections.Generic.IList(Of clsNdSchedeTab).Item
        Get
            Return myList.Item(index)
        End Get
        Set(ByVal value As clsNdSchedeTab)
            ' Replaces the item in place without raising evAdd.
            myList.Item(index) = value
        End Set
    End Property

    Public Sub RemoveAt(ByVal index As Integer) Implements System.Collections.Generic.IList(Of clsNdSchedeTab).RemoveAt
        myList.RemoveAt(index)
    End Sub

#End Region

End Class
