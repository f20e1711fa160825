Imports System.Reflection
Imports WebGSTUtil
Imports Xunit

' Windows Forms under Mono: run under xvfb-run.
Public Class FrmCalculatorTests

    Private Shared Sub Press(form As Form, buttonName As String)
        CType(form.Controls.Find(buttonName, True)(0), Button).PerformClick()
    End Sub

    ' The form's KeyDown, as a key press on the form raises it (KeyPreview is on).
    Private Shared Sub Key(form As Form, k As Keys)
        Dim onKeyDown As MethodInfo = GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic)
        onKeyDown.Invoke(form, New Object() {New KeyEventArgs(k)})
    End Sub

    ' The display just before the last key of the latest call.
    Private Shared shown As String

    ' One call of the shared calculator on the field's value 5, with the keys pressed once it shows.
    Private Shared Function Run(ParamArray presses As String()) As String
        Dim driven As Boolean = False
        Dim drive As EventHandler =
            Sub(sender, e)
                If driven Then Return
                Dim form As Form = Application.OpenForms.OfType(Of frmCalculator)().FirstOrDefault()
                If form Is Nothing OrElse Not form.Visible Then Return
                driven = True
                For Each name As String In presses
                    shown = form.Controls.Find("txtData", True)(0).Text
                    Dim k As Keys
                    If [Enum].TryParse(name, k) Then Key(form, k) Else Press(form, name)
                Next
            End Sub
        AddHandler Application.Idle, drive
        Try
            Dim result As String = frmCalculator.DisplayCalculator("+"c, 5D)
            Assert.True(driven)
            Return result
        Finally
            RemoveHandler Application.Idle, drive
        End Try
    End Function

    <Fact>
    Public Sub DisplayCalculator_ChainsOperatorsLeftToRight_AndEachCallKeepsItsOwnTotal()
        ' 5 + 3 + then Escape: each operator applies the one before it; Escape answers the total.
        Assert.Equal("8", Run("cPlus", "Digit3Button", "cPlus", "Escape"))
        ' The next call on the reused form starts with no operator pending: 5 + 3 * 2 =.
        Assert.Equal("16", Run("cPlus", "Digit3Button", "cMul", "Digit2Button", "Enter"))
        Assert.Equal("2", shown)
    End Sub

    <Fact>
    Public Sub DisplayCalculator_ShiftAnd8OfTheMainRowMultiplies()
        Assert.Equal("10", Run("D8, Shift", "Digit2Button", "Enter"))
    End Sub
End Class
