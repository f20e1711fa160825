Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace helpwebtel
    
    ''' <summary>
    ''' Client proxy that calls a remote SOAP service over HTTP for help topics, products, page
    ''' data, videos and user checks. Each operation has three parts. A blocking method sends a
    ''' wrapped, document-literal request through Invoke and casts the first returned element. Two
    ''' Async overloads create a callback delegate on first use and hand it to InvokeAsync. A
    ''' private handler turns the base InvokeCompletedEventArgs into per-operation event arguments
    ''' and raises the matching event only when it has subscribers. The shadowed Url and
    ''' UseDefaultCredentials properties share useDefaultCredentialsSetExplicitly, so default
    ''' credentials that were switched on automatically for a local endpoint are switched off again
    ''' when the Url later moves to another host.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="WebHelpServiceSoap", [Namespace]:="http://brasatia.in/webservices/")>  _
    Public Class WebHelpService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Callback handed to InvokeAsync for HelloWorld. It stays Nothing until the first
        ''' HelloWorldAsync call, then that one delegate is reused for every later call. The other
        ''' eleven OperationCompleted fields below follow the same lazy pattern for their own
        ''' operations.
        ''' </summary>
        Private HelloWorldOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Created by the first getVideolinkAsync call; it routes completion to
        ''' ongetVideolinkOperationCompleted.
        ''' </summary>
        Private getVideolinkOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Created by the first GetTopicMasterAsync call and reused by every later one.
        ''' </summary>
        Private GetTopicMasterOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Created by the first UnpackResourceAsync call; its handler raises a result-less
        ''' completion event.
        ''' </summary>
        Private UnpackResourceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteTopicOperationCompleted As System.Threading.SendOrPostCallback
        
        Private InsertTopicOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateTopicOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateTopicContentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private IsUserValidOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetProductMasterOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Created by the first GetTopicPageDataAsync call; it routes completion to
        ''' OnGetTopicPageDataOperationCompleted.
        ''' </summary>
        Private GetTopicPageDataOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Is False only when the constructor switched default credentials on by itself for a local
        ''' endpoint. It is True when the constructor saw a non-local endpoint, and after any
        ''' assignment to UseDefaultCredentials. The Url setter reads it to decide whether it may
        ''' switch those credentials off again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' The assignment goes through the shadowed Url setter below. That setter only touches
            ' credentials when the previous base Url was local, and at construction it was not, so
            ' here it just stores the endpoint.
            Me.Url = "https://www.brasatia.in/WebHelpService.asmx"
            ' The endpoint uses HTTPS on its default port, 443. Port 443 is below 1024 and the
            ' host is not localhost, so IsLocalFileSystemWebService returns False and the Else
            ' branch runs. The first branch only matters if this address is changed to something
            ' like localhost on port 8080.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Setting default credentials through the shadowed property also marks them as
                ' explicit, so the next line must run after it.
                Me.UseDefaultCredentials = true
                ' Resets the flag that the line above set to True. This records that the
                ' credentials were chosen automatically, so a later move to a remote Url may
                ' switch them off.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local starting endpoint counts as an explicit choice, so later Url changes
                ' never alter UseDefaultCredentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that changing the endpoint can undo credentials that were
        ''' switched on automatically. The getter simply returns the base value.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Switches off default credentials only when all three conditions hold: the
                ' current base Url is local, the credentials were not set explicitly, and the new
                ' value is not local. Example: moving from localhost:8080 to a remote host with
                ' the flag False clears UseDefaultCredentials. The same move after the caller has
                ' set UseDefaultCredentials leaves it unchanged.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the shadowed setter does not flip the
                    ' flag to True. A later return to a local endpoint therefore still counts as
                    ' automatic.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Stored only after the check, because the check must read the old base Url before
                ' it is replaced.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that every write is recorded as an explicit choice. The
        ''' getter passes the base value through.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment, including False, marks the value as explicit, so from then on
                ' the Url setter leaves it alone.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event HelloWorldCompleted As HelloWorldCompletedEventHandler
        
        '''<remarks/>
        Public Event getVideolinkCompleted As getVideolinkCompletedEventHandler
        
        '''<remarks/>
        Public Event GetTopicMasterCompleted As GetTopicMasterCompletedEventHandler
        
        '''<remarks/>
        Public Event UnpackResourceCompleted As UnpackResourceCompletedEventHandler
        
        '''<remarks/>
        Public Event DeleteTopicCompleted As DeleteTopicCompletedEventHandler
        
        '''<remarks/>
        Public Event InsertTopicCompleted As InsertTopicCompletedEventHandler
        
        '''<remarks/>
        Public Event UpdateTopicCompleted As UpdateTopicCompletedEventHandler
        
        '''<remarks/>
        Public Event UpdateTopicContentCompleted As UpdateTopicContentCompletedEventHandler
        
        '''<remarks/>
        Public Event IsUserValidCompleted As IsUserValidCompletedEventHandler
        
        '''<remarks/>
        Public Event GetVersionCompleted As GetVersionCompletedEventHandler
        
        '''<remarks/>
        Public Event GetProductMasterCompleted As GetProductMasterCompletedEventHandler
        
        '''<remarks/>
        Public Event GetTopicPageDataCompleted As GetTopicPageDataCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://brasatia.in/webservices/HelloWorld", RequestNamespace:="http://brasatia.in/webservices/", ResponseNamespace:="http://brasatia.in/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWorld() As String
            ' New Object(-1) {} is an empty array, because HelloWorld takes no parameters. Invoke
            ' serializes the request, waits for the reply and returns the deserialized output
            ' elements; index 0 holds the return value. Faults and transport failures are raised
            ' as exceptions here.
            Dim results() As Object = Me.Invoke("HelloWorld", New Object(-1) {})
            ' With Option Strict Off, CType converts the boxed element to String.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub HelloWorldAsync()
            ' Passes Nothing as the user state, so completion events for this overload carry no
            ' caller token.
            Me.HelloWorldAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub HelloWorldAsync(ByVal userState As Object)
            ' The delegate is created only on first use. Concurrent first calls from different
            ' threads could each assign it, which is harmless because every delegate points to the
            ' same handler.
            If (Me.HelloWorldOperationCompleted Is Nothing) Then
                Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
            End If
            ' Returns without waiting. The base class runs the request and later calls the stored
            ' delegate, passing an InvokeCompletedEventArgs as an Object.
            Me.InvokeAsync("HelloWorld", New Object(-1) {}, Me.HelloWorldOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for HelloWorldAsync. It forwards the result, error, cancellation
        ''' flag and user state to subscribers.
        ''' </summary>
        Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
            ' HelloWorldCompletedEvent is the hidden backing delegate that Visual Basic creates
            ' for the event. It is Nothing when nobody has subscribed, so no arguments object is
            ' built in that case.
            If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the raw Results array on, so the event arguments class reads element 0 as
                ' the String result. When Error is set or the call was cancelled, that array holds
                ' no usable result.
                RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://brasatia.in/webservices/getVideolink", RequestNamespace:="http://brasatia.in/webservices/", ResponseNamespace:="http://brasatia.in/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getVideolink(ByVal topicid As Integer) As videodetail()
            ' The topic id is boxed into a one-element array. Its position has to match the order
            ' of the parameters in the operation's request message.
            Dim results() As Object = Me.Invoke("getVideolink", New Object() {topicid})
            ' The reply is deserialized as an array of videodetail, and the cast passes that array
            ' through as it is.
            Return CType(results(0),videodetail())
        End Function
        
        '''<remarks/>
        Public Overloads Sub getVideolinkAsync(ByVal topicid As Integer)
            ' Convenience overload: forwards to the two-argument form with no user state.
            Me.getVideolinkAsync(topicid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getVideolinkAsync(ByVal topicid As Integer, ByVal userState As Object)
            ' Lazily creates the getVideolink callback, following the same pattern as
            ' HelloWorldAsync.
            If (Me.getVideolinkOperationCompleted Is Nothing) Then
                Me.getVideolinkOperationCompleted = AddressOf Me.ongetVideolinkOperationCompleted
            End If
            Me.InvokeAsync("getVideolink", New Object() {topicid}, Me.getVideolinkOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises getVideolinkCompleted only when a handler is attached. The Results array is
        ''' passed on so the event arguments can expose the videodetail array.
        ''' </summary>
        Private Sub ongetVideolinkOperationCompleted(ByVal arg As Object)
            If (Not (Me.getVideolinkCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getVideolinkCompleted(Me, New getVideolinkCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://brasatia.in/webservices/GetTopicMaster", RequestNamespace:="http://brasatia.in/webservices/", ResponseNamespace:="http://brasatia.in/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTopicMaster(ByVal ProductId As Integer, ByVal UserName As String, ByVal Password As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' UserName and Password travel as ordinary message elements after ProductId, in this
            ' order. The base64Binary attribute on the return type makes the serializer decode the
            ' reply text into bytes.
            Dim results() As Object = Me.Invoke("GetTopicMaster", New Object() {ProductId, UserName, Password})
            ' Returns the decoded bytes. Their format is defined by the service and is not
            ' interpreted here.
            Return CType(results(0),Byte())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetTopicMasterAsync(ByVal ProductId As Integer, ByVal UserName As String, ByVal Password As String)
            Me.GetTopicMasterAsync(ProductId, UserName, Password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetTopicMasterAsync(ByVal ProductId As Integer, ByVal UserName As String, ByVal Password As String, ByVal userState As Object)
            If (Me.GetTopicMasterOperationCompleted Is Nothing) Then
                Me.GetTopicMasterOperationCompleted = AddressOf Me.OnGetTopicMasterOperationCompleted
            End If
            ' The argument array must match the synchronous call's order exactly, because the base
            ' class serializes it by position.
            Me.InvokeAsync("GetTopicMaster", New Object() {ProductId, UserName, Password}, Me.GetTopicMasterOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTopicMasterOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTopicMasterCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Builds GetTopicMasterCompletedEventArgs from the base arguments. The byte result
                ' stays inside Results until a handler reads it.
                RaiseEvent GetTopicMasterCompleted(Me, New GetTopicMasterCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://brasatia.in/webservices/UnpackResource", RequestNamespace:="http://brasatia.in/webservices/", ResponseNamespace:="http://brasatia.in/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub UnpackResource(ByVal ProductId As Integer, ByVal UserId As Integer, ByVal UpdDate As Integer, ByVal TopicId As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal buffer As Byte(), ByVal FileName As String, ByVal DestFileName As String, ByVal UserName As String, ByVal Password As String)
            ' No return value is expected, so the array from Invoke is discarded. Errors still
            ' arrive as exceptions. The buffer is base64-encoded into the request because of the
            ' attribute on that parameter.
            Me.Invoke("UnpackResource", New Object() {ProductId, UserId, UpdDate, TopicId, buffer, FileName, DestFileName, UserName, Password})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UnpackResourceAsync(ByVal ProductId As Integer, ByVal UserId As Integer, ByVal UpdDate As Integer, ByVal TopicId As Integer, ByVal buffer() As Byte, ByVal FileName As String, ByVal DestFileName As String, ByVal UserName As String, ByVal Password As String)
            Me.UnpackResourceAsync(ProductId, UserId, UpdDate, TopicId, buffer, FileName, DestFileName, UserName, Password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UnpackResourceAsync(ByVal ProductId As Integer, ByVal UserId As Integer, ByVal UpdDate As Integer, ByVal TopicId As Integer, ByVal buffer() As Byte, ByVal FileName As String, ByVal DestFileName As String, ByVal UserName As String, ByVal Password As String, ByVal userState As Object)
            If (Me.UnpackResourceOperationCompleted Is Nothing) Then
                Me.UnpackResourceOperationCompleted = AddressOf Me.OnUnpackResourceOperationCompleted
            End If
            ' Sends all nine values in the same order as UnpackResource. The user state is kept
            ' apart from the message and only returned in the completion event.
            Me.InvokeAsync("UnpackResource", New Object() {ProductId, UserId, UpdDate, TopicId, buffer, FileName, DestFileName, UserName, Password}, Me.UnpackResourceOperationCompleted, userState)
        End Sub
        
        Private Sub OnUnpackResourceOperationCompleted(ByVal arg As Object)
            If (Not (Me.UnpackResourceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Because the operation returns nothing, the plain AsyncCompletedEventArgs is
                ' enough. Only the error, cancellation flag and user state reach subscribers.
                RaiseEvent UnpackResourceCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://brasatia.in/webservices/DeleteTopic", RequestNamespace:="http://brasatia.in/webservices/", ResponseNamespace:="http://brasatia.in/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteTopic(ByVal UserId As Integer, ByVal UpdDate As Integer, ByVal TopicId As Integer, ByVal UserName As String, ByVal Password As String) As Integer
            ' The five values are sent in this order: user, date, topic, then the two credential
            ' strings.
            Dim results() As Object = Me.Invoke("DeleteTopic", New Object() {UserId, UpdDate, TopicId, UserName, Password})
            ' Unboxes the service's integer reply. Any meaning of particular values is decided by
            ' the service.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DeleteTopicAsync(ByVal UserId As Integer, ByVal UpdDate As Integer, ByVal TopicId As Integer, ByVal UserName As String, ByVal Password As String)
            Me.DeleteTopicAsync(UserId, UpdDate, TopicId, UserName, Password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DeleteTopicAsync(ByVal UserId As Integer, ByVal UpdDate As Integer, ByVal TopicId As Integer, ByVal UserName As String, ByVal Password As String, ByVal userState As Object)
            If (Me.DeleteTopicOperationCompleted Is Nothing) Then
                Me.DeleteTopicOperationCompleted = AddressOf Me.OnDeleteTopicOperationCompleted
            End If
            ' Uses the same argument order as DeleteTopic. The delegate is reused across calls.
            Me.InvokeAsync("DeleteTopic", New Object() {UserId, UpdDate, TopicId, UserName, Password}, Me.DeleteTopicOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteTopicOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteTopicCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises DeleteTopicCompleted with the Results array, which holds the integer
                ' reply.
                RaiseEvent DeleteTopicCompleted(Me, New DeleteTopicCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://brasatia.in/webservices/InsertTopic", RequestNamespace:="http://brasatia.in/webservices/", ResponseNamespace:="http://brasatia.in/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function InsertTopic(ByVal ProductId As Integer, ByVal UserId As Integer, ByVal ParentId As Integer, ByVal CreDate As Integer, ByVal TopicText As String, ByVal TopicToolTip As String, ByVal UserName As String, ByVal Password As String) As Integer
            ' Eight values are sent, with the parent id and creation date placed between the
            ' product and user ids and the topic strings.
            Dim results() As Object = Me.Invoke("InsertTopic", New Object() {ProductId, UserId, ParentId, CreDate, TopicText, TopicToolTip, UserName, Password})
            ' Unboxes the integer reply sent by the service.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub InsertTopicAsync(ByVal ProductId As Integer, ByVal UserId As Integer, ByVal ParentId As Integer, ByVal CreDate As Integer, ByVal TopicText As String, ByVal TopicToolTip As String, ByVal UserName As String, ByVal Password As String)
            Me.InsertTopicAsync(ProductId, UserId, ParentId, CreDate, TopicText, TopicToolTip, UserName, Password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub InsertTopicAsync(ByVal ProductId As Integer, ByVal UserId As Integer, ByVal ParentId As Integer, ByVal CreDate As Integer, ByVal TopicText As String, ByVal TopicToolTip As String, ByVal UserName As String, ByVal Password As String, ByVal userState As Object)
            If (Me.InsertTopicOperationCompleted Is Nothing) Then
                Me.InsertTopicOperationCompleted = AddressOf Me.OnInsertTopicOperationCompleted
            End If
            ' The argument list has to stay in step with InsertTopic whenever either one changes.
            Me.InvokeAsync("InsertTopic", New Object() {ProductId, UserId, ParentId, CreDate, TopicText, TopicToolTip, UserName, Password}, Me.InsertTopicOperationCompleted, userState)
        End Sub
        
        Private Sub OnInsertTopicOperationCompleted(ByVal arg As Object)
            If (Not (Me.InsertTopicCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises InsertTopicCompleted only when it has subscribers, wrapping the base
                ' results for them.
                RaiseEvent InsertTopicCompleted(Me, New InsertTopicCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://brasatia.in/webservices/UpdateTopic", RequestNamespace:="http://brasatia.in/webservices/", ResponseNamespace:="http://brasatia.in/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateTopic(ByVal ProductId As Integer, ByVal OrderNo As Integer, ByVal TopicId As Integer, ByVal UserId As Integer, ByVal ParentId As Integer, ByVal ModDate As Integer, ByVal TopicText As String, ByVal TopicToolTip As String, ByVal UserName As String, ByVal Password As String) As Integer
            ' Ten values are sent. OrderNo comes second, so reordering parameters here would shift
            ' every later value into the wrong message element.
            Dim results() As Object = Me.Invoke("UpdateTopic", New Object() {ProductId, OrderNo, TopicId, UserId, ParentId, ModDate, TopicText, TopicToolTip, UserName, Password})
            ' Unboxes the integer reply from element 0 of the results.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateTopicAsync(ByVal ProductId As Integer, ByVal OrderNo As Integer, ByVal TopicId As Integer, ByVal UserId As Integer, ByVal ParentId As Integer, ByVal ModDate As Integer, ByVal TopicText As String, ByVal TopicToolTip As String, ByVal UserName As String, ByVal Password As String)
            Me.UpdateTopicAsync(ProductId, OrderNo, TopicId, UserId, ParentId, ModDate, TopicText, TopicToolTip, UserName, Password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateTopicAsync(ByVal ProductId As Integer, ByVal OrderNo As Integer, ByVal TopicId As Integer, ByVal UserId As Integer, ByVal ParentId As Integer, ByVal ModDate As Integer, ByVal TopicText As String, ByVal TopicToolTip As String, ByVal UserName As String, ByVal Password As String, ByVal userState As Object)
            If (Me.UpdateTopicOperationCompleted Is Nothing) Then
                Me.UpdateTopicOperationCompleted = AddressOf Me.OnUpdateTopicOperationCompleted
            End If
            ' Sends the same ten values as UpdateTopic, in the same order.
            Me.InvokeAsync("UpdateTopic", New Object() {ProductId, OrderNo, TopicId, UserId, ParentId, ModDate, TopicText, TopicToolTip, UserName, Password}, Me.UpdateTopicOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateTopicOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateTopicCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises UpdateTopicCompleted with the Results array, which holds the integer
                ' reply.
                RaiseEvent UpdateTopicCompleted(Me, New UpdateTopicCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://brasatia.in/webservices/UpdateTopicContent", RequestNamespace:="http://brasatia.in/webservices/", ResponseNamespace:="http://brasatia.in/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateTopicContent(ByVal TopicId As Integer, ByVal ProductId As Integer, ByVal UserId As Integer, ByVal UpdDate As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal PageData As Byte(), ByVal UserName As String, ByVal Password As String) As Integer
            ' PageData is base64-encoded in the request because of its XmlElement attribute. A
            ' Nothing array is handed to the serializer as it is.
            Dim results() As Object = Me.Invoke("UpdateTopicContent", New Object() {TopicId, ProductId, UserId, UpdDate, PageData, UserName, Password})
            ' Unboxes the integer reply sent by the service.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateTopicContentAsync(ByVal TopicId As Integer, ByVal ProductId As Integer, ByVal UserId As Integer, ByVal UpdDate As Integer, ByVal PageData() As Byte, ByVal UserName As String, ByVal Password As String)
            Me.UpdateTopicContentAsync(TopicId, ProductId, UserId, UpdDate, PageData, UserName, Password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateTopicContentAsync(ByVal TopicId As Integer, ByVal ProductId As Integer, ByVal UserId As Integer, ByVal UpdDate As Integer, ByVal PageData() As Byte, ByVal UserName As String, ByVal Password As String, ByVal userState As Object)
            If (Me.UpdateTopicContentOperationCompleted Is Nothing) Then
                Me.UpdateTopicContentOperationCompleted = AddressOf Me.OnUpdateTopicContentOperationCompleted
            End If
            ' The byte buffer is passed by reference into the argument array. Changing it before
            ' the request is serialized changes what is sent.
            Me.InvokeAsync("UpdateTopicContent", New Object() {TopicId, ProductId, UserId, UpdDate, PageData, UserName, Password}, Me.UpdateTopicContentOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateTopicContentOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateTopicContentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises UpdateTopicContentCompleted with the Results array, which holds the
                ' integer reply.
                RaiseEvent UpdateTopicContentCompleted(Me, New UpdateTopicContentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://brasatia.in/webservices/IsUserValid", RequestNamespace:="http://brasatia.in/webservices/", ResponseNamespace:="http://brasatia.in/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IsUserValid(ByVal uid As String, ByVal pwd As String, ByVal UserName As String, ByVal Password As String) As Integer
            ' Four strings are sent. uid and pwd come first, followed by the UserName and Password
            ' pair that the other operations also send.
            Dim results() As Object = Me.Invoke("IsUserValid", New Object() {uid, pwd, UserName, Password})
            ' Unboxes the integer reply. Its meaning is decided by the service and is not
            ' interpreted here.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub IsUserValidAsync(ByVal uid As String, ByVal pwd As String, ByVal UserName As String, ByVal Password As String)
            Me.IsUserValidAsync(uid, pwd, UserName, Password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub IsUserValidAsync(ByVal uid As String, ByVal pwd As String, ByVal UserName As String, ByVal Password As String, ByVal userState As Object)
            If (Me.IsUserValidOperationCompleted Is Nothing) Then
                Me.IsUserValidOperationCompleted = AddressOf Me.OnIsUserValidOperationCompleted
            End If
            ' Sends the same four strings, in the same order, as IsUserValid.
            Me.InvokeAsync("IsUserValid", New Object() {uid, pwd, UserName, Password}, Me.IsUserValidOperationCompleted, userState)
        End Sub
        
        Private Sub OnIsUserValidOperationCompleted(ByVal arg As Object)
            If (Not (Me.IsUserValidCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises IsUserValidCompleted with the Results array, which holds the integer
                ' reply.
                RaiseEvent IsUserValidCompleted(Me, New IsUserValidCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://brasatia.in/webservices/GetVersion", RequestNamespace:="http://brasatia.in/webservices/", ResponseNamespace:="http://brasatia.in/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVersion(ByVal ProductId As Integer, ByVal UserName As String, ByVal Password As String) As Integer
            ' Sends the product id and the credential pair, and reads back a single integer.
            Dim results() As Object = Me.Invoke("GetVersion", New Object() {ProductId, UserName, Password})
            ' Unboxes the integer reply from element 0 of the results.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetVersionAsync(ByVal ProductId As Integer, ByVal UserName As String, ByVal Password As String)
            Me.GetVersionAsync(ProductId, UserName, Password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetVersionAsync(ByVal ProductId As Integer, ByVal UserName As String, ByVal Password As String, ByVal userState As Object)
            If (Me.GetVersionOperationCompleted Is Nothing) Then
                Me.GetVersionOperationCompleted = AddressOf Me.OnGetVersionOperationCompleted
            End If
            ' Sends the same three values as GetVersion.
            Me.InvokeAsync("GetVersion", New Object() {ProductId, UserName, Password}, Me.GetVersionOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetVersionOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises GetVersionCompleted with the Results array, which holds the integer
                ' reply.
                RaiseEvent GetVersionCompleted(Me, New GetVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://brasatia.in/webservices/GetProductMaster", RequestNamespace:="http://brasatia.in/webservices/", ResponseNamespace:="http://brasatia.in/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProductMaster(ByVal UserName As String, ByVal Password As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' The only operation here that sends just the credential pair. The reply is decoded
            ' from base64 into bytes.
            Dim results() As Object = Me.Invoke("GetProductMaster", New Object() {UserName, Password})
            ' Returns the decoded bytes without interpreting them.
            Return CType(results(0),Byte())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetProductMasterAsync(ByVal UserName As String, ByVal Password As String)
            Me.GetProductMasterAsync(UserName, Password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetProductMasterAsync(ByVal UserName As String, ByVal Password As String, ByVal userState As Object)
            If (Me.GetProductMasterOperationCompleted Is Nothing) Then
                Me.GetProductMasterOperationCompleted = AddressOf Me.OnGetProductMasterOperationCompleted
            End If
            ' Sends the same two strings as GetProductMaster.
            Me.InvokeAsync("GetProductMaster", New Object() {UserName, Password}, Me.GetProductMasterOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetProductMasterOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetProductMasterCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises GetProductMasterCompleted with the Results array, which holds the decoded
                ' bytes.
                RaiseEvent GetProductMasterCompleted(Me, New GetProductMasterCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://brasatia.in/webservices/GetTopicPageData", RequestNamespace:="http://brasatia.in/webservices/", ResponseNamespace:="http://brasatia.in/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTopicPageData(ByVal TopicId As Integer, ByVal UserName As String, ByVal Password As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' Sends the topic id and the credential pair. The reply bytes are decoded from base64
            ' because of the attribute on the return type.
            Dim results() As Object = Me.Invoke("GetTopicPageData", New Object() {TopicId, UserName, Password})
            ' Returns the decoded page bytes without interpreting them.
            Return CType(results(0),Byte())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetTopicPageDataAsync(ByVal TopicId As Integer, ByVal UserName As String, ByVal Password As String)
            Me.GetTopicPageDataAsync(TopicId, UserName, Password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetTopicPageDataAsync(ByVal TopicId As Integer, ByVal UserName As String, ByVal Password As String, ByVal userState As Object)
            If (Me.GetTopicPageDataOperationCompleted Is Nothing) Then
                Me.GetTopicPageDataOperationCompleted = AddressOf Me.OnGetTopicPageDataOperationCompleted
            End If
            ' Sends the same three values as GetTopicPageData.
            Me.InvokeAsync("GetTopicPageData", New Object() {TopicId, UserName, Password}, Me.GetTopicPageDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTopicPageDataOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTopicPageDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises GetTopicPageDataCompleted with the Results array, which holds the decoded
                ' bytes.
                RaiseEvent GetTopicPageDataCompleted(Me, New GetTopicPageDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Passes straight to the base class. Only a call started with this same userState
            ' object is matched, so calls made through the overloads that pass Nothing have no
            ' token to cancel them by.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an endpoint counts as local for the credential logic in the constructor
        ''' and the Url setter.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A missing or empty Url is never local. This also keeps the Uri constructor below
            ' from seeing Nothing.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A string that is not an absolute URI makes the Uri constructor throw. The exception
            ' passes up through the constructor or the Url setter, and the base Url is not
            ' changed.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            ' Any other host, or localhost on a port below 1024, is treated as remote.
            Return false
        End Function
    End Class
    
End Namespace
