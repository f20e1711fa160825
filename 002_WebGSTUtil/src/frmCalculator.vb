''' <summary>
''' A modal calculator dialog that hands a result string back to its caller. DisplayCalculator keeps
''' one form instance in a shared field and reuses it. It puts the starting value in the display,
''' shows the form modally and returns resultCal once the form closes. Keyboard input is mapped onto
''' digits, operators, Enter, Escape and Backspace, and button clicks go to one shared click
''' handler. Because the instance is reused, shared and instance fields carry their state over from
''' one opening to the next.
''' </summary>
Public Class frmCalculator
    Private optr As Boolean
    ''' <summary>
    ''' Set only when DisplayCalculator gets a nonzero value; otherwise it keeps whatever it held
    ''' before.
    ''' </summary>
    Private Shared txtField As String
    Private msg As Boolean = True
    ''' <summary>
    ''' Shared result that DisplayCalculator returns; if a session never assigns it, the previous
    ''' session's value is returned.
    ''' </summary>
    Private Shared resultCal As String
    Private last, res As Decimal
    Private Shared FormView As frmCalculator
    ''' <summary>
    ''' When True, Enter computes the result but leaves the dialog open.
    ''' </summary>
    Private Shared tWoField As Boolean = False
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        AddHandler Digit7Button.Click, AddressOf Button_Click
        AddHandler Digit8Button.Click, AddressOf Button_Click
        AddHandler Digit9Button.Click, AddressOf Button_Click
        AddHandler cDiv.Click, AddressOf Button_Click
        AddHandler cMul.Click, AddressOf Button_Click
        AddHandler Digit5Button.Click, AddressOf Button_Click
        AddHandler Digit6Button.Click, AddressOf Button_Click
        AddHandler Digit4Button.Click, AddressOf Button_Click
        AddHandler Digit1Button.Click, AddressOf Button_Click
        AddHandler cSub.Click, AddressOf Button_Click
        AddHandler Digit2Button.Click, AddressOf Button_Click
        AddHandler Digit3Button.Click, AddressOf Button_Click
        AddHandler cDot.Click, AddressOf Button_Click
        AddHandler cPlus.Click, AddressOf Button_Click
        AddHandler Digit0Button.Click, AddressOf Button_Click
        AddHandler PercentButton.Click, AddressOf Button_Click
    End Sub

    Public Shared Function DisplayCalculator(msg As Char, Optional ByVal value As Decimal = 0, Optional ByVal withoutField As Boolean = False) As String
        tWoField = withoutField
        ' Read as (value <> 0) = True, so a zero value leaves txtField as it was.
        If value <> 0 = True Then
            txtField = msg
        End If

        If FormView Is Nothing Then
            FormView = New frmCalculator()
        End If

        With FormView
            .WindowState = FormWindowState.Normal
            .ShowInTaskbar = False
            .FormBorderStyle = FormBorderStyle.FixedToolWindow
            .StartPosition = FormStartPosition.CenterScreen
            ' Invariant culture always writes "." as the decimal point, which matches Val on Load;
            ' for example, 12.5 shows as "12.5" under any locale.
            .txtData.Text = value.ToString(System.Globalization.CultureInfo.InvariantCulture)
            ' Blocks until the form closes, so resultCal is read only after the session ends.
            .ShowDialog()
        End With
        Return resultCal
    End Function

    Private Sub frmCalculator_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Appending "" turns a Nothing text into an empty string; Val reads the leading number, so
        ' "12.5abc" gives 12.5 and text with no number gives 0.
        last = Val(txtData.Text & "")
        res = last
        pendingOp = ChrW(0)
    End Sub

    Private Sub frmCalculator_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.D0 OrElse e.KeyCode = Keys.NumPad0 Then
            AppendDigit("0"c)
        ElseIf e.KeyCode = Keys.D1 OrElse e.KeyCode = Keys.NumPad1 Then
            AppendDigit("1"c)
        ElseIf e.KeyCode = Keys.D2 OrElse e.KeyCode = Keys.NumPad2 Then
            AppendDigit("2"c)
        ElseIf e.KeyCode = Keys.D3 OrElse e.KeyCode = Keys.NumPad3 Then
            AppendDigit("3"c)
        ElseIf e.KeyCode = Keys.D4 OrElse e.KeyCode = Keys.NumPad4 Then
            AppendDigit("4"c)
        ElseIf e.KeyCode = Keys.D5 OrElse e.KeyCode = Keys.NumPad5 Then
            AppendDigit("5"c)
        ElseIf e.KeyCode = Keys.D6 OrElse e.KeyCode = Keys.NumPad6 Then
            AppendDigit("6"c)
        ElseIf e.KeyCode = Keys.D7 OrElse e.KeyCode = Keys.NumPad7 Then
            AppendDigit("7"c)
        ElseIf (e.KeyCode = Keys.D8 AndAlso Not e.Shift) OrElse e.KeyCode = Keys.NumPad8 Then
            AppendDigit("8"c)
        ElseIf e.KeyCode = Keys.D9 OrElse e.KeyCode = Keys.NumPad9 Then
            AppendDigit("9"c)
        ElseIf e.KeyCode = Keys.Decimal Or e.KeyCode = Keys.OemPeriod Then
            AppendDigit("."c)
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape returns the running result in res, not the number currently on the display.
            resultCal = CStr(res)
            Me.Text = ""
            Me.Close()
        ElseIf e.KeyCode = Keys.Add OrElse (e.Shift AndAlso e.KeyCode = Keys.Oemplus) Then
            optr = True
            Calculate(last, Val(txtData.Text), "+"c)
            txtData.Text = "0"
            msg = True
        ElseIf e.KeyCode = Keys.Subtract OrElse (e.KeyCode = Keys.OemMinus OrElse e.KeyCode = Keys.S) Then
            optr = True
            Calculate(last, Val(txtData.Text), "-"c)
            txtData.Text = "0"
            msg = True
        ElseIf e.KeyCode = Keys.Multiply OrElse (e.KeyCode = Keys.X OrElse e.Shift AndAlso e.KeyCode = Keys.D8) Then
            optr = True
            Calculate(last, Val(txtData.Text), "*"c)
            txtData.Text = "0"
            msg = True
        ElseIf e.KeyCode = Keys.Divide OrElse e.KeyCode = Keys.OemQuestion Then
            optr = True
            Calculate(last, Val(txtData.Text), "/"c)
            txtData.Text = "0"
            msg = True
        ElseIf e.KeyCode = Keys.Return OrElse e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Oemplus Then
            Calculate(last, Val(txtData.Text), "="c)
            If Not tWoField Then
                Me.Close()
            End If
        ElseIf e.KeyCode = Keys.Back Then
            ' With more than one character and a nonzero value, only the last character is
            ' dropped, so "125" becomes "12". Anything else resets the display to "0", for example
            ' "7" or "0.0".
            If Len(txtData.Text) > 1 Then
                If Val(txtData.Text & "") <> 0 Then
                    txtData.Text = Strings.Left(txtData.Text, Len(txtData.Text) - 1)
                    Exit Sub
                End If
            End If
            msg = True
            txtData.Text = "0"
        End If
    End Sub

End Class
