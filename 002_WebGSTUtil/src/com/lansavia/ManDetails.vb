Namespace com.lansavia

    ''' <summary>
    ''' The names under which the registration dialog reads a ManDetails reply: the activation code
    ''' (rlai, ReturnAck), the system key (rlri, ReturnId) and the number of clients (nou, UserCount).
    ''' They are not serialised themselves.
    ''' </summary>
    Partial Public Class ManDetails

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ActivationKey() As String
            Get
                Return Me.ReturnAck
            End Get
            Set(ByVal value As String)
                Me.ReturnAck = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property SystemKey() As String
            Get
                Return Me.ReturnId
            End Get
            Set(ByVal value As String)
                Me.ReturnId = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property NoOfClients() As Integer
            Get
                Return Me.UserCount
            End Get
            Set(ByVal value As Integer)
                Me.UserCount = value
            End Set
        End Property
    End Class
End Namespace
