' Client-side SOAP calls for a set of remote operations, each offered three ways: a blocking
' function, a pair of Async overloads, and a private completion handler. The blocking function
' sends the request and casts the first result. The Async overloads start the same request without
' waiting. The completion handler turns the base class's completion data into a typed event. Each
' blocking function passes its operation name and an Object array to Invoke on
' SoapHttpClientProtocol, which reads that function's SOAP attributes to build a wrapped, literal
' request and returns the decoded response values. The Async overloads name the same operation, so
' those attributes also shape the background request, and each operation caches its completion
' delegate in its own field on first use. Option Strict Off allows implicit narrowing and late
' binding to compile here, although every result cast in this class is written out with CType.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.lansavia
    
    Partial Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Shorter overload that passes Nothing as userState, for callers that neither cancel a
        ''' particular request nor need to tell simultaneous requests apart in the completion event.
        ''' </summary>
        Public Overloads Sub setSMSSenderNameAsync(ByVal SenderName As String, ByVal MobileNumber As String, ByVal CompanyID As Short, ByVal Place As Short)
            Me.setSMSSenderNameAsync(SenderName, MobileNumber, CompanyID, Place, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts setSMSSenderName in the background and returns at once; the outcome arrives later
        ''' through setSMSSenderNameCompleted. userState is carried unchanged to the event's
        ''' UserState, and the base class's CancelAsync takes this same object to cancel the
        ''' request.
        ''' </summary>
        Public Overloads Sub setSMSSenderNameAsync(ByVal SenderName As String, ByVal MobileNumber As String, ByVal CompanyID As Short, ByVal Place As Short, ByVal userState As Object)
            ' The delegate is built only the first time an Async call runs on this proxy instance
            ' and is reused afterward, so repeated calls do not allocate a new delegate each time.
            If (Me._operationCallback27 Is Nothing) Then
                Me._operationCallback27 = AddressOf Me.OnSetSmsSenderNameCompleted
            End If
            ' The operation name must match a method of this class that carries the SOAP
            ' attributes, because the base class looks up the request layout by that name. The
            ' array order SenderName, MobileNumber, CompanyID, Place must line up with that
            ' method's parameters position by position.
            Me.InvokeAsync("setSMSSenderName", New Object() {SenderName, MobileNumber, CompanyID, Place}, Me._operationCallback27, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the base class's completion data. InvokeAsync delivers it through the
        ''' synchronization context that was current when the request started, so under a UI context
        ''' the event fires on that thread.
        ''' </summary>
        Private Sub OnSetSmsSenderNameCompleted(ByVal e As Object)
            ' When no handler is attached, the event's backing field is Nothing and this method
            ' returns without casting or allocating, and the response is dropped.
            If (Not (Me.setSMSSenderNameCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied into the typed arguments. A
                ' failed request does not throw here; its exception is carried in Error, and
                ' Results may hold nothing, so subscribers must check Error and Cancelled before
                ' reading a result.
                RaiseEvent setSMSSenderNameCompleted(Me, New setSMSSenderNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Blocking call that holds the calling thread until the response or a failure arrives. The
        ''' SoapHeader attribute sends the proxy's AuthHeaderValue member as a SOAP header on this
        ''' request, and the SoapDocumentMethod attribute fixes the SOAPAction and the namespace
        ''' that wraps the parameters.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DeleteSMSSenderName", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteSMSSenderName(ByVal SenderID As Double, ByVal CompanyID As Short, ByVal Place As Short) As Boolean
            ' Invoke serializes SenderID, CompanyID and Place in this order as child elements of
            ' the wrapper element. A SOAP fault from the server surfaces as a SoapException thrown
            ' from this line, not as a return value.
            Dim results() As Object = Me.Invoke("DeleteSMSSenderName", New Object() {SenderID, CompanyID, Place})
            ' The single return value sits at index 0 of the results array. If that slot held
            ' Nothing, CType would convert it to False, which a caller could not tell apart from a
            ' genuine false answer.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Convenience overload with no userState; the result still arrives through
        ''' DeleteSMSSenderNameCompleted.
        ''' </summary>
        Public Overloads Sub DeleteSMSSenderNameAsync(ByVal SenderID As Double, ByVal CompanyID As Short, ByVal Place As Short)
            Me.DeleteSMSSenderNameAsync(SenderID, CompanyID, Place, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form of DeleteSMSSenderName. Because it names that operation, the same
        ''' attributes apply, and the AuthHeaderValue header is sent here too.
        ''' </summary>
        Public Overloads Sub DeleteSMSSenderNameAsync(ByVal SenderID As Double, ByVal CompanyID As Short, ByVal Place As Short, ByVal userState As Object)
            If (Me._deleteSmsSenderNameCallback Is Nothing) Then
                Me._deleteSmsSenderNameCallback = AddressOf Me.OnDeleteSmsSenderNameCompleted
            End If
            ' Values are serialized according to the parameter types of DeleteSMSSenderName, so
            ' SenderID goes out as a Double, while CompanyID and Place go out as 16-bit integers,
            ' limited to -32768 through 32767.
            Me.InvokeAsync("DeleteSMSSenderName", New Object() {SenderID, CompanyID, Place}, Me._deleteSmsSenderNameCallback, userState)
        End Sub
        
        Private Sub OnDeleteSmsSenderNameCompleted(ByVal e As Object)
            ' Skips the cast and the argument allocation when nothing subscribes to
            ' DeleteSMSSenderNameCompleted.
            If (Not (Me.DeleteSMSSenderNameCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteSMSSenderNameCompleted(Me, New DeleteSMSSenderNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one CDKey string under the getPayrollActivationDate action and returns the
        ''' server's value as an Integer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getPayrollActivationDate", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getPayrollActivationDate(ByVal CDKey As String) As Integer
            Dim results() As Object = Me.Invoke("getPayrollActivationDate", New Object() {CDKey})
            ' CType unboxes the result as Integer. A Nothing in the slot would become 0, for
            ' example, and read exactly like a real zero.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub getPayrollActivationDateAsync(ByVal CDKey As String)
            Me.getPayrollActivationDateAsync(CDKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same build-once delegate and background request as the other Async overloads, keyed on
        ''' the getPayrollActivationDate name.
        ''' </summary>
        Public Overloads Sub getPayrollActivationDateAsync(ByVal CDKey As String, ByVal userState As Object)
            If (Me._getPayrollActivationDateCallback Is Nothing) Then
                Me._getPayrollActivationDateCallback = AddressOf Me.OnGetPayrollActivationDateCompleted
            End If
            Me.InvokeAsync("getPayrollActivationDate", New Object() {CDKey}, Me._getPayrollActivationDateCallback, userState)
        End Sub
        
        Private Sub OnGetPayrollActivationDateCompleted(ByVal e As Object)
            ' Completion is reported even for cancelled or failed requests; the handler does not
            ' filter on Error or Cancelled.
            If (Not (Me.getPayrollActivationDateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getPayrollActivationDateCompleted(Me, New getPayrollActivationDateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a DataSet that the serializer rebuilds from the response XML. Its tables and
        ''' columns therefore follow whatever schema the service sends, not a layout fixed in this
        ''' client.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getPayrollActiveModule", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getPayrollActiveModule(ByVal CDKey As String) As DataSet
            Dim results() As Object = Me.Invoke("getPayrollActiveModule", New Object() {CDKey})
            ' A Nothing result stays Nothing after the cast, so callers must test it before
            ' touching Tables.
            Return CType(results(0),DataSet)
        End Function
        
        Public Overloads Sub getPayrollActiveModuleAsync(ByVal CDKey As String)
            Me.getPayrollActiveModuleAsync(CDKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts getPayrollActiveModule in the background; the DataSet appears later in the
        ''' completion event's result rather than being returned here.
        ''' </summary>
        Public Overloads Sub getPayrollActiveModuleAsync(ByVal CDKey As String, ByVal userState As Object)
            If (Me._getPayrollActiveModuleCallback Is Nothing) Then
                Me._getPayrollActiveModuleCallback = AddressOf Me.OnGetPayrollActiveModuleCompleted
            End If
            Me.InvokeAsync("getPayrollActiveModule", New Object() {CDKey}, Me._getPayrollActiveModuleCallback, userState)
        End Sub
        
        Private Sub OnGetPayrollActiveModuleCompleted(ByVal e As Object)
            ' No subscriber means no work; RaiseEvent would also do nothing, but this test avoids
            ' building arguments that no one reads.
            If (Not (Me.getPayrollActiveModuleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getPayrollActiveModuleCompleted(Me, New getPayrollActiveModuleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' compid is passed as a String, not a number, so any numeric ID must be converted by the
        ''' caller before this call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getHeaderByID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getHeaderByID(ByVal compid As String) As String
            Dim results() As Object = Me.Invoke("getHeaderByID", New Object() {compid})
            ' The result may be Nothing or an empty string; the cast leaves either one as it is.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getHeaderByIDAsync(ByVal compid As String)
            Me.getHeaderByIDAsync(compid, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form of getHeaderByID that reuses its attributes, including the
        ''' AuthHeaderValue header.
        ''' </summary>
        Public Overloads Sub getHeaderByIDAsync(ByVal compid As String, ByVal userState As Object)
            If (Me._getHeaderByIdCallback Is Nothing) Then
                Me._getHeaderByIdCallback = AddressOf Me.OnGetHeaderByIdCompleted
            End If
            Me.InvokeAsync("getHeaderByID", New Object() {compid}, Me._getHeaderByIdCallback, userState)
        End Sub
        
        Private Sub OnGetHeaderByIdCompleted(ByVal e As Object)
            ' Raises getHeaderByIDCompleted only when at least one handler is attached.
            If (Not (Me.getHeaderByIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getHeaderByIDCompleted(Me, New getHeaderByIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends CDKey and returns the server's reply as a String without parsing or validating it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getCustomerID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getCustomerID(ByVal CDKey As String) As String
            Dim results() As Object = Me.Invoke("getCustomerID", New Object() {CDKey})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getCustomerIDAsync(ByVal CDKey As String)
            Me.getCustomerIDAsync(CDKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' Each Async overload keeps its own delegate field, so completions of different operations
        ''' never share a handler.
        ''' </summary>
        Public Overloads Sub getCustomerIDAsync(ByVal CDKey As String, ByVal userState As Object)
            If (Me._getCustomerIdCallback Is Nothing) Then
                Me._getCustomerIdCallback = AddressOf Me.OnGetCustomerIdCompleted
            End If
            Me.InvokeAsync("getCustomerID", New Object() {CDKey}, Me._getCustomerIdCallback, userState)
        End Sub
        
        Private Sub OnGetCustomerIdCompleted(ByVal e As Object)
            ' The cast to InvokeCompletedEventArgs relies on the base class passing that type to
            ' the callback; any other object would fail this cast at run time.
            If (Not (Me.getCustomerIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getCustomerIDCompleted(Me, New getCustomerIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends CDKey under the VerifyADP action and returns the reply as a DataSet, which may be
        ''' Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/VerifyADP", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function VerifyADP(ByVal CDKey As String) As DataSet
            Dim results() As Object = Me.Invoke("VerifyADP", New Object() {CDKey})
            Return CType(results(0),DataSet)
        End Function
        
        Public Overloads Sub VerifyADPAsync(ByVal CDKey As String)
            Me.VerifyADPAsync(CDKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same build-once delegate as the other Async overloads, stored in _operationCallback33
        ''' and bound to OnVerifyAdpCompleted.
        ''' </summary>
        Public Overloads Sub VerifyADPAsync(ByVal CDKey As String, ByVal userState As Object)
            If (Me._operationCallback33 Is Nothing) Then
                Me._operationCallback33 = AddressOf Me.OnVerifyAdpCompleted
            End If
            Me.InvokeAsync("VerifyADP", New Object() {CDKey}, Me._operationCallback33, userState)
        End Sub
        
        Private Sub OnVerifyAdpCompleted(ByVal e As Object)
            ' If nothing listens to VerifyADPCompleted, the background response is discarded.
            If (Not (Me.VerifyADPCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent VerifyADPCompleted(Me, New VerifyADPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes ReturnTypeCode, FYear and MonthId, with FYear as an Integer here. The due date
        ''' comes back as a String, not a DateTime, so parsing it is left to the caller and depends
        ''' on the text the server sends.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetGSTReturnDueDate", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetGSTReturnDueDate(ByVal ReturnTypeCode As String, ByVal FYear As Integer, ByVal MonthId As Integer) As String
            ' Arguments are serialized in the order ReturnTypeCode, FYear, MonthId; swapping FYear
            ' and MonthId still compiles because both are Integer.
            Dim results() As Object = Me.Invoke("GetGSTReturnDueDate", New Object() {ReturnTypeCode, FYear, MonthId})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetGSTReturnDueDateAsync(ByVal ReturnTypeCode As String, ByVal FYear As Integer, ByVal MonthId As Integer)
            Me.GetGSTReturnDueDateAsync(ReturnTypeCode, FYear, MonthId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form of GetGSTReturnDueDate; the date string arrives in
        ''' GetGSTReturnDueDateCompleted.
        ''' </summary>
        Public Overloads Sub GetGSTReturnDueDateAsync(ByVal ReturnTypeCode As String, ByVal FYear As Integer, ByVal MonthId As Integer, ByVal userState As Object)
            If (Me._getGstReturnDueDateCallback Is Nothing) Then
                Me._getGstReturnDueDateCallback = AddressOf Me.OnGetGstReturnDueDateCompleted
            End If
            Me.InvokeAsync("GetGSTReturnDueDate", New Object() {ReturnTypeCode, FYear, MonthId}, Me._getGstReturnDueDateCallback, userState)
        End Sub
        
        Private Sub OnGetGstReturnDueDateCompleted(ByVal e As Object)
            If (Not (Me.GetGSTReturnDueDateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetGSTReturnDueDateCompleted(Me, New GetGSTReturnDueDateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends two strings, Cdkey then RegKey, and returns an ActData object that the serializer
        ''' builds from the response.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetActiveYear", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetActiveYear(ByVal Cdkey As String, ByVal RegKey As String) As ActData
            Dim results() As Object = Me.Invoke("GetActiveYear", New Object() {Cdkey, RegKey})
            ' The cast to ActData succeeds only if the deserializer produced that type or Nothing;
            ' a Nothing result is passed back unchanged.
            Return CType(results(0),ActData)
        End Function
        
        Public Overloads Sub GetActiveYearAsync(ByVal Cdkey As String, ByVal RegKey As String)
            Me.GetActiveYearAsync(Cdkey, RegKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' Keeps the Cdkey and RegKey order of the blocking call, because both are strings and a
        ''' swap would not be caught at compile time.
        ''' </summary>
        Public Overloads Sub GetActiveYearAsync(ByVal Cdkey As String, ByVal RegKey As String, ByVal userState As Object)
            If (Me._getActiveYearCallback Is Nothing) Then
                Me._getActiveYearCallback = AddressOf Me.OnGetActiveYearCompleted
            End If
            Me.InvokeAsync("GetActiveYear", New Object() {Cdkey, RegKey}, Me._getActiveYearCallback, userState)
        End Sub
        
        Private Sub OnGetActiveYearCompleted(ByVal e As Object)
            If (Not (Me.GetActiveYearCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetActiveYearCompleted(Me, New GetActiveYearCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Six String parameters travel in the order UserID, Pwd, email, CDKey, NewCDKey, RegID.
        ''' Because all six share one type, the compiler cannot catch a reordering. The reply is an
        ''' Integer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ChangeCDKeyGST", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ChangeCDKeyGST(ByVal UserID As String, ByVal Pwd As String, ByVal email As String, ByVal CDKey As String, ByVal NewCDKey As String, ByVal RegID As String) As Integer
            Dim results() As Object = Me.Invoke("ChangeCDKeyGST", New Object() {UserID, Pwd, email, CDKey, NewCDKey, RegID})
            ' A Nothing result would be converted to 0 by CType.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub ChangeCDKeyGSTAsync(ByVal UserID As String, ByVal Pwd As String, ByVal email As String, ByVal CDKey As String, ByVal NewCDKey As String, ByVal RegID As String)
            Me.ChangeCDKeyGSTAsync(UserID, Pwd, email, CDKey, NewCDKey, RegID, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState has to be the seventh argument, after all six operation strings, for the call
        ''' to reach this overload.
        ''' </summary>
        Public Overloads Sub ChangeCDKeyGSTAsync(ByVal UserID As String, ByVal Pwd As String, ByVal email As String, ByVal CDKey As String, ByVal NewCDKey As String, ByVal RegID As String, ByVal userState As Object)
            If (Me._changeCdKeyGstCallback Is Nothing) Then
                Me._changeCdKeyGstCallback = AddressOf Me.OnChangeCdKeyGstCompleted
            End If
            ' The array must list the six strings in the same order as ChangeCDKeyGST, or the
            ' server receives them under the wrong element names.
            Me.InvokeAsync("ChangeCDKeyGST", New Object() {UserID, Pwd, email, CDKey, NewCDKey, RegID}, Me._changeCdKeyGstCallback, userState)
        End Sub
        
        Private Sub OnChangeCdKeyGstCompleted(ByVal e As Object)
            If (Not (Me.ChangeCDKeyGSTCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ChangeCDKeyGSTCompleted(Me, New ChangeCDKeyGSTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike most operations in this class, this one has no SoapHeader attribute, so
        ''' AuthHeaderValue is not sent with it. It takes 20 values: thirteen Doubles, four Strings,
        ''' FYear as a Double and Ded80TTA as a Double, ending with TurnOver as an Integer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CalculateTax", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CalculateTax(ByVal txtSalary As Double, ByVal txtIFHProperty As Double, ByVal txtBIncome As Double, ByVal txtOthers As Double, ByVal txtOtherIncome As Double, ByVal txtDUs80 As Double, ByVal txtChild As Double, ByVal txtParent As Double, ByVal txtOtherDeduction As Double, ByVal txt20Tax As Double, ByVal txt10Tax As Double, ByVal txtSOWSTTaxpaid As Double, ByVal txtWFCountries As Double, ByVal txtAIncome As String, ByVal rdoLstStatus As String, ByVal rdoLstComType As String, ByVal rdoIndstatus As String, ByVal FYear As Double, ByVal Ded80TTA As Double, ByVal TurnOver As Integer) As String
            ' Position matters across all 20 slots. txtAIncome is at index 13 and is the first
            ' String, the four Strings fill indexes 13 to 16, and TurnOver is last at index 19. A
            ' Double placed in a String slot would be serialized under the wrong element name.
            Dim results() As Object = Me.Invoke("CalculateTax", New Object() {txtSalary, txtIFHProperty, txtBIncome, txtOthers, txtOtherIncome, txtDUs80, txtChild, txtParent, txtOtherDeduction, txt20Tax, txt10Tax, txtSOWSTTaxpaid, txtWFCountries, txtAIncome, rdoLstStatus, rdoLstComType, rdoIndstatus, FYear, Ded80TTA, TurnOver})
            ' The result is returned as a String, so any numeric tax figure must be parsed by the
            ' caller.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CalculateTaxAsync(ByVal txtSalary As Double, ByVal txtIFHProperty As Double, ByVal txtBIncome As Double, ByVal txtOthers As Double, ByVal txtOtherIncome As Double, ByVal txtDUs80 As Double, ByVal txtChild As Double, ByVal txtParent As Double, ByVal txtOtherDeduction As Double, ByVal txt20Tax As Double, ByVal txt10Tax As Double, ByVal txtSOWSTTaxpaid As Double, ByVal txtWFCountries As Double, ByVal txtAIncome As String, ByVal rdoLstStatus As String, ByVal rdoLstComType As String, ByVal rdoIndstatus As String, ByVal FYear As Double, ByVal Ded80TTA As Double, ByVal TurnOver As Integer)
            Me.CalculateTaxAsync(txtSalary, txtIFHProperty, txtBIncome, txtOthers, txtOtherIncome, txtDUs80, txtChild, txtParent, txtOtherDeduction, txt20Tax, txt10Tax, txtSOWSTTaxpaid, txtWFCountries, txtAIncome, rdoLstStatus, rdoLstComType, rdoIndstatus, FYear, Ded80TTA, TurnOver, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form of CalculateTax; like the blocking call, it sends no AuthHeaderValue
        ''' header.
        ''' </summary>
        Public Overloads Sub CalculateTaxAsync(ByVal txtSalary As Double, ByVal txtIFHProperty As Double, ByVal txtBIncome As Double, ByVal txtOthers As Double, ByVal txtOtherIncome As Double, ByVal txtDUs80 As Double, ByVal txtChild As Double, ByVal txtParent As Double, ByVal txtOtherDeduction As Double, ByVal txt20Tax As Double, ByVal txt10Tax As Double, ByVal txtSOWSTTaxpaid As Double, ByVal txtWFCountries As Double, ByVal txtAIncome As String, ByVal rdoLstStatus As String, ByVal rdoLstComType As String, ByVal rdoIndstatus As String, ByVal FYear As Double, ByVal Ded80TTA As Double, ByVal TurnOver As Integer, ByVal userState As Object)
            If (Me._calculateTaxCallback Is Nothing) Then
                Me._calculateTaxCallback = AddressOf Me.OnCalculateTaxCompleted
            End If
            ' The array repeats the exact order of the blocking call; any change to CalculateTax's
            ' parameters must be mirrored here and in the other overload.
            Me.InvokeAsync("CalculateTax", New Object() {txtSalary, txtIFHProperty, txtBIncome, txtOthers, txtOtherIncome, txtDUs80, txtChild, txtParent, txtOtherDeduction, txt20Tax, txt10Tax, txtSOWSTTaxpaid, txtWFCountries, txtAIncome, rdoLstStatus, rdoLstComType, rdoIndstatus, FYear, Ded80TTA, TurnOver}, Me._calculateTaxCallback, userState)
        End Sub
        
        Private Sub OnCalculateTaxCompleted(ByVal e As Object)
            ' Only builds CalculateTaxCompletedEventArgs when a handler is attached to
            ' CalculateTaxCompleted.
            If (Not (Me.CalculateTaxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CalculateTaxCompleted(Me, New CalculateTaxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Operation with no parameters and no SoapHeader attribute, returning a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/HelloWorld", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWorld() As String
            ' New Object(-1) {} declares an upper bound of -1, which gives a zero-length array for
            ' an operation with no inputs.
            Dim results() As Object = Me.Invoke("HelloWorld", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub HelloWorldAsync()
            Me.HelloWorldAsync(Nothing)
        End Sub
        
        Public Overloads Sub HelloWorldAsync(ByVal userState As Object)
            If (Me._helloWorldCallback Is Nothing) Then
                Me._helloWorldCallback = AddressOf Me.OnHelloWorldCompleted
            End If
            ' The background request also sends an empty argument array, and its result arrives
            ' through HelloWorldCompleted.
            Me.InvokeAsync("HelloWorld", New Object(-1) {}, Me._helloWorldCallback, userState)
        End Sub
        
        Private Sub OnHelloWorldCompleted(ByVal e As Object)
            If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends CDKey with the AuthHeaderValue header and returns the server's reply as a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetPublicIP", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPublicIP(ByVal CDKey As String) As String
            Dim results() As Object = Me.Invoke("GetPublicIP", New Object() {CDKey})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetPublicIPAsync(ByVal CDKey As String)
            Me.GetPublicIPAsync(CDKey, Nothing)
        End Sub
        
        Public Overloads Sub GetPublicIPAsync(ByVal CDKey As String, ByVal userState As Object)
            ' Delegate creation is deferred to the first GetPublicIPAsync call on this instance.
            If (Me._getPublicIpCallback Is Nothing) Then
                Me._getPublicIpCallback = AddressOf Me.OnGetPublicIpCompleted
            End If
            Me.InvokeAsync("GetPublicIP", New Object() {CDKey}, Me._getPublicIpCallback, userState)
        End Sub
        
        Private Sub OnGetPublicIpCompleted(ByVal e As Object)
            If (Not (Me.GetPublicIPCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPublicIPCompleted(Me, New GetPublicIPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' domainname is sent as given, with no trimming or case change in this client, and a
        ''' DataSet or Nothing comes back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetMaildomaindetail", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMaildomaindetail(ByVal domainname As String) As DataSet
            Dim results() As Object = Me.Invoke("GetMaildomaindetail", New Object() {domainname})
            Return CType(results(0),DataSet)
        End Function
        
        Public Overloads Sub GetMaildomaindetailAsync(ByVal domainname As String)
            Me.GetMaildomaindetailAsync(domainname, Nothing)
        End Sub
        
        Public Overloads Sub GetMaildomaindetailAsync(ByVal domainname As String, ByVal userState As Object)
            ' Follows the same build-once delegate pattern, with its own field for
            ' GetMaildomaindetail.
            If (Me._getMaildomaindetailCallback Is Nothing) Then
                Me._getMaildomaindetailCallback = AddressOf Me.OnGetMaildomaindetailCompleted
            End If
            Me.InvokeAsync("GetMaildomaindetail", New Object() {domainname}, Me._getMaildomaindetailCallback, userState)
        End Sub
        
        Private Sub OnGetMaildomaindetailCompleted(ByVal e As Object)
            ' The DataSet in Results is handed through untouched inside
            ' GetMaildomaindetailCompletedEventArgs.
            If (Not (Me.GetMaildomaindetailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMaildomaindetailCompleted(Me, New GetMaildomaindetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends CDKey under the CdkeyBlock action with the AuthHeaderValue header and returns the
        ''' server's String reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CdkeyBlock", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CdkeyBlock(ByVal CDKey As String) As String
            Dim results() As Object = Me.Invoke("CdkeyBlock", New Object() {CDKey})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CdkeyBlockAsync(ByVal CDKey As String)
            Me.CdkeyBlockAsync(CDKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form of CdkeyBlock; pass a distinct userState when several of these requests
        ''' run at once, so the completion events can be matched to their requests.
        ''' </summary>
        Public Overloads Sub CdkeyBlockAsync(ByVal CDKey As String, ByVal userState As Object)
            If (Me._cdkeyBlockCallback Is Nothing) Then
                Me._cdkeyBlockCallback = AddressOf Me.OnCdkeyBlockCompleted
            End If
            Me.InvokeAsync("CdkeyBlock", New Object() {CDKey}, Me._cdkeyBlockCallback, userState)
        End Sub
        
        Private Sub OnCdkeyBlockCompleted(ByVal e As Object)
            ' As elsewhere, an unsubscribed CdkeyBlockCompleted event means the response is
            ' silently dropped.
            If (Not (Me.CdkeyBlockCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CdkeyBlockCompleted(Me, New CdkeyBlockCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
