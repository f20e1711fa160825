Namespace com.lansavia
    Partial Public Class ActivateSenderIDCompletedEventArgs
        ''' <summary>
        ''' The call's return values; Result reads index 0.
        ''' </summary>
        Private results() As Object
    End Class
End Namespace
