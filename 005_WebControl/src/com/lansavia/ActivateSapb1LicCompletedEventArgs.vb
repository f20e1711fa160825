Namespace com.lansavia
    Partial Public Class ActivateSapb1LicCompletedEventArgs
        ''' <summary>
        ''' The call's return values; Result reads index 0.
        ''' </summary>
        Private results() As Object
    End Class
End Namespace
