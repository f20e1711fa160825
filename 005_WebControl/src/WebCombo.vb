''' <summary>
''' ComboBox with three item-data lists that run beside Items (ItemData, ItemData1, ItemData2: the
''' caller keeps them in step with Items), the flat and list colours, a balloon tooltip, and an
''' AutoFormat that can widen the drop-down to its longest item.
''' </summary>
Public Class WebCombo
    Inherits System.Windows.Forms.ComboBox

    ''' <summary>
    ''' None leaves DropDownWidth as it was set; DROPDOWN_WIDTH recomputes it each time the list
    ''' opens.
    ''' </summary>
    Public Enum AUTOFORMAT_SETTINGS
        None
        DROPDOWN_WIDTH
    End Enum

    ''' <summary>
    ''' ReadOnly only fixes which list object is held. Callers still add to and clear its contents
    ''' through ItemData, and nothing here changes these lists when Items change.
    ''' </summary>
    Private ReadOnly m_ItemData As New ArrayList
    Private ReadOnly m_ItemData1 As New ArrayList
    Private ReadOnly m_ItemData2 As New ArrayList
    Private m_AutoFormat As AUTOFORMAT_SETTINGS = AUTOFORMAT_SETTINGS.None
    ''' <summary>
    ''' Built together with the control. Dispose disposes whatever instance CBToolTip holds at that
    ''' moment.
    ''' </summary>
    Private m_ToolTip As NewCBToolTip = New NewCBToolTip
    ''' <summary>
    ''' These four setters only store the colour and call no Invalidate.
    ''' </summary>
    Private m_FlatBorderColor As Color = Color.Gray
    Private m_FlatButtonColor As Color = Color.Black
    Private m_ListBackColor As Color = Color.White
    Private m_ListForeColor As Color = Color.Black

    Public ReadOnly Property ItemData() As ArrayList
        Get
            Return m_ItemData
        End Get
    End Property

    Public ReadOnly Property ItemData1() As ArrayList
        Get
            Return m_ItemData1
        End Get
    End Property

    Public ReadOnly Property ItemData2() As ArrayList
        Get
            Return m_ItemData2
        End Get
    End Property

    Public Property AutoFormat() As AUTOFORMAT_SETTINGS
        Get
            Return m_AutoFormat
        End Get
        Set(ByVal value As AUTOFORMAT_SETTINGS)
            m_AutoFormat = value
        End Set
    End Property

    Public Property CBToolTip() As NewCBToolTip
        Get
            Return m_ToolTip
        End Get
        Set(ByVal value As NewCBToolTip)
            m_ToolTip = value
        End Set
    End Property

    Public Property FlatBorderColor() As Color
        Get
            Return m_FlatBorderColor
        End Get
        Set(ByVal value As Color)
            m_FlatBorderColor = value
        End Set
    End Property

    Public Property FlatButtonColor() As Color
        Get
            Return m_FlatButtonColor
        End Get
        Set(ByVal value As Color)
            m_FlatButtonColor = value
        End Set
    End Property

    Public Property ListBackColor() As Color
        Get
            Return m_ListBackColor
        End Get
        Set(ByVal value As Color)
            m_ListBackColor = value
        End Set
    End Property

    Public Property ListForeColor() As Color
        Get
            Return m_ListForeColor
        End Get
        Set(ByVal value As Color)
            m_ListForeColor = value
        End Set
    End Property

    ''' <summary>
    ''' With DROPDOWN_WIDTH the list opens at least as wide as its longest item.
    ''' </summary>
    Protected Overrides Sub OnDropDown(ByVal e As EventArgs)
        If m_AutoFormat = AUTOFORMAT_SETTINGS.DROPDOWN_WIDTH Then
            ' Starting from Width keeps the list at least as wide as the box, even when every item
            ' is short or Items is empty.
            Dim widest As Integer = Me.Width
            For Each o As Object In Me.Items
                ' GetItemText gives the text as shown, with DisplayMember applied, and the scroll
                ' bar width is added so a bar cannot cover it. Example: a box 120 wide with a
                ' longest text of 150 and a bar of 17 gives 167.
                Dim w As Integer = TextRenderer.MeasureText(Me.GetItemText(o), Me.Font).Width + SystemInformation.VerticalScrollBarWidth
                If w > widest Then widest = w
            Next
            ' Set before MyBase.OnDropDown raises DropDown, so handlers of that event already see
            ' the new width.
            Me.DropDownWidth = widest
        End If
        MyBase.OnDropDown(e)
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Runs only on an explicit Dispose, not on finalization. The Nothing check covers
        ' CBToolTip having been set to Nothing.
        If disposing AndAlso m_ToolTip IsNot Nothing Then m_ToolTip.Dispose()
        MyBase.Dispose(disposing)
    End Sub

End Class
