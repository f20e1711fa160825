' Shared helpers: Win32 declarations for rewriting the locale's short date pattern and
' broadcasting the change, two append-only text loggers, and two converters that turn database
' values, including DBNull, into strings or numbers. mdl_ShortDateFormat uses the constants
' LOCALE_SSHORTDATE, WM_SETTINGCHANGE and HWND_BROADCAST with its own aliased declarations.
Imports System.IO
Module Utilfunction
    Public Const LOCALE_SSHORTDATE As Integer = &H1F
    Public Const WM_SETTINGCHANGE As Integer = &H1A
    Public Const HWND_BROADCAST As Long = &HFFFF&

    Public Declare Function SetLocaleInfo Lib "kernel32" Alias "SetLocaleInfoA" (ByVal Locale As Integer, ByVal LCType As Integer, ByVal lpLCData As String) As Boolean
    Public Declare Function PostMessage Lib "user32" Alias "PostMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Public Declare Function GetSystemDefaultLCID Lib "kernel32" () As Integer

    ''' <summary>
    ''' Appends the message, " : ", today's short date without time and CRLF to Log.txt in the
    ''' executable's folder. Any error opening or writing is swallowed, so logging never throws to
    ''' its caller.
    ''' </summary>
    Public Sub WriteErrorLog(ByVal ErrMsg)
        Try
            Dim sw As New System.IO.StreamWriter(Application.StartupPath & "\Log.txt", True)
            sw.Write(ErrMsg & " : " & DateTime.Now.ToShortDateString & Chr(13) & Chr(10))
            sw.Close()
            sw.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same as the one-argument overload, but writes to FileName plus ".txt" in the startup folder,
    ''' so "Sync" becomes Sync.txt.
    ''' </summary>
    Public Sub WriteErrorLog(ByVal ErrMsg, ByVal FileName)
        Try
            Dim sw As New System.IO.StreamWriter(Application.StartupPath & "\" & FileName & ".txt", True)
            sw.Write(ErrMsg & " : " & DateTime.Now.ToShortDateString & Chr(13) & Chr(10))
            sw.Close()
            sw.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A value of any type not tested below, such as Date, matches no branch and leaves the result
    ''' at its default of Nothing.
    ''' </summary>
    Public Function NullCheckString(ByVal NewVal) As String

        If TypeOf NewVal Is DBNull Then
            NullCheckString = "" ' If the object is a DBNull, return an empty string instead of the DBNull.
        ElseIf TypeOf NewVal Is String Then
            NullCheckString = NewVal
        ElseIf TypeOf NewVal Is Boolean Then
            If NewVal = True Then
                NullCheckString = "True"
            Else
                NullCheckString = "False"
            End If
        ElseIf TypeOf NewVal Is Integer Or TypeOf NewVal Is Decimal Or TypeOf NewVal Is Double Or TypeOf NewVal Is Single Or TypeOf NewVal Is Long Or TypeOf NewVal Is Int32 Or TypeOf NewVal Is Int16 Then
            ' Str puts a leading space before non-negative numbers, which Trim removes, and always
            ' uses a period as the decimal point, so 12.5D gives "12.5".
            NullCheckString = Str(NewVal).Trim
        End If
    End Function

    ''' <summary>
    ''' ConvertType is compared without regard to case: "s" yields a string, and "i" or "d" yield a
    ''' Double from Val. Any other code returns Nothing.
    ''' </summary>
    Public Function DBNullConvert(ByVal Value As Object, ByVal ConvertType As String)
        If ConvertType.ToLower = "S".ToLower Then
            If Value Is Nothing Then
                DBNullConvert = ""
            ElseIf IsDBNull(Value) Then
                DBNullConvert = ""
            Else
                DBNullConvert = CStr(Value)
            End If
        ElseIf ConvertType.ToLower = "I".ToLower Or ConvertType.ToLower = "D".ToLower Then
            If Value Is Nothing Then
                DBNullConvert = 0
            ElseIf IsDBNull(Value) Then
                DBNullConvert = 0
            Else
                ' Val reads only the leading numeric part of the text, so "42abc" gives 42 and
                ' text with no leading digits gives 0.
                DBNullConvert = Val(Value)
            End If
        End If
    End Function


End Module
