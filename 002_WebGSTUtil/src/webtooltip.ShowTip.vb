Partial Public Class webtooltip

    ''' <summary>Shows a balloon message on the control: ShowBallonMsg under the name callers use.</summary>
    Public Sub ShowTip(ByVal control As Control, ByVal _TipTitle As String, ByVal _Message As String, _
                    Optional ByVal _Duration As Integer = 2000, Optional ByVal _TipIcon As ToolTipIcon = ToolTipIcon.Info)
        Me.ShowBallonMsg(control, _TipTitle, _Message, _Duration, _TipIcon)
    End Sub
End Class
