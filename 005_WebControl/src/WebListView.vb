Imports System.ComponentModel
Imports System.windows.forms
Imports System

''' <summary>
''' Enhanced Rich Control Usability Class For List View
''' </summary>
Public Class WebListView
    Inherits System.Windows.Forms.ListView

    ''' <summary>
    ''' An object of NewCBToolTip For a Baloon Tool Tip Behaviour
    ''' </summary>
    Private objBaloonToolTip As NewCBToolTip = New NewCBToolTip

    ''' <summary>
    ''' Boolean value determines for the ListView is to be in connection with Web text Box or not
    ''' </summary>
    Private bConnectToTextBox As Boolean = False

    ''' <summary>
    ''' Determines the Column at which Editable Column property is to be used
    ''' </summary>
    Private iEditableColumn As Integer = 0

    ''' <summary>
    ''' Suppresses the copying of the Text Box text into the List while the Text Box is being filled
    ''' </summary>
    Private bScrollCorrected As Boolean = False

    ''' <summary>
    ''' Private Internal Textbox Object for the ListView
    ''' </summary>
    Private WithEvents Ext_TextBox As WebTextBox

    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' New Method Bound Custom Web TextBox assigning the native Textbox control with custom Methods
    ''' </summary>
    <System.ComponentModel.Category("BrasaTia ListView")> _
    <System.ComponentModel.Description("Usable External List View")> _
   <System.ComponentModel.DefaultValue(False)> _
    Public Property TextBox() As WebTextBox
        Get
            Return Ext_TextBox
        End Get
        Set(ByVal value As WebTextBox)
            ' With no text box the list is disabled, so it cannot be used unconnected.
            Ext_TextBox = value
            If value Is Nothing Then
                Me.Enabled = False
            Else
                Me.Enabled = True
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue(False)> _
    <System.ComponentModel.Category("BrasaTia ListView")> _
    <System.ComponentModel.Description("Determines whether ListView Is To Be Used Or Not for Searching Purpose")> _
    Public Property ConnectToTextBox() As Boolean
        Get
            Return bConnectToTextBox
        End Get
        Set(ByVal value As Boolean)
            bConnectToTextBox = value
            ' Assign TextBox first. Without a text box the flag falls back to False. Setting False
            ' does not undo the text box settings.
            If value = True Then EncapsulateTextBoxInTouch() ' Method for encapsulating the Textbox into the ListView
        End Set
    End Property

    <System.ComponentModel.DefaultValue(False)> _
    <System.ComponentModel.Category("BrasaTia ListView")> _
    <System.ComponentModel.Description("Determines whether ListView Is To Be Used Or Not for Searching Purpose")> _
    Public Property EditableColumn() As Integer
        Get
            Return iEditableColumn
        End Get
        Set(ByVal value As Integer)
            iEditableColumn = value
        End Set
    End Property
    ''' <summary>
    ''' Encapsulate the Text Box in To Actual ListView
    ''' </summary>
    Private Sub EncapsulateTextBoxInTouch()
        If Me.TextBox Is Nothing Then
            bConnectToTextBox = False
            Exit Sub
        End If
        Me.TextBox.AutoCompleteMode = AutoCompleteMode.None
        Me.TextBox.AutoCompleteSource = AutoCompleteSource.None
        Me.TextBox.LostFocusHighlight = False
        Me.TextBox.Multiline = False
    End Sub

    ''' <summary>
    ''' Usable External Baloon ToolTip
    ''' </summary>
    <System.ComponentModel.Category("BrasaTia ToolTip")> _
    <System.ComponentModel.Description("Usable External Baloon ToolTip")> _
    Public Property BaloonToolTip() As NewCBToolTip
        Get
            Return objBaloonToolTip
        End Get
        Set(ByVal value As NewCBToolTip)
            objBaloonToolTip = value
        End Set
    End Property

    ''' <summary>
    ''' Moves the focus on when Enter is pressed on the List
    ''' </summary>
    Private Sub ListViewKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("")
        End If
    End Sub

    ''' <summary>
    ''' Releases the Baloon ToolTip together with the List
    ''' </summary>
    Private Sub ListViewDisposed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Whichever tooltip is assigned at disposal time is disposed.
        objBaloonToolTip.Dispose()
    End Sub

    ''' <summary>
    ''' Generates Formatted Listview
    ''' </summary>
    ''' <param name="Row">Respective Row Number </param>
    ''' <param name="Column">Number OF Column</param>
    Public Sub InitListView(ByVal Row As Integer, ByVal Column As Integer)
        Me.Items.Clear()
        Me.Columns.Clear()
        ' Adding the Column Header To The List
        Dim i, j As Integer
        ' Headers are added with an empty caption and a width of 5.
        For j = 0 To Column - 1
            Me.Columns.Add("", 5, HorizontalAlignment.Left)
        Next
        ' Adding and populating the list views
        For i = 0 To Row - 1
            Dim lvi As ListViewItem = Me.Items.Add("") ' creates the List View Item in the ListView
            ' Each row ends up with Column + 1 subitems. InitListView(2, 3) gives 3 headers and 2
            ' rows of 4 subitems. Zero or negative counts leave the list empty.
            For j = 0 To Column - 1
                lvi.SubItems.Add("")
            Next
        Next
    End Sub
    ''' <summary>
    ''' Returns Total width of the collection
    ''' </summary>
    ''' <param name="end_index">Indicates hte End index.</param>
    Private Function GetTotalWidth(ByVal end_index As Integer) As Integer
        Dim width As Integer = 0
        Dim i As Integer
        ' Indexes past the last column throw and are skipped, so a large end_index sums only the
        ' columns that exist.
        For i = 0 To end_index - 1
            Try
                width += Me.Columns.Item(i).Width
            Catch ex As Exception
            End Try
        Next
        Return width
    End Function

    ''' <summary>
    ''' Copies the text of the Text Box into the editable column of the selected item
    ''' </summary>
    Private Sub CorrectScrolling(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ext_TextBox.TextChanged
        If bScrollCorrected = False Then
            If Me.SelectedItems.Count > 0 Then
                ' Only the first selected item is written. Subitem 0 is the item's own text.
                Me.SelectedItems.Item(0).SubItems.Item(iEditableColumn).Text = Ext_TextBox.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the selection in the List with the keys pressed in the Text Box
    ''' </summary>
    Private Sub TextBoxKeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Ext_TextBox.KeyUp
        If e.KeyCode = Keys.Up Then ' Code When Up Key Is pressed on the List
            ' The selection moves up only while the caret sits at the start of the text.
            If Ext_TextBox.SelectionStart = 0 Then
                If Me.SelectedItems.Count > 0 Then
                    Dim i As Integer = Me.SelectedItems.Item(0).Index
                    Try
                        ' On the first row the lookup throws and is swallowed, so the selection
                        ' stays.
                        Me.Items.Item(i - 1).Selected = True
                        Me.Select()
                    Catch ex As Exception
                    End Try
                Else
                    Try
                        Me.Items.Item(0).Selected = True
                        Me.Select()
                    Catch ex As Exception
                    End Try
                End If
            End If
            ' Me.Select takes focus away, so it is handed back to the text box.
            Me.TextBox.Focus()
        End If
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then ' When Enter or Down Key Pressed The Function Is Called
            ' The selection moves down only while the caret is at the end of the text.
            If Ext_TextBox.SelectionStart = Ext_TextBox.TextLength Then
                If Me.SelectedItems.Count > 0 Then
                    Dim i As Integer = Me.SelectedItems.Item(0).Index
                    Try
                        Me.Items.Item(i + 1).Selected = True
                        Me.Select()
                    Catch ex As Exception
                    End Try
                Else
                    Try
                        ' With no row selected, Down or Enter picks the last row. An empty list
                        ' throws, and the error is swallowed.
                        Me.Items.Item(Me.Items.Count - 1).Selected = True
                        Me.Select()
                    Catch ex As Exception
                    End Try
                End If
            End If
            Me.TextBox.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Places the Text Box over the editable column of the selected item
    ''' </summary>
    Public Sub ProcessTask()
        ' Errors are swallowed, so a missing text box or an out-of-range column leaves everything
        ' where it was.
        Try
            If Me.SelectedItems.Count > 0 Then
                Dim lvi As ListViewItem = Me.SelectedItems.Item(0)
                ' Possition To be Assigned to GetTotal Column Width Can be Changed Of the Column 
                Me.TextBox.Top = lvi.Index * 17 + Me.Top + 25
                ' Adds the widths of the columns left of the editable one. Widths 5 and 5 with
                ' EditableColumn 2 give Left + 12.
                Me.TextBox.Left = Me.GetTotalWidth(Me.iEditableColumn) + Me.Left + 2
                Me.TextBox.Width = Me.Columns.Item(Me.iEditableColumn).Width
                ' Raising the flag keeps CorrectScrolling from writing the cell back while the box
                ' is filled. It must be lowered again afterwards, or typing stops reaching the
                ' list.
                Me.bScrollCorrected = True
                Me.TextBox.Text = lvi.SubItems.Item(Me.iEditableColumn).Text
                Me.bScrollCorrected = False
                Me.TextBox.Focus()
            End If
            ' Focus goes to the text box even when no row is selected.
            Me.TextBox.Focus()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Enables the cursor on item when mouse clicked the Item
    ''' </summary>
    Private Sub ListViewClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Click
        ' A click gives the list focus so keys reach it.
        Me.Select()
    End Sub
End Class
