Namespace WebControlCombo
    Partial Public NotInheritable Class ItemList
        ''' <summary>
        ''' Tells the owning list that the row at ItemIndex gained the sub-entry SubIndex.
        ''' </summary>
        Friend Shared Sub UpdateItem(ByVal List As ItemsList, ByVal ItemIndex As Integer, ByVal SubIndex As Integer)
            Dim row As ItemList = List.Item(ItemIndex)
            If row IsNot Nothing Then List.Redraw(row)
        End Sub

        ''' <summary>
        ''' Tells the owning list that the sub-entry SubIndex of the row at ItemIndex changed.
        ''' </summary>
        Friend Shared Sub UpdateSubItem(ByVal List As ItemsList, ByVal ItemIndex As Integer, ByVal SubIndex As Integer)
            Dim row As ItemList = List.Item(ItemIndex)
            If row IsNot Nothing Then List.Redraw(row)
        End Sub
    End Class
End Namespace
