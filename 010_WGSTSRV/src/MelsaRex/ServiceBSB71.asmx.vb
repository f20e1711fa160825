' Acts as a SOAP client proxy for one remote service: each remote operation is exposed as a
' blocking function, a pair of Async subs and a private completion handler. The blocking function
' packs its arguments into an object array, hands it to Invoke, and casts element 0 of the reply
' to the declared return type. The Async subs build the same array, create a per-operation
' callback delegate on first use, store it in a field, and pass it to InvokeAsync. When the reply
' arrives, the handler repackages the InvokeCompletedEventArgs into that operation's own event
' args and raises its Completed event. The report lookups come in overload pairs that the service
' tells apart by message name, so the string given to Invoke must stay matched to each method's
' attributes.
Imports System.Web
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.ComponentModel

Namespace MelsaRex
Partial Public Class Service1
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UpdateSMSCredit", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function UpdateSMSCredit(ByVal CompanyID As Short, ByVal CreditedValue As Double, ByVal CreditedBy As String) As Boolean
        ' Invoke sends the request and blocks until the reply arrives or an exception is thrown.
        ' The array order must match this method's parameter order, because the values are
        ' serialized in that sequence. CompanyID goes out as a Short here, while the report calls
        ' send it as a Double.
        Dim results() As Object = Me.Invoke("UpdateSMSCredit", New Object() {CompanyID, CreditedValue, CreditedBy})
        ' Element 0 of the returned array holds the service's return value. In VB, CType of
        ' Nothing to Boolean yields False, so a missing value comes back as False rather than
        ' raising an error.
        Return CType(results(0), Boolean)
    End Function

    '''<remarks/>
    Public Overloads Sub UpdateSMSCreditAsync(ByVal CompanyID As Short, ByVal CreditedValue As Double, ByVal CreditedBy As String)
        ' This overload passes Nothing as userState, so a handler cannot tell overlapping calls
        ' apart. Overlapping calls on one proxy instance need distinct userState objects; use the
        ' four-argument overload for that.
        Me.UpdateSMSCreditAsync(CompanyID, CreditedValue, CreditedBy, Nothing)
    End Sub

    '''<remarks/>
    Public Overloads Sub UpdateSMSCreditAsync(ByVal CompanyID As Short, ByVal CreditedValue As Double, ByVal CreditedBy As String, ByVal userState As Object)
        ' The completion delegate is created only while the field is Nothing, so the first
        ' asynchronous call builds it and later calls reuse the same instance.
        If (Me.UpdateSMSCreditOperationCompleted Is Nothing) Then
            Me.UpdateSMSCreditOperationCompleted = AddressOf Me.OnUpdateSMSCreditOperationCompleted
        End If
        ' InvokeAsync returns at once. The reply, or any exception, is delivered later to the
        ' delegate through the synchronization context captured at call time, so a UI caller gets
        ' the result back on its own thread.
        Me.InvokeAsync("UpdateSMSCredit", New Object() {CompanyID, CreditedValue, CreditedBy}, Me.UpdateSMSCreditOperationCompleted, userState)
    End Sub

    ''' <summary>
    ''' Target of the delegate built above; it turns the library's generic completion data into the
    ''' typed args for UpdateSMSCreditCompleted.
    ''' </summary>
    Private Sub OnUpdateSMSCreditOperationCompleted(ByVal arg As Object)
        ' VB creates the hidden field UpdateSMSCreditCompletedEvent to hold the handlers of the
        ' UpdateSMSCreditCompleted event. With no handler attached it is Nothing, and the reply,
        ' including any error it carries, is dropped without notice.
        If (Not (Me.UpdateSMSCreditCompletedEvent) Is Nothing) Then
            ' InvokeAsync passes InvokeCompletedEventArgs to its callback, which is why this
            ' narrowing cast from Object holds.
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Results, Error, Cancelled and UserState are copied across unchanged. A failed call
            ' therefore surfaces in Error on the event args instead of being thrown from the Async
            ' sub.
            RaiseEvent UpdateSMSCreditCompleted(Me, New UpdateSMSCreditCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/newgetReportDateWise", RequestElementName:="newgetReportDateWise", RequestNamespace:="http://tempuri.org/", ResponseElementName:="newgetReportDateWiseResponse", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function getReportDateWise(ByVal CompanyID As Double, ByVal Fromdate As Double, ByVal Todate As Double, ByVal Place As Short) As <System.Xml.Serialization.XmlElementAttribute("newgetReportDateWiseResult")> String
        ' "getReportDateWise" names this overload, which has no MessageName, and its attribute
        ' sends SOAP action newgetReportDateWise. The three-argument overload is reached through
        ' "getReportDateWise1" instead, and swapping the two strings would send the arguments
        ' under the wrong message.
        Dim results() As Object = Me.Invoke("getReportDateWise", New Object() {CompanyID, Fromdate, Todate, Place})
        ' The report comes back as one string, and CType passes a Nothing reply through as
        ' Nothing.
        Return CType(results(0), String)
    End Function

    '''<remarks/>
    Public Overloads Sub getReportDateWiseAsync(ByVal CompanyID As Double, ByVal Fromdate As Double, ByVal Todate As Double, ByVal Place As Short)
        ' Forwards with no userState, like the other single-call wrappers.
        Me.getReportDateWiseAsync(CompanyID, Fromdate, Todate, Place, Nothing)
    End Sub

    '''<remarks/>
    Public Overloads Sub getReportDateWiseAsync(ByVal CompanyID As Double, ByVal Fromdate As Double, ByVal Todate As Double, ByVal Place As Short, ByVal userState As Object)
        ' This delegate field is separate from the one used by getReportDateWise1Async, so each
        ' overload raises its own Completed event.
        If (Me.getReportDateWiseOperationCompleted Is Nothing) Then
            Me.getReportDateWiseOperationCompleted = AddressOf Me.OngetReportDateWiseOperationCompleted
        End If
        ' Place travels as a Short in the fourth slot. Fromdate and Todate are Doubles, passed
        ' exactly as given, with no conversion or range check here.
        Me.InvokeAsync("getReportDateWise", New Object() {CompanyID, Fromdate, Todate, Place}, Me.getReportDateWiseOperationCompleted, userState)
    End Sub

    Private Sub OngetReportDateWiseOperationCompleted(ByVal arg As Object)
        ' Same guard as the other handlers: with no subscriber to getReportDateWiseCompleted, the
        ' result string is discarded.
        If (Not (Me.getReportDateWiseCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent getReportDateWiseCompleted(Me, New getReportDateWiseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    '''<remarks/>
    <System.Web.Services.WebMethod(MessageName:="getReportDateWise1"), _
     System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getReportDateWise", RequestElementName:="getReportDateWise", RequestNamespace:="http://tempuri.org/", ResponseElementName:="getReportDateWiseResponse", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function getReportDateWise(ByVal CompanyID As Double, ByVal Fromdate As Double, ByVal Todate As Double) As <System.Xml.Serialization.XmlElementAttribute("getReportDateWiseResult")> String
        ' The WebMethod MessageName "getReportDateWise1" gives this overload its own operation
        ' name, and that name, not the method name, is what Invoke receives. The SOAP action sent
        ' is getReportDateWise, while the four-argument overload uses newgetReportDateWise.
        Dim results() As Object = Me.Invoke("getReportDateWise1", New Object() {CompanyID, Fromdate, Todate})
        Return CType(results(0), String)
    End Function

    '''<remarks/>
    Public Overloads Sub getReportDateWise1Async(ByVal CompanyID As Double, ByVal Fromdate As Double, ByVal Todate As Double)
        ' The 1 suffix ties this Async pair, its delegate field and its event to the
        ' three-argument overload.
        Me.getReportDateWise1Async(CompanyID, Fromdate, Todate, Nothing)
    End Sub

    '''<remarks/>
    Public Overloads Sub getReportDateWise1Async(ByVal CompanyID As Double, ByVal Fromdate As Double, ByVal Todate As Double, ByVal userState As Object)
        ' This field is kept apart from getReportDateWiseOperationCompleted, so handlers for the
        ' three- and four-argument reports never receive each other's results.
        If (Me.getReportDateWise1OperationCompleted Is Nothing) Then
            Me.getReportDateWise1OperationCompleted = AddressOf Me.OngetReportDateWise1OperationCompleted
        End If
        ' Without Place, only three values are sent, under the getReportDateWise1 operation.
        Me.InvokeAsync("getReportDateWise1", New Object() {CompanyID, Fromdate, Todate}, Me.getReportDateWise1OperationCompleted, userState)
    End Sub

    Private Sub OngetReportDateWise1OperationCompleted(ByVal arg As Object)
        If (Not (Me.getReportDateWise1CompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Raises getReportDateWise1Completed, not getReportDateWiseCompleted, even though both
            ' overloads share the method name getReportDateWise.
            RaiseEvent getReportDateWise1Completed(Me, New getReportDateWise1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/newgetReportMobileNumberwise", RequestElementName:="newgetReportMobileNumberwise", RequestNamespace:="http://tempuri.org/", ResponseElementName:="newgetReportMobileNumberwiseResponse", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function getReportMobileNumberwise(ByVal CompanyID As Double, ByVal MobileNumber As String, ByVal Place As Short) As <System.Xml.Serialization.XmlElementAttribute("newgetReportMobileNumberwiseResult")> String
        ' This overload has no MessageName, so the method name itself is the Invoke key; its
        ' attribute maps it to SOAP action newgetReportMobileNumberwise with Place as a third
        ' value.
        Dim results() As Object = Me.Invoke("getReportMobileNumberwise", New Object() {CompanyID, MobileNumber, Place})
        ' The string result is returned as deserialized, and a Nothing reply stays Nothing.
        Return CType(results(0), String)
    End Function

    '''<remarks/>
    Public Overloads Sub getReportMobileNumberwiseAsync(ByVal CompanyID As Double, ByVal MobileNumber As String, ByVal Place As Short)
        ' Single-call convenience form; userState stays Nothing.
        Me.getReportMobileNumberwiseAsync(CompanyID, MobileNumber, Place, Nothing)
    End Sub

    '''<remarks/>
    Public Overloads Sub getReportMobileNumberwiseAsync(ByVal CompanyID As Double, ByVal MobileNumber As String, ByVal Place As Short, ByVal userState As Object)
        ' Delegate created once per proxy instance for the Place-bearing mobile lookup.
        If (Me.getReportMobileNumberwiseOperationCompleted Is Nothing) Then
            Me.getReportMobileNumberwiseOperationCompleted = AddressOf Me.OngetReportMobileNumberwiseOperationCompleted
        End If
        ' MobileNumber is sent as the caller's string with no trimming or format check here. A
        ' Nothing value is handed to the serializer as it is.
        Me.InvokeAsync("getReportMobileNumberwise", New Object() {CompanyID, MobileNumber, Place}, Me.getReportMobileNumberwiseOperationCompleted, userState)
    End Sub

    Private Sub OngetReportMobileNumberwiseOperationCompleted(ByVal arg As Object)
        ' When no handler is attached to getReportMobileNumberwiseCompleted, the reply is ignored.
        If (Not (Me.getReportMobileNumberwiseCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent getReportMobileNumberwiseCompleted(Me, New getReportMobileNumberwiseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    '''<remarks/>
    <System.Web.Services.WebMethod(MessageName:="getReportMobileNumberwise1"), _
     System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/oldgetReportMobileNumberwise", RequestElementName:="oldgetReportMobileNumberwise", RequestNamespace:="http://tempuri.org/", ResponseElementName:="oldgetReportMobileNumberwiseResponse", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function getReportMobileNumberwise(ByVal CompanyID As Double, ByVal MobileNumber As String) As <System.Xml.Serialization.XmlElementAttribute("oldgetReportMobileNumberwiseResult")> String
        ' Invoke receives the MessageName getReportMobileNumberwise1, which maps to SOAP action
        ' oldgetReportMobileNumberwise. This is a distinct server operation from the
        ' three-argument form, not the same call with a default Place.
        Dim results() As Object = Me.Invoke("getReportMobileNumberwise1", New Object() {CompanyID, MobileNumber})
        Return CType(results(0), String)
    End Function

    '''<remarks/>
    Public Overloads Sub getReportMobileNumberwise1Async(ByVal CompanyID As Double, ByVal MobileNumber As String)
        ' Wrapper for the two-argument mobile lookup; no userState is attached.
        Me.getReportMobileNumberwise1Async(CompanyID, MobileNumber, Nothing)
    End Sub

    '''<remarks/>
    Public Overloads Sub getReportMobileNumberwise1Async(ByVal CompanyID As Double, ByVal MobileNumber As String, ByVal userState As Object)
        ' This field is separate from the Place version's, so the two event streams stay apart.
        If (Me.getReportMobileNumberwise1OperationCompleted Is Nothing) Then
            Me.getReportMobileNumberwise1OperationCompleted = AddressOf Me.OngetReportMobileNumberwise1OperationCompleted
        End If
        ' Only CompanyID and MobileNumber are sent, in that order.
        Me.InvokeAsync("getReportMobileNumberwise1", New Object() {CompanyID, MobileNumber}, Me.getReportMobileNumberwise1OperationCompleted, userState)
    End Sub

    Private Sub OngetReportMobileNumberwise1OperationCompleted(ByVal arg As Object)
        ' Results reach callers only through getReportMobileNumberwise1Completed; without a
        ' subscriber they are lost.
        If (Not (Me.getReportMobileNumberwise1CompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent getReportMobileNumberwise1Completed(Me, New getReportMobileNumberwise1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/newgetReportTextwise", RequestElementName:="newgetReportTextwise", RequestNamespace:="http://tempuri.org/", ResponseElementName:="newgetReportTextwiseResponse", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function getReportTextwise(ByVal CompanyID As Double, ByVal Text As String, ByVal Place As Short) As <System.Xml.Serialization.XmlElementAttribute("newgetReportTextwiseResult")> String
        ' Text is passed through unchanged, and Place goes as the third value under SOAP action
        ' newgetReportTextwise.
        Dim results() As Object = Me.Invoke("getReportTextwise", New Object() {CompanyID, Text, Place})
        ' The report string is returned as deserialized.
        Return CType(results(0), String)
    End Function

    '''<remarks/>
    Public Overloads Sub getReportTextwiseAsync(ByVal CompanyID As Double, ByVal Text As String, ByVal Place As Short)
        ' Forwards with userState Nothing.
        Me.getReportTextwiseAsync(CompanyID, Text, Place, Nothing)
    End Sub

    '''<remarks/>
    Public Overloads Sub getReportTextwiseAsync(ByVal CompanyID As Double, ByVal Text As String, ByVal Place As Short, ByVal userState As Object)
        ' The delegate is built lazily on the first asynchronous text lookup with Place and reused
        ' afterwards.
        If (Me.getReportTextwiseOperationCompleted Is Nothing) Then
            Me.getReportTextwiseOperationCompleted = AddressOf Me.OngetReportTextwiseOperationCompleted
        End If
        ' The array order CompanyID, Text, Place must match the synchronous overload, because the
        ' same operation metadata drives serialization.
        Me.InvokeAsync("getReportTextwise", New Object() {CompanyID, Text, Place}, Me.getReportTextwiseOperationCompleted, userState)
    End Sub

    Private Sub OngetReportTextwiseOperationCompleted(ByVal arg As Object)
        ' Drops the completion when getReportTextwiseCompleted has no handlers.
        If (Not (Me.getReportTextwiseCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent getReportTextwiseCompleted(Me, New getReportTextwiseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    '''<remarks/>
    <System.Web.Services.WebMethod(MessageName:="getReportTextwise1"), _
     System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/oldgetReportTextwise", RequestElementName:="oldgetReportTextwise", RequestNamespace:="http://tempuri.org/", ResponseElementName:="oldgetReportTextwiseResponse", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function getReportTextwise(ByVal CompanyID As Double, ByVal Text As String) As <System.Xml.Serialization.XmlElementAttribute("oldgetReportTextwiseResult")> String
        ' The MessageName getReportTextwise1 is the key here, and it maps to SOAP action
        ' oldgetReportTextwise. Renaming either the string or the attribute alone would break the
        ' pairing.
        Dim results() As Object = Me.Invoke("getReportTextwise1", New Object() {CompanyID, Text})
        Return CType(results(0), String)
    End Function

    '''<remarks/>
    Public Overloads Sub getReportTextwise1Async(ByVal CompanyID As Double, ByVal Text As String)
        ' Wrapper for the two-argument text lookup with no userState.
        Me.getReportTextwise1Async(CompanyID, Text, Nothing)
    End Sub

    '''<remarks/>
    Public Overloads Sub getReportTextwise1Async(ByVal CompanyID As Double, ByVal Text As String, ByVal userState As Object)
        ' This delegate field is separate from the three-argument text lookup's.
        If (Me.getReportTextwise1OperationCompleted Is Nothing) Then
            Me.getReportTextwise1OperationCompleted = AddressOf Me.OngetReportTextwise1OperationCompleted
        End If
        ' Sends just CompanyID and Text.
        Me.InvokeAsync("getReportTextwise1", New Object() {CompanyID, Text}, Me.getReportTextwise1OperationCompleted, userState)
    End Sub

    Private Sub OngetReportTextwise1OperationCompleted(ByVal arg As Object)
        ' Reaches callers only through getReportTextwise1Completed.
        If (Not (Me.getReportTextwise1CompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent getReportTextwise1Completed(Me, New getReportTextwise1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/newgetReportNamewise", RequestElementName:="newgetReportNamewise", RequestNamespace:="http://tempuri.org/", ResponseElementName:="newgetReportNamewiseResponse", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function getReportNameWise(ByVal CompanyID As Double, ByVal Name As String, ByVal Place As Short) As <System.Xml.Serialization.XmlElementAttribute("newgetReportNamewiseResult")> String
        ' The Invoke key "getReportNameWise" uses the method's own casing with a capital W, while
        ' the wire elements use newgetReportNamewise. The key must match the method name exactly,
        ' not the element name.
        Dim results() As Object = Me.Invoke("getReportNameWise", New Object() {CompanyID, Name, Place})
        ' The result string is returned as deserialized.
        Return CType(results(0), String)
    End Function

    '''<remarks/>
    Public Overloads Sub getReportNameWiseAsync(ByVal CompanyID As Double, ByVal Name As String, ByVal Place As Short)
        ' No userState is attached to this call.
        Me.getReportNameWiseAsync(CompanyID, Name, Place, Nothing)
    End Sub

    '''<remarks/>
    Public Overloads Sub getReportNameWiseAsync(ByVal CompanyID As Double, ByVal Name As String, ByVal Place As Short, ByVal userState As Object)
        ' The delegate is created on the first asynchronous call for the three-argument name
        ' lookup.
        If (Me.getReportNameWiseOperationCompleted Is Nothing) Then
            Me.getReportNameWiseOperationCompleted = AddressOf Me.OngetReportNameWiseOperationCompleted
        End If
        ' Values go out in the order CompanyID, Name, Place.
        Me.InvokeAsync("getReportNameWise", New Object() {CompanyID, Name, Place}, Me.getReportNameWiseOperationCompleted, userState)
    End Sub

    Private Sub OngetReportNameWiseOperationCompleted(ByVal arg As Object)
        ' The reply is dropped unless getReportNameWiseCompleted has a subscriber.
        If (Not (Me.getReportNameWiseCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent getReportNameWiseCompleted(Me, New getReportNameWiseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    '''<remarks/>
    <System.Web.Services.WebMethod(MessageName:="getReportNameWise1"), _
     System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/oldgetReportNamewise", RequestElementName:="oldgetReportNamewise", RequestNamespace:="http://tempuri.org/", ResponseElementName:="oldgetReportNamewiseResponse", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function getReportNameWise(ByVal CompanyID As Double, ByVal Name As String) As <System.Xml.Serialization.XmlElementAttribute("oldgetReportNamewiseResult")> String
        ' Keyed by MessageName getReportNameWise1, which maps to SOAP action oldgetReportNamewise;
        ' Place is not sent at all.
        Dim results() As Object = Me.Invoke("getReportNameWise1", New Object() {CompanyID, Name})
        Return CType(results(0), String)
    End Function

    '''<remarks/>
    Public Overloads Sub getReportNameWise1Async(ByVal CompanyID As Double, ByVal Name As String)
        ' Wrapper for the two-argument name lookup with no userState.
        Me.getReportNameWise1Async(CompanyID, Name, Nothing)
    End Sub

    '''<remarks/>
    Public Overloads Sub getReportNameWise1Async(ByVal CompanyID As Double, ByVal Name As String, ByVal userState As Object)
        ' Kept apart from the Place version's field, so the two name lookups signal on different
        ' events.
        If (Me.getReportNameWise1OperationCompleted Is Nothing) Then
            Me.getReportNameWise1OperationCompleted = AddressOf Me.OngetReportNameWise1OperationCompleted
        End If
        ' Sends only CompanyID and Name.
        Me.InvokeAsync("getReportNameWise1", New Object() {CompanyID, Name}, Me.getReportNameWise1OperationCompleted, userState)
    End Sub

    Private Sub OngetReportNameWise1OperationCompleted(ByVal arg As Object)
        ' Raises getReportNameWise1Completed only when that event has handlers.
        If (Not (Me.getReportNameWise1CompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent getReportNameWise1Completed(Me, New getReportNameWise1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/IsValidUser", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function IsValidUser(ByVal CompanyID As Short, ByVal AdminUserName As String, ByVal AdminPassword As String) As Double
        ' Sends CompanyID as a Short followed by the two credential strings, in that order, under
        ' SOAP action IsValidUser.
        Dim results() As Object = Me.Invoke("IsValidUser", New Object() {CompanyID, AdminUserName, AdminPassword})
        ' The result is a Double rather than a Boolean, and its values are decided by the service.
        ' CType of Nothing to Double would give 0.
        Return CType(results(0), Double)
    End Function

    '''<remarks/>
    Public Overloads Sub IsValidUserAsync(ByVal CompanyID As Short, ByVal AdminUserName As String, ByVal AdminPassword As String)
        ' Forwards with userState Nothing.
        Me.IsValidUserAsync(CompanyID, AdminUserName, AdminPassword, Nothing)
    End Sub

    '''<remarks/>
    Public Overloads Sub IsValidUserAsync(ByVal CompanyID As Short, ByVal AdminUserName As String, ByVal AdminPassword As String, ByVal userState As Object)
        ' The delegate is built on the first asynchronous validation and reused afterwards.
        If (Me.IsValidUserOperationCompleted Is Nothing) Then
            Me.IsValidUserOperationCompleted = AddressOf Me.OnIsValidUserOperationCompleted
        End If
        ' The same three values as the blocking call, in the same order.
        Me.InvokeAsync("IsValidUser", New Object() {CompanyID, AdminUserName, AdminPassword}, Me.IsValidUserOperationCompleted, userState)
    End Sub

    Private Sub OnIsValidUserOperationCompleted(ByVal arg As Object)
        ' The validation result is lost if IsValidUserCompleted has no handlers.
        If (Not (Me.IsValidUserCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent IsValidUserCompleted(Me, New IsValidUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/IsValidUserDVAT", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function IsValidUserDVAT(ByVal CompanyID As Short, ByVal AdminUserName As String, ByVal AdminPassword As String) As Double
        ' Same parameter shape as IsValidUser but a separate server operation, IsValidUserDVAT, so
        ' the two can return different answers for the same credentials.
        Dim results() As Object = Me.Invoke("IsValidUserDVAT", New Object() {CompanyID, AdminUserName, AdminPassword})
        ' The Double is cast the same way as in IsValidUser.
        Return CType(results(0), Double)
    End Function

    '''<remarks/>
    Public Overloads Sub IsValidUserDVATAsync(ByVal CompanyID As Short, ByVal AdminUserName As String, ByVal AdminPassword As String)
        Me.IsValidUserDVATAsync(CompanyID, AdminUserName, AdminPassword, Nothing)
    End Sub

    '''<remarks/>
    Public Overloads Sub IsValidUserDVATAsync(ByVal CompanyID As Short, ByVal AdminUserName As String, ByVal AdminPassword As String, ByVal userState As Object)
        ' This delegate field is distinct from IsValidUser's, so each validation call raises only
        ' its own event.
        If (Me.IsValidUserDVATOperationCompleted Is Nothing) Then
            Me.IsValidUserDVATOperationCompleted = AddressOf Me.OnIsValidUserDVATOperationCompleted
        End If
        ' The arguments mirror the blocking IsValidUserDVAT call.
        Me.InvokeAsync("IsValidUserDVAT", New Object() {CompanyID, AdminUserName, AdminPassword}, Me.IsValidUserDVATOperationCompleted, userState)
    End Sub

    Private Sub OnIsValidUserDVATOperationCompleted(ByVal arg As Object)
        ' Skips raising the event when IsValidUserDVATCompleted has no subscriber.
        If (Not (Me.IsValidUserDVATCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent IsValidUserDVATCompleted(Me, New IsValidUserDVATCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/NewIsValidUser", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function NewIsValidUser(ByVal CompanyID As Short, ByVal AdminUserName As String, ByVal AdminPassword As String, ByVal Place As Short) As Double
        ' Extends IsValidUser with Place as a fourth value, a Short, under its own SOAP action
        ' NewIsValidUser.
        Dim results() As Object = Me.Invoke("NewIsValidUser", New Object() {CompanyID, AdminUserName, AdminPassword, Place})
        ' The result is a Double, cast like the other validation calls.
        Return CType(results(0), Double)
    End Function

    '''<remarks/>
    Public Overloads Sub NewIsValidUserAsync(ByVal CompanyID As Short, ByVal AdminUserName As String, ByVal AdminPassword As String, ByVal Place As Short)
        Me.NewIsValidUserAsync(CompanyID, AdminUserName, AdminPassword, Place, Nothing)
    End Sub

    '''<remarks/>
    Public Overloads Sub NewIsValidUserAsync(ByVal CompanyID As Short, ByVal AdminUserName As String, ByVal AdminPassword As String, ByVal Place As Short, ByVal userState As Object)
        ' The delegate is created once for the four-argument validation.
        If (Me.NewIsValidUserOperationCompleted Is Nothing) Then
            Me.NewIsValidUserOperationCompleted = AddressOf Me.OnNewIsValidUserOperationCompleted
        End If
        ' Place must stay last in the array to match the synchronous signature.
        Me.InvokeAsync("NewIsValidUser", New Object() {CompanyID, AdminUserName, AdminPassword, Place}, Me.NewIsValidUserOperationCompleted, userState)
    End Sub

    Private Sub OnNewIsValidUserOperationCompleted(ByVal arg As Object)
        ' Without a handler on NewIsValidUserCompleted, the result is not delivered anywhere.
        If (Not (Me.NewIsValidUserCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent NewIsValidUserCompleted(Me, New NewIsValidUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getEventCalander", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function getEventCalander() As System.Data.DataSet
        ' New Object(-1) {} is a zero-length array in VB, since an upper bound of -1 means no
        ' elements, so the request carries no parameters.
        Dim results() As Object = Me.Invoke("getEventCalander", New Object(-1) {})
        ' The service returns a DataSet serialized into the SOAP body, and the cast hands back the
        ' deserialized DataSet with its tables as sent.
        Return CType(results(0), System.Data.DataSet)
    End Function

    '''<remarks/>
    Public Overloads Sub getEventCalanderAsync()
        ' The only parameter left is userState, which is passed as Nothing.
        Me.getEventCalanderAsync(Nothing)
    End Sub

    '''<remarks/>
    Public Overloads Sub getEventCalanderAsync(ByVal userState As Object)
        ' The delegate is built on the first asynchronous calendar request.
        If (Me.getEventCalanderOperationCompleted Is Nothing) Then
            Me.getEventCalanderOperationCompleted = AddressOf Me.OngetEventCalanderOperationCompleted
        End If
        ' An empty argument array is used here as well, matching the parameterless blocking call.
        Me.InvokeAsync("getEventCalander", New Object(-1) {}, Me.getEventCalanderOperationCompleted, userState)
    End Sub

    Private Sub OngetEventCalanderOperationCompleted(ByVal arg As Object)
        ' The DataSet is discarded if getEventCalanderCompleted has no subscriber.
        If (Not (Me.getEventCalanderCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent getEventCalanderCompleted(Me, New getEventCalanderCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getEventMaster", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function getEventMaster() As System.Data.DataSet
        ' Parameterless request under SOAP action getEventMaster; the empty array matches the
        ' method's empty parameter list.
        Dim results() As Object = Me.Invoke("getEventMaster", New Object(-1) {})
        ' Returns the deserialized DataSet from element 0 of the reply.
        Return CType(results(0), System.Data.DataSet)
    End Function

    '''<remarks/>
    Public Overloads Sub getEventMasterAsync()
        ' Forwards with userState Nothing.
        Me.getEventMasterAsync(Nothing)
    End Sub

    '''<remarks/>
    Public Overloads Sub getEventMasterAsync(ByVal userState As Object)
        ' This delegate field is separate from the calendar one, so the two DataSet calls raise
        ' different events.
        If (Me.getEventMasterOperationCompleted Is Nothing) Then
            Me.getEventMasterOperationCompleted = AddressOf Me.OngetEventMasterOperationCompleted
        End If
        ' The empty argument array mirrors the synchronous getEventMaster.
        Me.InvokeAsync("getEventMaster", New Object(-1) {}, Me.getEventMasterOperationCompleted, userState)
    End Sub

    Private Sub OngetEventMasterOperationCompleted(ByVal arg As Object)
        ' The last handler in the class follows the same rule: no subscriber on
        ' getEventMasterCompleted means the result is discarded.
        If (Not (Me.getEventMasterCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent getEventMasterCompleted(Me, New getEventMasterCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub

End Class

End Namespace
