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

    <Fact>
    Public Sub DispalyCal_ChainsOperatorsLeftToRight_AndReturnsTotalOnEnter()
        Dim driven As Boolean = False
        Dim shown As String = Nothing
        Dim drive As EventHandler =
            Sub(sender, e)
                If driven Then Return
                Dim form As Form = Application.OpenForms.OfType(Of frmCalculator)().FirstOrDefault()
                If form Is Nothing OrElse Not form.Visible Then Return
                driven = True
                ' 5 (the field's value) + 3 * 2 = : each operator applies the one before it.
                Press(form, "cPlus")
                Press(form, "Digit3Button")
                Press(form, "cMul")
                Press(form, "Digit2Button")
                shown = form.Controls.Find("txtData", True)(0).Text
                Key(form, Keys.Enter)
            End Sub
        AddHandler Application.Idle, drive
        Try
            Dim result As String = frmCalculator.dispalyCal("+"c, 5D)
            Assert.True(driven)
            Assert.Equal("2", shown)
            Assert.Equal("16", result)
        Finally
            RemoveHandler Application.Idle, drive
        End Try
    End Sub
End Class
