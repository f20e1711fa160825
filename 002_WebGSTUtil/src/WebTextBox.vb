' A Windows Forms text box that adds focus colouring, keyboard focus movement, numeric-only input
' with range and decimal limits, case formatting of its text, incremental search in an attached
' ListView, and a wrapper around a balloon tooltip. Most field defaults are read from
' ResourceHolder and EmbeddedPayload lookups when the control is constructed. Keystrokes pass
' through three layers: PreProcessMessage (Tab), KeyDown (focus moves, stepping through list
' items, prefixing numeric text) and KeyPress (list search, focus moves, character filtering).
' TextChanged reapplies the case format, guarded by Freeze. The attached ListView is shared state:
' SearchFirstColumnValues reconfigures it and overwrites the focus-moving flags, and the search
' and stepping methods select items and copy the chosen cell into Text.
Imports System.ComponentModel
Imports Singletons

Public Class WebTextBox
    Inherits TextBox

    ''' <summary>
    ''' The balloon tooltip that the ToolTip* setters push their values into. It can be replaced
    ''' through BaloonToolTip, and later setter calls then affect the new instance.
    ''' </summary>
    Dim MyToolTip As New WebBaloonTTip

    ''' <summary>
    ''' When True, SelectTextOnEnter skips all its work. It is raised around that handler's own Text
    ''' assignment so that the nested TextChanged event does nothing.
    ''' </summary>
    Dim Freeze As Boolean = ResourceHolder.aom(4896) <> 0
    Dim m_ToolTipStyle As WebBaloonTTip.StyleEnum = CType(ResourceHolder.aom(4900), WebBaloonTTip.StyleEnum)
    Dim m_ToolTipIconType As WebBaloonTTip.IconTypeEnum = CType(ResourceHolder.aom(4904), WebBaloonTTip.IconTypeEnum)
    ''' <summary>
    ''' Title and text are only mirrored here; the constructor does not push them into MyToolTip, so
    ''' the tooltip receives them only once the matching property is assigned.
    ''' </summary>
    Dim m_ToolTipTitle As String = EmbeddedPayload.apq(2893)
    Dim m_ToolTipText As String = EmbeddedPayload.apq(2904)
    Dim m_PopupOnDemand As Boolean = ResourceHolder.aom(4908) <> 0
    Dim m_Centered As Boolean = ResourceHolder.aom(4912) <> 0
    ''' <summary>
    ''' The tooltip fore and back colours are only stored; their setters do not forward them to
    ''' MyToolTip.
    ''' </summary>
    Dim m_ToolTipforeColor As Color = Color.Black
    Dim m_ToolTipBackColor As Color = Color.LightYellow
    ''' <summary>
    ''' Held as Long but converted with CInt when forwarded, so a setter value outside the Integer
    ''' range throws OverflowException.
    ''' </summary>
    Dim m_ToolTipDelayTime As Long = ResourceHolder.aom(4916)
    Dim m_ToolTipVisibleTime As Long = ResourceHolder.aom(4920)
    Dim m_ToolTipFont As New Font(EmbeddedPayload.apq(2927), ResourceHolder.epx(4924), CType(ResourceHolder.aom(4928), FontStyle))

    Private CaretPosition As Integer = ResourceHolder.aom(4932)
    Private Calculator As New frmCalculator
    Private StringOptions As New WebString
    ''' <summary>
    ''' Shared Int16 counter: the StringFormat and NumericOnly setters use it as their loop index,
    ''' and SelectTextOnEnter uses it to hold the saved caret position. CShort(Len(...)) overflows
    ''' for text longer than 32767 characters.
    ''' </summary>
    Private I As Int16 = CShort(ResourceHolder.aom(4936))
    ''' <summary>
    ''' Bounds used both by the keystroke preview in KeyPress and by the Max and Min setters when
    ''' they clamp the current text.
    ''' </summary>
    Private MaxRange As Double = ResourceHolder.epy(4940)
    Private MinRange As Double = ResourceHolder.epy(4948)
    ''' <summary>
    ''' Limit on the number of digits after the separator. KeyPress compares it against a lookup
    ''' threshold to decide whether the separator key is considered at all.
    ''' </summary>
    Private DecPlace As Short = CShort(ResourceHolder.aom(4956))
    ''' <summary>
    ''' Declared as Object, so indexing the array that Split returns is resolved late-bound.
    ''' </summary>
    Private SplitText As Object

    ''' <summary>
    ''' Declared WithEvents so that SelectedIndexChanged from whichever ListView is assigned is
    ''' forwarded as ListViewSelectedIndexChanged. Reassigning the field moves the handler to the
    ''' new list.
    ''' </summary>
    Private WithEvents Ext_List_View As ListView

    ''' <summary>
    ''' Scratch buffers for the character filter in the StringFormat and NumericOnly setters; both
    ''' are reset to "" after each pass.
    ''' </summary>
    Private seperatedstr As String = ""
    Private mainstr As String = ""
    ''' <summary>
    ''' Read on GotFocus and on VisibleChanged to decide between selecting all the text and placing
    ''' the caret.
    ''' </summary>
    Private _SelectedOnEnter As Boolean = ResourceHolder.aom(4960) <> 0
    Private _OnEnterBackMoveFocus As Boolean = ResourceHolder.aom(4964) <> 0
    Private _SearchLeftOnly As Boolean = ResourceHolder.aom(4968) <> 0
    Private IsGoingOn As Boolean = ResourceHolder.aom(4972) <> 0
    Private _DisableTabFlag As Boolean = ResourceHolder.aom(4976) <> 0
    Private _AlignRightStrictly As Boolean = ResourceHolder.aom(4980) <> 0
    Private _ConnectedToListView As Boolean = ResourceHolder.aom(4984) <> 0
    ''' <summary>
    ''' _EnterColor and _EnterForeColor are applied on GotFocus. _LeaveColor and _LeaveForeColor
    ''' take effect when their properties are set, and _LeaveForeColor is also applied in the Enter
    ''' handler.
    ''' </summary>
    Dim _EnterColor As Color = Color.White
    Dim _LeaveColor As Color = Color.White
    Dim _EnterForeColor As Color = Color.Black
    Dim _LeaveForeColor As Color = Color.Black
    Private _AllowNumericOnly As Boolean = ResourceHolder.aom(4988) <> 0
    ''' <summary>
    ''' Index of the ListView column that is searched and copied into Text. Zero means the item's
    ''' own Text.
    ''' </summary>
    Dim _SearchColumnIndex As Integer = ResourceHolder.aom(4992)
    ''' <summary>
    ''' When True, KeyDown handles the focus-moving keys; otherwise it uses those keys to step
    ''' through the list. SearchFirstColumnValues overwrites this flag whenever a ListView is
    ''' attached.
    ''' </summary>
    Private _NxtMv As Boolean = ResourceHolder.aom(4996) <> 0
    Private _DisableTab As Boolean = ResourceHolder.aom(5000) <> 0
    ''' <summary>
    ''' Colour restored on Enter and MouseDown, and in most handlers whenever the control is
    ''' ReadOnly. It is set through Backcolor1.
    ''' </summary>
    Dim _PreviousBackcolor As Color = Color.White
    Dim _StringFormat As WebString.StringCase = CType(ResourceHolder.aom(5004), WebString.StringCase)

    ''' <summary>
    ''' At construction no ListView is attached yet, so SearchFirstColumnValues only resets
    ''' _ConnectedToListView and applies the ReadOnly colour.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        SearchFirstColumnValues()
    End Sub

    ''' <summary>
    ''' Raised from KeyPress with the first selected item of the attached list.
    ''' </summary>
    Public Event ListItemFound(ByVal ListItem As ListViewItem)

    ''' <summary>
    ''' Returning True marks the message as processed, so when DisableTab is set, Tab never reaches
    ''' the default handling that moves focus. WParam is read for every message passed in, not only
    ''' key messages.
    ''' </summary>
    Public Overrides Function PreProcessMessage(ByRef msg As Message) As Boolean
        Dim result As Boolean
        Select Case msg.WParam.ToInt32()
            Case Keys.Tab
                If Me.DisableTab = True Then
                    result = True
                Else
                    result = MyBase.PreProcessMessage(msg)
                End If
            Case Else
                result = MyBase.PreProcessMessage(msg)
        End Select
        Return result
    End Function

    <DefaultValue(0)>
    <Category("BrasaTia Modifications")>
    <Description("Determines the Format and CASE of the String")>
    Public Property StringFormat() As WebString.StringCase
        Get
            Return _StringFormat
        End Get
        Set(ByVal value As WebString.StringCase)
            ' Any exception is swallowed. _StringFormat is already updated by then, so a failure
            ' can leave the stored format and the displayed text out of step.
            Try
                _StringFormat = value
                ' One format value runs a character filter over the current text; every other
                ' value is delegated to WebString.TextCase.
                If _StringFormat = ResourceHolder.aom(4024) Then
                    mainstr = Me.Text
                    ' Each one-character slice is tested. A character that fails the numeric test
                    ' and is not in the listed set of allowed strings is replaced everywhere in
                    ' mainstr by the marker string, and the markers are stripped out afterwards.
                    For I = CShort(ResourceHolder.aom(4028)) To CShort(Len(mainstr)) Step ResourceHolder.aom(4104)
                        seperatedstr = Mid(mainstr, I, ResourceHolder.aom(4032))
                        If seperatedstr <> EmbeddedPayload.apq(2851) Then
                            If If(IsNumeric(seperatedstr), 1, 0) = ResourceHolder.aom(4040) And seperatedstr <> EmbeddedPayload.apq(1169) And seperatedstr <> EmbeddedPayload.apq(2722) And seperatedstr <> EmbeddedPayload.apq(2854) And seperatedstr <> EmbeddedPayload.apq(2857) And seperatedstr <> EmbeddedPayload.apq(2860) And seperatedstr <> EmbeddedPayload.apq(2708) Then
                                mainstr = Replace(mainstr, seperatedstr, EmbeddedPayload.apq(2851), ResourceHolder.aom(4092), ResourceHolder.aom(4096), CType(ResourceHolder.aom(4100), CompareMethod))
                            End If
                        End If
                    Next
                    ' Removing every marker in one pass gives the filtered text. Assigning it
                    ' fires TextChanged, which reapplies the case format.
                    Me.Text = Replace(mainstr, EmbeddedPayload.apq(2851), "", ResourceHolder.aom(4108), ResourceHolder.aom(4112), CType(ResourceHolder.aom(4116), CompareMethod))
                    seperatedstr = ""
                    mainstr = ""
                Else
                    ' Applies the new case to the current text at once, rather than waiting for
                    ' the next edit.
                    Me.Text = StringOptions.TextCase(Me.Text, value)
                End If
            Catch ex As Exception
            End Try
        End Set
    End Property

    <DefaultValue(True)>
    <Description("Determines whether the text of the control will be SELECTED or NOT when got focus")>
    <Category("BrasaTia Modifications")>
    Public Property SelectedOnEnter As Boolean
        Get
            Return _SelectedOnEnter
        End Get
        Set(ByVal value As Boolean)
            _SelectedOnEnter = value
        End Set
    End Property

    <Description("Determines whether ListView Is To Be Used Or Not for Searching Purpose")>
    <Category("BrasaTia ListView")>
    <DefaultValue(False)>
    Public Property ConnectToListView As Boolean
        Get
            Return _ConnectedToListView
        End Get
        Set(ByVal value As Boolean)
            ' Setting True reconfigures an attached list. Setting False only clears the flag and
            ' leaves the list's settings as they are.
            _ConnectedToListView = value
            If value = True Then
                SearchFirstColumnValues()
            End If
        End Set
    End Property

    <DefaultValue(True)>
    <Description("Determines whether next control got focus by pressing ENTER key or not ")>
    <Category("BrasaTia Modifications")>
    Public Property OnEnterBackMoveFocus As Boolean
        Get
            Return _OnEnterBackMoveFocus
        End Get
        Set(ByVal value As Boolean)
            _OnEnterBackMoveFocus = value
        End Set
    End Property

    <Category("BrasaTia Modifications")>
    <DefaultValue(True)>
    <Description("Determines whether next or Previous control got focus by pressing Right or Left key or not ")>
    Public Property OnLeftRightMoveFocus As Boolean
        Get
            Return _NxtMv
        End Get
        Set(ByVal value As Boolean)
            _NxtMv = value
        End Set
    End Property

    <Description("Determines whether Control accepts NUMERIC data only")>
    <Category("BrasaTia Numeric Only")>
    <DefaultValue(False)>
    Public Property NumericOnly As Boolean
        Get
            Return _AllowNumericOnly
        End Get
        Set(ByVal value As Boolean)
            ' Runs the same filter as StringFormat, but with a shorter set of allowed non-numeric
            ' strings. Turning the flag off leaves the text and alignment untouched.
            _AllowNumericOnly = value
            If _AllowNumericOnly = True Then
                Me.mainstr = Me.Text
                For I = CShort(ResourceHolder.aom(4120)) To CShort(Len(Me.mainstr)) Step ResourceHolder.aom(4164)
                    Me.seperatedstr = Mid(Me.mainstr, Me.I, ResourceHolder.aom(4124))
                    If Me.seperatedstr <> EmbeddedPayload.apq(2851) Then
                        If If(IsNumeric(Me.seperatedstr), 1, 0) = ResourceHolder.aom(4132) And Me.seperatedstr <> EmbeddedPayload.apq(1169) And Me.seperatedstr <> EmbeddedPayload.apq(2708) Then
                            Me.mainstr = Replace(Me.mainstr, Me.seperatedstr, EmbeddedPayload.apq(2851), ResourceHolder.aom(4152), ResourceHolder.aom(4156), CType(ResourceHolder.aom(4160), CompareMethod))
                        End If
                    End If
                Next
                Me.Text = Replace(Me.mainstr, EmbeddedPayload.apq(2851), "", ResourceHolder.aom(4168), ResourceHolder.aom(4172), CType(ResourceHolder.aom(4176), CompareMethod))
                Me.seperatedstr = ""
                Me.mainstr = ""
                ' Alignment changes only when both flags are set, and it is applied here as well
                ' as in the AlignRightStrictly setter and on Leave.
                If _AlignRightStrictly = True Then
                    Me.TextAlign = CType(ResourceHolder.aom(4180), HorizontalAlignment)
                End If
            End If
        End Set
    End Property

    <Description("Determines whether Control accepts TAB key")>
    <DefaultValue(False)>
    <Category("BrasaTia Modifications")>
    Public Property DisableTab As Boolean
        Get
            Return _DisableTab
        End Get
        Set(ByVal value As Boolean)
            _DisableTab = value
        End Set
    End Property

    <Description("Usable External List View")>
    <DefaultValue(False)>
    <Category("BrasaTia ListView")>
    Public Property ListView As ListView
        Get
            Return Ext_List_View
        End Get
        Set(ByVal value As ListView)
            ' A non-null list sets ConnectToListView from a lookup flag, which may run
            ' SearchFirstColumnValues. Assigning Nothing keeps _ConnectedToListView and the old
            ' list's settings as they were.
            Ext_List_View = value
            If value IsNot Nothing Then
                Me.ConnectToListView = ResourceHolder.aom(4184) <> 0
            End If
        End Set
    End Property

    <Category("BrasaTia ToolTip")>
    <Description("Usable External Baloon ToolTip")>
    Public Property BaloonToolTip() As WebBaloonTTip
        Get
            Return Me.MyToolTip
        End Get
        Set(ByVal value As WebBaloonTTip)
            ' The stored m_ tooltip values are not reapplied to a newly assigned tooltip.
            Me.MyToolTip = value
        End Set
    End Property

    <Description("Determines whether Alignt is Strictly Right for NUMERIC ONLY data")>
    <DefaultValue(True)>
    <Category("BrasaTia Numeric Only")>
    Public Property AlignRightStrictly As Boolean
        Get
            Return _AlignRightStrictly
        End Get
        Set(ByVal value As Boolean)
            _AlignRightStrictly = value
            ' Both flags must be True. Clearing either one does not restore the earlier alignment.
            If value And _AllowNumericOnly Then
                Me.TextAlign = CType(ResourceHolder.aom(4188), HorizontalAlignment)
            End If
        End Set
    End Property

    <Category("BrasaTia Numeric Only")>
    <Description("Maximum Acceptable Value for  NumericOnly data")>
    <DefaultValue(999999999999L)>
    Public Property Max As Double
        Get
            Return MaxRange
        End Get
        Set(ByVal value As Double)
            MaxRange = value
            ' Clamps the current text at once when NumericOnly is set. Val reads the leading
            ' number, so with Max 100 and text "250", Text becomes "100".
            If _AllowNumericOnly And Val(Me.Text) > value Then
                Me.Text = CStr(value)
            End If
        End Set
    End Property

    <DefaultValue(-999999999999L)>
    <Description("Minimum Acceptable Value for  NumericOnly data")>
    <Category("BrasaTia Numeric Only")>
    Public Property Min As Double
        Get
            Return MinRange
        End Get
        Set(ByVal value As Double)
            MinRange = value
            ' Mirrors Max: with Min 10 and text "3", Text becomes "10" while NumericOnly is set.
            If _AllowNumericOnly And Val(Me.Text) < value Then
                Me.Text = CStr(value)
            End If
        End Set
    End Property

    <Category("BrasaTia Numeric Only")>
    <Description("Decimal Places after PERIOD")>
    <DefaultValue(2)>
    Public Property DecimalPlace As Short
        Get
            Return DecPlace
        End Get
        Set(ByVal value As Short)
            ' Only stored; KeyPress reads it on the next separator or digit key.
            DecPlace = value
        End Set
    End Property

    <Description("Set this property True to Search like %str% mode, Setting it False will search like str% !")>
    <Category("BrasaTia Modifications")>
    <DefaultValue(True)>
    Public Property SearchLeftOnly As Boolean
        Get
            Return _SearchLeftOnly
        End Get
        Set(ByVal value As Boolean)
            _SearchLeftOnly = value
        End Set
    End Property

    <Description("Determines the BackColor of the Control When Control Got Focus")>
    <Category("BrasaTia Modifications")>
    Public Property EnterColor As Color
        Get
            Return _EnterColor
        End Get
        Set(ByVal value As Color)
            _EnterColor = value
        End Set
    End Property

    <Category("BrasaTia Modifications")>
    <Description("Determines the BackColor of the Control When Control Lost Focus")>
    Public Property LeaveColor As Color
        Get
            Return _LeaveColor
        End Get
        Set(ByVal value As Color)
            _LeaveColor = value
            ' Applied immediately, whatever the current focus state.
            Me.BackColor = value
        End Set
    End Property

    <Category("BrasaTia Modifications")>
    <Description("Determines the ForeColor of the Control When Control Got Focus")>
    Public Property EnterForeColor As Color
        Get
            Return _EnterForeColor
        End Get
        Set(ByVal value As Color)
            _EnterForeColor = value
        End Set
    End Property

    <Category("BrasaTia ListView")>
    <Description("Determines the ForeColor of the Control When Control Lost Focus")>
    Public Property SearchColumnIndex As Integer
        Get
            Return _SearchColumnIndex
        End Get
        Set(ByVal value As Integer)
            _SearchColumnIndex = value
            ' Runs SearchFirstColumnValues even when ConnectToListView is False, so an attached
            ' list is reconfigured and _NxtMv and _OnEnterBackMoveFocus are reset by this setter.
            SearchFirstColumnValues()
        End Set
    End Property

    <Description("Determines the ForeColor of the Control When Control Lost Focus")>
    <Category("BrasaTia Modifications")>
    Public Property LeaveForeColor As Color
        Get
            Return _LeaveForeColor
        End Get
        Set(ByVal value As Color)
            _LeaveForeColor = value
            Me.ForeColor = value
        End Set
    End Property

    ''' <summary>
    ''' In WinForms focus order, Enter fires before GotFocus, so these colours override the ones the
    ''' Enter handler has just set.
    ''' </summary>
    Private Sub InitializeControl(ByVal sender As Object, ByVal e As EventArgs) Handles Me.GotFocus
        Me.BackColor = _EnterColor
        Me.ForeColor = _EnterForeColor
        If _SelectedOnEnter = True Then
            Me.SelectAll()
        Else
            ' Puts the caret after the last character instead of selecting the text.
            Me.SelectionStart = Len(Me.Text)
        End If
        ' A ReadOnly control keeps its Backcolor1 colour instead of the enter colour.
        If Me.ReadOnly = True Then
            Me.BackColor = _PreviousBackcolor
        End If
    End Sub

    ''' <summary>
    ''' On leaving, a numeric-only control with strict right alignment is realigned from a lookup
    ''' value.
    ''' </summary>
    Private Sub ValidControlData(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Leave
        If _AllowNumericOnly And _AllowNumericOnly And _AlignRightStrictly Then
            Me.TextAlign = CType(ResourceHolder.aom(4192), HorizontalAlignment)
        End If
    End Sub

    ''' <summary>
    ''' Assigns the backing field directly, bypassing the ListView setter, so ConnectToListView and
    ''' SearchFirstColumnValues are not run. WithEvents still moves the event hook to the new list.
    ''' </summary>
    Sub GetExternalListView(ByRef ListViewName As ListView)
        Ext_List_View = ListViewName
    End Sub

    ''' <summary>
    ''' Empty text clears the list selection. Longer text has the case format reapplied with the
    ''' caret kept in place.
    ''' </summary>
    Private Sub SelectTextOnEnter(ByVal sender As Object, ByVal e As EventArgs) Handles Me.TextChanged
        If Not Freeze Then
            If Len(Me.Text) = 0 Then
                DeselectAllItems()
            End If
            If Len(Me.Text) > ResourceHolder.aom(4196) Then
                If Me.SelectionStart >= ResourceHolder.aom(4200) Then
                    ' The caret is saved first because replacing Text moves it.
                    I = CShort(Me.SelectionStart)
                End If
                ' Freeze is raised for the assignment so that the TextChanged it triggers
                ' re-enters this handler and returns at once; it is then lowered from a lookup
                ' flag.
                Freeze = ResourceHolder.aom(4204) <> 0
                Me.Text = StringOptions.TextCase(Me.Text, _StringFormat)
                Freeze = ResourceHolder.aom(4208) <> 0
                If I >= ResourceHolder.aom(4212) Then
                    Me.SelectionStart = I
                End If
            End If
            If Me.ReadOnly = True Then
                Me.BackColor = _PreviousBackcolor
            End If
        End If
    End Sub

    ''' <summary>
    ''' Steps run in this order: ReadOnly colour, list search, focus movement, numeric filter,
    ''' format filter. Each Exit Sub skips every later step for that key.
    ''' </summary>
    Private Sub InitializeControl(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Me.KeyPress
        If Me.ReadOnly = True Then
            Me.BackColor = _PreviousBackcolor
        End If
        ' List search runs only when the three flags, including whether a list is attached, match
        ' their lookup values.
        If If(_OnEnterBackMoveFocus, 1, 0) = ResourceHolder.aom(4216) And If(_NxtMv, 1, 0) = ResourceHolder.aom(4220) And If(ListView Is Nothing, 1, 0) = ResourceHolder.aom(4224) Then
            ' One key code reports the first selected list item through ListItemFound and stops
            ' processing.
            If AscW(e.KeyChar) = ResourceHolder.aom(4228) Then
                If ListView IsNot Nothing Then
                    If ListView.SelectedItems.Count >= ResourceHolder.aom(4232) Then
                        RaiseEvent ListItemFound(ListView.SelectedItems(ResourceHolder.aom(4236)))
                        Exit Sub
                    End If
                End If
            Else
                Dim KeyAscii As Integer = Asc(e.KeyChar)
                ' For one key code, the search uses the text without its last character, so "abc"
                ' searches "ab". Other keys search with the typed character appended. When that
                ' finds nothing, the current text is searched again unless the key matches another
                ' lookup code.
                If KeyAscii = ResourceHolder.aom(4240) Then
                    If Len(Me.Text) > ResourceHolder.aom(4244) Then
                        SearchListView(Strings.Left(Me.Text, Len(Me.Text) - ResourceHolder.aom(4248)), _SearchColumnIndex)
                    End If
                ElseIf SearchListView(Me.Text & CStr(e.KeyChar), _SearchColumnIndex) Then
                    e.Handled = ResourceHolder.aom(4252) <> 0
                ElseIf KeyAscii <> ResourceHolder.aom(4256) Then
                    SearchListView(Me.Text, _SearchColumnIndex)
                    e.Handled = ResourceHolder.aom(4260) <> 0
                End If
            End If
        End If
        ' One key code sends a SendKeys sequence and ends processing. A second key code sends a
        ' different sequence only when the selection test passes, and is otherwise just marked
        ' handled.
        If _OnEnterBackMoveFocus = True Then
            If AscW(e.KeyChar) = ResourceHolder.aom(4264) Then
                SendKeys.Send(EmbeddedPayload.apq(2863))
                e.Handled = ResourceHolder.aom(4268) <> 0
                Exit Sub
            End If
            If AscW(e.KeyChar) = ResourceHolder.aom(4272) Then
                ' VB's And binds tighter than Or, so this reads (start test And length test) Or
                ' the whole text is selected.
                If Me.SelectionStart = ResourceHolder.aom(4276) And Me.SelectionLength = ResourceHolder.aom(4280) Or Me.SelectionLength = Len(Me.Text) Then
                    e.Handled = ResourceHolder.aom(4284) <> 0
                    SendKeys.Send(EmbeddedPayload.apq(2874))
                    Exit Sub
                End If
                e.Handled = ResourceHolder.aom(4288) <> 0
                Exit Sub
            End If
        End If

        ' Accepts digits and two specific strings. Any other character is marked handled, with one
        ' key code taking a separate early exit.
        If _AllowNumericOnly = True Then
            If IsNumeric(e.KeyChar) Or e.KeyChar = EmbeddedPayload.apq(2708) Or e.KeyChar = EmbeddedPayload.apq(1169) Then
                If IsNumeric(e.KeyChar) Then
                    ' Tests the value the text would have with the key inserted at the caret. For
                    ' example, "99" with the caret at the end and key 9 tests Val("999"). Selected
                    ' text is replaced by the key in this preview.
                    Dim Preview As Double = Val(Me.Text.Remove(Me.SelectionStart, Me.SelectionLength).Insert(Me.SelectionStart, CStr(e.KeyChar)))
                    ' With Max 500, text "50" and the caret at the end, key 1 previews 501 and
                    ' takes the Handled branch.
                    If Preview > MaxRange Then
                        e.Handled = ResourceHolder.aom(4308) <> 0
                    End If
                    ' Checked per keystroke on partial text. With Min 100 and an empty box, key 5
                    ' tests Val("5") = 5, which is allowed since more digits can still raise it;
                    ' only a negative partial value below Min is refused.
                    If Preview < MinRange AndAlso Preview < 0 Then
                        e.Handled = ResourceHolder.aom(4312) <> 0
                    End If
                End If

                ' For the separator key, the Handled branch is taken if the text already contains
                ' a separator, or if the caret is before Len - DecPlace. With "12345" and DecPlace
                ' 2, a caret at 1 takes that branch and a caret at 3 does not.
                If e.KeyChar = EmbeddedPayload.apq(2708) Then
                    If DecPlace > ResourceHolder.aom(4320) Then
                        If InStr(ResourceHolder.aom(4324), Me.Text, EmbeddedPayload.apq(2708), CType(ResourceHolder.aom(4328), CompareMethod)) > ResourceHolder.aom(4332) Then
                            e.Handled = ResourceHolder.aom(4336) <> 0
                        ElseIf Me.SelectionStart < Len(Me.Text) - DecPlace Then
                            e.Handled = ResourceHolder.aom(4340) <> 0
                        End If
                    Else
                        e.Handled = ResourceHolder.aom(4344) <> 0
                    End If
                ElseIf InStr(ResourceHolder.aom(4348), Me.Text, EmbeddedPayload.apq(2708), CType(ResourceHolder.aom(4352), CompareMethod)) > ResourceHolder.aom(4356) Then
                    SplitText = Split(Me.Text, EmbeddedPayload.apq(2708), ResourceHolder.aom(4360), CType(ResourceHolder.aom(4364), CompareMethod))
                    If Len(SplitText(ResourceHolder.aom(4376))) >= DecPlace Then
                        ' With "12.34" and DecPlace 2, Len - DecPlace is 3, so this test is true
                        ' for any caret after the separator.
                        If Me.SelectionStart >= Len(Me.Text) - DecPlace Then
                            e.Handled = ResourceHolder.aom(4380) <> 0
                        End If
                    End If
                End If

                ' The second accepted string takes the Handled branch if it is already in the
                ' text, if the caret is past a lookup position, or if MinRange is at or above a
                ' lookup threshold.
                If e.KeyChar = EmbeddedPayload.apq(1169) Then
                    If InStr(ResourceHolder.aom(4388), Me.Text, EmbeddedPayload.apq(1169), CType(ResourceHolder.aom(4392), CompareMethod)) > ResourceHolder.aom(4396) Then
                        e.Handled = ResourceHolder.aom(4400) <> 0
                        Exit Sub
                    End If
                    If Me.SelectionStart > ResourceHolder.aom(4404) Then
                        e.Handled = ResourceHolder.aom(4408) <> 0
                        Exit Sub
                    End If
                    If MinRange >= ResourceHolder.epy(4412) Then
                        e.Handled = ResourceHolder.aom(4420) <> 0
                        Exit Sub
                    End If
                End If
            Else
                If AscW(e.KeyChar) = ResourceHolder.aom(4424) Then
                    e.Handled = ResourceHolder.aom(4428) <> 0
                    Exit Sub
                End If
                e.Handled = ResourceHolder.aom(4432) <> 0
                Exit Sub
            End If
        ElseIf _StringFormat = ResourceHolder.aom(4436) Then
            If Not (IsNumeric(e.KeyChar) Or e.KeyChar = EmbeddedPayload.apq(2722) Or e.KeyChar = EmbeddedPayload.apq(1169) Or e.KeyChar = EmbeddedPayload.apq(2854) Or e.KeyChar = EmbeddedPayload.apq(2857) Or e.KeyChar = EmbeddedPayload.apq(2708) Or e.KeyChar = EmbeddedPayload.apq(2860)) Then
                e.Handled = ResourceHolder.aom(4488) <> 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' With _NxtMv, two pairs of key values move focus through SendKeys only when the caret is at
    ''' the text boundary, and the key is suppressed either way. Without it, two other key values
    ''' step through the attached list.
    ''' </summary>
    Private Sub InitializeControl(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If Me.ReadOnly = True Then
            Me.BackColor = _PreviousBackcolor
        End If
        If _NxtMv = True Then
            If e.KeyValue = ResourceHolder.aom(4492) Or e.KeyValue = ResourceHolder.aom(4496) Then
                If Me.SelectionStart = ResourceHolder.aom(4500) And Me.SelectionLength = ResourceHolder.aom(4504) Then
                    e.SuppressKeyPress = ResourceHolder.aom(4508) <> 0
                    SendKeys.Send(EmbeddedPayload.apq(2874))
                    Exit Sub
                End If
                e.SuppressKeyPress = ResourceHolder.aom(4512) <> 0
                Exit Sub
            End If
            If e.KeyValue = ResourceHolder.aom(4516) Or e.KeyValue = ResourceHolder.aom(4520) Then
                If Me.SelectionStart = Len(Me.Text) And Me.SelectionLength = ResourceHolder.aom(4524) Then
                    e.SuppressKeyPress = ResourceHolder.aom(4528) <> 0
                    SendKeys.Send(EmbeddedPayload.apq(2863))
                    Exit Sub
                End If
                e.SuppressKeyPress = ResourceHolder.aom(4532) <> 0
                Exit Sub
            End If
        Else
            If e.KeyValue = ResourceHolder.aom(4536) Then
                ' Stepping needs an attached list with more items than the lookup count; otherwise
                ' the key goes through to the text box unchanged.
                If ListView Is Nothing OrElse ListView.Items.Count <= ResourceHolder.aom(4540) Then
                    Exit Sub
                End If
                e.SuppressKeyPress = ResourceHolder.aom(4544) <> 0
                ListViewText(ListView)
                Exit Sub
            End If
            If e.KeyValue = ResourceHolder.aom(4548) Then
                If ListView Is Nothing OrElse ListView.Items.Count <= ResourceHolder.aom(4552) Then
                    Exit Sub
                End If
                e.SuppressKeyPress = ResourceHolder.aom(4556) <> 0
                ListViewTextDown(ListView)
                Exit Sub
            End If
        End If
        ' For a numeric value that differs from a lookup, certain key codes prepend a character to
        ' the trimmed text. Each assignment fires TextChanged.
        If _AllowNumericOnly = True Then
            If Val(Me.Text & "") <> ResourceHolder.epy(4560) Then
                If e.KeyCode = ResourceHolder.aom(4568) Or e.KeyCode = ResourceHolder.aom(4572) Then
                    Me.Text = ChrW(ResourceHolder.aom(4576)) & Trim(Me.Text)
                    e.SuppressKeyPress = ResourceHolder.aom(4584) <> 0
                ElseIf e.KeyCode = ResourceHolder.aom(4588) Or e.KeyCode = ResourceHolder.aom(4592) Then
                    Me.Text = ChrW(ResourceHolder.aom(4596)) & Trim(Me.Text)
                    e.SuppressKeyPress = ResourceHolder.aom(4604) <> 0
                ElseIf e.KeyCode = ResourceHolder.aom(4608) Then
                    Me.Text = ChrW(ResourceHolder.aom(4612)) & Trim(Me.Text)
                    e.SuppressKeyPress = ResourceHolder.aom(4620) <> 0
                ElseIf e.KeyCode = ResourceHolder.aom(4624) Or e.KeyCode = ResourceHolder.aom(4628) Then
                    Me.Text = ChrW(ResourceHolder.aom(4632)) & Trim(Me.Text)
                    e.SuppressKeyPress = ResourceHolder.aom(4640) <> 0
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets both the restore colour and the current BackColor. This is the colour that ReadOnly
    ''' controls and the Enter and MouseDown handlers fall back to.
    ''' </summary>
    Public Property Backcolor1 As Color
        Get
            Return _PreviousBackcolor
        End Get
        Set(ByVal value As Color)
            _PreviousBackcolor = value
            Me.BackColor = value
        End Set
    End Property

    ''' <summary>
    ''' Removes two specific strings from the text on entry. Because GotFocus follows Enter, the
    ''' colours set here are normally replaced straight away.
    ''' </summary>
    Private Sub UserSpecifiedSearchConditions(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Enter
        MyToolTip.Hide()
        Me.Text = Replace(Me.Text, EmbeddedPayload.apq(2887), "", ResourceHolder.aom(4644), ResourceHolder.aom(4648), CType(ResourceHolder.aom(4652), CompareMethod))
        Me.Text = Replace(Me.Text, EmbeddedPayload.apq(2890), "", ResourceHolder.aom(4656), ResourceHolder.aom(4660), CType(ResourceHolder.aom(4664), CompareMethod))
        Me.BackColor = _PreviousBackcolor
        Me.ForeColor = _LeaveForeColor
        IsGoingOn = ResourceHolder.aom(4668) <> 0
    End Sub

    ''' <summary>
    ''' Clicking inside the box resets it to the restore colour, even while it has focus, so the
    ''' enter back colour is lost until the next GotFocus.
    ''' </summary>
    Private Sub InitializeControl(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseDown
        MyToolTip.Hide()
        Me.BackColor = _PreviousBackcolor
        Me.ForeColor = _EnterForeColor
    End Sub

    ''' <summary>
    ''' Runs on both showing and hiding, selecting all the text when SelectedOnEnter is set.
    ''' </summary>
    Private Sub UserPreviousFormat(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        If _SelectedOnEnter = True Then
            Me.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Clears the selection item by item. It does nothing when no list is attached.
    ''' </summary>
    Private Sub DeselectAllItems()
        If ListView IsNot Nothing Then
            Dim StartIndex As Integer = ResourceHolder.aom(4672)
            For Index As Integer = ResourceHolder.aom(4680) To ListView.Items.Count - ResourceHolder.aom(4676) Step ResourceHolder.aom(4688)
                ListView.Items(Index).Selected = ResourceHolder.aom(4684) <> 0
            Next
        End If
    End Sub

    ''' <summary>
    ''' Case-insensitive search in one column. With _SearchLeftOnly it is a prefix match, so "ab"
    ''' matches "Abc"; otherwise it is a substring match, so "ab" also matches "xAb". Only the first
    ''' match is selected and scrolled into view, because Found blocks later ones, but the loop
    ''' still visits every item. The function returns its default False when no list is attached or
    ''' Reference exceeds the column range.
    ''' </summary>
    Private Function SearchListView(ByVal Mytext As String _
    , ByVal Reference As Integer) As Boolean
        Dim itemIndex As Integer
        Dim Found As Boolean = ResourceHolder.aom(4692) <> 0
        If ListView IsNot Nothing Then
            ' Reference is checked against the column count, and items without a subitem at that
            ' index are skipped.
            If ListView.Columns.Count - ResourceHolder.aom(4696) >= Reference Then
                DeselectAllItems()
                SearchListView = ResourceHolder.aom(4700) <> 0
                For itemIndex = ResourceHolder.aom(4708) To ListView.Items.Count - ResourceHolder.aom(4704) Step ResourceHolder.aom(4740)
                    If _SearchLeftOnly = True Then
                        If ListView.Items(itemIndex).SubItems.Count > Reference AndAlso UCase(Strings.Left(ListView.Items(itemIndex).SubItems(Reference).Text, Len(Mytext))) = UCase(Mytext) AndAlso Not Found Then
                            SearchListView = ResourceHolder.aom(4716) <> 0
                            ListView.Items(itemIndex).Selected = ResourceHolder.aom(4720) <> 0
                            ListView.Items(itemIndex).EnsureVisible()
                            Found = ResourceHolder.aom(4724) <> 0
                        End If
                    ElseIf ListView.Items(itemIndex).SubItems.Count > Reference AndAlso UCase(ListView.Items(itemIndex).SubItems(Reference).Text).Contains(UCase(Mytext)) AndAlso Not Found Then
                        SearchListView = ResourceHolder.aom(4728) <> 0
                        ListView.Items(itemIndex).Selected = ResourceHolder.aom(4732) <> 0
                        ListView.Items(itemIndex).EnsureVisible()
                        Found = ResourceHolder.aom(4736) <> 0
                    End If
                Next
            End If
        End If
    End Function

    ''' <summary>
    ''' With a list attached, its view, row selection, selection hiding and multi-select settings
    ''' are set from lookups. _NxtMv and _OnEnterBackMoveFocus are also overwritten, so the list
    ''' settings win over those properties whenever this runs after them.
    ''' </summary>
    Private Sub SearchFirstColumnValues()
        If ListView Is Nothing Then
            _ConnectedToListView = ResourceHolder.aom(4744) <> 0
        Else
            ListView.View = CType(ResourceHolder.aom(4748), View)
            _NxtMv = ResourceHolder.aom(4752) <> 0
            _OnEnterBackMoveFocus = ResourceHolder.aom(4756) <> 0
            ListView.FullRowSelect = ResourceHolder.aom(4760) <> 0
            ListView.HideSelection = ResourceHolder.aom(4764) <> 0
            ListView.MultiSelect = ResourceHolder.aom(4768) <> 0
        End If
        If Me.ReadOnly = True Then
            Me.BackColor = _PreviousBackcolor
        End If
    End Sub

    ''' <summary>
    ''' Moves the selection one step toward the start of the list, wrapping to an item counted from
    ''' the end once the selected index is not above the threshold. With nothing selected, it
    ''' selects an item at a fixed lookup index.
    ''' </summary>
    Private Function ListViewText(ByRef ListViewName As ListView) As Object
        If ListViewName.Items.Count > ResourceHolder.aom(4772) Then
            If ListViewName.SelectedItems.Count > ResourceHolder.aom(4776) Then
                Dim SelectedIndex As Integer = ListViewName.SelectedItems(ResourceHolder.aom(4780)).Index
                If SelectedIndex > ResourceHolder.aom(4784) Then
                    DeselectAllItems()
                    ListViewName.Items(SelectedIndex - ResourceHolder.aom(4788)).Selected = ResourceHolder.aom(4792) <> 0
                    ListViewName.Items(SelectedIndex - ResourceHolder.aom(4796)).EnsureVisible()
                Else
                    DeselectAllItems()
                    ListViewName.Items(ListViewName.Items.Count - ResourceHolder.aom(4800)).Selected = ResourceHolder.aom(4804) <> 0
                    ListViewName.Items(ListViewName.Items.Count - ResourceHolder.aom(4808)).EnsureVisible()
                End If
            Else
                ListViewName.Items(ResourceHolder.aom(4812)).Selected = ResourceHolder.aom(4816) <> 0
                ListViewName.Items(ResourceHolder.aom(4820)).EnsureVisible()
            End If
            ' Column zero copies the item's Text. Other columns copy only when that subitem
            ' exists; otherwise Text is left unchanged.
            If _SearchColumnIndex = 0 Then
                Me.Text = ListViewName.SelectedItems(ResourceHolder.aom(4824)).Text
            ElseIf ListViewName.SelectedItems(ResourceHolder.aom(4828)).SubItems.Count > _SearchColumnIndex Then
                Me.Text = ListViewName.SelectedItems(ResourceHolder.aom(4828)).SubItems(_SearchColumnIndex).Text
            End If
            ' The caret goes after the copied text so that further typing extends it.
            Me.SelectionStart = Me.Text.Length
        End If
    End Function

    ''' <summary>
    ''' Mirror of ListViewText, stepping toward the end and wrapping to an item at a fixed index.
    ''' Failures while copying are swallowed, so a missing subitem leaves Text as it was.
    ''' </summary>
    Private Function ListViewTextDown(ByRef ListViewName As ListView) As Object
        Dim ItemCount As Integer
        ItemCount = ListViewName.Items.Count
        If ItemCount > ResourceHolder.aom(4832) Then
            If ListViewName.SelectedItems.Count > ResourceHolder.aom(4836) Then
                Dim SelectedIndex As Integer = ListViewName.SelectedItems(ResourceHolder.aom(4840)).Index
                If SelectedIndex < ItemCount - ResourceHolder.aom(4844) Then
                    DeselectAllItems()
                    ListViewName.Items(SelectedIndex + ResourceHolder.aom(4848)).Selected = ResourceHolder.aom(4852) <> 0
                    ListViewName.Items(SelectedIndex + ResourceHolder.aom(4856)).EnsureVisible()
                Else
                    DeselectAllItems()
                    ListViewName.Items(ResourceHolder.aom(4860)).Selected = ResourceHolder.aom(4864) <> 0
                    ListViewName.Items(ResourceHolder.aom(4868)).EnsureVisible()
                End If
            Else
                ListViewName.Items(ResourceHolder.aom(4872)).Selected = ResourceHolder.aom(4876) <> 0
                ListViewName.Items(ResourceHolder.aom(4880)).EnsureVisible()
            End If

            If _SearchColumnIndex = 0 Then
                Try
                    Me.Text = ListViewName.SelectedItems(ResourceHolder.aom(4884)).Text
                Catch ex As Exception
                End Try
            Else
                Try
                    Me.Text = ListViewName.SelectedItems(ResourceHolder.aom(4888)).SubItems(_SearchColumnIndex).Text
                Catch ex As Exception
                End Try
            End If
            Me.SelectionStart = Me.Text.Length
        End If
    End Function

    <Description("Get Or Sets The Tool Tip Style")> _
    <Category("BrasaTia ToolTip")> _
    <DefaultValue(1)> _
    Public Property ToolTipStyle() As WebBaloonTTip.StyleEnum
        Get
            Return (m_ToolTipStyle)
        End Get
        Set(ByVal value As WebBaloonTTip.StyleEnum)
            ' Each tooltip setter stores the value and forwards it to the current MyToolTip.
            m_ToolTipStyle = value
            MyToolTip.Style = value
        End Set
    End Property

    <Category("BrasaTia ToolTip")> _
    <Description("Get Or Sets The Tool Tip Icon Type")> _
    <DefaultValue(0)> _
    Public Property ToolTipIconType() As WebBaloonTTip.IconTypeEnum
        Get
            Return (m_ToolTipIconType)
        End Get
        Set(ByVal value As WebBaloonTTip.IconTypeEnum)
            m_ToolTipIconType = value
            MyToolTip.IconType = value
        End Set
    End Property

    <Category("BrasaTia ToolTip")> _
    <Description("Get Or Sets The PopupOnDemand Property")> _
    <DefaultValue(True)> _
    Public Property PopupOnDemand() As Boolean
        Get
            Return (m_PopupOnDemand)
        End Get
        Set(ByVal value As Boolean)
            m_PopupOnDemand = value
            MyToolTip.PopupOnDemand = value
        End Set
    End Property

    <Category("BrasaTia ToolTip")> _
    <DefaultValue(False)> _
    <Description("Get Or Sets The Center Alignment")> _
    Public Property Centered() As Boolean
        Get
            Return (m_Centered)
        End Get
        Set(ByVal value As Boolean)
            m_Centered = value
            MyToolTip.Centered = value
        End Set
    End Property

    <Description("Get Or Sets The Title of ToolTip")> _
    <Category("BrasaTia ToolTip")> _
    <DefaultValue("Title")> _
    Public Property ToolTipTitle() As String
        Get
            Return (m_ToolTipTitle)
        End Get
        Set(ByVal value As String)
            m_ToolTipTitle = value
            MyToolTip.Title = value
        End Set
    End Property

    <Description("Get Or Sets The Title of ToolTip")> _
    <Category("BrasaTia ToolTip")> _
    <DefaultValue("Sample Text")> _
    Public Property ToolTipText() As String
        Get
            Return (m_ToolTipText)
        End Get
        Set(ByVal value As String)
            m_ToolTipText = value
            MyToolTip.Text = value
        End Set
    End Property

    <Category("BrasaTia ToolTip")> _
    <Description("Get Or Sets The Back Color of ToolTip")> _
    Public Property ToolTipBackColor() As Color
        Get
            Return (m_ToolTipBackColor)
        End Get
        Set(ByVal value As Color)
            m_ToolTipBackColor = value
        End Set
    End Property

    <Category("BrasaTia ToolTip")> _
    <Description("Get Or Sets The Fore Color of ToolTip")> _
    Public Property ToolTipForeColor() As Color
        Get
            Return (m_ToolTipforeColor)
        End Get
        Set(ByVal value As Color)
            m_ToolTipforeColor = value
        End Set
    End Property

    <Category("BrasaTia ToolTip")> _
    <Description("Get Or Sets The Font of ToolTip")> _
    Public Property ToolTipFont() As Font
        Get
            Return (m_ToolTipFont)
        End Get
        Set(ByVal value As Font)
            m_ToolTipFont = value
            MyToolTip.Font = value
        End Set
    End Property

    <Category("BrasaTia ToolTip")> _
    <Description("Get Or Sets The Delay Time of ToolTip in MiliSeconds")> _
    Public Property ToolTipDelayTime() As Long
        Get
            Return (m_ToolTipDelayTime)
        End Get
        Set(ByVal value As Long)
            m_ToolTipDelayTime = value
            ' CInt throws for values outside the Integer range, after m_ToolTipDelayTime has
            ' already been updated.
            MyToolTip.DelayTime = CInt(value)
        End Set
    End Property

    ' Visible Time of ToolTip 
    <Description("Get Or Sets The Delay Time of ToolTip in MiliSeconds")> _
    <Category("BrasaTia ToolTip")> _
    Public Property ToolTipVisibleTime() As Long
        Get
            Return (m_ToolTipVisibleTime)
        End Get
        Set(ByVal value As Long)
            m_ToolTipVisibleTime = value
            MyToolTip.VisibleTime = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Works on the tooltip passed in, not on MyToolTip. The position argument is the sum Me.Left +
    ''' Me.Top, so Left 10 and Top 20 give 30.
    ''' </summary>
    Public Function ShowTip(ByRef ToolTipName As WebBaloonTTip) As Object
        With ToolTipName
            .IsBalloon(Me.Handle.ToInt32())
            .Show(ResourceHolder.aom(4892), Me.Left + Me.Top, Me.Handle.ToInt32())
        End With
    End Function

    Public Function DestroyTip(ByRef ToolTipName As WebBaloonTTip) As Object
        ToolTipName.Hide()
    End Function

    Public Event ListViewSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Passes on the original sender, which is the ListView and not this text box.
    ''' </summary>
    Private Sub ListView_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Ext_List_View.SelectedIndexChanged
        RaiseEvent ListViewSelectedIndexChanged(sender, e)
    End Sub

End Class
