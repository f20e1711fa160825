Namespace helpwebtel
    Partial Public Class WebHelpService
        ''' <summary>
        ''' The videos of a help topic: the service's getVideolink under the name FrmHelpVideo calls.
        ''' </summary>
        Public Function GetVideo(ByVal TopicID As Integer) As videodetail()
            Return Me.getVideolink(TopicID)
        End Function
    End Class
End Namespace
