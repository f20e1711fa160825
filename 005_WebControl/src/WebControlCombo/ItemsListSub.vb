' Keeps an ordered list of SubItemList entries for one ItemList, looked up by position or by key.
' The list is backed by an array with spare slots, and CountItem holds the number of live entries.
' Add places or moves an entry by shifting slots, gives it this list as owner and the parent's
' colors and font, then reports the change to the parent's own list through ItemList.UpdateItem or
' UpdateSubItem. Remove and Clear dispose entries, shrink or reset the array, and raise
' ItemRemoved or Cleared. Each shifting loop rewrites the moved entries' _index to match their
' slot.
Option Compare Text
Namespace WebControlCombo
    Public NotInheritable Class ItemsListSub
        Implements ICollection, IList, IDisposable
        Private Shared ObjNextId As Integer
        ''' <summary>
        ''' Owning ItemList: supplies BackColorValue, FontValue and ForeColorValue for placed
        ''' entries, and its ParentList and ItemIndex address change notifications; Dispose sets it
        ''' to Nothing.
        ''' </summary>
        Friend ParentList As ItemList
        ''' <summary>
        ''' Number of live entries, which can be smaller than ArrayItem.Length because the array
        ''' keeps spare slots.
        ''' </summary>
        Private CountItem As Integer
        Private ArrayItem() As SubItemList
        Private DisposedValue As Boolean
        Private DisposingValue As Boolean
        Friend Event Cleared As VoidHandler
        Friend Event ItemAdding As ItemAddingHandler
        Friend Event ItemRemoving As ItemRemovingHandler
        Friend Event ItemMoved As ItemMovedHandler
        Friend Event ItemRemoved As ItemRemovedHandler
        Public Sub New(ByVal ParentItem As ItemList)
            ParentList = ParentItem
            Me.Init()
        End Sub
        ''' <summary>
        ''' Default property that is True when IndexOfKey finds the key; the expression reads as
        ''' (IndexOfKey(Key) &lt; 0) = False.
        ''' </summary>
        Default Public ReadOnly Property Contains(ByVal Key As String) As Boolean
            Get
                Return Me.IndexOfKey(Key) < 0 = False
            End Get
        End Property
        Public ReadOnly Property Count() As Integer Implements ICollection.Count
            Get
                Return CountItem
            End Get
        End Property
        Public ReadOnly Property Item(ByVal Index As Integer) As SubItemList
            Get
                If CountItem = 0 Then Return Nothing
                ' Bounds are taken from the array length rather than CountItem, so an index into a
                ' spare slot returns whatever that slot holds.
                If Index < 0 Or Index > ArrayItem.Length - 1 Then Return Nothing
                Return ArrayItem(Index)
            End Get
        End Property
        Public ReadOnly Property Item(ByVal Key As String) As SubItemList
            Get
                Dim Indx As Integer = Me.IndexOfKey(Key)
                If Indx >= 0 Then Return ArrayItem(Indx)
                Return Nothing
            End Get
        End Property

        Public Sub Add(ByVal Text As String)
            ' SubItemList(Text) starts with _index 4, so the text is appended while the list holds
            ' four or fewer entries, and otherwise inserted at position 4.
            Me.Add(New SubItemList(Text))
        End Sub
        Public Sub Add(ByVal Index As Integer, ByVal Text As String)
            Me.Add(New SubItemList(Index, Text))
        End Sub
        Public Sub Add(ByVal Key As String, ByVal Text As String)
            ' The key constructor sets _index to -1, which Add turns into an append unless the key
            ' already exists.
            Me.Add(New SubItemList(Key, Text))
        End Sub
        Public Sub Add(ByVal Index As Integer, ByVal Key As String, ByVal Text As String)
            Me.Add(New SubItemList(Index, Key, Text))
        End Sub
        Public Sub Add(ByVal Item As SubItemList)
            ' Grows before placing so that slot CountItem exists for a new entry; SetCapacity adds
            ' at least four slots.
            If CountItem = ArrayItem.Length Then Me.SetCapacity(CountItem + 1)
            Dim Indx As Integer
            ' A Nothing or empty key skips the lookup and marks the entry as new (-2), so keyless
            ' entries never match an existing one.
            If IsNothing(Item._key) = False Then
                If Item._key.Length > 0 Then Indx = Me.IndexOfKey(Item._key) Else Indx = -2
            Else
                Indx = -2
            End If
            ' Only when Indx is negative does this Add increment CountItem and call UpdateItem. Other
            ' outcomes call UpdateSubItem.
            Dim Replacing As Boolean = Indx < 0
            ' A requested position outside 0..CountItem means append; for an existing key the last
            ' valid slot is CountItem - 1 because that entry is already counted.
            If Item._index < 0 OrElse Item._index > CountItem Then Item._index = CountItem
            If (Not Replacing) AndAlso Item._index >= CountItem Then Item._index = CountItem - 1
            ' A new entry starts from the empty slot at CountItem, so the downward loop below
            ' opens a gap at the target.
            If Indx < 0 Then Indx = CountItem
            ' Runs only when an existing entry moves to a later slot, shifting the slots in
            ' between one place left. Example: re-adding A's key at index 2 in [A,B,C] gives Indx
            ' 0; B and C move to slots 0 and 1, and the entry lands in slot 2.
            For K As Integer = Indx To Item._index - 1
                ArrayItem(K) = ArrayItem(K + 1)
                ArrayItem(K)._index = K
            Next
            Dim L As Integer = Item._index
            ' Walks down from the source slot to the target, shifting earlier entries right and
            ' dropping the entry in at the target. Example: a new D at index 1 in [A,B,C] gives
            ' Indx 3 and L 1; K=3 takes C, K=2 takes B and K=1 takes D, giving [A,D,B,C].
            For K As Integer = Math.Max(Indx, L) To L Step -1
                If K = Item._index Then
                    ArrayItem(K) = Item
                    ' The owner link lets the entry's Key setter check uniqueness; the parent's
                    ' colors and font replace any the entry carried.
                    ArrayItem(K)._ownerList = Me
                    ArrayItem(K)._parentItem = ParentList
                    ArrayItem(K)._backColor = ParentList.BackColorValue
                    ArrayItem(K)._font = ParentList.FontValue
                    ArrayItem(K)._foreColor = ParentList.ForeColorValue
                Else
                    ArrayItem(K) = ArrayItem(K - 1)
                End If
                ArrayItem(K)._index = K
            Next
            If Replacing Then
                CountItem += 1
                ' Notifications are sent only when the parent ItemList is itself attached to a
                ' list.
                If IsNothing(ParentList.ParentList) = False Then _
                    ItemList.UpdateItem(ParentList.ParentList, ParentList.ItemIndex, Item._index)
            Else
                If IsNothing(ParentList.ParentList) = False Then _
                    ItemList.UpdateSubItem(ParentList.ParentList, ParentList.ItemIndex, Item._index)
            End If
            Item = Nothing
        End Sub

        ''' <summary>
        ''' Disposes every live entry, then resets to a single empty slot and raises Cleared; during
        ''' Dispose the array stays Nothing and no event is raised.
        ''' </summary>
        Public Sub Clear()
            For K As Integer = 0 To CountItem - 1
                If IsNothing(ArrayItem(K)) = False Then
                    ArrayItem(K).Dispose()
                    ArrayItem(K) = Nothing
                End If
            Next
            CountItem = 0
            ArrayItem = Nothing
            If DisposingValue = False Then ReDim ArrayItem(0)
            If DisposingValue = False Then RaiseEvent Cleared()
        End Sub
        Public Sub Remove()
            Me.Clear()
        End Sub
        Public Sub RemoveAt(ByVal Index As Integer) Implements System.Collections.IList.RemoveAt
            ' Resolves the index to its entry, then reuses the entry-based Remove.
            Me.Remove(Me.Item(Index))
        End Sub
        Public Sub Remove(ByVal Key As String)
            Me.Remove(Me.Item(Key))
        End Sub
        Public Sub Remove(ByVal Item As SubItemList)
            ' ItemRemoved reports the index before anything changes. Item.Index stays readable
            ' after the Dispose below, because SubItemList.Dispose leaves _index alone.
            RaiseEvent ItemRemoved(Item.Index)
            ArrayItem(Item.Index).Dispose()
            ArrayItem(Item.Index) = Nothing
            CountItem -= 1
            If Item.Index < CountItem Then
                ' Moves the tail down over the freed slot and renumbers it. Example: removing
                ' index 1 of 4 leaves CountItem 3 and copies 2 entries from slots 2..3 to slots
                ' 1..2.
                Array.Copy(ArrayItem, Item.Index + 1, ArrayItem, Item.Index, CountItem - Item.Index)
                For K As Integer = Item.Index To CountItem - 1
                    If IsNothing(ArrayItem(K)) = False Then ArrayItem(K)._index = K
                Next
            End If
            ' ReDim takes an upper bound, so CountItem as the bound leaves exactly one spare slot.
            ReDim Preserve ArrayItem(CountItem)
            Item = Nothing
        End Sub
        Public Function GetEnumerator() As ItemEnumeratorIListSub
            Return New ItemEnumerator(Me)
        End Function
        ''' <summary>
        ''' Grows by four slots, or to NewCapacity if that is larger; ReDim(Capacity) yields
        ''' Capacity + 1 slots. Example: a full 1-slot array gives Capacity 5 and a 6-slot array.
        ''' </summary>
        Private Sub SetCapacity(ByVal NewCapacity As Integer)
            Dim Capacity As Integer
            If ArrayItem.Length = 0 Then
                Capacity = 4
            Else
                Capacity = ArrayItem.Length + 4
            End If
            If Capacity < NewCapacity Then Capacity = NewCapacity
            If Capacity <> ArrayItem.Length Then
                If Capacity > 0 Then
                    ReDim Preserve ArrayItem(Capacity)
                Else
                    ReDim ArrayItem(0)
                End If
            End If
        End Sub
        ''' <summary>
        ''' Scans every slot, spare ones included, and skips Nothing; the = comparison follows
        ''' Option Compare Text, so keys match regardless of case. Returns -1 when the list is empty
        ''' or the key is not found.
        ''' </summary>
        Protected Friend Function GetIndex(ByVal Key As String) As Integer
            If CountItem = 0 Then Return -1
            For K As Integer = 0 To ArrayItem.Length - 1
                If IsNothing(ArrayItem(K)) = False Then
                    If ArrayItem(K).Key = Key Then Return K
                End If
            Next
            Return -1
        End Function

#Region "Tentativo di implementare Icollection e Ilist"
        Private Sub ICollection_CopyTo(ByVal Array As System.Array, ByVal Index As Integer) Implements System.Collections.ICollection.CopyTo
        End Sub

        Private ReadOnly Property ICollection_IsSynchronized() As Boolean Implements System.Collections.ICollection.IsSynchronized
            Get
                Return ArrayItem.IsSynchronized
            End Get
        End Property

        Private ReadOnly Property ICollection_SyncRoot() As Object Implements System.Collections.ICollection.SyncRoot
            Get
                Return ArrayItem.SyncRoot
            End Get
        End Property

        Private Property IList_Item(ByVal Index As Integer) As Object Implements System.Collections.IList.Item
            Get
                Return Me.Item(Index)
            End Get
            Set(ByVal value As Object)
            End Set
        End Property

        Private Function IList_Add(ByVal value As Object) As Integer Implements System.Collections.IList.Add

        End Function

        Private Sub IList_Clear() Implements System.Collections.IList.Clear
            Me.Clear()
        End Sub

        Private Function IList_Contains(ByVal value As Object) As Boolean Implements System.Collections.IList.Contains
            ' Only string values are treated as keys; any other value falls through to the default
            ' False.
            If TypeOf value Is String Then Return Me.Contains(CType(value, String))
        End Function

        Private Function IList_IndexOf(ByVal value As Object) As Integer Implements System.Collections.IList.IndexOf
            If TypeOf value Is String Then Return Me.IndexOfKey(CType(value, String))
            Return -1
        End Function

        Private Sub IList_Insert(ByVal index As Integer, ByVal value As Object) Implements System.Collections.IList.Insert

        End Sub

        Private ReadOnly Property IList_IsFixedSize() As Boolean Implements System.Collections.IList.IsFixedSize
            Get
                Return False
            End Get
        End Property

        Private ReadOnly Property IList_IsReadOnly() As Boolean Implements System.Collections.IList.IsReadOnly
            Get
                Return False
            End Get
        End Property

        Private Sub IList_Remove(ByVal value As Object) Implements System.Collections.IList.Remove

        End Sub

        Private Function IEnumerable_GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return Me.GetEnumerator
        End Function
#End Region
        ''' <summary>
        ''' Leaves a one-slot array so that Add's length check and SetCapacity always have an array
        ''' to read.
        ''' </summary>
        Private Sub Init()
            Me.CountItem = 0
            ReDim ArrayItem(0)
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            ' DisposingValue makes repeat calls do nothing, and it also tells Clear not to
            ' re-create the array or raise Cleared.
            If DisposingValue = False Then
                DisposingValue = True
                Me.Clear()
                ParentList = Nothing
                GC.SuppressFinalize(Me)
            End If
        End Sub

        ''' <summary>
        ''' Walks the owner by position and reads Count on each MoveNext, so entries added or
        ''' removed during enumeration change where it stops; Current before the first MoveNext is
        ''' Nothing because Item rejects index -1.
        ''' </summary>
        Private NotInheritable Class ItemEnumerator
            Implements IEnumerator, ItemEnumeratorIListSub
            Private Owner As ItemsListSub
            Private Position As Integer
            Public Sub New(ByVal List As ItemsListSub)
                Owner = List
                Position = -1
            End Sub
            Public ReadOnly Property Current() As SubItemList
                Get
                    Return Owner.Item(Position)
                End Get
            End Property
            Private ReadOnly Property IEnumerator_Current() As Object Implements IEnumerator.Current
                Get
                    Return Me.Current
                End Get
            End Property
            Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext, ItemEnumeratorIListSub.MoveNext
                Position += 1
                If Position < Owner.Count Then
                    Return True
                Else
                    Return False
                End If
            End Function
            Public Sub Reset() Implements IEnumerator.Reset, ItemEnumeratorIListSub.Reset
                Position = -1
            End Sub
        End Class

        Friend Delegate Sub VoidHandler()
        Friend Delegate Sub ItemAddingHandler(ByRef Item As SubItemList)
        Friend Delegate Sub ItemRemovingHandler(ByRef Item As SubItemList)
        Friend Delegate Sub ItemMovedHandler(ByVal PreviousIndex As Integer, ByVal NewIndex As Integer)
        Friend Delegate Sub ItemRemovedHandler(ByVal Index As Integer)
    End Class
End Namespace
