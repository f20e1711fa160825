''' <summary>
''' The rest of frmCalculator: the buttons' and keys' digit entry and the arithmetic. The running
''' total is in res (and last, the left operand of the next step); an operator key applies the
''' operator pressed before it and becomes the pending one; Enter ("=") applies the pending one and
''' ends the chain. resultCal always holds the total, which DisplayCalculator returns.
''' </summary>
Partial Public Class frmCalculator

    ''' <summary>The operator still to apply to last and the next number; ChrW(0) when none.</summary>
    Private pendingOp As Char = ChrW(0)

    ''' <summary>
    ''' One handler for every button: a digit or "." is typed, an operator works like its key.
    ''' </summary>
    Private Sub Button_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim key As String = CType(sender, Button).Text
        If key.Length = 0 Then Exit Sub
        Dim c As Char = key(0)
        If Char.IsDigit(c) OrElse c = "."c Then
            AppendDigit(c)
        Else
            optr = True
            Calculate(last, Val(txtData.Text), c)
            txtData.Text = "0"
            msg = True
        End If
    End Sub

    ''' <summary>
    ''' Types one character into the display. After an operator (msg) the display starts a new
    ''' number; a second "." is ignored and a lone "0" is replaced by the digit.
    ''' </summary>
    Private Sub AppendDigit(ByVal c As Char)
        If msg Then
            txtData.Text = "0"
            msg = False
        End If
        optr = False
        If c = "."c Then
            If txtData.Text.Contains(".") Then Exit Sub
            txtData.Text &= "."
        ElseIf txtData.Text = "0" Then
            txtData.Text = CStr(c)
        Else
            txtData.Text &= c
        End If
    End Sub

    ''' <summary>
    ''' Applies the pending operator to a (the running total) and b (the number shown): + - * /, and
    ''' % (b per cent of a). With no pending operator the total becomes b. A division by zero leaves
    ''' the total as it was. op becomes the pending operator; "=" leaves none.
    ''' </summary>
    Private Sub Calculate(ByVal a As Decimal, ByVal b As Decimal, ByVal op As Char)
        Select Case pendingOp
            Case "+"c
                res = a + b
            Case "-"c
                res = a - b
            Case "*"c
                res = a * b
            Case "/"c
                If b <> 0 Then
                    res = a / b
                Else
                    res = a
                End If
            Case "%"c
                res = a * b / 100D
            Case Else
                res = b
        End Select
        last = res
        pendingOp = If(op = "="c, ChrW(0), op)
        resultCal = CStr(res)
        txtData.Text = CStr(res)
    End Sub
End Class
