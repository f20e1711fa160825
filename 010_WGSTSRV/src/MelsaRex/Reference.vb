' Client-side proxy for a SOAP web service that sends and counts pending SMS messages, together
' with XML-serializable data shapes and completion-argument types for its asynchronous calls.
' Operations come as blocking methods that go through Invoke and decode the first result, and as
' Async overloads that go through InvokeAsync with a callback delegate created on first use. When
' the base class finishes an asynchronous call, it calls the matching On...OperationCompleted
' method. That method turns the InvokeCompletedEventArgs into an AsyncCompletedEventArgs or a
' typed subclass and raises the public Completed event. The data classes keep plain fields behind
' properties so XmlSerializer can read and write them, and every CompletedEventArgs class reports
' failure or cancellation before it exposes its typed Result.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace MelsaRex
    
    Partial Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Raised after an asynchronous SendBulkSMS call ends, whether it succeeded, failed or was
        ''' cancelled. VB backs the event with a hidden field named SendBulkSMSCompletedEvent, which
        ''' OnSendBulkSMSOperationCompleted tests to see if anyone is listening.
        ''' </summary>
        Public Event SendBulkSMSCompleted As SendBulkSMSCompletedEventHandler
        
        ''' <summary>
        ''' Fires for SendPendingSMSNewAsync calls only; the blocking SendPendingSMSNew never raises
        ''' it.
        ''' </summary>
        Public Event SendPendingSMSNewCompleted As SendPendingSMSNewCompletedEventHandler
        
        ''' <summary>
        ''' Its handlers get status and userState only, because SendPendingSMS returns no value.
        ''' </summary>
        Public Event SendPendingSMSCompleted As SendPendingSMSCompletedEventHandler
        
        ''' <summary>
        ''' Unlike the void operations, handlers of this event are given arguments built from the
        ''' service's results array, so the returned Short reaches them.
        ''' </summary>
        Public Event GetPendingSMSCompleted As GetPendingSMSCompletedEventHandler
        
        ''' <summary>
        ''' Separate from GetPendingSMSCompleted, so subscribing to one does not deliver completions
        ''' of the other operation.
        ''' </summary>
        Public Event newGetPendingSMSCompleted As newGetPendingSMSCompletedEventHandler
        
        ''' <summary>
        ''' Starts SendBulkSMS without blocking. The seven values are sent in the listed order, and
        ''' userState comes back unchanged in the completed event, so a caller can tell overlapping
        ''' calls apart and target one of them with CancelAsync.
        ''' </summary>
        Public Overloads Sub SendBulkSMSAsync(ByVal CompanyID As Short, ByVal MobileDetail As String, ByVal AdminId As Double, ByVal TextMsg As String, ByVal sender As String, ByVal RelianceSenderNo As String, ByVal Salutation As String, ByVal userState As Object)
            ' The callback delegate is built once, on the first call, and then reused by every
            ' later SendBulkSMSAsync call on this proxy instead of being allocated each time.
            If (Me.SendBulkSMSOperationCompleted Is Nothing) Then
                Me.SendBulkSMSOperationCompleted = AddressOf Me.OnSendBulkSMSOperationCompleted
            End If
            ' The argument array is matched by position to the parameters the service method
            ' declares, so adding, removing or reordering one must be mirrored here. InvokeAsync
            ' returns at once, and the outcome arrives only through the callback.
            Me.InvokeAsync("SendBulkSMS", New Object() {CompanyID, MobileDetail, AdminId, TextMsg, sender, RelianceSenderNo, Salutation}, Me.SendBulkSMSOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback passed to InvokeAsync; arg carries the InvokeCompletedEventArgs the
        ''' base class built for this call.
        ''' </summary>
        Private Sub OnSendBulkSMSOperationCompleted(ByVal arg As Object)
            ' With no handler attached, nothing further happens, so an error from the service is
            ' dropped without any trace.
            If (Not (Me.SendBulkSMSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Only Error, Cancelled and UserState are forwarded, because this operation has no
                ' return value; invokeArgs.Results is discarded.
                RaiseEvent SendBulkSMSCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Document/literal wrapped style: the request body is one element named after the
        ''' operation, holding a CompanyID child and a Place child in the request namespace. The
        ''' first argument becomes the SOAPAction header value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendPendingSMSNew", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overloads Sub SendPendingSMSNew(ByVal CompanyID As Short, ByVal Place As Short)
            ' Blocks until the response arrives. A SOAP fault or transport error is thrown out of
            ' Invoke as an exception, and the empty result array is ignored.
            Me.Invoke("SendPendingSMSNew", New Object() {CompanyID, Place})
        End Sub
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as userState, so completions of these calls
        ''' cannot be told apart from one another in the event.
        ''' </summary>
        Public Overloads Sub SendPendingSMSNewAsync(ByVal CompanyID As Short, ByVal Place As Short)
            Me.SendPendingSMSNewAsync(CompanyID, Place, Nothing)
        End Sub
        
        ''' <summary>
        ''' Uses the same lazy callback pattern as SendBulkSMSAsync, but with its own delegate
        ''' field, so the completions of each operation stay separate.
        ''' </summary>
        Public Overloads Sub SendPendingSMSNewAsync(ByVal CompanyID As Short, ByVal Place As Short, ByVal userState As Object)
            ' The field check means the delegate is created only on the first asynchronous call of
            ' this operation.
            If (Me.SendPendingSMSNewOperationCompleted Is Nothing) Then
                Me.SendPendingSMSNewOperationCompleted = AddressOf Me.OnSendPendingSMSNewOperationCompleted
            End If
            ' Place follows CompanyID to match the parameter order of SendPendingSMSNew.
            Me.InvokeAsync("SendPendingSMSNew", New Object() {CompanyID, Place}, Me.SendPendingSMSNewOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Mirrors OnSendBulkSMSOperationCompleted for the SendPendingSMSNew operation.
        ''' </summary>
        Private Sub OnSendPendingSMSNewOperationCompleted(ByVal arg As Object)
            If (Not (Me.SendPendingSMSNewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A failure is not thrown here; handlers must read Error on the arguments to see
                ' it.
                RaiseEvent SendPendingSMSNewCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes only CompanyID, so the wrapped request element carries a single child.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendPendingSMS", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overloads Sub SendPendingSMS(ByVal CompanyID As Short)
            ' The returned array is not read, because the operation declares no result.
            Me.Invoke("SendPendingSMS", New Object() {CompanyID})
        End Sub
        
        ''' <summary>
        ''' Passes Nothing as userState; for a caller-chosen key, use the two-argument overload.
        ''' </summary>
        Public Overloads Sub SendPendingSMSAsync(ByVal CompanyID As Short)
            Me.SendPendingSMSAsync(CompanyID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Reuses SendPendingSMSOperationCompleted after the first call; every SendPendingSMSAsync
        ''' completion goes through OnSendPendingSMSOperationCompleted.
        ''' </summary>
        Public Overloads Sub SendPendingSMSAsync(ByVal CompanyID As Short, ByVal userState As Object)
            If (Me.SendPendingSMSOperationCompleted Is Nothing) Then
                Me.SendPendingSMSOperationCompleted = AddressOf Me.OnSendPendingSMSOperationCompleted
            End If
            ' A one-element array, since the service method has CompanyID as its only parameter.
            Me.InvokeAsync("SendPendingSMS", New Object() {CompanyID}, Me.SendPendingSMSOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the base completion into the public SendPendingSMSCompleted event, if that
        ''' event has subscribers.
        ''' </summary>
        Private Sub OnSendPendingSMSOperationCompleted(ByVal arg As Object)
            If (Not (Me.SendPendingSMSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Status and userState only; SendPendingSMS returns no data to pass on.
                RaiseEvent SendPendingSMSCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a Short read from the response. CompanyID is Decimal here, whereas the send
        ''' operations take Short, so callers moving an id between them must convert it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetPendingSMS", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overloads Function GetPendingSMS(ByVal CompanyID As Decimal) As Short
            ' Invoke returns the deserialized output values with the return value first, so
            ' results(0) holds the Short the service sent.
            Dim results() As Object = Me.Invoke("GetPendingSMS", New Object() {CompanyID})
            ' CType unboxes the value: a response carrying 12 makes the function return 12.
            Return CType(results(0),Short)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState; the count then arrives through
        ''' GetPendingSMSCompleted, not as a return value.
        ''' </summary>
        Public Overloads Sub GetPendingSMSAsync(ByVal CompanyID As Decimal)
            Me.GetPendingSMSAsync(CompanyID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of GetPendingSMS; the method returns before the service answers, and the
        ''' count is read later from the event arguments.
        ''' </summary>
        Public Overloads Sub GetPendingSMSAsync(ByVal CompanyID As Decimal, ByVal userState As Object)
            If (Me.GetPendingSMSOperationCompleted Is Nothing) Then
                Me.GetPendingSMSOperationCompleted = AddressOf Me.OnGetPendingSMSOperationCompleted
            End If
            ' The Decimal CompanyID is boxed into the array exactly as passed.
            Me.InvokeAsync("GetPendingSMS", New Object() {CompanyID}, Me.GetPendingSMSOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Builds typed arguments for GetPendingSMSCompleted, so handlers can read the returned
        ''' count.
        ''' </summary>
        Private Sub OnGetPendingSMSOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetPendingSMSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is passed through here, unlike the void operations, so the typed
                ' arguments can expose the returned Short.
                RaiseEvent GetPendingSMSCompleted(Me, New GetPendingSMSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Variant of GetPendingSMS that also sends a place value; the wrapped request carries
        ''' CompanyID then place.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/newGetPendingSMS", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overloads Function newGetPendingSMS(ByVal CompanyID As Decimal, ByVal place As Short) As Short
            ' The positional array must keep CompanyID before place, to match this method's
            ' parameter order.
            Dim results() As Object = Me.Invoke("newGetPendingSMS", New Object() {CompanyID, place})
            ' The first element is the Short return value; for example, a response of 0 returns 0.
            Return CType(results(0),Short)
        End Function
        
        ''' <summary>
        ''' Convenience overload with Nothing as userState.
        ''' </summary>
        Public Overloads Sub newGetPendingSMSAsync(ByVal CompanyID As Decimal, ByVal place As Short)
            Me.newGetPendingSMSAsync(CompanyID, place, Nothing)
        End Sub
        
        ''' <summary>
        ''' Its callback field is separate from GetPendingSMSOperationCompleted, so completions of
        ''' the two counting operations cannot be confused.
        ''' </summary>
        Public Overloads Sub newGetPendingSMSAsync(ByVal CompanyID As Decimal, ByVal place As Short, ByVal userState As Object)
            If (Me.newGetPendingSMSOperationCompleted Is Nothing) Then
                Me.newGetPendingSMSOperationCompleted = AddressOf Me.OnnewGetPendingSMSOperationCompleted
            End If
            ' The call returns immediately; the count is delivered later through
            ' newGetPendingSMSCompleted.
            Me.InvokeAsync("newGetPendingSMS", New Object() {CompanyID, place}, Me.newGetPendingSMSOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles completion for newGetPendingSMSAsync and raises the public event only when
        ''' handlers exist.
        ''' </summary>
        Private Sub OnnewGetPendingSMSOperationCompleted(ByVal arg As Object)
            If (Not (Me.newGetPendingSMSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Carries Results, so subscribers can read the returned Short from the typed
                ' arguments.
                RaiseEvent newGetPendingSMSCompleted(Me, New newGetPendingSMSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base method by name. A call made through a reference typed as the base
        ''' class reaches the base implementation directly, which has the same effect because this
        ''' method only forwards.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending asynchronous call that was started with this same userState
            ' object; its completion then arrives with Cancelled set.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Reports whether a URL points to this machine on a port of 1024 or above. A URL whose
        ''' host is localHost in any letter case, with port 8080, gives True; the same host on the
        ''' default HTTP port 80 gives False.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A missing URL returns False before any parsing is attempted.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' New Uri throws UriFormatException for a relative or malformed string, so only
            ' absolute URLs reach the checks below.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Both conditions must hold. A port below 1024, including the scheme default when none
            ' is written, leads to False, and so does any other host. The ordinal case-insensitive
            ' compare accepts LOCALHOST, but not a loopback IP address.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' SOAP header that holds a user name and password. It derives from SoapHeader so that a proxy
    ''' can place it in the envelope header rather than the body, and the root attribute puts its
    ''' element in the service namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://tempuri.org/", IsNullable:=false)>  _
    Public Class AuthHeader
        Inherits System.Web.Services.Protocols.SoapHeader
        
        ''' <summary>
        ''' Backing store for UserName; whatever string is assigned is serialized as it is.
        ''' </summary>
        Private userNameField As String
        
        ''' <summary>
        ''' Kept as plain text; nothing in this class encodes the value before it is serialized.
        ''' </summary>
        Private passwordField As String
        
        ''' <summary>
        ''' Keeps extra XML attributes found on the header element, so unknown attributes survive a
        ''' read followed by a write.
        ''' </summary>
        Private anyAttrField() As System.Xml.XmlAttribute
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Serialized as the UserName child element of the header.
        ''' </summary>
        Public Property UserName() As String
            Get
                Return Me.userNameField
            End Get
            Set
                Me.userNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Serialized as the Password child element, alongside UserName.
        ''' </summary>
        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlAnyAttribute makes the serializer put every attribute without a matching property
        ''' into this array; it stays Nothing when the element has no such attributes.
        ''' </summary>
        <System.Xml.Serialization.XmlAnyAttributeAttribute()>  _
        Public Property AnyAttr() As System.Xml.XmlAttribute()
            Get
                Return Me.anyAttrField
            End Get
            Set
                Me.anyAttrField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries one mobile detail string. XmlSerializer needs the public parameterless constructor
    ''' below to create the object while reading XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class SMSDetail
        
        ''' <summary>
        ''' Nothing until set; the serializer then omits the element rather than writing an empty
        ''' one.
        ''' </summary>
        Private mobiledetailField As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The property name Mobiledetail is the element name on the wire, so renaming it changes
        ''' the XML contract.
        ''' </summary>
        Public Property Mobiledetail() As String
            Get
                Return Me.mobiledetailField
            End Get
            Set
                Me.mobiledetailField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' XML shape with four string properties and three Integer properties. The property names,
    ''' including the lowercase ones, are the element names as written, so renaming any of them
    ''' changes the format exchanged with the service.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class TDSData
        
        ''' <summary>
        ''' CDKey keeps this capitalization as its element name, the same as in softwareinfo and
        ''' SoftwareInfo_Ext.
        ''' </summary>
        Private cDKeyField As String
        
        Private nameField As String
        
        Private tanField As String
        
        Private tdsreturnField As String
        
        ''' <summary>
        ''' Integer fields default to 0, so when the element is absent, quarter reads as 0 rather
        ''' than Nothing.
        ''' </summary>
        Private quarterField As Integer
        
        ''' <summary>
        ''' Same default rule: rowcount is 0 unless the XML supplies a value.
        ''' </summary>
        Private rowcountField As Integer
        
        Private yearField As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Reference-type properties such as this one stay Nothing when their element is missing.
        ''' </summary>
        Public Property CDKey() As String
            Get
                Return Me.cDKeyField
            End Get
            Set
                Me.cDKeyField = value
            End Set
        End Property
        
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property tan() As String
            Get
                Return Me.tanField
            End Get
            Set
                Me.tanField = value
            End Set
        End Property
        
        Public Property tdsreturn() As String
            Get
                Return Me.tdsreturnField
            End Get
            Set
                Me.tdsreturnField = value
            End Set
        End Property
        
        Public Property quarter() As Integer
            Get
                Return Me.quarterField
            End Get
            Set
                Me.quarterField = value
            End Set
        End Property
        
        Public Property rowcount() As Integer
            Get
                Return Me.rowcountField
            End Get
            Set
                Me.rowcountField = value
            End Set
        End Property
        
        Public Property year() As Integer
            Get
                Return Me.yearField
            End Get
            Set
                Me.yearField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' XML shape describing software details, with strings, Doubles and a Decimal; each property
    ''' maps to an element of the same name in the service namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class softwareinfo
        
        ''' <summary>
        ''' Same CDKey element name as in TDSData, though each class is serialized on its own.
        ''' </summary>
        Private cDKeyField As String
        
        ''' <summary>
        ''' Stored as a Double rather than a DateTime, so the serializer writes it as a plain
        ''' number, and any date meaning is left to the code that fills it.
        ''' </summary>
        Private loginDateField As Double
        
        ''' <summary>
        ''' Decimal keeps exact decimal digits, unlike the Double fields beside it, which can round
        ''' values such as 0.1.
        ''' </summary>
        Private revNoField As Decimal
        
        Private cdKeyFirstField As Double
        
        Private loginTimeField As String
        
        Private totalAssesseeField As Double
        
        Private compNameField As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property CDKey() As String
            Get
                Return Me.cDKeyField
            End Get
            Set
                Me.cDKeyField = value
            End Set
        End Property
        
        Public Property LoginDate() As Double
            Get
                Return Me.loginDateField
            End Get
            Set
                Me.loginDateField = value
            End Set
        End Property
        
        Public Property RevNo() As Decimal
            Get
                Return Me.revNoField
            End Get
            Set
                Me.revNoField = value
            End Set
        End Property
        
        Public Property CdKeyFirst() As Double
            Get
                Return Me.cdKeyFirstField
            End Get
            Set
                Me.cdKeyFirstField = value
            End Set
        End Property
        
        Public Property LoginTime() As String
            Get
                Return Me.loginTimeField
            End Get
            Set
                Me.loginTimeField = value
            End Set
        End Property
        
        Public Property TotalAssessee() As Double
            Get
                Return Me.totalAssesseeField
            End Get
            Set
                Me.totalAssesseeField = value
            End Set
        End Property
        
        Public Property CompName() As String
            Get
                Return Me.compNameField
            End Get
            Set
                Me.compNameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' XML shape with extra system details; CDKey and CdKeyFirst have the same names and types as
    ''' in softwareinfo, but the two classes are separate types on the wire.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class SoftwareInfo_Ext
        
        Private cDKeyField As String
        
        Private bitField As String
        
        Private osField As String
        
        ''' <summary>
        ''' A Double, so fractional values serialize as written, without rounding to a whole number.
        ''' </summary>
        Private rAMField As Double
        
        Private cdKeyFirstField As Double
        
        Private frameWorkField As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property CDKey() As String
            Get
                Return Me.cDKeyField
            End Get
            Set
                Me.cDKeyField = value
            End Set
        End Property
        
        Public Property Bit() As String
            Get
                Return Me.bitField
            End Get
            Set
                Me.bitField = value
            End Set
        End Property
        
        Public Property OS() As String
            Get
                Return Me.osField
            End Get
            Set
                Me.osField = value
            End Set
        End Property
        
        Public Property RAM() As Double
            Get
                Return Me.rAMField
            End Get
            Set
                Me.rAMField = value
            End Set
        End Property
        
        Public Property CdKeyFirst() As Double
            Get
                Return Me.cdKeyFirstField
            End Get
            Set
                Me.cdKeyFirstField = value
            End Set
        End Property
        
        Public Property FrameWork() As String
            Get
                Return Me.frameWorkField
            End Get
            Set
                Me.frameWorkField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Every property name starts with an underscore, and those names become the XML element names
    ''' exactly as written.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class ActData
        
        ''' <summary>
        ''' Backing field; the public _cdKey property is what the serializer reads and writes.
        ''' </summary>
        Private _cdKeyField As String
        
        Private _regKeyField As String
        
        ''' <summary>
        ''' _Year is a Double, so a value such as 2 travels as a floating-point number rather than
        ''' an Integer.
        ''' </summary>
        Private _YearField As Double
        
        Private _NoOfUserField As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Element name _cdKey, underscore included; the service must use the same name for values
        ''' to bind.
        ''' </summary>
        Public Property _cdKey() As String
            Get
                Return Me._cdKeyField
            End Get
            Set
                Me._cdKeyField = value
            End Set
        End Property
        
        Public Property _regKey() As String
            Get
                Return Me._regKeyField
            End Get
            Set
                Me._regKeyField = value
            End Set
        End Property
        
        Public Property _Year() As Double
            Get
                Return Me._YearField
            End Get
            Set
                Me._YearField = value
            End Set
        End Property
        
        Public Property _NoOfUser() As Integer
            Get
                Return Me._NoOfUserField
            End Get
            Set
                Me._NoOfUserField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Two strings and an Integer exposed under their short names; these names stand as the element
    ''' names, so they must match the ones the service uses.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class todo
        
        ''' <summary>
        ''' Stays Nothing until assigned, and is left out of the XML while it is Nothing.
        ''' </summary>
        Private rlriField As String
        
        Private rlaiField As String
        
        Private nouField As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property rlri() As String
            Get
                Return Me.rlriField
            End Get
            Set
                Me.rlriField = value
            End Set
        End Property
        
        Public Property rlai() As String
            Get
                Return Me.rlaiField
            End Get
            Set
                Me.rlaiField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Integer, defaulting to 0 when the element is absent.
        ''' </summary>
        Public Property nou() As Integer
            Get
                Return Me.nouField
            End Get
            Set
                Me.nouField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Pairs a Double company id with a Places value. CompID is Double, while the operations above
    ''' take Short or Decimal, so passing it to SendPendingSMS needs a narrowing conversion that
    ''' throws OverflowException above 32767.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class DomainDetails
        
        Private compIDField As Double
        
        ''' <summary>
        ''' Holds a value of type Places; the serializer writes whatever that type's mapping
        ''' produces.
        ''' </summary>
        Private placeField As Places
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Property CompID() As Double
            Get
                Return Me.compIDField
            End Get
            Set
                Me.compIDField = value
            End Set
        End Property
        
        Public Property Place() As Places
            Get
                Return Me.placeField
            End Get
            Set
                Me.placeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for an operation that returns a Boolean. The results array from the
    ''' base class is kept privately and read only through Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateSMSCreditCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the deserialized return values; after a failed or cancelled call it may be
        ''' Nothing, which is why Result checks status before indexing it.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend limits construction to this assembly; the base constructor stores the error, the
        ''' cancel flag and userState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reading Result after a failed call throws instead of returning False, so handlers should
        ''' check Error or Cancelled first, or catch the exception.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws TargetInvocationException wrapping Error when Error is set, or
                ' InvalidOperationException when Cancelled is True; the array is touched only
                ' after both checks pass.
                Me.RaiseExceptionIfNecessary
                ' Element 0 is the operation's return value; a boxed True gives True.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments whose Result is a String, read from the first element of the results
    ''' array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getReportDateWiseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' CType of a Nothing element to String gives Nothing rather than an error, so callers
        ''' should allow for a missing string.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same String contract as getReportDateWiseCompletedEventArgs, kept as a distinct type so this
    ''' operation's event has its own argument class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getReportDateWise1CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The status check runs first, so a cancelled call raises InvalidOperationException here
        ''' instead of returning Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' String-result arguments for a report operation; a failure reaches the caller only when
    ''' Result or Error is read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getReportMobileNumberwiseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Element 0 is cast directly; a returned string such as "abc" comes back as "abc".
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Parallel to getReportMobileNumberwiseCompletedEventArgs, holding its own copy of the results
    ''' array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getReportMobileNumberwise1CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Throws on failure before reading results(0), so an error never shows up as an empty
        ''' string.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Arguments whose Result is a String; the constructor only stores what the base completion
    ''' supplied.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getReportTextwiseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Because Option Strict is Off, CType from Object goes through the VB conversion helpers,
        ''' so a boxed number would also be turned into its string form.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Another String-result argument type, structured like getReportTextwiseCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getReportTextwise1CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reading Result more than once repeats the status check and returns the same element each
        ''' time.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' String-result arguments; Error, Cancelled and UserState come from the base class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getReportNameWiseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' A missing first element would make the index fail, so this relies on a successful call
        ''' returning at least one value.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Mirrors getReportNameWiseCompletedEventArgs with a distinct type name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getReportNameWise1CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The status check precedes the cast, so a failed call surfaces its own error rather than
        ''' a cast failure.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments with a Double result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class IsValidUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' CType from Object uses the VB conversion helpers, so a boxed Integer 5 becomes 5.0
        ''' instead of failing as a strict unbox would.
        ''' </summary>
        Public ReadOnly Property Result() As Double
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Double)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Double-result arguments, structured like IsValidUserCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class IsValidUserDVATCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Returns the first element as a Double after confirming that the call neither failed nor
        ''' was cancelled.
        ''' </summary>
        Public ReadOnly Property Result() As Double
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Double)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Another Double-result argument type; only the first element of the results array is used.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class NewIsValidUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' A failed call throws TargetInvocationException here, with the original exception
        ''' available as its InnerException.
        ''' </summary>
        Public ReadOnly Property Result() As Double
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Double)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments whose Result is a DataSet.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getEventCalanderCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' CType to a reference type acts as a cast: a DataSet instance is returned as it is, and
        ''' an object of any other type throws InvalidCastException.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' DataSet-result arguments, structured like getEventCalanderCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getEventMasterCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The same DataSet object is returned on every read, so changes a handler makes to it are
        ''' seen by later readers.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments with an Integer result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ActivateSMSServiceDealerCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The conversion helpers widen a compatible boxed value, so a Short 7 gives the Integer 7.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' String-result arguments; the type name stands as it is.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class test11CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Checks status, then returns element 0 cast to String.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Boolean-result arguments.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class setDNDSMSServiceCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' A cancelled call throws InvalidOperationException here instead of reporting False.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Boolean-result arguments, structured like setDNDSMSServiceCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class removeDNDSMSServiceCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Returns the first element as a Boolean once the call is known to have succeeded.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' DataSet-result arguments.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getAllDNDActivatedCompanyCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Throws on error or cancellation; otherwise returns the DataSet from element 0, which may
        ''' be Nothing if the service sent no data.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
End Namespace
