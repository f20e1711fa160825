''' <summary>
''' Sets the system default locale's short date pattern to dd/MM/yyyy through ANSI aliases of Win32
''' calls. It reads the default LCID, writes the pattern with SetLocaleInfo and LOCALE_SSHORTDATE,
''' and broadcasts WM_SETTINGCHANGE so open windows reload locale settings. Last comes
''' EnumDateFormats with a zero callback and DATE_SHORT_DATE. Each call has its own empty Try, so a
''' failing step is skipped and later steps still run. If reading the LCID fails, 0 is passed as the
''' locale.
''' </summary>
Module mdl_ShortDateFormat
    Const DATE_SHORT_DATE As Integer = 1

    Declare Function PostMessagedate Lib "user32" Alias "PostMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Declare Function EnumDateFormatsdate Lib "KERNEL32" Alias "EnumDateFormatsA" (ByVal lpDateFmtEnumProc As Integer, ByVal Locale As Integer, ByVal dwFlags As Integer) As Integer
    Declare Function GetSystemDefaultLCIDdate Lib "kernel32" Alias "GetSystemDefaultLCID" () As Integer
    Declare Function SetLocaleInfodate Lib "kernel32" Alias "SetLocaleInfoA" (ByVal Locale As Integer, ByVal LCType As Integer, ByVal lpLCData As String) As Integer

    Public Function SetDateFormattoShort()

        Dim sShortDateFormat As String
        Dim lReturn As Long
        Dim LSYSREGIONALSTTINGS As Long
        Try
            LSYSREGIONALSTTINGS = GetSystemDefaultLCIDdate()
        Catch ex As Exception
        End Try
        sShortDateFormat = "dd/MM/yyyy"
        Try
            lReturn = SetLocaleInfodate(LSYSREGIONALSTTINGS, LOCALE_SSHORTDATE, sShortDateFormat)
        Catch ex As Exception
        End Try
        Try
            lReturn = PostMessagedate(HWND_BROADCAST, WM_SETTINGCHANGE, 0, 0)
        Catch ex As Exception
        End Try
        Try
            lReturn = EnumDateFormatsdate(0, LSYSREGIONALSTTINGS, DATE_SHORT_DATE)
        Catch ex As Exception
        End Try
    End Function

End Module
