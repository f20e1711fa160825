Namespace helpwebtel
    ''' <summary>
    ''' Outcome of an asynchronous GetTopicMaster call; Result rethrows the call's error.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class GetTopicMasterCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Filled once by the constructor; only index 0 is ever read.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base keeps the error, cancel flag and user state that are checked before Result
            ' returns.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Byte()
            Get
                ' A cancelled call also throws here. Otherwise the array object stored at index 0
                ' is returned as is, or Nothing when that entry is Nothing.
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), Byte())
            End Get
        End Property
    End Class
End Namespace
