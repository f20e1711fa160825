Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("WebControl.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property ContentBG() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ContentBG", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property free_demo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("free_demo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property know_how() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("know_how", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property popup_background() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("popup_background", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property popup_image() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("popup_image", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FLV() As String
            Get
                Return ResourceManager.GetString("FLV", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HTTPStr() As String
            Get
                Return ResourceManager.GetString("HTTPStr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HostNode() As String
            Get
                Return ResourceManager.GetString("HostNode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Passwordnode() As String
            Get
                Return ResourceManager.GetString("Passwordnode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Portnode() As String
            Get
                Return ResourceManager.GetString("Portnode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PowerPoint_XZP() As String
            Get
                Return ResourceManager.GetString("PowerPoint_XZP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ProxyIP() As String
            Get
                Return ResourceManager.GetString("ProxyIP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ScrollSpeedfile() As String
            Get
                Return ResourceManager.GetString("ScrollSpeedfile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property UpdateEnd() As String
            Get
                Return ResourceManager.GetString("UpdateEnd", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Updatebegin() As String
            Get
                Return ResourceManager.GetString("Updatebegin", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Usernamenode() As String
            Get
                Return ResourceManager.GetString("Usernamenode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ValueNode() As String
            Get
                Return ResourceManager.GetString("ValueNode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WebLterFilnm() As String
            Get
                Return ResourceManager.GetString("WebLterFilnm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WebLterFlshversn() As String
            Get
                Return ResourceManager.GetString("WebLterFlshversn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WebLterHostname() As String
            Get
                Return ResourceManager.GetString("WebLterHostname", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WebLterPort() As String
            Get
                Return ResourceManager.GetString("WebLterPort", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WebLterPreHTMLTit() As String
            Get
                Return ResourceManager.GetString("WebLterPreHTMLTit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WebLterPwd() As String
            Get
                Return ResourceManager.GetString("WebLterPwd", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WebLterUsernme() As String
            Get
                Return ResourceManager.GetString("WebLterUsernme", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WebPWD() As String
            Get
                Return ResourceManager.GetString("WebPWD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WebRenvoTec() As String
            Get
                Return ResourceManager.GetString("WebRenvoTec", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WebUsername() As String
            Get
                Return ResourceManager.GetString("WebUsername", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WhowasUpdate() As String
            Get
                Return ResourceManager.GetString("WhowasUpdate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property proxypro() As String
            Get
                Return ResourceManager.GetString("proxypro", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property webproxy() As String
            Get
                Return ResourceManager.GetString("webproxy", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
