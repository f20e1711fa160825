Namespace WebControlCombo
    Partial Public NotInheritable Class ItemsListSub
        ''' <summary>
        ''' The sub-entry collection that every ItemList builds for itself.
        ''' </summary>
        Friend Shared Function CreateInstances(ByVal ParentItem As ItemList) As ItemsListSub
            Return New ItemsListSub(ParentItem)
        End Function

        ''' <summary>
        ''' Drops a row's collection when the row is disposed: its entries are disposed and its
        ''' link to the row is cleared.
        ''' </summary>
        Friend Shared Sub CancelReference(ByVal List As ItemsListSub)
            If List IsNot Nothing Then List.Dispose()
        End Sub

        ''' <summary>
        ''' Slot of the entry with this key (compared without case), or -1.
        ''' </summary>
        Public Function IndexOfKey(ByVal Key As String) As Integer
            Return Me.GetIndex(Key)
        End Function
    End Class
End Namespace
