Imports WebControl.WebControlCombo
Imports Xunit

Public Class WebControlComboTests

    <Fact>
    Public Sub SubItems_AddWithoutKey_AndInsertAtIndex_KeepEveryEntryInOrder()
        Dim subs As ItemsListSub = New ItemList().ItemsListSub
        subs.Add("A")
        subs.Add("C")
        ' The indexed Add inserts at place 1, so B goes between A and C rather than replacing C.
        subs.Add(1, "B")
        Assert.Equal(3, subs.Count)
        Assert.Equal({"A", "B", "C"}, {subs.Item(0).Text, subs.Item(1).Text, subs.Item(2).Text})
    End Sub

    <Fact>
    Public Sub Columns_MovingAColumnToALaterIndex_ShiftsTheOthers()
        Dim cols As New ColumnsList()
        cols.Add("a", "A") : cols.Add("b", "B") : cols.Add("c", "C")
        ' Index 2 moves column a last; b and c each drop one place, so this is no swap with c.
        cols(0).Index = 2
        Assert.Equal({"b", "c", "a"}, {cols(0).Key, cols(1).Key, cols(2).Key})
    End Sub

    <Fact>
    Public Sub Color_FromRgb_DarkensByLuminance()
        Dim red As New HLSARGBColor(CByte(255), CByte(0), CByte(0))
        ' Expected red: 255 × 0.8 = 204; green and blue stay 0.
        red.DarkenColor(0.8)
        Assert.Equal(Color.FromArgb(204, 0, 0), red.Color)
    End Sub

End Class
