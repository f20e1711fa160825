Partial Class pdf2txt
    ''' <summary>
    ''' Shows the table's rows in ascending order of the column.
    ''' </summary>
    Private Sub sortTabletampil(ByVal table As DataTable, ByVal column As String)
        table.DefaultView.Sort = column & " ASC"
    End Sub

    ''' <summary>
    ''' Shows the table's rows in descending order of the column.
    ''' </summary>
    Private Sub sortTabletampilDESC(ByVal table As DataTable, ByVal column As String)
        table.DefaultView.Sort = column & " DESC"
    End Sub
End Class
