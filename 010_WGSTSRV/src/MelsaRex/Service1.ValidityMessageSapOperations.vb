' Acts as a client for a remote XML web service. Each service operation has one blocking method,
' two asynchronous starters and a private completion callback, all built on the
' SoapHttpClientProtocol base class. A blocking call passes its arguments to Invoke, which
' serializes them into a SOAP request, waits for the reply and returns the deserialized values;
' the method keeps the first of them. An asynchronous call passes the same arguments to
' InvokeAsync along with a callback delegate that is created on first use. That callback raises
' the operation's Completed event when the reply, a fault or a cancellation arrives. Each
' operation's attributes name the AuthHeaderValue member as a SOAP header, so its value at call
' time is what the service receives in the header.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace MelsaRex
    
    Partial Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback for the CheckvalidityForTDNew operation.
        ''' CheckvalidityForTDNewCompletedEvent is the hidden delegate behind the
        ''' CheckvalidityForTDNewCompleted event and is Nothing while no handler is attached. In
        ''' that case the reply is dropped without notice, even if it is a failure.
        ''' </summary>
        Private Sub OnCheckvalidityForTDNewOperationCompleted(ByVal arg As Object)
            If (Not (Me.CheckvalidityForTDNewCompletedEvent) Is Nothing) Then
                ' The base class passes an InvokeCompletedEventArgs to the callback it was given,
                ' which is why this narrowing cast from Object holds.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed on as they are. A transport
                ' failure or SOAP fault therefore reaches the subscriber as the Error value
                ' instead of being thrown on this thread.
                RaiseEvent CheckvalidityForTDNewCompleted(Me, New CheckvalidityForTDNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The SoapHeader attribute names AuthHeaderValue, whose value is serialized into the
        ''' request's SOAP header. The document attribute sets the action string. With Literal use
        ''' and Wrapped style, the parameters become child elements of one wrapper element named
        ''' after the operation, in the given request and response namespaces.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckvalidityForTD", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckvalidityForTD(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal Key() As Byte) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' Invoke finds this method's attributes by the name in its first argument, so that
            ' string must stay equal to the method's own name. The call blocks until the reply
            ' arrives and throws if the service returns a fault or the request fails.
            Dim results() As Object = Me.Invoke("CheckvalidityForTD", New Object() {Key})
            ' Element 0 of the results holds the deserialized return value. Further elements would
            ' hold ByRef parameters, and this operation has none.
            Return CType(results(0),Byte())
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state, so the completion event cannot tell this call apart
        ''' from another one started the same way.
        ''' </summary>
        Public Overloads Sub CheckvalidityForTDAsync(ByVal Key() As Byte)
            Me.CheckvalidityForTDAsync(Key, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts CheckvalidityForTD without blocking. The completion event fires later with a byte
        ''' array result, an error or a cancellation flag.
        ''' </summary>
        Public Overloads Sub CheckvalidityForTDAsync(ByVal Key() As Byte, ByVal userState As Object)
            ' The delegate is created on the first asynchronous call and kept in the class field.
            ' Every later call reuses the same callback object instead of allocating a new one.
            If (Me.CheckvalidityForTDOperationCompleted Is Nothing) Then
                Me.CheckvalidityForTDOperationCompleted = AddressOf Me.OnCheckvalidityForTDOperationCompleted
            End If
            ' InvokeAsync returns at once and later posts the callback through the synchronization
            ' context that was current here, so a caller on a UI thread gets the event on that
            ' thread. The userState object is also what CancelAsync takes to cancel this
            ' particular call.
            Me.InvokeAsync("CheckvalidityForTD", New Object() {Key}, Me.CheckvalidityForTDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the base class's completion notice for CheckvalidityForTD into the
        ''' CheckvalidityForTDCompleted event. With no handler attached, the result is discarded.
        ''' </summary>
        Private Sub OnCheckvalidityForTDOperationCompleted(ByVal arg As Object)
            If (Not (Me.CheckvalidityForTDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CheckvalidityForTDCompleted(Me, New CheckvalidityForTDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes two strings and declares Object as its result. The reply is therefore deserialized
        ''' without a fixed type, and callers must inspect what comes back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/updatevalidityForTD", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function updatevalidityForTD(ByVal pNO As String, ByVal AssName As String) As Object
            ' Invoke pairs array items with the method's parameters by position. Swapping pNO and
            ' AssName here would swap their values on the wire.
            Dim results() As Object = Me.Invoke("updatevalidityForTD", New Object() {pNO, AssName})
            ' The CType to Object is only a formality: the deserialized value is returned as is,
            ' and with Option Strict Off a caller may use it late bound.
            Return CType(results(0),Object)
        End Function
        
        Public Overloads Sub updatevalidityForTDAsync(ByVal pNO As String, ByVal AssName As String)
            Me.updatevalidityForTDAsync(pNO, AssName, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form of updatevalidityForTD. The result carried by the event arguments is
        ''' as untyped as the blocking call's result.
        ''' </summary>
        Public Overloads Sub updatevalidityForTDAsync(ByVal pNO As String, ByVal AssName As String, ByVal userState As Object)
            If (Me.updatevalidityForTDOperationCompleted Is Nothing) Then
                Me.updatevalidityForTDOperationCompleted = AddressOf Me.OnupdatevalidityForTDOperationCompleted
            End If
            Me.InvokeAsync("updatevalidityForTD", New Object() {pNO, AssName}, Me.updatevalidityForTDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handler for updatevalidityForTD replies. It is posted through the same synchronization
        ''' context mechanism as the other callbacks in the class.
        ''' </summary>
        Private Sub OnupdatevalidityForTDOperationCompleted(ByVal arg As Object)
            If (Not (Me.updatevalidityForTDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent updatevalidityForTDCompleted(Me, New updatevalidityForTDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same Base64 byte key as CheckvalidityForTD but declares an untyped result
        ''' instead of a byte array. The two operations cannot be swapped for a caller that expects
        ''' bytes.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Checkvalidity", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Checkvalidity(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal Key() As Byte) As Object
            ' The single Key array is the only request element inside the Checkvalidity wrapper.
            Dim results() As Object = Me.Invoke("Checkvalidity", New Object() {Key})
            Return CType(results(0),Object)
        End Function
        
        ''' <summary>
        ''' Starts Checkvalidity with no user state. Callers that need to match replies to requests
        ''' should use the overload that takes one.
        ''' </summary>
        Public Overloads Sub CheckvalidityAsync(ByVal Key() As Byte)
            Me.CheckvalidityAsync(Key, Nothing)
        End Sub
        
        Public Overloads Sub CheckvalidityAsync(ByVal Key() As Byte, ByVal userState As Object)
            ' Checking for Nothing before assigning keeps one delegate per operation for the life
            ' of this proxy instance.
            If (Me.CheckvalidityOperationCompleted Is Nothing) Then
                Me.CheckvalidityOperationCompleted = AddressOf Me.OnCheckvalidityOperationCompleted
            End If
            Me.InvokeAsync("Checkvalidity", New Object() {Key}, Me.CheckvalidityOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises CheckvalidityCompleted only when a handler is attached. The check reads the
        ''' event's backing field directly.
        ''' </summary>
        Private Sub OnCheckvalidityOperationCompleted(ByVal arg As Object)
            If (Not (Me.CheckvalidityCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CheckvalidityCompleted(Me, New CheckvalidityCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes one string and returns one string, so neither direction needs Base64 handling.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckSrv", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckSrv(ByVal Key As String) As String
            Dim results() As Object = Me.Invoke("CheckSrv", New Object() {Key})
            ' The cast only narrows the Object slot; the serializer has already produced a String
            ' for the declared return type.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CheckSrvAsync(ByVal Key As String)
            Me.CheckSrvAsync(Key, Nothing)
        End Sub
        
        Public Overloads Sub CheckSrvAsync(ByVal Key As String, ByVal userState As Object)
            If (Me.CheckSrvOperationCompleted Is Nothing) Then
                Me.CheckSrvOperationCompleted = AddressOf Me.OnCheckSrvOperationCompleted
            End If
            ' The method name string selects the CheckSrv metadata, so the header and action of
            ' the blocking call also apply to this asynchronous call.
            Me.InvokeAsync("CheckSrv", New Object() {Key}, Me.CheckSrvOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards CheckSrv completions, including errors and cancellations, to CheckSrvCompleted
        ''' subscribers.
        ''' </summary>
        Private Sub OnCheckSrvOperationCompleted(ByVal arg As Object)
            If (Not (Me.CheckSrvCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CheckSrvCompleted(Me, New CheckSrvCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Has the same shape as CheckSrv, one string in and one out, but uses its own action
        ''' string and operation name. The server treats it as a separate operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckSrvGen", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckSrvGen(ByVal Key As String) As String
            Dim results() As Object = Me.Invoke("CheckSrvGen", New Object() {Key})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CheckSrvGenAsync(ByVal Key As String)
            Me.CheckSrvGenAsync(Key, Nothing)
        End Sub
        
        Public Overloads Sub CheckSrvGenAsync(ByVal Key As String, ByVal userState As Object)
            ' Same lazy setup as the other starters, applied to the CheckSrvGen callback field.
            If (Me.CheckSrvGenOperationCompleted Is Nothing) Then
                Me.CheckSrvGenOperationCompleted = AddressOf Me.OnCheckSrvGenOperationCompleted
            End If
            Me.InvokeAsync("CheckSrvGen", New Object() {Key}, Me.CheckSrvGenOperationCompleted, userState)
        End Sub
        
        Private Sub OnCheckSrvGenOperationCompleted(ByVal arg As Object)
            If (Not (Me.CheckSrvGenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CheckSrvGenCompleted(Me, New CheckSrvGenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The string array is written as one element holding one child element per array item,
        ''' followed by the integer TemplateId. The reply is a single Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetMsgDetailNew", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMsgDetailNew(ByVal str() As String, ByVal TemplateId As Integer) As Boolean
            ' The Integer is boxed into the Object array. When the request is serialized, it is
            ' written according to the method's declared parameter type.
            Dim results() As Object = Me.Invoke("GetMsgDetailNew", New Object() {str, TemplateId})
            ' If element 0 were Nothing, CType would turn it into False under Visual Basic
            ' conversion rules, so a missing value and a real False look the same to the caller.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub GetMsgDetailNewAsync(ByVal str() As String, ByVal TemplateId As Integer)
            Me.GetMsgDetailNewAsync(str, TemplateId, Nothing)
        End Sub
        
        Public Overloads Sub GetMsgDetailNewAsync(ByVal str() As String, ByVal TemplateId As Integer, ByVal userState As Object)
            If (Me.GetMsgDetailNewOperationCompleted Is Nothing) Then
                Me.GetMsgDetailNewOperationCompleted = AddressOf Me.OnGetMsgDetailNewOperationCompleted
            End If
            ' The array and TemplateId go into the asynchronous request in the same order as in
            ' the blocking call.
            Me.InvokeAsync("GetMsgDetailNew", New Object() {str, TemplateId}, Me.GetMsgDetailNewOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMsgDetailNewOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetMsgDetailNewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMsgDetailNewCompleted(Me, New GetMsgDetailNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same as GetMsgDetailNew without TemplateId: only the array is sent, and a Boolean comes
        ''' back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetMsgDetail", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMsgDetail(ByVal str() As String) As Boolean
            Dim results() As Object = Me.Invoke("GetMsgDetail", New Object() {str})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub GetMsgDetailAsync(ByVal str() As String)
            Me.GetMsgDetailAsync(str, Nothing)
        End Sub
        
        Public Overloads Sub GetMsgDetailAsync(ByVal str() As String, ByVal userState As Object)
            If (Me.GetMsgDetailOperationCompleted Is Nothing) Then
                Me.GetMsgDetailOperationCompleted = AddressOf Me.OnGetMsgDetailOperationCompleted
            End If
            ' A caller that starts several GetMsgDetail calls at once needs a distinct userState
            ' for each to tell their completions apart.
            Me.InvokeAsync("GetMsgDetail", New Object() {str}, Me.GetMsgDetailOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMsgDetailOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetMsgDetailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMsgDetailCompleted(Me, New GetMsgDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes a single string where the message operations take an array. The Boolean result is
        ''' read the same way.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetVerDetail", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVerDetail(ByVal str As String) As Boolean
            Dim results() As Object = Me.Invoke("GetVerDetail", New Object() {str})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub GetVerDetailAsync(ByVal str As String)
            Me.GetVerDetailAsync(str, Nothing)
        End Sub
        
        Public Overloads Sub GetVerDetailAsync(ByVal str As String, ByVal userState As Object)
            If (Me.GetVerDetailOperationCompleted Is Nothing) Then
                Me.GetVerDetailOperationCompleted = AddressOf Me.OnGetVerDetailOperationCompleted
            End If
            ' The one string argument is the only item in the parameter array, matching the single
            ' parameter of GetVerDetail.
            Me.InvokeAsync("GetVerDetail", New Object() {str}, Me.GetVerDetailOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetVerDetailOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetVerDetailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetVerDetailCompleted(Me, New GetVerDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One string in, one Boolean out, under the GetPayDetail action.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetPayDetail", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPayDetail(ByVal str As String) As Boolean
            Dim results() As Object = Me.Invoke("GetPayDetail", New Object() {str})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub GetPayDetailAsync(ByVal str As String)
            Me.GetPayDetailAsync(str, Nothing)
        End Sub
        
        Public Overloads Sub GetPayDetailAsync(ByVal str As String, ByVal userState As Object)
            If (Me.GetPayDetailOperationCompleted Is Nothing) Then
                Me.GetPayDetailOperationCompleted = AddressOf Me.OnGetPayDetailOperationCompleted
            End If
            Me.InvokeAsync("GetPayDetail", New Object() {str}, Me.GetPayDetailOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPayDetailOperationCompleted(ByVal arg As Object)
            ' A cancelled GetPayDetail call still arrives here, with Cancelled set, and is
            ' forwarded like any other completion.
            If (Not (Me.GetPayDetailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPayDetailCompleted(Me, New GetPayDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Has the same signature as GetPayDetail but its own action string and operation name, so
        ''' the server handles the two separately.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetPayDetailWeb", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPayDetailWeb(ByVal str As String) As Boolean
            Dim results() As Object = Me.Invoke("GetPayDetailWeb", New Object() {str})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub GetPayDetailWebAsync(ByVal str As String)
            Me.GetPayDetailWebAsync(str, Nothing)
        End Sub
        
        Public Overloads Sub GetPayDetailWebAsync(ByVal str As String, ByVal userState As Object)
            If (Me.GetPayDetailWebOperationCompleted Is Nothing) Then
                Me.GetPayDetailWebOperationCompleted = AddressOf Me.OnGetPayDetailWebOperationCompleted
            End If
            ' Passes the same operation name as the blocking GetPayDetailWeb so that its header
            ' and action apply here.
            Me.InvokeAsync("GetPayDetailWeb", New Object() {str}, Me.GetPayDetailWebOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPayDetailWebOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetPayDetailWebCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPayDetailWebCompleted(Me, New GetPayDetailWebCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends two strings and receives bytes. The base64Binary marking on the return value makes
        ''' the serializer decode the Base64 text of the reply into a byte array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetSig", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSig(ByVal str As String, ByVal PrintDate As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' str is sent before PrintDate. PrintDate is a plain string, so whatever format it
            ' holds reaches the service unchanged.
            Dim results() As Object = Me.Invoke("GetSig", New Object() {str, PrintDate})
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub GetSigAsync(ByVal str As String, ByVal PrintDate As String)
            Me.GetSigAsync(str, PrintDate, Nothing)
        End Sub
        
        Public Overloads Sub GetSigAsync(ByVal str As String, ByVal PrintDate As String, ByVal userState As Object)
            If (Me.GetSigOperationCompleted Is Nothing) Then
                Me.GetSigOperationCompleted = AddressOf Me.OnGetSigOperationCompleted
            End If
            Me.InvokeAsync("GetSig", New Object() {str, PrintDate}, Me.GetSigOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSigOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSigCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSigCompleted(Me, New GetSigCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Like GetSig, except the first argument is itself a byte array sent as Base64, so both
        ''' input and output are binary.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetSigFromByte", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSigFromByte(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal byt() As Byte, ByVal PrintDate As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' byt is placed first and PrintDate second, matching the declared parameter order that
            ' Invoke relies on.
            Dim results() As Object = Me.Invoke("GetSigFromByte", New Object() {byt, PrintDate})
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub GetSigFromByteAsync(ByVal byt() As Byte, ByVal PrintDate As String)
            Me.GetSigFromByteAsync(byt, PrintDate, Nothing)
        End Sub
        
        Public Overloads Sub GetSigFromByteAsync(ByVal byt() As Byte, ByVal PrintDate As String, ByVal userState As Object)
            If (Me.GetSigFromByteOperationCompleted Is Nothing) Then
                Me.GetSigFromByteOperationCompleted = AddressOf Me.OnGetSigFromByteOperationCompleted
            End If
            Me.InvokeAsync("GetSigFromByte", New Object() {byt, PrintDate}, Me.GetSigFromByteOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSigFromByteOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSigFromByteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSigFromByteCompleted(Me, New GetSigFromByteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One string in, one string out, under its own action. The result is whatever text the
        ''' service returns.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetCusID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCusID(ByVal Key As String) As String
            Dim results() As Object = Me.Invoke("GetCusID", New Object() {Key})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetCusIDAsync(ByVal Key As String)
            Me.GetCusIDAsync(Key, Nothing)
        End Sub
        
        Public Overloads Sub GetCusIDAsync(ByVal Key As String, ByVal userState As Object)
            If (Me.GetCusIDOperationCompleted Is Nothing) Then
                Me.GetCusIDOperationCompleted = AddressOf Me.OnGetCusIDOperationCompleted
            End If
            ' The Key string is the only request element sent for this asynchronous call.
            Me.InvokeAsync("GetCusID", New Object() {Key}, Me.GetCusIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCusIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCusIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCusIDCompleted(Me, New GetCusIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends five values in this order: ComName, DSCType, AUName, AUPAN, productid. The two
        ''' Integers travel as XML integers between the strings, and the reply is a single Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ActivateSapb1Lic", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ActivateSapb1Lic(ByVal ComName As String, ByVal DSCType As Integer, ByVal AUName As String, ByVal AUPAN As String, ByVal productid As Integer) As Boolean
            ' The array order must follow the parameter list exactly. For example, putting
            ' productid, an Integer, in the fourth slot would give the serializer an Integer where
            ' a String is declared, and the request could not be serialized as declared.
            Dim results() As Object = Me.Invoke("ActivateSapb1Lic", New Object() {ComName, DSCType, AUName, AUPAN, productid})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub ActivateSapb1LicAsync(ByVal ComName As String, ByVal DSCType As Integer, ByVal AUName As String, ByVal AUPAN As String, ByVal productid As Integer)
            Me.ActivateSapb1LicAsync(ComName, DSCType, AUName, AUPAN, productid, Nothing)
        End Sub
        
        Public Overloads Sub ActivateSapb1LicAsync(ByVal ComName As String, ByVal DSCType As Integer, ByVal AUName As String, ByVal AUPAN As String, ByVal productid As Integer, ByVal userState As Object)
            If (Me.ActivateSapb1LicOperationCompleted Is Nothing) Then
                Me.ActivateSapb1LicOperationCompleted = AddressOf Me.OnActivateSapb1LicOperationCompleted
            End If
            ' Uses the same five-item array as the blocking call, in the same order, plus the user
            ' state for matching the reply.
            Me.InvokeAsync("ActivateSapb1Lic", New Object() {ComName, DSCType, AUName, AUPAN, productid}, Me.ActivateSapb1LicOperationCompleted, userState)
        End Sub
        
        Private Sub OnActivateSapb1LicOperationCompleted(ByVal arg As Object)
            If (Not (Me.ActivateSapb1LicCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ActivateSapb1LicCompleted(Me, New ActivateSapb1LicCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes two strings and an Integer and returns a Boolean. Unlike ActivateSapb1Lic, it
        ''' sends no DSCType or AUName.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckSapb1Lic", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckSapb1Lic(ByVal ComName As String, ByVal auPan As String, ByVal productid As Integer) As Boolean
            Dim results() As Object = Me.Invoke("CheckSapb1Lic", New Object() {ComName, auPan, productid})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub CheckSapb1LicAsync(ByVal ComName As String, ByVal auPan As String, ByVal productid As Integer)
            Me.CheckSapb1LicAsync(ComName, auPan, productid, Nothing)
        End Sub
        
        Public Overloads Sub CheckSapb1LicAsync(ByVal ComName As String, ByVal auPan As String, ByVal productid As Integer, ByVal userState As Object)
            If (Me.CheckSapb1LicOperationCompleted Is Nothing) Then
                Me.CheckSapb1LicOperationCompleted = AddressOf Me.OnCheckSapb1LicOperationCompleted
            End If
            ' The parameter named auPan here holds the value the blocking call also sends second.
            Me.InvokeAsync("CheckSapb1Lic", New Object() {ComName, auPan, productid}, Me.CheckSapb1LicOperationCompleted, userState)
        End Sub
        
        Private Sub OnCheckSapb1LicOperationCompleted(ByVal arg As Object)
            If (Not (Me.CheckSapb1LicCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CheckSapb1LicCompleted(Me, New CheckSapb1LicCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends AuthName, DSCType and productid in that order and gets back a Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckSapb1DSCStatus", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckSapb1DSCStatus(ByVal AuthName As String, ByVal DSCType As Integer, ByVal productid As Integer) As Boolean
            Dim results() As Object = Me.Invoke("CheckSapb1DSCStatus", New Object() {AuthName, DSCType, productid})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub CheckSapb1DSCStatusAsync(ByVal AuthName As String, ByVal DSCType As Integer, ByVal productid As Integer)
            Me.CheckSapb1DSCStatusAsync(AuthName, DSCType, productid, Nothing)
        End Sub
        
        Public Overloads Sub CheckSapb1DSCStatusAsync(ByVal AuthName As String, ByVal DSCType As Integer, ByVal productid As Integer, ByVal userState As Object)
            If (Me.CheckSapb1DSCStatusOperationCompleted Is Nothing) Then
                Me.CheckSapb1DSCStatusOperationCompleted = AddressOf Me.OnCheckSapb1DSCStatusOperationCompleted
            End If
            ' Starts CheckSapb1DSCStatus without blocking; the Boolean arrives through
            ' CheckSapb1DSCStatusCompleted.
            Me.InvokeAsync("CheckSapb1DSCStatus", New Object() {AuthName, DSCType, productid}, Me.CheckSapb1DSCStatusOperationCompleted, userState)
        End Sub
        
        Private Sub OnCheckSapb1DSCStatusOperationCompleted(ByVal arg As Object)
            If (Not (Me.CheckSapb1DSCStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Like the other callbacks, this passes Error and Cancelled through, so
                ' subscribers should check both before using the result.
                RaiseEvent CheckSapb1DSCStatusCompleted(Me, New CheckSapb1DSCStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
