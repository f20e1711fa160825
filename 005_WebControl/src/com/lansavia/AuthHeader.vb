Namespace com.lansavia
    ''' <summary>
    ''' The user name and password header of Service1: WebGSTUtil's AuthHeader under this part's
    ''' namespace.
    ''' </summary>
    Public Class AuthHeader
        Inherits WebGSTUtil.com.lansavia.AuthHeader
    End Class
End Namespace
