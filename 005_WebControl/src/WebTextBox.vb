' Gives a WinForms text box keystroke filtering by a chosen input type, whole-text validation on
' every change, and background colours for focus and mandatory state. KeyPress refuses characters
' that the type or the Max and Min limits rule out. TextChanged recomputes IsValidated from
' regular expressions and formats numbers. Leave runs TextChanged again with Leaving_Bln set, so
' numbers are formatted as focus goes. KeyDown turns arrows, Enter and Backspace at the edges of
' the text into Tab or Shift+Tab through SendKeys, and when a ListView is attached, typing and
' Up/Down search and step through its rows; the handlers talk through shared fields such as
' IsValidate_Bln, Leaving_Bln and the arrow and list flags.
Imports System.ComponentModel
Imports System.Text.RegularExpressions

''' <summary>
''' Property setters that call Refresh only repaint; the rules they set take effect on the next key
''' press, text change or focus change, because every check lives in the event handlers below.
''' </summary>
Public Class WebTextBox

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#Region " Declaration And Properties "

    'Added on 7/31/2015 6:47:03 PM For Showing Help Balloon
    Dim ShowHelp_Blln As Boolean = True
    ''' <summary>
    ''' Text passed to Help.ShowPopup when the box is entered, provided ShowHelp is True.
    ''' </summary>
    Dim HelpString_Blln As String = ""
    'Added on 7/31/2015 9:29:58 PM For Cleared Tag color
    Dim CLearedTag_Blln As Short = 0
    'Added on 8/1/2015 5:22:21 PM For Numeric Settings Properties
    Dim Max_Numeric As Double = 999999999999.0
    ''' <summary>
    ''' Max_Numeric and this bound are only checked in KeyPress, for DecimalNumeric and
    ''' IntegerNumeric, against the value the text would have once the pending key is applied.
    ''' </summary>
    Dim Min_Numeric As Double = -999999999999.0

    ''' <summary>
    ''' Raised by Enter in list-search mode and by SearchName, SearchName2, SearchName4 and
    ''' SearchName5 with the row they selected; SearchInColumn and SearchName3 select rows without
    ''' raising it.
    ''' </summary>
    Public Event ListItemFound(ByVal ItemList As ListViewItem)
    ''' <summary>
    ''' Raised from TextChanged for PhoneNumber, EmailAddress, PAN and TAN with the same text the
    ''' balloon shows, and only while the text is not empty; it is raised whether or not ShowMessage
    ''' allows the balloon.
    ''' </summary>
    Public Event OnVaidationError(ByVal _ErrorMsg As String)
    ''' <summary>
    ''' Set True by KeyDown when Backspace goes down and reset to False at the end of Leave.
    ''' </summary>
    Public chkBackspace As Boolean = False

    Public Enum AUTOFORMAT_SETTINGS
        None
        LowerCase
        UpperCase
        TitleCase
        ''' <summary>
        ''' Alias with the same value as None, so a Select Case on None also catches TEXT_RESET.
        ''' </summary>
        TEXT_RESET = None
    End Enum

    Public Enum INPUTTYPES_SETTINGS
        AlphaNumeric
        AlphabetsOnly
        Currency
        Custom
        DecimalNumeric
        EmailAddress
        IntegerNumeric
        Normal
        PhoneNumber
        SerialNumber
        PAN
        TAN
        Name
        GSTIN
        PINCode
        HSN
        ''' <summary>
        ''' Alias with the same value as Normal, so it takes the Normal branches in every Select
        ''' Case below.
        ''' </summary>
        TYPES_ALPHA = Normal
    End Enum

    ''' <summary>
    ''' Number of decimals FormatNumber gives Currency and DecimalNumeric text in TextChanged; None
    ''' passes -1, which leaves the digit count to the regional settings.
    ''' </summary>
    Public Enum PRECISION_SETTINGS
        None
        OneDecimal
        TwoDecimal
        ThreeDecimal
        FourDecimal
    End Enum

#End Region

#Region "Control Properties"

    'Added on 7/31/2015 8:07:49 PM For Help Project
    'Start
    Public Property ClearTag() As Short
        Get
            Return CLearedTag_Blln
        End Get
        Set(ByVal value As Short)
            CLearedTag_Blln = value
        End Set
    End Property

    Public Property ShowHelp() As Boolean
        Get
            Return ShowHelp_Blln
        End Get
        Set(ByVal value As Boolean)
            ShowHelp_Blln = value
        End Set
    End Property

    Public Property HelpString() As String
        Get
            Return HelpString_Blln
        End Get
        Set(ByVal value As String)
            HelpString_Blln = value
        End Set
    End Property

    Public ReadOnly Property DeveloperName() As String
        Get
            Return "BRASATIA"
        End Get
    End Property
    'End

    'Added on 7/29/2015 7:02:50 PM For InputType Property
    'Start
    Dim InputType_Bln As INPUTTYPES_SETTINGS = 0
    ''' <summary>
    ''' Besides storing the type, the setter adjusts alignment, casing and length for some types;
    ''' the keystroke and validation rules tied to each type are read live from InputType_Bln by the
    ''' handlers.
    ''' </summary>
    Public Property InputType() As INPUTTYPES_SETTINGS
        Get
            Return InputType_Bln
        End Get
        Set(ByVal value As INPUTTYPES_SETTINGS)
            InputType_Bln = value
            Refresh()

            ' Only Currency, DecimalNumeric, PAN, GSTIN, PINCode and HSN adjust layout here. Any
            ' other type keeps the TextAlign, CharacterCasing and MaxLength an earlier type set,
            ' so switching from PAN to Normal keeps the 10-character limit and upper casing.
            Select Case InputType_Bln

                Case INPUTTYPES_SETTINGS.Currency, INPUTTYPES_SETTINGS.DecimalNumeric

                    TextAlign = HorizontalAlignment.Right

                Case INPUTTYPES_SETTINGS.PAN

                    TextAlign = HorizontalAlignment.Left

                    ' Letters are stored upper case, which the PAN pattern in TextChanged needs,
                    ' since it accepts capitals only.
                    Me.CharacterCasing = CharacterCasing.Upper

                    ' Ten characters fit the five letters, four digits and one letter that
                    ' KeyPress enforces position by position.
                    MaxLength = 10

                Case INPUTTYPES_SETTINGS.GSTIN

                    TextAlign = HorizontalAlignment.Left

                    Me.CharacterCasing = CharacterCasing.Upper

                    ' KeyPress forces digits into the first two positions; the remaining thirteen
                    ' are only upper-cased here.
                    MaxLength = 15

                Case INPUTTYPES_SETTINGS.PINCode

                    TextAlign = HorizontalAlignment.Left

                    ' Six characters; KeyPress lets only digits and deletion keys through for this
                    ' type.
                    MaxLength = 6

                Case INPUTTYPES_SETTINGS.HSN

                    TextAlign = HorizontalAlignment.Left

                    ' Eight characters; KeyPress lets only digits and control characters through
                    ' for this type.
                    MaxLength = 8

            End Select
        End Set
    End Property

    'Added on 8/1/2015 6:34:02 PM For Max And Min Setting
    <Description("Maximum Acceptable Value for  NumericOnly data"), Category("BrasaTia Numeric Only"), DefaultValue(999999999999L)> Public Property Max() As Double
        Get
            Return Max_Numeric
        End Get
        Set(value As Double)
            Max_Numeric = value
        End Set
    End Property

    <DefaultValue(-999999999999L), Category("BrasaTia Numeric Only"), Description("Minimum Acceptable Value for  NumericOnly data")> Public Property Min() As Double
        Get
            Return Min_Numeric
        End Get
        Set(value As Double)
            Min_Numeric = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Background applied by Enter unless the box is read-only.
    ''' </summary>
    Dim EnterFocus_Col_Bln As Color = Color.DeepSkyBlue
    Public Property EnterFocusColor() As Color
        Get
            Return EnterFocus_Col_Bln
        End Get
        Set(ByVal value As Color)
            EnterFocus_Col_Bln = value
            Refresh()
        End Set
    End Property
    ''' <summary>
    ''' Background applied on Leave, and also on every text change when the box is not
    ''' mandatory-and-empty, so typing while focused replaces the EnterFocusColor after the first
    ''' change.
    ''' </summary>
    Dim LeaveFocus_Col_Bln As Color = Color.White
    Public Property LeaveFocusColor() As Color
        Get
            Return LeaveFocus_Col_Bln
        End Get
        Set(ByVal value As Color)
            LeaveFocus_Col_Bln = value
            Refresh()
        End Set
    End Property

    Dim CustomInputType_Bln As String
    ''' <summary>
    ''' Characters accepted for the Custom type, compared case-sensitively in KeyPress; while it is
    ''' unset, InStr finds nothing and only control characters get through.
    ''' </summary>
    Public Property CustomInputTypeString() As String
        Get
            Return CustomInputType_Bln
        End Get
        Set(ByVal value As String)
            CustomInputType_Bln = value
            Refresh()
        End Set
    End Property

    Dim AutoFormat_Bln As AUTOFORMAT_SETTINGS = 0
    ''' <summary>
    ''' Casing applied on Leave, and only for AlphaNumeric, AlphabetsOnly, Custom, Normal and Name;
    ''' other types keep their own casing rules.
    ''' </summary>
    Public Property AutoFormat() As AUTOFORMAT_SETTINGS
        Get
            Return AutoFormat_Bln
        End Get
        Set(ByVal value As AUTOFORMAT_SETTINGS)
            AutoFormat_Bln = value
            Refresh()
        End Set
    End Property

    Dim Mandatory_Bln As Boolean = False
    ''' <summary>
    ''' When True, empty text turns the background to MandatoryColor and forces IsValidated False,
    ''' both on each change and on Leave.
    ''' </summary>
    Public Property MandatoryField() As Boolean
        Get
            Return Mandatory_Bln
        End Get
        Set(ByVal value As Boolean)
            Mandatory_Bln = value
            Refresh()
        End Set
    End Property

    Dim MandatoryField_Col_Bln As Color = Color.DarkRed
    Public Property MandatoryColor() As Color
        Get
            Return MandatoryField_Col_Bln
        End Get
        Set(ByVal value As Color)
            MandatoryField_Col_Bln = value
            Refresh()
        End Set
    End Property

    Dim Precision_Set_Bln As PRECISION_SETTINGS = 0
    ''' <summary>
    ''' Read by TextChanged only when the type is Currency or DecimalNumeric and the text is
    ''' numeric.
    ''' </summary>
    Public Property Precision() As PRECISION_SETTINGS
        Get
            Return Precision_Set_Bln
        End Get
        Set(ByVal value As PRECISION_SETTINGS)
            Precision_Set_Bln = value
            Refresh()
        End Set
    End Property

    Dim RegularExp_Bln As String
    ''' <summary>
    ''' Checked in TextChanged before the input-type rules. A failed match sets IsValidated False
    ''' and ends the check; a match sets it True and lets the type rules run, and they can still set
    ''' it back to False.
    ''' </summary>
    Public Property RegularExpression() As String
        Get
            Return RegularExp_Bln
        End Get
        Set(ByVal value As String)
            RegularExp_Bln = value
            Refresh()
        End Set
    End Property

    Dim RegularExp_ErrorMsg_Bln As String
    Public Property RegularExpressionErrorMessage() As String
        Get
            Return RegularExp_ErrorMsg_Bln
        End Get
        Set(ByVal value As String)
            RegularExp_ErrorMsg_Bln = value
            Refresh()
        End Set
    End Property

    Dim ShowMessage_Bln As Boolean = True
    ''' <summary>
    ''' Turns off only the error balloon; OnVaidationError is still raised.
    ''' </summary>
    Public Property ShowMessage() As Boolean
        Get
            Return ShowMessage_Bln
        End Get
        Set(ByVal value As Boolean)
            ShowMessage_Bln = value
            Refresh()
        End Set
    End Property

    'Added on 8/6/2015 8:23:11 AM For Validation
    Dim IsValidate_Bln As Boolean = False
    ''' <summary>
    ''' Recomputed on every text change and on Leave, so a value written here lasts only until the
    ''' next edit or focus loss.
    ''' </summary>
    Public Property IsValidated() As Boolean
        Get
            Return IsValidate_Bln
        End Get
        Set(ByVal value As Boolean)
            IsValidate_Bln = value
            Refresh()
        End Set
    End Property

    Dim CapsLock_Ind As Boolean

    ''' <summary>
    ''' One calculator form per box, created with the control and reused for every F2 to F5 press in
    ''' KeyDown.
    ''' </summary>
    Dim Calculator_forms As New frmCalculator
    ''' <summary>
    ''' One ToolTip per box, reconfigured by each PopupBalloon call and emptied when the box gets
    ''' focus.
    ''' </summary>
    Dim TooltipBaloonHelp As New ToolTip

    ''' <summary>
    ''' WithEvents rebinds the SelectedIndexChanged handler at the end of the file to whatever
    ''' ListView is assigned here.
    ''' </summary>
    Private WithEvents Ext_List_View As ListView

    ''' <summary>
    ''' Column searched and copied into the box: 0 means the item text, a larger value means that
    ''' sub-item.
    ''' </summary>
    Dim SearchColumnIndex_Int As Integer = 0
    ''' <summary>
    ''' Chooses which half of KeyDown runs: True sends Up and Down to the attached list instead of
    ''' moving focus.
    ''' </summary>
    Dim isListViewSearch_Bln As Boolean = False
    ''' <summary>
    ''' When this and Arrow_Right_Bln are both False and a ListView is attached, KeyPress switches
    ''' to list-search mode; ClearListViewSelection clears both.
    ''' </summary>
    Dim Arrow_Left_Bln As Boolean = True
    Dim Arrow_Right_Bln As Boolean = True

    Dim BG_EnterColor_Col_Bln As Color = Color.White
    Dim BG_LeaveColor_Col_Bln As Color = Color.White
    Dim BG_EnterForeColor_Col_Bln As Color = Color.Black
    ''' <summary>
    ''' Caret position saved across the Text reassignment in Leave.
    ''' </summary>
    Dim Pre_SequenceNo_Int As Short = 0
    ''' <summary>
    ''' True only while Leave runs TextChanged, so number formatting happens even though the box
    ''' still reports Focused.
    ''' </summary>
    Dim Leaving_Bln As Boolean = False
    Dim FG_LeaveColor_Col_Bln As Color = Color.Black


    ''' <summary>
    ''' Each call resets balloon style, title and icon, so the last call's settings win; the balloon
    ''' appears 20 pixels below the box's top-left corner and closes after 2000 milliseconds.
    ''' </summary>
    Public Sub PopupBalloon(ByVal _Message As String, Optional ByVal _TipIcon As ToolTipIcon = ToolTipIcon.Info, Optional _TipTitle As String = "Input Validation Error..!!")
        TooltipBaloonHelp.IsBalloon = True
        TooltipBaloonHelp.ToolTipTitle = _TipTitle
        TooltipBaloonHelp.ToolTipIcon = _TipIcon
        TooltipBaloonHelp.UseFading = True
        TooltipBaloonHelp.UseAnimation = True
        TooltipBaloonHelp.Show(_Message, Me, 0, 20, 2000)
    End Sub


    ''' <summary>
    ''' Same as assigning AutoFormat; the casing is applied at the next Leave.
    ''' </summary>
    Public Sub SetFormat(ByVal value As AUTOFORMAT_SETTINGS)
        AutoFormat = value
    End Sub


    ''Handles Help Related Functions

    Private Sub WebTextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        'Added on 7/31/2015 6:19:14 PM For Setting Tooltips
        TooltipBaloonHelp.RemoveAll()
    End Sub


    ''' <summary>
    ''' A read-only box keeps its own colour. The help point is this box's top-left corner in
    ''' screen coordinates.
    ''' </summary>
    Private Sub WebTextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        If Me.ReadOnly = False Then
            Me.BackColor = EnterFocus_Col_Bln
        End If
        If Me.ShowHelp = True Then
            Help.ShowPopup(Me.Parent, Me.HelpString, Me.PointToScreen(New Point(0, 0)))
        End If
    End Sub

    ''' <summary>
    ''' Steps run in a fixed order: clear the list selection for empty text, rewrite the text while
    ''' keeping the caret, set colour and validity, rerun TextChanged to format and validate, then
    ''' apply AutoFormat casing. Each step sits in its own Try so a failure in one does not stop the
    ''' others.
    ''' </summary>
    Private Sub WebTextBox_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Leave
        ' Forces any pending paint before the text is rewritten below.
        Me.Update()

        Try
            ' A blank box should not leave a stale row selected in the attached list.
            If Me.Text.Length = 0 Then
                UnselectListViewItems()
            End If
        Catch ex As Exception
        End Try

        Try
            If Me.Text.Length > 0 Then
                ' Assigning Text moves the caret to the start, so its position is saved here and
                ' put back after.
                If Me.SelectionStart >= 0 Then
                    Pre_SequenceNo_Int = CShort(Me.SelectionStart)
                End If
                Me.Text = Me.Text
                ' Reassigning AutoFormat only stores the same value and repaints; the casing
                ' itself comes later in this method.
                Me.AutoFormat = Me.AutoFormat
                If Pre_SequenceNo_Int >= 0 Then
                    Me.SelectionStart = Pre_SequenceNo_Int
                End If
            End If
        Catch ex As Exception
        End Try

        ' Same mandatory test as TextChanged; when it fails, formatting is skipped because there
        ' is no text to format.
        If Me.MandatoryField = True And CType(sender, TextBox).Text = "" Then
            Me.BackColor = MandatoryField_Col_Bln
            IsValidate_Bln = False
        Else
            If Me.ReadOnly = False Then
                Me.BackColor = LeaveFocus_Col_Bln
            End If
            IsValidate_Bln = True
            ' The input-type checks and number formatting run again so the flag matches the text.
            Leaving_Bln = True
            WebTextBox_TextChanged(sender, e)
            Leaving_Bln = False
        End If

        Try

            ' Only the free-text types get casing; numeric and coded types such as PAN or GSTIN
            ' keep their own casing rules.
            Select Case Me.InputType_Bln

                Case INPUTTYPES_SETTINGS.AlphaNumeric, INPUTTYPES_SETTINGS.AlphabetsOnly, INPUTTYPES_SETTINGS.Custom, INPUTTYPES_SETTINGS.Normal, INPUTTYPES_SETTINGS.Name
                    Select Case Me.AutoFormat_Bln
                        Case AUTOFORMAT_SETTINGS.UpperCase
                            ' Assigning Text re-enters TextChanged, so validity is recomputed on
                            ' the re-cased text.
                            CType(sender, TextBox).Text = UCase(CType(sender, TextBox).Text)

                        Case AUTOFORMAT_SETTINGS.LowerCase
                            CType(sender, TextBox).Text = LCase(CType(sender, TextBox).Text)

                        Case AUTOFORMAT_SETTINGS.TitleCase
                            ' Title-casing keeps the length, so the saved caret still points at
                            ' the same character.
                            Dim SelStart As Integer = Me.SelectionStart
                            CType(sender, TextBox).Text = Me.ToProperCase(Me.Text)
                            Me.SelectionStart = SelStart
                    End Select
            End Select
        Catch ex As Exception
        End Try

        ' Clears the flag KeyDown set for Backspace, so each visit to the box starts with it
        ' False.
        chkBackspace = False
    End Sub

    ''' <summary>
    ''' Splits on single spaces and upper-cases the first letter of each word. "john  smith" splits
    ''' into "john", "" and "smith" and gives "John  Smith", keeping the double space. A leading
    ''' space is dropped: " ab" gives "Ab". Text that is empty or only spaces gives "".
    ''' </summary>
    Public Function ToProperCase(ByVal _value As String) As String
        Dim _temp As String = ""
        Try
            If Len(Trim(_value)) > 0 Then
                Dim _Str_Arr() As String = _value.Split(New Char() {" "c})
                For Each item As String In _Str_Arr
                    If Len(Trim(item)) > 0 Then
                        If Len(Trim(_temp)) = 0 Then
                            ' Mid copies up to 1000 characters after the first one without
                            ' changing their case, so "mcDonald" becomes "McDonald", not
                            ' "Mcdonald".
                            _temp = UCase(item.Chars(0).ToString) & Mid(item, 2, 1000)
                        Else
                            _temp = _temp & " " & UCase(item.Chars(0).ToString) & Mid(item, 2, 1000)
                        End If
                    Else
                        ' An empty piece comes from two spaces in a row; adding a space here keeps
                        ' the original spacing.
                        _temp = _temp & " "
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
        Return _temp
    End Function

    ''' <summary>
    ''' Runs on every change, whether typed, assigned by code or triggered from Leave. Steps run in
    ''' order: mandatory colour, number formatting, the custom RegularExpression, then the
    ''' input-type rule; each later step overwrites IsValidate_Bln, so the last one that runs
    ''' decides it.
    ''' </summary>
    Private Sub WebTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.TextChanged
        If Me.MandatoryField = True And CType(sender, TextBox).Text = "" Then
            Me.BackColor = MandatoryField_Col_Bln
            IsValidate_Bln = False
        Else
            If Me.ReadOnly = False Then
                ' This runs while typing too, so a focused box switches from EnterFocusColor to
                ' LeaveFocusColor on its first change.
                Me.BackColor = LeaveFocus_Col_Bln
            End If
            IsValidate_Bln = True
        End If

        Dim tb As TextBox

        ' Assigning the formatted string re-enters this handler. The result is already in
        ' FormatNumber's own form, so the nested pass gives the same text. Checking IsNumeric
        ' first keeps text such as a lone "-" away from FormatNumber. With TwoDecimal, "1234.5"
        ' becomes "1234.50"; grouping is off and a leading zero is forced, so ".5" reads "0.50".
        ' Formatting waits while the box has focus; Leave runs this handler again to format.
        If IsNumeric(CType(sender, TextBox).Text) And (Me.InputType_Bln = INPUTTYPES_SETTINGS.Currency Or Me.InputType_Bln = INPUTTYPES_SETTINGS.DecimalNumeric) And (Leaving_Bln Or Not Me.Focused) Then
            Try

                Select Case Precision_Set_Bln
                    Case PRECISION_SETTINGS.OneDecimal
                        CType(sender, TextBox).Text = FormatNumber(CType(sender, TextBox).Text, 1, TriState.True, TriState.False, TriState.False)
                    Case PRECISION_SETTINGS.TwoDecimal
                        CType(sender, TextBox).Text = FormatNumber(CType(sender, TextBox).Text, 2, TriState.True, TriState.False, TriState.False)
                    Case PRECISION_SETTINGS.ThreeDecimal
                        CType(sender, TextBox).Text = FormatNumber(CType(sender, TextBox).Text, 3, TriState.True, TriState.False, TriState.False)
                    Case PRECISION_SETTINGS.FourDecimal
                        CType(sender, TextBox).Text = FormatNumber(CType(sender, TextBox).Text, 4, TriState.True, TriState.False, TriState.False)
                    ' -1 lets FormatNumber choose the digit count from the regional settings
                    ' instead of fixing it.
                    Case PRECISION_SETTINGS.None
                        CType(sender, TextBox).Text = FormatNumber(CType(sender, TextBox).Text, -1, TriState.True, TriState.False, TriState.False)
                End Select

            Catch ex As Exception
            End Try
        End If

        tb = CType(sender, TextBox)

        ' An empty or unset pattern skips this step entirely.
        If Me.RegularExp_Bln <> "" Then
            If Not New Regex(Me.RegularExp_Bln).IsMatch(tb.Text) Then
                IsValidate_Bln = False
                Exit Sub
            End If
            IsValidate_Bln = True
        End If

        Try
            Select Case Me.InputType_Bln
                Case INPUTTYPES_SETTINGS.IntegerNumeric
                    ' Digits with an optional leading minus; empty text and a lone "-" both match.
                    If Not New Regex("^-?[0-9]*$").IsMatch(tb.Text) Then
                        IsValidate_Bln = False
                    Else
                        IsValidate_Bln = True
                    End If

                Case INPUTTYPES_SETTINGS.DecimalNumeric
                    ' Empty text is not numeric, so an empty DecimalNumeric box is never
                    ' validated.
                    If Not IsNumeric(tb.Text) Then
                        IsValidate_Bln = False
                    Else
                        IsValidate_Bln = True
                    End If

                Case INPUTTYPES_SETTINGS.AlphabetsOnly
                    ' Letters and spaces only; empty text matches.
                    If Not New Regex("^[a-zA-Z ]*$").IsMatch(tb.Text) Then
                        IsValidate_Bln = False
                    Else
                        IsValidate_Bln = True
                    End If

                Case INPUTTYPES_SETTINGS.AlphaNumeric
                    ' Letters and digits only, no spaces; empty text matches.
                    If Not New Regex("^[a-zA-Z0-9]*$").IsMatch(tb.Text) Then
                        IsValidate_Bln = False
                    Else
                        IsValidate_Bln = True
                    End If

                Case INPUTTYPES_SETTINGS.Currency
                    ' Either at least four digits with optional thousands commas and up to three
                    ' decimals, or one to three digits with exactly two decimals. "1234.5" matches
                    ' the first form and "12.50" the second, but "12.5" matches neither;
                    ' TwoDecimal formatting on Leave turns it into "12.50".
                    If Not New Regex("^[+-]?\$?(\d{1,3},?(\d{3},?)*\d{3}(\.\d{0,3})?|\d{1,3}(\.\d{2})?)$").IsMatch(tb.Text) Then
                        IsValidate_Bln = False
                    Else
                        IsValidate_Bln = True
                    End If

                Case INPUTTYPES_SETTINGS.PhoneNumber
                    ' Because this runs on every change, the balloon and the event repeat on each
                    ' keystroke until the text matches. Empty text fails the pattern but changes
                    ' nothing here, so its validity is left as the mandatory step set it.
                    If Not New Regex("^(\+\s?)?((?<!\+.*)\(\+?\d+([\s\-\.]?\d+)?\)|\d+) ?([\s\-\.]? ?(\(\d+([\s\-\.]?\d+)?\)|\d+))*(\s?x\s?\d+)?$").IsMatch(tb.Text) Then
                        If Len(Me.Text) > 0 Then
                            Try
                                If Me.ShowMessage_Bln = True Then
                                    Me.PopupBalloon("Invaild Phone numbers Entered!!", ToolTipIcon.Error, "Message")
                                End If

                                RaiseEvent OnVaidationError("Invaild Phone numbers Entered!!")
                                IsValidate_Bln = False
                            Catch ex As Exception
                            End Try
                        End If
                    Else
                        IsValidate_Bln = True
                    End If

                Case INPUTTYPES_SETTINGS.SerialNumber
                    ' Digits with at most one dot that must be followed by a digit: "15", "1.5"
                    ' and ".5" match, "1." and empty text do not.
                    If Not New Regex("^[0-9]*\.?[0-9]+$").IsMatch(tb.Text) Then
                        IsValidate_Bln = False
                    Else
                        IsValidate_Bln = True
                    End If

                Case INPUTTYPES_SETTINGS.EmailAddress
                    If Not New Regex("^[a-zA-Z][\w\.-]*[a-zA-Z0-9]@[a-zA-Z0-9][\w\.]*[a-zA-Z0-9]\.[a-zA-Z][a-zA-Z\.]*[a-zA-Z]$").IsMatch(tb.Text) Then
                        If Len(Me.Text) > 0 Then
                            Try
                                If Me.ShowMessage_Bln = True Then
                                    Me.PopupBalloon("Invaild Email Address Entered!!", ToolTipIcon.Error, "Message")
                                End If

                                RaiseEvent OnVaidationError("Invaild Email Address Entered!!")
                                IsValidate_Bln = False
                            Catch ex As Exception
                            End Try
                        End If
                    Else
                        IsValidate_Bln = True
                    End If

                Case INPUTTYPES_SETTINGS.PAN
                    ' Five capitals, four digits, one capital, matching the positions KeyPress
                    ' enforces.
                    If Not New Regex("[A-Z]{5}[0-9]{4}[A-Z]").IsMatch(tb.Text) Then
                        If Len(Me.Text) > 0 Then
                            Try
                                If Me.ShowMessage_Bln = True Then
                                    Me.PopupBalloon("Invaild PAN Entered!!", ToolTipIcon.Error, "Message")
                                End If

                                RaiseEvent OnVaidationError("Invaild PAN Entered!!")
                                IsValidate_Bln = False
                            Catch ex As Exception
                            End Try
                        End If
                    Else
                        IsValidate_Bln = True
                    End If

                Case INPUTTYPES_SETTINGS.TAN
                    ' Four letters, five digits and one letter, in either case, for the whole
                    ' text.
                    If Not New Regex("^([a-zA-Z]{4}[0-9]{5}[a-zA-Z]{1})$").IsMatch(tb.Text) Then
                        If Len(Me.Text) > 0 Then
                            Try
                                If Me.ShowMessage_Bln = True Then
                                    Me.PopupBalloon("Invaild TAN Entered!!", ToolTipIcon.Error, "Message")
                                End If

                                RaiseEvent OnVaidationError("Invaild TAN Entered!!")
                                IsValidate_Bln = False
                            Catch ex As Exception
                            End Try

                        End If
                    Else
                        IsValidate_Bln = True
                    End If

                Case INPUTTYPES_SETTINGS.Normal, INPUTTYPES_SETTINGS.Custom
                    ' For these types the only rule is that the text is not empty.
                    If CType(sender, TextBox).Text = String.Empty Then
                        IsValidate_Bln = False
                    Else
                        IsValidate_Bln = True
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs in three stages: list-search handling, the per-type character filter, then the Max and
    ''' Min check for numeric types. Each stage can set e.Handled to True to drop the key; only the
    ''' last stage ever sets it back to False, and only for backspace.
    ''' </summary>
    Public Sub OnTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Try
            ' List-search mode needs both arrow flags False and a ListView attached;
            ' ClearListViewSelection sets up that state.
            If (Arrow_Right_Bln = False) And (Arrow_Left_Bln = False) And ((Me.ListView Is Nothing) = False) Then
                If e.KeyChar = ControlChars.Cr Then
                    If Me.ListView IsNot Nothing AndAlso Me.ListView.SelectedItems.Count >= 1 Then
                        ' Enter confirms the selected row, and Exit Sub skips the type filters for
                        ' it.
                        RaiseEvent ListItemFound(Me.ListView.SelectedItems(0))
                        Exit Sub
                    End If
                Else
                    Dim KeyAscii As Integer = Asc(e.KeyChar)
                    ' Backspace searches with the last character dropped, so "Ram" looks for rows
                    ' starting "Ra"; once one character or none is left, the selection is cleared
                    ' instead.
                    If KeyAscii = 8 Then
                        If Me.SelectionLength = Len(Me.Text) Then
                            SearchInColumn(Strings.Left(Me.Text, Me.Text.Length - 1), SearchColumnIndex_Int)
                            e.Handled = False
                            Exit Sub
                        End If
                        If Len(Me.Text) > 1 Then
                            SearchInColumn(Strings.Left(Me.Text, Me.Text.Length - 1), SearchColumnIndex_Int)
                            e.Handled = False
                            Exit Sub
                        End If
                        UnselectListViewItems()
                        e.Handled = False
                    ElseIf SearchInColumn(Me.Text & CStr(e.KeyChar), SearchColumnIndex_Int) Then
                        e.Handled = False
                    ElseIf KeyAscii <> 13 Then
                        ' With the whole text selected the key replaces it, so it is let through
                        ' only while the current text still finds a row.
                        If Me.SelectionLength = Len(Me.Text) Then
                            If SearchInColumn(Me.Text, SearchColumnIndex_Int) Then
                                e.Handled = False
                            Else
                                e.Handled = True
                            End If
                        ElseIf SearchInColumn(Me.Text & CStr(e.KeyChar), SearchColumnIndex_Int) Then
                            e.Handled = False
                        Else
                            ' Dropping keys that match no row keeps the typed text a prefix of
                            ' some row in the search column.
                            e.Handled = True
                        End If
                    End If
                End If
            Else
                If e.KeyChar = ChrW(Keys.Left) Then
                    If Me.SelectionLength = Len(Me.Text) And Len(Me.Text) <> 0 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If

                If e.KeyChar = ChrW(Keys.Right) Then
                    If Me.SelectionLength = Len(Me.Text) And Len(Me.Text) <> 0 Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            End If

        Catch ex As Exception
        End Try

        Try
            Select Case InputType_Bln

                ' Digits, backspace and character 127 only.
                Case INPUTTYPES_SETTINGS.PINCode
                    If (Char.IsDigit(e.KeyChar) = False) And ((e.KeyChar = ControlChars.Back) = False) And ((e.KeyChar = ChrW(127)) = False) Then
                        e.Handled = True
                    End If

                Case INPUTTYPES_SETTINGS.GSTIN
                    ' The first two positions take digits only; control keys still pass, and later
                    ' positions are not filtered here.
                    If Me.SelectionStart < 2 Then
                        If Not Char.IsDigit(e.KeyChar) Then
                            If e.KeyChar <> ControlChars.Back Then
                                If e.KeyChar <> ChrW(127) Then
                                    If Not Char.IsControl(e.KeyChar) Then
                                        e.Handled = True
                                    End If
                                End If
                            End If
                        End If
                    End If

                Case INPUTTYPES_SETTINGS.PAN
                    ' Positions 0 to 4 and 9 refuse digits and positions 5 to 8 refuse anything
                    ' else, so only text shaped like "ABCDE1234F" can be typed.
                    If Me.SelectionStart < 5 Or Me.SelectionStart = 9 Then
                        If Char.IsDigit(e.KeyChar) And ((e.KeyChar = ControlChars.Back) = False) And ((e.KeyChar = ChrW(Keys.Delete)) = False) Then
                            e.Handled = True
                        End If
                    ElseIf (Char.IsDigit(e.KeyChar) = False) And ((e.KeyChar = ControlChars.Back) = False) And ((e.KeyChar = ChrW(127)) = False) Then
                        e.Handled = True
                    End If

                Case INPUTTYPES_SETTINGS.IntegerNumeric
                    ' A minus passes this first test, but the next two refuse it once the box has
                    ' any text, so it can only be the first character: "-5" can be typed, "5-"
                    ' cannot.
                    If (Char.IsDigit(e.KeyChar) = False) And (Char.IsControl(e.KeyChar) = False) And ((e.KeyChar = "-"c) = False) Then
                        e.Handled = True
                    End If
                    If CType(sender, TextBox).Text.Contains("-") And e.KeyChar = "-"c Then
                        e.Handled = True
                    End If
                    If CType(sender, TextBox).Text <> "" And e.KeyChar = "-"c Then
                        e.Handled = True
                    End If

                Case INPUTTYPES_SETTINGS.DecimalNumeric
                    If (Char.IsDigit(e.KeyChar) = False) And (Char.IsControl(e.KeyChar) = False) And ((e.KeyChar = "."c) = False) And ((e.KeyChar = "-"c) = False) Then
                        e.Handled = True
                    End If
                    ' One dot, never as the first character, and a minus only into an empty box:
                    ' "0.5" and "-2.5" can be typed, ".5" cannot.
                    If CType(sender, TextBox).Text.Contains(".") And e.KeyChar = "."c Then
                        e.Handled = True
                    End If
                    If CType(sender, TextBox).Text.Contains("-") And e.KeyChar = "-"c Then
                        e.Handled = True
                    End If
                    If CType(sender, TextBox).Text = "" And e.KeyChar = "."c Then
                        e.Handled = True
                    End If
                    If CType(sender, TextBox).Text <> "" And e.KeyChar = "-"c Then
                        e.Handled = True
                    End If

                Case INPUTTYPES_SETTINGS.AlphabetsOnly
                    If (Char.IsLetter(e.KeyChar) = False) And ((e.KeyChar = " "c) = False) And (Char.IsControl(e.KeyChar) = False) Then
                        e.Handled = True
                    End If

                Case INPUTTYPES_SETTINGS.AlphaNumeric
                    'Added on 10/16/2015 4:19:54 PM For Alphanumeric Type
                    If (Char.IsLetterOrDigit(e.KeyChar) = False) And ((e.KeyChar = " "c) = False) And (Char.IsControl(e.KeyChar) = False) Then
                        e.Handled = True
                    End If

                Case INPUTTYPES_SETTINGS.Currency
                    ' Digits, one dot, and a single sign, + or -, only into an empty box; the dot
                    ' may not come first or straight after a lone sign, so "-.5" cannot be typed
                    ' but "-0.5" can.
                    If (Char.IsDigit(e.KeyChar) = False) And ((e.KeyChar = "."c) = False) And ((e.KeyChar = "-"c) = False) And ((e.KeyChar = "+"c) = False) And (Char.IsControl(e.KeyChar) = False) Then
                        e.Handled = True
                    End If
                    If CType(sender, TextBox).Text.Contains(".") And e.KeyChar = "."c Then
                        e.Handled = True
                    End If
                    If CType(sender, TextBox).Text.Contains("-") And e.KeyChar = "-"c Then
                        e.Handled = True
                    End If
                    If CType(sender, TextBox).Text.Contains("+") And e.KeyChar = "+"c Then
                        e.Handled = True
                    End If
                    If CType(sender, TextBox).Text = "" And e.KeyChar = "."c Then
                        e.Handled = True
                    End If
                    If e.KeyChar = "."c And Len(CType(sender, TextBox).Text) = 1 And (CType(sender, TextBox).Text = "+" Or CType(sender, TextBox).Text = "-") Then
                        e.Handled = True
                    End If
                    If CType(sender, TextBox).Text <> "" And e.KeyChar = "-"c Then
                        e.Handled = True
                    End If
                    If CType(sender, TextBox).Text <> "" And e.KeyChar = "+"c Then
                        e.Handled = True
                    End If

                Case INPUTTYPES_SETTINGS.PhoneNumber
                    ' Digits, spaces, other whitespace and control keys, plus at most one comma,
                    ' one hyphen and one plus anywhere in the text.
                    If (Char.IsDigit(e.KeyChar) = False) And ((e.KeyChar = "+"c) = False) And ((e.KeyChar = "-"c) = False) And ((e.KeyChar = ","c) = False) And ((e.KeyChar = " "c) = False) And (Char.IsWhiteSpace(e.KeyChar) = False) And (Char.IsControl(e.KeyChar) = False) Then
                        e.Handled = True
                    End If

                    If CType(sender, TextBox).Text.Contains(Chr(44)) And e.KeyChar = ","c Then
                        e.Handled = True
                    End If

                    If CType(sender, TextBox).Text.Contains(Chr(45)) And e.KeyChar = "-"c Then
                        e.Handled = True
                    End If

                    If CType(sender, TextBox).Text.Contains("+") And e.KeyChar = "+"c Then
                        e.Handled = True
                    End If

                Case INPUTTYPES_SETTINGS.EmailAddress
                    ' A second @ is refused; everything else is left to the pattern in
                    ' TextChanged.
                    If CType(sender, TextBox).Text.Contains("@") And e.KeyChar = "@"c Then
                        e.Handled = True
                    End If

                Case INPUTTYPES_SETTINGS.SerialNumber
                    ' Letters, digits, hyphens and whitespace are accepted here, though the
                    ' pattern in TextChanged accepts only digits and a dot.
                    If (Char.IsLetterOrDigit(e.KeyChar) = False) And ((e.KeyChar = "-"c) = False) And (Char.IsWhiteSpace(e.KeyChar) = False) And (Char.IsControl(e.KeyChar) = False) Then
                        e.Handled = True
                    End If

                Case INPUTTYPES_SETTINGS.Custom
                    ' A key must occur in CustomInputTypeString, with exact case; control keys
                    ' always pass.
                    If InStr(Me.CustomInputType_Bln, e.KeyChar.ToString, CompareMethod.Binary) = 0 And (Char.IsControl(e.KeyChar) = False) Then
                        e.Handled = True
                    End If

                Case INPUTTYPES_SETTINGS.HSN
                    ' Digits and control keys only.
                    If (Char.IsDigit(e.KeyChar) = False) And (Char.IsControl(e.KeyChar) = False) Then
                        e.Handled = True
                    End If
            End Select
        Catch ex As Exception
        End Try

        'Added on 8/1/2015 8:10:59 PM For Max and Min setting
        Try
            ' Keys other than a digit, ".", "-" or backspace are refused here for DecimalNumeric
            ' and IntegerNumeric, control keys included, even where the type filter above let them
            ' through.
            If Me.InputType_Bln = INPUTTYPES_SETTINGS.DecimalNumeric Or Me.InputType_Bln = INPUTTYPES_SETTINGS.IntegerNumeric Then
                ' IsNumeric on a single character is True only for a digit.
                If IsNumeric(e.KeyChar) Or CStr(e.KeyChar) = "." Or CStr(e.KeyChar) = "-" Then
                    If IsNumeric(e.KeyChar) Then
                        ' The key is tested as if it replaced the selection at the caret.
                        ' With Max 100 and "10" typed, a third "5" gives 105 and is refused. Val
                        ' stops at the first character it cannot read.
                        Dim Preview As Double = Val(Me.Text.Remove(Me.SelectionStart, Me.SelectionLength).Insert(Me.SelectionStart, CStr(e.KeyChar)))
                        If Preview > Max_Numeric Then
                            e.Handled = True
                        End If

                        ' Against Min only a negative value is refused, as more digits can still
                        ' raise a positive one: with Min 10, a first digit "5" is allowed.
                        If Preview < Min_Numeric AndAlso Preview < 0 Then
                            e.Handled = True
                        End If
                    End If

                    ' A minus is refused if the text already has one, if the caret is not at the
                    ' start, or if Min is zero or more; with Min 0, no negative value can be
                    ' typed.
                    If CStr(e.KeyChar) = "-" Then
                        If InStr(1, Me.Text, "-", CompareMethod.Binary) > 0 Then
                            e.Handled = True
                        ElseIf Me.SelectionStart > 0 Then
                            e.Handled = True
                        ElseIf Min_Numeric >= 0 Then
                            e.Handled = True
                        End If
                    End If
                ElseIf e.KeyChar = ControlChars.Back Then
                    e.Handled = False
                Else
                    e.Handled = True
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Backspace text is saved first. The rest depends on isListViewSearch_Bln: without list
    ''' search, arrows, Backspace and Enter move focus; with it, Up and Down step through the list.
    ''' Each key block ends with Exit Sub, so only the first matching block runs.
    ''' </summary>
    Public Sub WebTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim _KeyVal As String = ""
        'Added on 8/1/2015 8:09:10 PM For Preventing Numeric Itself
        If e.KeyCode = Keys.Back Then
            Me.chkBackspace = True
            ' The text before the key, kept so a Backspace over the whole text can put it back
            ' below.
            _KeyVal = Me.Text
        End If

        If Not isListViewSearch_Bln Then

            'Added on 8/3/2015 6:14:12 PM For Calculator
            Try
                If Me.InputType = INPUTTYPES_SETTINGS.Currency Or Me.InputType = INPUTTYPES_SETTINGS.DecimalNumeric Or Me.InputType = INPUTTYPES_SETTINGS.IntegerNumeric Then
                    ' The calculator is offered only when the text reads as a non-zero value, so
                    ' F2 does nothing on "" or "0"; its result replaces the text.
                    If Val(Me.Text & "") <> 0 Then
                        If e.KeyCode = Keys.F2 Then
                            Me.Text = Calculator_forms.DisplayCalculator("+"c, CDbl(Me.Text), False)
                            e.Handled = True
                        ElseIf e.KeyCode = Keys.F3 Then
                            Me.Text = Calculator_forms.DisplayCalculator("-"c, CDbl(Me.Text), False)
                            e.Handled = True
                        ElseIf e.KeyCode = Keys.F4 Then
                            Me.Text = Calculator_forms.DisplayCalculator("*"c, CDbl(Me.Text), False)
                            e.Handled = True
                        ElseIf e.KeyCode = Keys.F5 Then
                            Me.Text = Calculator_forms.DisplayCalculator("/"c, CDbl(Me.Text), False)
                            e.Handled = True
                        End If
                    End If
                End If

                ' With the caret at the start and nothing selected, Left sends Shift+Tab, moving
                ' to the previous control in tab order; otherwise the key moves the caret as
                ' usual.
                If e.KeyValue = Keys.Left Then
                    If Me.SelectionStart = 0 And Me.SelectionLength = 0 Then
                        e.Handled = True
                        SendKeys.Send("+{TAB}")
                    Else
                        e.Handled = False
                    End If
                    Exit Sub
                End If

                If e.KeyValue = Keys.Up Then
                    If Me.SelectionStart = 0 And Me.SelectionLength = 0 Then
                        e.Handled = True
                        SendKeys.Send("+{TAB}")
                    Else
                        e.Handled = False
                    End If
                    Exit Sub
                End If

                ' Down also checks for the caret at the start, not the end, before sending Tab.
                If e.KeyValue = Keys.Down Then
                    If Me.SelectionStart = 0 And Me.SelectionLength = 0 Then
                        e.Handled = True
                        SendKeys.Send("{TAB}")
                    Else
                        e.Handled = False
                    End If
                    Exit Sub
                End If

                ' Backspace at the start moves back a control. With the whole text selected, the
                ' saved text is put back before moving back, so the box keeps its value.
                If e.KeyValue = Keys.Back Then
                    If Me.SelectionStart = 0 And Me.SelectionLength = 0 Then
                        e.Handled = True
                        SendKeys.Send("+{TAB}")
                    ElseIf Me.SelectionLength = Len(Me.Text) Then
                        e.Handled = True
                        Me.Text = _KeyVal
                        SendKeys.Send("+{TAB}")
                    Else
                        e.Handled = False
                    End If
                    Exit Sub
                End If

                If e.KeyValue = Keys.Right Then
                    ' Right at the end of the text with nothing selected sends Tab.
                    If Me.SelectionStart = Me.Text.Length And Me.SelectionLength = 0 Then
                        e.Handled = True
                        SendKeys.Send("{TAB}")
                    Else
                        e.Handled = False
                    End If
                    Exit Sub
                End If

                ' Ctrl+Enter is checked before plain Enter and only tabs at the end of the text;
                ' elsewhere Exit Sub stops it from reaching the plain-Enter test.
                If e.Control And e.KeyValue = Keys.Enter Then
                    If Me.SelectionStart = Me.Text.Length And Me.SelectionLength = 0 Then
                        e.Handled = True
                        SendKeys.Send("{TAB}")
                    Else
                        e.Handled = False
                    End If
                    Exit Sub
                End If

                ' Plain Enter always sends Tab; e.Handled is not set, so the key still reaches the
                ' box.
                If e.KeyCode = Keys.Enter Then
                    SendKeys.Send("{TAB}")
                End If

            Catch ex As Exception
            End Try

        Else
            Try
                ' Up and Down move the selection in the attached list and copy the row into the
                ' box, wrapping at either end.
                If e.KeyValue = Keys.Up Then
                    If Me.ListView IsNot Nothing Then
                        If Me.ListView.Items.Count > 0 Then
                            e.Handled = True
                            ListView_Up_Arrow_Key_Pressed(Me.ListView)
                        End If
                    End If
                    Exit Sub
                End If

                If e.KeyValue = Keys.Down Then
                    If Me.ListView IsNot Nothing Then
                        If Me.ListView.Items.Count > 0 Then
                            e.Handled = True
                            ListView_Down_Arrow_Key_Pressed(Me.ListView)
                        End If
                    End If
                    Exit Sub
                End If

                If e.KeyValue = Keys.Left Then
                    If Me.SelectionStart = 0 And Me.SelectionLength = 0 Then
                        e.Handled = True
                        SendKeys.Send("+{TAB}")
                    Else
                        e.Handled = False
                    End If
                    Exit Sub
                End If

                If e.KeyValue = Keys.Right Then
                    If Me.SelectionStart = Me.Text.Length And Me.SelectionLength = 0 Then
                        e.Handled = True
                        SendKeys.Send("{TAB}")
                    Else
                        e.Handled = False
                    End If
                    Exit Sub
                End If

                If e.KeyValue = Keys.Back Then
                    If Me.SelectionStart = 0 And Me.SelectionLength = 0 Then
                        e.Handled = True
                        SendKeys.Send("+{TAB}")
                    ElseIf Me.SelectionLength = Len(Me.Text) Then
                        e.Handled = True
                        ' Here the item text of the selected row, column 0, is copied even when
                        ' SearchColumnIndex points elsewhere.
                        If Me.Ext_List_View.SelectedItems.Count > 0 Then
                            Me.Text = Me.Ext_List_View.SelectedItems(0).Text
                        End If
                        SendKeys.Send("+{TAB}")
                    Else
                        e.Handled = False
                    End If
                    Exit Sub
                End If

                ' Escape at the start of the text moves back a control, like Left.
                If e.KeyValue = Keys.Escape Then
                    If Me.SelectionStart = 0 And Me.SelectionLength = 0 Then
                        e.Handled = True
                        SendKeys.Send("+{TAB}")
                    Else
                        e.Handled = False
                    End If
                End If

            Catch ex As Exception
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Clears Selected on every row; used before each new selection so the list's MultiSelect
    ''' setting never leaves two rows marked.
    ''' </summary>
    Private Sub UnselectListViewItems()
        If Me.ListView IsNot Nothing Then
            If Me.ListView.Items.Count > 0 Then
                Dim i As Integer
                For i = 0 To Me.ListView.Items.Count - 1
                    Me.ListView.Items(i).Selected = False
                Next
            End If
        End If
    End Sub


    ''' <summary>
    ''' Selects the first row whose column itemIndex starts with Name, ignoring case, and scrolls it
    ''' into view; returns True when one was found. Column 0 is the item text and a larger index a
    ''' sub-item. An index past the last column returns False without touching the selection. An
    ''' empty Name matches the first row.
    ''' </summary>
    Private Function SearchInColumn(ByVal Name As String, ByVal itemIndex As Integer) As Boolean
        Dim flag As Boolean
        Dim i As Integer
        Dim Found As Boolean = False
        If Me.ListView IsNot Nothing Then
            ' With 3 columns, indexes 0 to 2 are searched and 3 returns False.
            If Me.ListView.Columns.Count - 1 >= itemIndex Then
                flag = False
                For i = 0 To Me.ListView.Items.Count - 1
                    If itemIndex = 0 Then
                        If Strings.Left(Me.ListView.Items(i).Text, Name.Length).ToUpper = Name.ToUpper AndAlso Found = False Then
                            ' The old selection is cleared only once a match is found, so a failed
                            ' search leaves the previous row selected.
                            UnselectListViewItems()
                            flag = True
                            Me.ListView.Items(i).Selected = True
                            Me.ListView.Items(i).EnsureVisible()
                            Found = True
                            Exit For
                        End If
                    ElseIf itemIndex > 0 Then
                        ' A row with fewer sub-items than itemIndex + 1 is skipped.
                        If Me.ListView.Items(i).SubItems.Count > itemIndex AndAlso Strings.Left(Me.ListView.Items(i).SubItems(itemIndex).Text, Name.Length).ToUpper = Name.ToUpper AndAlso Found = False Then
                            UnselectListViewItems()
                            flag = True
                            Me.ListView.Items(i).Selected = True
                            Me.ListView.Items(i).EnsureVisible()
                            Found = True
                            Exit For
                        End If
                    End If
                Next
            End If
        End If
        Return flag
    End Function


    ''' <summary>
    ''' Case-insensitive prefix search on the item text that selects the first match, scrolls to it
    ''' and raises ListItemFound. It searches only when the list has at least two columns; otherwise
    ''' it returns False.
    ''' </summary>
    Public Function SearchName(ByVal Name As String) As Boolean
        Dim Found As Boolean
        Dim i As Integer
        Dim SearchLimit_Int As Integer = 1
        If Me.ListView IsNot Nothing Then
            If Me.ListView.Columns.Count - 1 >= SearchLimit_Int Then
                For i = 0 To Me.ListView.Items.Count - 1
                    If Strings.Left(Me.ListView.Items(i).Text, Name.Length).ToUpper = Name.ToUpper Then
                        UnselectListViewItems()
                        Me.ListView.Items(i).Selected = True
                        Me.ListView.Items(i).EnsureVisible()
                        Found = True
                        RaiseEvent ListItemFound(Me.ListView.SelectedItems(0))
                        Exit For
                    End If
                Next
            End If
        End If
        Return Found
    End Function


    ''' <summary>
    ''' Like SearchName, but the whole item text must equal Name, ignoring case: "ram" finds "Ram"
    ''' but not "Ramesh".
    ''' </summary>
    Public Function SearchName2(ByVal Name As String) As Boolean
        Dim Found As Boolean
        Dim i As Integer
        Dim SearchLimit_Int As Integer = 1
        If Me.ListView IsNot Nothing Then
            If Me.ListView.Columns.Count - 1 >= SearchLimit_Int Then
                For i = 0 To Me.ListView.Items.Count - 1
                    If Me.ListView.Items(i).Text.ToUpper = Name.ToUpper Then
                        UnselectListViewItems()
                        Me.ListView.Items(i).Selected = True
                        Me.ListView.Items(i).EnsureVisible()
                        Found = True
                        RaiseEvent ListItemFound(Me.ListView.SelectedItems(0))
                        Exit For
                    End If
                Next
            End If
        End If
        Return Found
    End Function


    'Overloading 23/11/2023
    Public Function SearchName3(ByVal Name As String, ByVal SearchItemIndex As Integer) As Boolean
        ' SearchName3: prefix search on sub-item SearchItemIndex that selects and scrolls to the
        ' first match but raises no ListItemFound; it also needs at least two columns.
        Dim Found As Boolean
        Dim i As Integer
        Dim SearchLimit_Int As Integer = 1
        If Me.ListView IsNot Nothing Then
            If Me.ListView.Columns.Count - 1 >= SearchLimit_Int Then
                For i = 0 To Me.ListView.Items.Count - 1
                    If Strings.Left(Me.ListView.Items(i).SubItems(SearchItemIndex).Text, Name.Length).ToUpper = Name.ToUpper Then
                        UnselectListViewItems()
                        Me.ListView.Items(i).Selected = True
                        Me.ListView.Items(i).EnsureVisible()
                        Found = True
                        Exit For
                    End If
                Next
            End If
        End If
        Return Found
    End Function

    'Overloading 24/11/2023
    Public Function SearchName4(ByVal Name As String, ByRef itemIndex As Integer) As Boolean
        ' itemIndex is 0 both when nothing is found and when row 0 matches, so the return value is
        ' what tells them apart.
        itemIndex = 0
        Dim Found As Boolean
        Dim i As Integer
        Dim SearchLimit_Int As Integer = 1
        If Me.ListView IsNot Nothing Then
            If Me.ListView.Columns.Count - 1 >= SearchLimit_Int Then
                For i = 0 To Me.ListView.Items.Count - 1
                    If Strings.Left(Me.ListView.Items(i).Text, Name.Length).ToUpper = Name.ToUpper Then
                        UnselectListViewItems()
                        Me.ListView.Items(i).Selected = True
                        Me.ListView.Items(i).EnsureVisible()
                        itemIndex = i
                        Found = True
                        RaiseEvent ListItemFound(Me.ListView.SelectedItems(0))
                        Exit For
                    End If
                Next
            End If
        End If
        Return Found
    End Function

    'Added On 26/11/2023
    Public Function SearchName5(ByVal ID As Integer, ByVal sColumnIndex As Integer, ByRef itemIndex As Integer) As Boolean
        ' SearchName5: selects the first row whose column sColumnIndex reads as the number ID,
        ' returns its index through itemIndex and raises ListItemFound.
        itemIndex = 0
        Dim Found As Boolean
        Dim i As Integer
        Dim SearchLimit_Int As Integer = 1
        If Me.ListView IsNot Nothing Then
            If Me.ListView.Columns.Count - 1 >= SearchLimit_Int Then
                For i = 0 To Me.ListView.Items.Count - 1
                    ' Val reads leading digits and stops at the first character it cannot read, so
                    ' ID 12 matches "12", "012", "12.0" and "12 pcs".
                    If Val(Me.ListView.Items(i).SubItems(sColumnIndex).Text) = ID Then
                        UnselectListViewItems()
                        Me.ListView.Items(i).Selected = True
                        Me.ListView.Items(i).EnsureVisible()
                        itemIndex = i
                        Found = True
                        RaiseEvent ListItemFound(Me.ListView.SelectedItems(0))
                        Exit For
                    End If
                Next
            End If
        End If
        Return Found
    End Function

    ''' <summary>
    ''' Prepares the attached list for search: details view, full-row and multi-row selection, and a
    ''' selection that stays visible while the box has focus. Clearing both arrow flags switches
    ''' KeyPress into list-search mode.
    ''' </summary>
    Private Sub ClearListViewSelection()

        ' With no list attached, the search flag is forced off, so setting ConnectToListView True
        ' before a ListView exists leaves it False.
        If Me.ListView Is Nothing Then
            isListViewSearch_Bln = False
            Exit Sub
        End If
        Me.ListView.View = View.Details
        Arrow_Left_Bln = False
        Arrow_Right_Bln = False
        Me.ListView.MultiSelect = True
        Me.ListView.FullRowSelect = True
        Me.ListView.HideSelection = False
    End Sub


    ''' <summary>
    ''' Moves the selection up one row, wrapping from the first row to the last, or selects row 0
    ''' when nothing is selected. With five rows and row 0 selected, row 4 becomes selected.
    ''' </summary>
    Private Sub ListView_Up_Arrow_Key_Pressed(ByRef ListNames As ListView)
        If ListNames.Items.Count > 0 Then
            If ListNames.SelectedItems.Count > 0 Then
                Dim itemselected As Integer = ListNames.SelectedItems(0).Index
                If itemselected > 0 Then
                    UnselectListViewItems()
                    ListNames.Items(itemselected - 1).Selected = True
                    ListNames.Items(itemselected - 1).EnsureVisible()
                Else
                    UnselectListViewItems()
                    ListNames.Items(ListNames.Items.Count - 1).Selected = True
                    ListNames.Items(ListNames.Items.Count - 1).EnsureVisible()
                End If
            Else
                ListNames.Items(0).Selected = True
                ListNames.Items(0).EnsureVisible()
            End If
            If SearchColumnIndex_Int = 0 Then
                ' Assigning Text runs TextChanged, so the copied value is validated at once; the
                ' caret then goes to the end.
                Me.Text = ListNames.SelectedItems(0).Text
            Else
                Me.Text = ListNames.SelectedItems(0).SubItems(SearchColumnIndex_Int).Text
            End If
            Me.SelectionStart = Len(Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the Up handler: moves down one row, wrapping from the last row to row 0.
    ''' </summary>
    Private Sub ListView_Down_Arrow_Key_Pressed(ByRef ListNames As ListView)
        Dim ItemsCount As Integer = ListNames.Items.Count
        If ItemsCount > 0 Then
            If ListNames.SelectedItems.Count > 0 Then
                Dim itemselected As Integer = ListNames.SelectedItems(0).Index
                If itemselected < ItemsCount - 1 Then
                    UnselectListViewItems()
                    ListNames.Items(itemselected + 1).Selected = True
                    ListNames.Items(itemselected + 1).EnsureVisible()
                Else
                    UnselectListViewItems()
                    ListNames.Items(0).Selected = True
                    ListNames.Items(0).EnsureVisible()
                End If
            Else
                ListNames.Items(0).Selected = True
                ListNames.Items(0).EnsureVisible()
            End If
            If SearchColumnIndex_Int = 0 Then
                Me.Text = ListNames.SelectedItems(0).Text
            Else
                Me.Text = ListNames.SelectedItems(0).SubItems(SearchColumnIndex_Int).Text
            End If
            Me.SelectionStart = Len(Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' Sets the list directly, skipping the ListView setter, so ConnectToListView and list-search
    ''' setup are left unchanged.
    ''' </summary>
    Public Sub GetExternalListView(ByRef ListViewName As ListView)
        Ext_List_View = ListViewName
    End Sub

    ''' <summary>
    ''' Setting the index also runs ClearListViewSelection, which sets the list up again, or turns
    ''' list search off when no list is attached.
    ''' </summary>
    Public Property SearchColumnIndex() As Integer
        Get
            Return SearchColumnIndex_Int
        End Get
        Set(ByVal value As Integer)
            SearchColumnIndex_Int = value
            ClearListViewSelection()
            Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Assigning a list also sets ConnectToListView True; assigning Nothing leaves that flag as it
    ''' was.
    ''' </summary>
    Public Property ListView() As ListView
        Get
            Return Ext_List_View
        End Get
        Set(ByVal LViewControlName As ListView)
            Ext_List_View = LViewControlName

            If LViewControlName IsNot Nothing Then
                Me.ConnectToListView = True
            End If
            Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Setting True also prepares the list through ClearListViewSelection, which turns the flag
    ''' back off when no list is attached.
    ''' </summary>
    Public Property ConnectToListView() As Boolean
        Get
            Return isListViewSearch_Bln
        End Get
        Set(value As Boolean)
            isListViewSearch_Bln = value
            If value = True Then
                ClearListViewSelection()
            End If
            Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Backed by Arrow_Right_Bln; its only shown effect is that, together with
    ''' OnLeftRightMoveFocus, a False value lets KeyPress use list-search mode.
    ''' </summary>
    Public Property OnEnterBackMoveFocus() As Boolean
        Get
            Return Arrow_Right_Bln
        End Get
        Set(value As Boolean)
            Arrow_Right_Bln = value
            Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Backed by Arrow_Left_Bln; KeyPress list search needs both this and OnEnterBackMoveFocus
    ''' False.
    ''' </summary>
    Public Property OnLeftRightMoveFocus() As Boolean
        Get
            Return Arrow_Left_Bln
        End Get
        Set(value As Boolean)
            Arrow_Left_Bln = value
            Refresh()
        End Set
    End Property

    'Added on 8/1/2015 7:34:47 PM For Numeric Only Textboxes
    Public Sub CapsLockOn()
        ' Records the keyboard's Caps Lock state at the moment of the call in CapsLock_Ind.
        If My.Computer.Keyboard.CapsLock Then
            CapsLock_Ind = True
        Else
            CapsLock_Ind = False
        End If
    End Sub

    <CategoryAttribute("BrasaTia Modifications"), DescriptionAttribute("Determines the BackColor of the Control When Control Got Focus")> Public Property EnterColor() As Color
        Get
            Return BG_EnterColor_Col_Bln
        End Get
        Set(ByVal value As Color)
            BG_EnterColor_Col_Bln = value
        End Set
    End Property

    <CategoryAttribute("BrasaTia Modifications"), DescriptionAttribute("Determines the BackColor of the Control When Control Lost Focus")> Public Property LeaveColor() As Color
        Get
            Return BG_LeaveColor_Col_Bln
        End Get
        Set(ByVal value As Color)
            BG_LeaveColor_Col_Bln = value
        End Set
    End Property

    <CategoryAttribute("BrasaTia Modifications"), DescriptionAttribute("Determines the ForeColor of the Control When Control Got Focus")> Public Property EnterForeColor() As Color
        Get
            Return BG_EnterForeColor_Col_Bln
        End Get
        Set(ByVal value As Color)
            BG_EnterForeColor_Col_Bln = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other colour properties in this group, this one also applies the colour to
    ''' ForeColor at once.
    ''' </summary>
    <CategoryAttribute("BrasaTia Modifications"), DescriptionAttribute("Determines the ForeColor of the Control When Control Lost Focus")> Public Property LeaveForeColor() As Color
        Get
            Return FG_LeaveColor_Col_Bln
        End Get
        Set(ByVal value As Color)
            FG_LeaveColor_Col_Bln = value
            Me.ForeColor = value
        End Set
    End Property

    Dim Back_Color_Col_Bln1 As Color = Color.White
    ''' <summary>
    ''' The colour is applied at once, but Enter, Leave and each text change later overwrite
    ''' BackColor with the focus or mandatory colours.
    ''' </summary>
    Public Property Backcolor1() As Color
        Get
            Return Back_Color_Col_Bln1
        End Get
        Set(ByVal value As Color)
            Back_Color_Col_Bln1 = value
            Me.BackColor = value
        End Set
    End Property

    ''' <summary>
    ''' Lets a form react to row changes in the attached list through the box, without wiring the
    ''' ListView itself.
    ''' </summary>
    Public Event ListViewSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Passes the ListView's own sender and arguments through unchanged.
    ''' </summary>
    Private Sub Ext_List_View_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Ext_List_View.SelectedIndexChanged
        RaiseEvent ListViewSelectedIndexChanged(sender, e)
    End Sub

    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

    End Sub

End Class
