Imports System.IO
Imports System.Net
Imports System.Xml

''' <summary>
''' The file, XML and conversion helpers and the connection probe that UtiFunction's internet and
''' proxy checks call.
''' </summary>
Partial Public Module UtiFunction

    ''' <summary>
    ''' True when the web site of Public_stringData.con_WebsiteUrl answers at all (any HTTP status),
    ''' False when it can't be reached within a few seconds.
    ''' </summary>
    Public Function Check_Internet_Connection_Rendomestatus() As Boolean
        Try
            Dim req As HttpWebRequest = CType(WebRequest.Create(Public_stringData.con_WebsiteUrl), HttpWebRequest)
            req.Timeout = 5000
            req.Method = "GET"
            Using resp As WebResponse = req.GetResponse()
                Return True
            End Using
        Catch ex As WebException
            If ex.Response IsNot Nothing Then
                ex.Response.Close()
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function Checkingfile(ByVal fileName As String) As Boolean
        Return File.Exists(fileName)
    End Function

    ''' <summary>Removes partial downloads (*.tmp) that an aborted probe left in the proxy folder.</summary>
    Public Sub DeleteFile()
        Try
            Dim folder As String = Application.StartupPath & Public_stringData.con_intialProxypath
            If Directory.Exists(folder) Then
                For Each f As String In Directory.GetFiles(folder, "*.tmp")
                    Try
                        File.Delete(f)
                    Catch ex As Exception
                    End Try
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Function getFilesize(ByVal fileName As String) As Long
        Return New FileInfo(fileName).Length
    End Function

    ''' <summary>"" for Nothing or DBNull, else the value as text.</summary>
    Public Function ToSafeString(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return CStr(value)
    End Function

    ''' <summary>The leading number of the value (as Val reads it), 0 when there is none.</summary>
    Public Function ToSafeInt(ByVal value As Object) As Integer
        Try
            Return CInt(Fix(Val(ToSafeString(value))))
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>The text without any white space, also inside it.</summary>
    Public Function TrimAll(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return New String(value.Where(Function(c) Not Char.IsWhiteSpace(c)).ToArray())
    End Function

    Public Function Convertstringtouri(ByVal value As String) As Uri
        Return New Uri(value)
    End Function

    Public Sub LoadXML(ByVal xmlDoc As XmlDocument, ByVal fileName As String)
        xmlDoc.XmlResolver = Nothing
        xmlDoc.Load(fileName)
    End Sub

    Public Function FindNodes(ByVal node As XmlNode, ByVal xpath As String) As XmlNodeList
        Return node.SelectNodes(xpath)
    End Function

    ''' <summary>The inner text of the node that xpath selects under node; throws when there is none.</summary>
    Public Function GetNodeText(ByVal node As XmlNode, ByVal xpath As String) As String
        Return node.SelectSingleNode(xpath).InnerText
    End Function

    Public Function GetCommonPath(ByVal folder As Environment.SpecialFolder) As String
        Return Environment.GetFolderPath(folder)
    End Function
End Module
