Namespace MelsaRex

    ''' <summary>
    ''' The reply of one asynchronous CheckSapb1DSCStatus call, in the shape of WebGSTUtil's copy of this proxy.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class CheckSapb1DSCStatusCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Reply values of the call, kept by reference without copying; Result reads only element
        ''' 0, so an empty array throws there.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Boolean
            Get
                ' If the call failed, this throws a TargetInvocationException wrapping Error;
                ' otherwise, if it was cancelled, it throws InvalidOperationException.
                Me.RaiseExceptionIfNecessary()
                ' VB conversion turns a Nothing element into False, so a missing reply reads as
                ' False.
                Return CType(Me.results(0), Boolean)
            End Get
        End Property
    End Class
End Namespace
