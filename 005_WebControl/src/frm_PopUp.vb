''' <summary>
''' A pop-up window that closes on Escape, on a click on the form, or on a click on its picture. Its
''' label and buttons open web pages through OpenUrl, which chooses a browser from the Internet
''' Explorer version that GetIEVersion reads from the registry.
''' </summary>
Public Class frm_PopUp

    Private Sub frm_PopUp_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Private Sub frm_PopUp_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.DoubleBuffered = True
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        Me.Close()
    End Sub

    Private Sub lblOpenBrasatiaSite_Click(sender As Object, e As EventArgs) Handles lblOpenBrasatiaSite.Click
        OpenUrl("http://www.productvendor.example")
    End Sub

    Private Sub frm_PopUp_Click(sender As Object, e As EventArgs) Handles Me.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' When the version is above 8, Internet Explorer is launched. Otherwise Firefox and then
    ''' Chrome are tried, each failure falling through to the next, and finally the URL goes to the
    ''' shell's default handler. Val reads "9.11.x" as 9.11, which counts as above 8. Every error is
    ''' caught, so a failure to open anything shows no message. Disposing the Process only releases
    ''' the handle and leaves the browser running.
    ''' </summary>
    Public Sub OpenUrl(ByVal url As String)
        Try
            If Val(GetIEVersion()) > 8 Then
                Using UrlOpen As Process = Process.Start("IExplore.exe", url)
                End Using
                Exit Sub
            Else
                Try
                    Using UrlOpen As Process = Process.Start("firefox.exe", url)
                    End Using
                    Exit Sub
                Catch ex As Exception
                End Try
                Try
                    Using UrlOpen As Process = Process.Start("chrome.exe", url)
                    End Using
                    Exit Sub
                Catch ex As Exception
                End Try
            End If
            Using UrlOpen1 As Process = Process.Start(url)
            End Using
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Returns the Version value under the machine-wide Internet Explorer key as a string. If the
    ''' value is missing, OpenUrl reads it as 0 and takes the Firefox/Chrome path.
    ''' </summary>
    Public Function GetIEVersion() As String
        Dim rkey As String 'holds  registry value

        Using ieKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Internet Explorer")
            rkey = CStr(ieKey.GetValue("Version"))
        End Using
        Return rkey

    End Function

    Private Sub bntFreeDemo_Click(sender As Object, e As EventArgs) Handles bntFreeDemo.Click
        OpenUrl("http://www.productvendor.example/Contacts/RegistrationForm.aspx")
    End Sub

    Private Sub btnKnowHow_Click(sender As Object, e As EventArgs) Handles btnKnowHow.Click
        OpenUrl("http://www.productvendor.example/ExploreProduct101.aspx")
    End Sub
End Class
