Namespace com.lansavia

    Partial Public Class Service1

        ''' <summary>
        ''' The protected SoapHttpClientProtocol.Invoke, for the call proxies of Service1.LicenceCheckOperations.vb
        ''' (Singletons.Holder254).
        ''' </summary>
        Friend Function InvokeOperation(ByVal methodName As String, ByVal parameters() As Object) As Object()
            Return Me.Invoke(methodName, parameters)
        End Function

        ''' <summary>The protected InvokeAsync, for Singletons.Holder051.</summary>
        Friend Sub InvokeOperationAsync(ByVal methodName As String, ByVal parameters() As Object, ByVal callback As System.Threading.SendOrPostCallback, ByVal userState As Object)
            Me.InvokeAsync(methodName, parameters, callback, userState)
        End Sub
    End Class
End Namespace
