Imports System.IO
Imports WebGSTUtil
Imports Xunit

' Paths are built with "\": run with MONO_IOMAP=all.
Public Class UtiFunctionTests

    <Fact>
    Public Sub GetproxySetting_ReadsTheProxyOfTheTokenFile()
        ' A Guid in N form gives each run its own folder, so runs do not share files.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "webgstutil-proxy-" & Guid.NewGuid().ToString("N"))
        ' getproxySetting reads Config\Token.xml under the folder it is given.
        Directory.CreateDirectory(Path.Combine(folder, "Config"))
        Try
            File.WriteAllText(Path.Combine(folder, "Config", "Token.xml"),
                "<Token><ProxyName>proxy.office.lan</ProxyName><ProxyPort>3128</ProxyPort>" &
                "<ProxyUserName>accounts</ProxyUserName><ProxyPassword>s3cret</ProxyPassword></Token>")
            ' Port starts at -1 and the strings empty, so each assert shows a value was written
            ' back.
            Dim name As String = "", port As Integer = -1, uname As String = "", pwd As String = ""

            Assert.True(UtiFunction.getproxySetting(folder, name, port, uname, pwd))
            Assert.Equal("proxy.office.lan", name)
            ' The ProxyPort text 3128 comes back as an Integer.
            Assert.Equal(3128, port)
            Assert.Equal("accounts", uname)
            Assert.Equal("s3cret", pwd)
        Finally
            ' The recursive delete removes the token file too, even when an assert fails.
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub GetproxySetting_WithoutAProxyFile_ClearsTheValues()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "webgstutil-proxy-" & Guid.NewGuid().ToString("N"))
        ' No Config folder here, so there is no Token.xml to read.
        Directory.CreateDirectory(folder)
        Try
            ' Non-empty starting values show the call clears them rather than leaving them.
            Dim name As String = "old", port As Integer = 8080, uname As String = "u", pwd As String = "p"

            Assert.False(UtiFunction.getproxySetting(folder, name, port, uname, pwd))
            Assert.Equal("", name)
            Assert.Equal(0, port)
            Assert.Equal("", uname)
            Assert.Equal("", pwd)
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub
End Class
