''' <summary>
''' File names, folders and XML node names that UtiFunction's internet and proxy checks read. Paths
''' are appended to Application.StartupPath (or the path a caller hands in) and start with "\".
''' The proxy settings the server program keeps are Setting\proxySetting.xml (a list of Proxy
''' records) or, without it, Config\Token.xml (one proxy).
''' </summary>
Public Module Public_stringData
    ''' <summary>Folder under the program folder that takes the downloaded probe page.</summary>
    Public Const con_intialProxypath As String = "\Proxy"
    ''' <summary>The probe page that IsInternetAvailable downloads.</summary>
    Public Const con_proxyFilename As String = "\ProxyCheck.htm"
    ''' <summary>The probe page that IsInternetAvailable1 and getproxySetting download; the same file.</summary>
    Public Const con_intialproxySettingFilename As String = "\ProxyCheck.htm"
    ''' <summary>
    ''' The page downloaded to prove a connection: the licence web service's address from
    ''' My.Settings, so a setting (not a fixed address) decides where the check goes.
    ''' </summary>
    Public ReadOnly con_WebsiteUrl As String = My.MySettings.Default.WebGSTUtil_com_lansavia_Service1

    Public Const Server_intitproxyFileName As String = "\Setting\proxySetting.xml"
    Public Const Server_TokenfileName As String = "\Config\Token.xml"
    ''' <summary>XPath of the proxy records in Server_intitproxyFileName.</summary>
    Public Const Server_SET_RECORD As String = "/Setting/Proxy"
    Public Const Server_XNODE_lanName As String = "Name"
    Public Const Server_XNODE_lanPort As String = "Port"
    Public Const Server_XNODE_lanUname As String = "UserName"
    Public Const Server_XNODE_lanPwd As String = "Password"
    ''' <summary>XPaths of the one proxy in Server_TokenfileName.</summary>
    Public Const XNODE_proxyname As String = "//ProxyName"
    Public Const XNODE_proxyPort As String = "//ProxyPort"
    Public Const XNODE_proxyusername As String = "//ProxyUserName"
    Public Const XNODE_proxyPwd As String = "//ProxyPassword"

    Public Const EBOOK_Filename As String = "\EBook"
    Public Const EBOOKShortcut_FILETYPE As String = ".lnk"
End Module
