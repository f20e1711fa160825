''' <summary>
''' Date settings of WebTextBox. Only the week-day flag that the designers set (Text_Weekde) is
''' used by the callers.
''' </summary>
Public Class WebDate

    <Flags()> _
    Public Enum WeekDayBitFlag
        NotDefine = 0
    End Enum
End Class
