Imports WebControl
Imports Xunit

' Windows Forms under Mono: run under xvfb-run.
Public Class WebListViewTests

    <Fact>
    Public Sub ProcessTask_PlacesEditorOnCell_AndTypingWritesBack()
        Using form As New Form()
            Dim list As New WebListView With {.View = View.Details, .Location = New Point(10, 20), .Size = New Size(300, 150)}
            list.Columns.Add("Drive", 60)
            list.Columns.Add("Path", 120)
            list.Items.Add("C").SubItems.Add("C:\Data")
            list.Items.Add("D").SubItems.Add("D:\Backup")
            Dim editor As New WebTextBox()
            form.Controls.Add(list)
            form.Controls.Add(editor)
            list.TextBox = editor
            list.ConnectToTextBox = True
            ' Column 1 is Path, so the editor serves the second column's cells.
            list.EditableColumn = 1
            form.Show()

            list.Items(1).Selected = True
            ' ProcessTask fills the editor from the selected item's editable cell and moves it
            ' over that cell.
            list.ProcessTask()

            Assert.Equal("D:\Backup", editor.Text)
            ' Left: first column width 60, plus the list's left 10, plus 2.
            Assert.Equal(60 + 10 + 2, editor.Left)
            ' Top: selected index 1 times 17, plus the list's top 20, plus 25, which is 62.
            Assert.Equal(1 * 17 + 20 + 25, editor.Top)
            ' Width matches the Path column, 120.
            Assert.Equal(120, editor.Width)
            Assert.False(editor.LostFocusHighlight)
            ' Filling the editor did not write back; typing does, into the same cell only.
            editor.Text = "E:\Archive"
            Assert.Equal("E:\Archive", list.Items(1).SubItems(1).Text)
            ' Item 0 keeps its text: the write goes only to the selected row.
            Assert.Equal("C:\Data", list.Items(0).SubItems(1).Text)
            form.Close()
        End Using
    End Sub

End Class
