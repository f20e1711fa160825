Namespace helpwebtel
    ''' <summary>
    ''' One help video of a topic as WebHelpService.getVideolink returns it: the video markup and
    ''' its language ("English" or "Hindi").
    ''' </summary>
    <System.SerializableAttribute(), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://brasatia.in/webservices/")> _
    Public Class videodetail
        Public Video As String
        Public language As String
    End Class
End Namespace
