Imports System.IO
Imports System.Net
Imports System.Net.NetworkInformation

''' <summary>
''' The file, string, machine and online helpers that frm_RegistrationMU calls. The key arithmetic
''' is in frm_RegistrationMU.Keys.vb.
''' </summary>
Partial Public Class frm_RegistrationMU

    ''' <summary>The program folder, ending in a path separator.</summary>
    Private Function Get_File_location() As String
        Return Application.StartupPath & Path.DirectorySeparatorChar
    End Function

    Private Function file_exists(ByVal fileName As String) As Boolean
        Return File.Exists(fileName)
    End Function

    Private Sub Delete_File(ByVal fileName As String)
        File.Delete(fileName)
    End Sub

    Private Sub File_Coppy(ByVal source As String, ByVal destination As String)
        File.Copy(source, destination, True)
    End Sub

    Private Sub write_in_text_file(ByVal stream As Scripting.TextStream, ByVal text As String)
        stream.WriteLine(text)
    End Sub

    Private Sub Close_Text(ByVal stream As Scripting.TextStream)
        stream.Close()
    End Sub

    Private Function String_Add(ByVal first As String, ByVal second As String) As String
        Return first & second
    End Function

    Private Function String_Len(ByVal value As String) As Integer
        Return Len(value)
    End Function

    Private Function Len_int(ByVal value As String) As Integer
        Return Len(value)
    End Function

    Private Function Val_Str(ByVal value As String) As Double
        Return Val(value)
    End Function

    Private Function Mid_Str(ByVal value As String, ByVal start As Integer) As String
        Return Mid(value, start)
    End Function

    Private Function Mid_Str(ByVal value As String, ByVal start As Integer, ByVal length As Integer) As String
        Return Mid(value, start, length)
    End Function

    Private Function Left_Str(ByVal value As String, ByVal length As Integer) As String
        Return Strings.Left(value, length)
    End Function

    Private Function Remove_space(ByVal value As String) As String
        Return Replace(value, " ", "")
    End Function

    ''' <summary>The physical address of the first network adapter that is up, other than loopback; "" when none.</summary>
    Private Function Get_Mac_Address() As String
        For Each nic As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
            If nic.OperationalStatus = OperationalStatus.Up AndAlso nic.NetworkInterfaceType <> NetworkInterfaceType.Loopback Then
                Dim mac As String = nic.GetPhysicalAddress().ToString()
                If mac.Length > 0 Then Return mac
            End If
        Next
        Return ""
    End Function

    ''' <summary>Whether the internet (the licence service's site) can be reached.</summary>
    Private Function IsOnline() As Boolean
        Return UtiFunction.IsInternetAvailable()
    End Function

    ''' <summary>Lets the form repaint while the online call runs.</summary>
    Private Sub StatusUpdate_()
        Application.DoEvents()
    End Sub

    ''' <summary>Repaints the form before it goes online.</summary>
    Private Sub OnLineOfflineMode(ByVal form As Form)
        form.Refresh()
    End Sub

    ''' <summary>
    ''' The licence web service proxy at the My.Settings address, through the proxy server of
    ''' UtiFunction.getproxySetting when one is set.
    ''' </summary>
    Private Function GstOnline_SERiVCE() As WebGSTUtil.com.lansavia.Service1
        Dim service As New WebGSTUtil.com.lansavia.Service1
        Dim proxyName As String = ""
        Dim proxyPort As Integer = 0
        Dim proxyUser As String = ""
        Dim proxyPwd As String = ""
        UtiFunction.getproxySetting(Application.StartupPath, proxyName, proxyPort, proxyUser, proxyPwd)
        If proxyName.Length > 0 And proxyPort > 0 Then
            Dim newProxy As New WebProxy("http://" & proxyName & ":" & proxyPort)
            If proxyUser <> "" And proxyPwd <> "" Then
                newProxy.Credentials = New NetworkCredential(proxyUser, proxyPwd)
            Else
                newProxy.Credentials = CredentialCache.DefaultCredentials
            End If
            service.Proxy = newProxy
        End If
        Return service
    End Function
End Class
