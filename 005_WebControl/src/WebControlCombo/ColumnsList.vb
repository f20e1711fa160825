' Keeps the ordered ColumnList entries in a growable array, where _count marks how many leading
' slots are in use. Add handles both insertion and reordering. It looks columns up by key without
' regard to case and shifts the array to put the column at its requested slot. It then renumbers
' each shifted column's _index, sets the owner, and raises ItemAdded, ItemMoved or ItemChanged.
' Columns call back through NotifyItemChanged when display settings change. Remove and Clear
' dispose the columns they drop before compacting or replacing the array, and a nested enumerator
' walks the live collection by position.
Namespace WebControlCombo
Public NotInheritable Class ColumnsList
    Implements ICollection, IDisposable, IList

#Region " Declarations "
    ' Variables
    Private Shared _sharedCounter As Integer
    Private _count As Integer
    ''' <summary>
    ''' The length is the capacity and may exceed _count; slots from _count upward hold Nothing
    ''' after growth or removal.
    ''' </summary>
    Private _items() As ColumnList
    Private _refreshed As Boolean
    Private _disposed As Boolean

    ' Delegates
    Friend Delegate Sub ClearedHandler()
    Friend Delegate Sub ItemAddedHandler(ByVal Item As ColumnList)
    Friend Delegate Sub ItemChangedHandler(ByVal Item As ColumnList)
    Friend Delegate Sub ItemMovedHandler(ByVal PreviousIndex As Int32, ByVal NewIndex As Int32)
    Friend Delegate Sub ItemRemovedHandler(ByVal Item As ColumnList)
    Friend Delegate Sub RefreshedHandler()

    ' Events
    Friend Event Cleared As ClearedHandler
    Friend Event ItemAdded As ItemAddedHandler
    Friend Event ItemChanged As ItemChangedHandler
    Friend Event ItemMoved As ItemMovedHandler
    Friend Event ItemRemoved As ItemRemovedHandler
    Friend Event Refreshed As RefreshedHandler
#End Region

#Region " Constructors "
    ' Constructors
    Public Sub New()
        Initialize()
    End Sub
#End Region

#Region " Properties "
    Public ReadOnly Property Contains(ByVal Key As String) As Boolean
        Get
            Return IndexOfKey(Key) >= 0
        End Get
    End Property

    Public ReadOnly Property Count() As Int32 Implements ICollection.Count
        Get
            Return _count
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal Index As Int32) As ColumnList
        Get
            If _count = 0 Then
                Return Nothing
            End If
            ' Bounds are checked against the array length, not _count, so an index past the last
            ' column but inside the capacity returns the empty slot.
            If (Index < 0) Or (Index > (_items.GetLength(0) - 1)) Then
                Return Nothing
            End If
            Return _items(Index)
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal Key As String) As ColumnList
        Get
            Dim Index As Int32
            Index = IndexOfKey(Key)
            If Index >= 0 Then
                Return _items(Index)
            End If
            Return Nothing
        End Get
    End Property
#End Region

#Region " Methods "
    Public Overloads Sub Add(ByVal Key As String, ByVal Text As String)
        Add(New ColumnList(Key, Text))
    End Sub

    Public Overloads Sub Add(ByVal Index As Int32, ByVal Key As String, ByVal Text As String)
        Add(New ColumnList(Index, Key, Text))
    End Sub

    Public Overloads Sub Add(ByVal Item As ColumnList)
        Dim PreviousIndex As Int32
        Dim i As Int32
        Dim Append As Boolean


        ' Grows before any shifting because an append writes one slot past the last column.
        ' Example: from the empty initial array EnsureCapacity(10) yields 10 slots, and the next
        ' growth at 10 columns yields 20.
        If _count = _items.Length Then
            EnsureCapacity(_count + 10)
        End If
        ' A non-empty key matching an existing column turns this into a move or replace of that
        ' column; empty or Nothing keys always append, so several such columns can coexist.
        If IsNothing(Item._key) = False Then
            If Item._key.Length() > 0 Then
                PreviousIndex = IndexOfKey(Item._key)
            Else
                PreviousIndex = -1
            End If
        Else
            PreviousIndex = -1
        End If
        Append = (PreviousIndex = -1)
        ' Out-of-range targets go to the end; for an existing column the end is the last occupied
        ' slot, _count - 1, because the count will not grow.
        If (Item._index < 0) OrElse (Item._index > _count) Then
            Item._index = _count
        End If
        If (Not Append) AndAlso (Item._index >= _count) Then
            Item._index = _count - 1
        End If
        ' A new column is treated as sitting just past the end, so the loops below make room by
        ' shifting later columns up.
        If PreviousIndex < 0 Then
            PreviousIndex = _count
        End If
        ' Moving toward a higher index: columns between the old and new slots each shift down one.
        ' Example: keys A, B, C with B re-added at index 2 copies C into slot 1, then the next
        ' loop puts B in slot 2 and ItemMoved(1, 2) follows.
        For i = PreviousIndex To Item._index - 1
            _items(i) = _items(i + 1)
            _items(i)._index = i
        Next i
        ' Inserting or moving toward a lower index: columns from the target up to the old slot
        ' shift up one and the column lands in the target slot. Example: inserting D at index 1
        ' among A, B, C gives A, D, B, C. A different object sharing an existing key takes that
        ' column's place, and the old object is no longer stored.
        For i = Math.Max(PreviousIndex, Item._index) To Item._index Step -1
            If i = Item._index Then
                _items(i) = Item
                _items(i)._owner = Me
            Else
                _items(i) = _items(i - 1)
            End If
            _items(i)._index = i
        Next i
        ' A column re-added at the same slot counts as a change, not a move.
        If Append Then
            _count += 1
            RaiseEvent ItemAdded(Item)
        ElseIf PreviousIndex <> Item._index Then
            RaiseEvent ItemMoved(PreviousIndex, Item._index)
        Else
            RaiseEvent ItemChanged(Item)
        End If
        ' Only clears the local parameter; the caller's reference is unaffected.
        Item = Nothing
    End Sub

    Public Overloads Sub Add()
        Add(New ColumnList())
    End Sub

    Public Overloads Sub Add(ByVal Text As String)
        Add(New ColumnList(Text))
    End Sub

    Public Overloads Sub Add(ByVal Index As Int32, ByVal Text As String)
        Add(New ColumnList(Index, Text))
    End Sub

    Public Sub Clear()
        Dim i As Int32
        For i = 0 To _count - 1
            _items(i).Dispose()
            _items(i) = Nothing
        Next i
        _count = 0
        _items = Nothing
        ' When called from Dispose, _disposed is already True, so the array is left Nothing and
        ' Cleared is not raised.
        If Not _disposed Then
            _items = New ColumnList() {}
        End If
        If Not _disposed Then
            RaiseEvent Cleared()
        End If
    End Sub

    Public Sub Remove(ByVal Key As String)
        ' The key is matched without regard to case and must name an existing column.
        Remove(Item(Key))
    End Sub

    Public Sub Remove(ByVal Item As ColumnList)
        Dim i As Int32

        ' Raised before removal, so handlers still see the column in the list at its index.
        RaiseEvent ItemRemoved(Item)
        _items(Item._index).Dispose()
        _items(Item._index) = Nothing
        _count -= 1
        If Item._index < _count Then
            Array.Copy(_items, Item._index + 1, _items, Item._index, _count - Item._index)
            _items(_count) = Nothing
            For i = Item._index To _count - 1
                _items(i)._index = i
            Next i
        End If
        ' Resizes the capacity to ten beyond the new count, shrinking or growing the array; four
        ' remaining columns leave 14 slots.
        ReDim Preserve _items(_count + 9)
        ' When Item is the stored object it was already disposed through its slot, and Dispose
        ' ignores the repeat call.
        Item.Dispose()
        Item = Nothing
    End Sub

    Public Sub Remove()
        Clear()
    End Sub

    Public Sub RemoveAt(ByVal Index As Int32) Implements IList.RemoveAt
        ' Item returns Nothing for an index outside the array.
        Remove(Item(Index))
    End Sub

    Public Function GetEnumerator() As ColumnIList
        Return New ColumnsEnumerator(Me)
    End Function

    ''' <summary>
    ''' _refreshed is False only while Refreshed handlers run.
    ''' </summary>
    Public Sub Refresh()
        _refreshed = False
        RaiseEvent Refreshed()
        _refreshed = True
    End Sub
#End Region

#Region " Support Code "
    ' Initializing
    Private Sub EnsureCapacity(ByVal Capacity As Int32)
        Dim i As Int32
        ' The new size is ten more than the current length (nine from an empty array), or the
        ' requested capacity if that is larger.
        If _items.Length = 0 Then
            i = 9
        Else
            i = _items.Length + 10
        End If
        If i < Capacity Then
            i = Capacity
        End If
        If i <> _items.Length Then
            If i > 0 Then
                ReDim Preserve _items(i - 1)
            Else
                _items = New ColumnList() {}
            End If
        End If
    End Sub

    ' Searching
    Friend Function IndexOfKey(ByVal Key As String) As Int32
        Dim i As Int32
        If _count = 0 Then
            Return -1
        End If
        ' Scans every array slot, skipping Nothing entries; String.Compare with ignoreCase True
        ' makes "id" match "ID".
        For i = 0 To _items.GetLength(0) - 1
            If IsNothing(_items(i)) = False Then
                If String.Compare(_items(i).Key, Key, True) = 0 Then
                    Return i
                End If
            End If
        Next i
        ' Reached only when no slot matched.
        If i > (_items.GetLength(0) - 1) Then
            Return -1
        End If
    End Function

    ' Raising Events
    Friend Sub NotifyItemChanged(ByVal Item As ColumnList)
        ' Called by ColumnList setters and Refresh to surface a single column's change as
        ' ItemChanged.
        RaiseEvent ItemChanged(Item)
    End Sub

#End Region

#Region " Application Code "
    ' ICollection
    Private Sub ICollection_CopyTo(ByVal Array As Array, ByVal Index As Integer) Implements ICollection.CopyTo
    End Sub

    ''' <summary>
    ''' The synchronization properties forward to the backing array.
    ''' </summary>
    Private ReadOnly Property IsSynchronized() As Boolean Implements ICollection.IsSynchronized
        Get
            Return _items.IsSynchronized
        End Get
    End Property

    Private ReadOnly Property SyncRoot() As Object Implements ICollection.SyncRoot
        Get
            Return _items.SyncRoot
        End Get
    End Property

    ' IList
    Private Property Item2(ByVal Index As Int32) As Object Implements IList.Item
        Get
            Return Item(Index)
        End Get
        Set(ByVal Value As Object)
        End Set
    End Property

    Private Function Add2(ByVal Value As Object) As Int32 Implements IList.Add
    End Function

    Private Sub Clear2() Implements IList.Clear
        Clear()
    End Sub

    Private Function Contains2(ByVal Value As Object) As Boolean Implements IList.Contains
        ' Values are matched as keys; any other type falls through and returns the default False.
        If TypeOf Value Is String Then
            Return Contains(CStr(Value))
        End If
    End Function

    Private Function IndexOf(ByVal Value As Object) As Int32 Implements IList.IndexOf
        If TypeOf Value Is String Then
            Return IndexOfKey(CStr(Value))
        End If
        Return -1
    End Function

    Private Sub Insert(ByVal Index As Int32, ByVal Value As Object) Implements IList.Insert
    End Sub

    Private ReadOnly Property IsFixedSize() As Boolean Implements IList.IsFixedSize
        Get
            Return False
        End Get
    End Property

    Private ReadOnly Property IsReadOnly() As Boolean Implements IList.IsReadOnly
        Get
            Return False
        End Get
    End Property

    Private Sub Remove2(ByVal Value As Object) Implements IList.Remove
    End Sub

    Private Function GetEnumerator2() As System.Collections.IEnumerator Implements IEnumerable.GetEnumerator
        ' The nested enumerator also implements IEnumerator, so the cast succeeds.
        Return DirectCast(GetEnumerator(), IEnumerator)
    End Function

#End Region

#Region "Initializing and Releasing"
    ' Initializing
    Private Sub Initialize()
        _count = 0
        ' An empty array makes the first Add's capacity check succeed, since 0 equals 0.
        _items = New ColumnList() {}
    End Sub

    ' Releasing & Disposing
    Public Sub Dispose() Implements IDisposable.Dispose
        If Not _disposed Then
            ' Set before Clear so that Clear leaves the array Nothing and raises no Cleared event.
            _disposed = True
            Clear()
            System.GC.SuppressFinalize(Me)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Reads the owner by position on each step, so columns added or removed during a walk change
    ''' what is visited.
    ''' </summary>
    Private NotInheritable Class ColumnsEnumerator
        Implements IEnumerator, ColumnIList

        Private _owner As ColumnsList
        Private _position As Int32

        Public Sub New(ByVal Owner As ColumnsList)
            _owner = Owner
            _position = -1
        End Sub

        Public ReadOnly Property Current() As ColumnList
            Get
                ' Goes through the owner's Int32 indexer, so before the first MoveNext (position
                ' -1) or past the end it returns Nothing.
                Return _owner(_position)
            End Get
        End Property

        Private ReadOnly Property Current2() As Object Implements IEnumerator.Current
            Get
                Return Current
            End Get
        End Property

        Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext, ColumnIList.MoveNext
            Dim result As Boolean
            _position += 1
            ' Compared against the current Count on each call rather than a snapshot.
            If _position < _owner.Count Then
                result = True
            Else
                result = False
            End If
            Return result
        End Function

        Public Sub Reset() Implements IEnumerator.Reset, ColumnIList.Reset
            _position = -1
        End Sub
    End Class

End Class

End Namespace
