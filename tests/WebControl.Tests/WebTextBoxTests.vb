Imports WebControl
Imports Xunit

' Windows Forms under Mono: run under xvfb-run.
Public Class WebTextBoxTests

    ' The box's KeyPress handler, as the KeyPress event runs it: True when the key is refused.
    Private Shared Function Refused(box As WebTextBox, key As Char) As Boolean
        ' The handler is called directly, so keys are tested without a form or focus.
        Dim e As New KeyPressEventArgs(key)
        box.OnTextBox_KeyPress(box, e)
        Return e.Handled
    End Function

    <Fact>
    Public Sub PINCode_TakesDigitsOnly()
        Using box As New WebTextBox()
            box.InputType = WebTextBox.INPUTTYPES_SETTINGS.PINCode
            Assert.Equal(6, box.MaxLength)
            Assert.False(Refused(box, "4"c))
            Assert.True(Refused(box, "a"c))
            Assert.True(Refused(box, " "c))
            ' Backspace passes, so a digit can still be deleted.
            Assert.False(Refused(box, ControlChars.Back))
        End Using
    End Sub

    <Fact>
    Public Sub GSTIN_StateCodeDigitsThenUpperCase()
        Using box As New WebTextBox()
            box.InputType = WebTextBox.INPUTTYPES_SETTINGS.GSTIN
            Assert.Equal(15, box.MaxLength)
            Assert.Equal(CharacterCasing.Upper, box.CharacterCasing)
            ' The first two places are the state code: digits only.
            box.Text = "2"
            ' With one digit typed and the caret after it, the second place is still state code,
            ' so a letter is refused.
            box.SelectionStart = 1
            Assert.True(Refused(box, "A"c))
            Assert.False(Refused(box, "7"c))
            ' From the third place on, the PAN part takes letters.
            box.Text = "27"
            ' The caret at 2 starts the PAN part, where the same letter is taken.
            box.SelectionStart = 2
            Assert.False(Refused(box, "A"c))
        End Using
    End Sub

    <Fact>
    Public Sub PAN_KeysByPlaceAndWholeValueChecked()
        Using box As New WebTextBox()
            ' ShowMessage is off; the failure still reaches OnVaidationError, as the asserts below
            ' show.
            box.ShowMessage = False
            box.InputType = WebTextBox.INPUTTYPES_SETTINGS.PAN
            Assert.Equal(10, box.MaxLength)
            ' Five letters, four digits, one letter.
            box.SelectionStart = 0
            ' At place 0 a digit is refused, since the first five places take letters.
            Assert.True(Refused(box, "1"c))
            box.Text = "ABCDE"
            ' After five letters the caret is at place 5, where a letter is refused and a digit
            ' taken.
            box.SelectionStart = 5
            Assert.True(Refused(box, "F"c))
            Assert.False(Refused(box, "1"c))

            Dim errors As New List(Of String)
            AddHandler box.OnVaidationError, Sub(msg) errors.Add(msg)
            ' Setting Text checks the whole value: five letters, four digits, one letter passes
            ' and raises nothing.
            box.Text = "ABCDE1234F"
            Assert.True(box.IsValidated)
            Assert.Empty(errors)
            ' A digit in the last place fails the check and raises exactly one error.
            box.Text = "ABCDE12345"
            Assert.False(box.IsValidated)
            Assert.Equal("Invaild PAN Entered!!", Assert.Single(errors))
        End Using
    End Sub

    <Fact>
    Public Sub DecimalNumeric_KeepsTheTypedAmountWhileFocused_AndFormatsItOnLeave()
        Using form As New Form()
            Dim box As New WebTextBox() With {.InputType = WebTextBox.INPUTTYPES_SETTINGS.DecimalNumeric, .Precision = WebTextBox.PRECISION_SETTINGS.TwoDecimal}
            Dim other As New WebTextBox()
            form.Controls.AddRange(New Control() {box, other})
            form.Show()
            box.Focus()
            For Each key As String In {"1", "2", ".", "5"}
                ' AppendText does not raise KeyPress, so the text is built without the key checks.
                box.AppendText(key)
            Next
            Assert.Equal("12.5", box.Text)
            other.Focus()
            ' Focus leaving the box pads the amount to two decimals: 12.5 becomes 12.50.
            Assert.Equal("12.50", box.Text)
        End Using
    End Sub

    <Fact>
    Public Sub IntegerNumeric_WithAMinimum_TakesTheFirstDigitOfALargerValue()
        Using box As New WebTextBox()
            box.InputType = WebTextBox.INPUTTYPES_SETTINGS.IntegerNumeric
            box.Min = 100
            ' The key passes although 1 is under Min 100, since it can begin a value of 100 or
            ' more.
            Assert.False(Refused(box, "1"c))
        End Using
    End Sub

End Class
