Namespace WebControlCombo
    ''' <summary>
    ''' The rows of the multi-column list. Each row's Index is its position and ParentList points
    ''' back here; a row asks for Redraw when it changes and for SetItemIndex when its Index is set.
    ''' </summary>
    Public NotInheritable Class ItemsList
        Private ReadOnly Rows As New List(Of ItemList)

        ''' <summary>
        ''' Raised when a row has to be drawn again.
        ''' </summary>
        Public Event ItemChanged(ByVal Item As ItemList)

        Public ReadOnly Property Count() As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Integer) As ItemList
            Get
                If Index < 0 OrElse Index >= Rows.Count Then Return Nothing
                Return Rows(Index)
            End Get
        End Property

        ''' <summary>
        ''' Appends the row, or inserts it at its Index when that lies inside the list.
        ''' </summary>
        Public Sub Add(ByVal Row As ItemList)
            Dim at As Integer = Row.ItemIndex
            If at < 0 OrElse at > Rows.Count Then at = Rows.Count
            Rows.Insert(at, Row)
            Row.ParentList = Me
            Renumber()
        End Sub

        Public Function IndexOfKey(ByVal Key As String) As Integer
            For K As Integer = 0 To Rows.Count - 1
                If String.Equals(Rows(K).KeyValue, Key, StringComparison.OrdinalIgnoreCase) Then Return K
            Next
            Return -1
        End Function

        Friend Sub Redraw(ByVal Row As ItemList)
            RaiseEvent ItemChanged(Row)
        End Sub

        ''' <summary>
        ''' Moves the row to the position its Index now names and renumbers the others.
        ''' </summary>
        Friend Sub SetItemIndex(ByVal Row As ItemList)
            Dim target As Integer = Row.ItemIndex
            Rows.Remove(Row)
            If target < 0 OrElse target > Rows.Count Then target = Rows.Count
            Rows.Insert(target, Row)
            Renumber()
            RaiseEvent ItemChanged(Row)
        End Sub

        Private Sub Renumber()
            For K As Integer = 0 To Rows.Count - 1
                Rows(K).ItemIndex = K
            Next
        End Sub
    End Class
End Namespace
