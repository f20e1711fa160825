' Exposes a set of remote SOAP operations as ordinary methods on the Service1 client, and gives
' each operation both a blocking form and an event-based asynchronous form. A blocking call passes
' its own method name and a positional argument array to the base class Invoke. Invoke serializes
' them as a wrapped document-literal request, waits for the reply and returns an object array; the
' method casts the first element of that array to its declared return type. An asynchronous call
' builds a completion delegate for its operation on first use, caches it in a field and hands it
' to InvokeAsync. When the call finishes, that delegate turns the base class's
' InvokeCompletedEventArgs into an event for that operation. Most operations also send the
' AuthHeaderValue member as a SOAP header; CalculateTax and HelloWorld do not.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace MelsaRex
    
    Partial Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getHeaderByID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getHeaderByID(ByVal compid As String) As String
            ' Invoke finds this method by reflection from the name string, so the string must stay
            ' identical to the method name. The one-element array carries compid by position into
            ' the wrapped request. A SOAP fault returned by the server surfaces here as a
            ' SoapException, not as a return value.
            Dim results() As Object = Me.Invoke("getHeaderByID", New Object() {compid})
            ' Element 0 holds the return value, and any ByRef results would follow it; this method
            ' has none. If element 0 is Nothing, CType to String leaves it as Nothing, so the
            ' caller receives Nothing instead of an error.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getHeaderByIDAsync(ByVal compid As String)
            ' Convenience overload that passes Nothing as userState, so handlers see Nothing in
            ' UserState and cannot tell concurrent calls apart by it.
            Me.getHeaderByIDAsync(compid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getHeaderByIDAsync(ByVal compid As String, ByVal userState As Object)
            ' The completion delegate is created only on the first asynchronous call and then
            ' reused. Every getHeaderByID call made through this instance therefore shares one
            ' callback object.
            If (Me.getHeaderByIDOperationCompleted Is Nothing) Then
                Me.getHeaderByIDOperationCompleted = AddressOf Me.OngetHeaderByIDOperationCompleted
            End If
            ' InvokeAsync returns at once. Later the cached callback receives an
            ' InvokeCompletedEventArgs, posted through the synchronization context captured at
            ' this call, so a caller on a UI thread gets its completion back on that thread.
            Me.InvokeAsync("getHeaderByID", New Object() {compid}, Me.getHeaderByIDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Bridges the base class's untyped completion notice to the typed getHeaderByIDCompleted
        ''' event. The parameter is Object so the method fits the SendOrPostCallback delegate that
        ''' InvokeAsync accepts.
        ''' </summary>
        Private Sub OngetHeaderByIDOperationCompleted(ByVal arg As Object)
            ' getHeaderByIDCompletedEvent is the hidden field Visual Basic keeps behind the event.
            ' It is Nothing while no handler is attached, and in that case the finished result is
            ' dropped without building event arguments.
            If (Not (Me.getHeaderByIDCompletedEvent) Is Nothing) Then
                ' The base class reports completion with this argument type, so a direct cast is
                ' enough.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled travel alongside Results and UserState. A handler therefore
                ' learns of a failed or cancelled call from these fields, not from an exception
                ' thrown on its own thread.
                RaiseEvent getHeaderByIDCompleted(Me, New getHeaderByIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/getCustomerID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getCustomerID(ByVal CDKey As String) As String
            ' The key is the only request element, and nothing in this method checks CDKey for
            ' Nothing or empty before it is sent.
            Dim results() As Object = Me.Invoke("getCustomerID", New Object() {CDKey})
            ' The string reply is taken from element 0 exactly as in getHeaderByID.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getCustomerIDAsync(ByVal CDKey As String)
            ' Calls the two-argument overload with Nothing as userState, which keeps the lazy
            ' delegate setup in one place.
            Me.getCustomerIDAsync(CDKey, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getCustomerIDAsync(ByVal CDKey As String, ByVal userState As Object)
            ' The cache test means the AddressOf delegate is allocated once per client instance,
            ' not once per call.
            If (Me.getCustomerIDOperationCompleted Is Nothing) Then
                Me.getCustomerIDOperationCompleted = AddressOf Me.OngetCustomerIDOperationCompleted
            End If
            ' The operation name passed here must match the server operation; the base class uses
            ' it to find this method's SOAP attributes.
            Me.InvokeAsync("getCustomerID", New Object() {CDKey}, Me.getCustomerIDOperationCompleted, userState)
        End Sub
        
        Private Sub OngetCustomerIDOperationCompleted(ByVal arg As Object)
            ' Without a subscriber to getCustomerIDCompleted, the reply of an asynchronous call is
            ' discarded silently.
            If (Not (Me.getCustomerIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args wrap the whole Results array, and the reply value sits at its
                ' first position.
                RaiseEvent getCustomerIDCompleted(Me, New getCustomerIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/VerifyADP", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function VerifyADP(ByVal CDKey As String) As System.Data.DataSet
            ' The reply is a DataSet written by the server as XML. The serializer rebuilds it,
            ' with its schema and tables, into a System.Data.DataSet before the cast below.
            Dim results() As Object = Me.Invoke("VerifyADP", New Object() {CDKey})
            ' If the reply carries no DataSet, the cast yields Nothing, so callers must check the
            ' result before reading its Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub VerifyADPAsync(ByVal CDKey As String)
            ' Same forwarding pattern: the userState defaults to Nothing.
            Me.VerifyADPAsync(CDKey, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub VerifyADPAsync(ByVal CDKey As String, ByVal userState As Object)
            ' The check and the assignment are not synchronized, so two threads starting their
            ' first VerifyADP call together may each build a delegate; the later assignment wins
            ' and either delegate behaves the same.
            If (Me.VerifyADPOperationCompleted Is Nothing) Then
                Me.VerifyADPOperationCompleted = AddressOf Me.OnVerifyADPOperationCompleted
            End If
            ' The argument array is built fresh for each call and holds the CDKey reference as it
            ' stood at this moment.
            Me.InvokeAsync("VerifyADP", New Object() {CDKey}, Me.VerifyADPOperationCompleted, userState)
        End Sub
        
        Private Sub OnVerifyADPOperationCompleted(ByVal arg As Object)
            ' Tests the hidden event field before casting, so no work is done when nothing
            ' listens.
            If (Not (Me.VerifyADPCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The args object is created for each completion and is not reused between calls.
                RaiseEvent VerifyADPCompleted(Me, New VerifyADPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetGSTReturnDueDate", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetGSTReturnDueDate(ByVal ReturnTypeCode As String, ByVal FYear As Integer, ByVal MonthId As Integer) As String
            ' Arguments go by position: ReturnTypeCode, FYear, MonthId. Reordering the array
            ' without reordering the signature would put values into the wrong parameters; for
            ' example, MonthId 4 placed first would be read as ReturnTypeCode. The two integers
            ' are written as their decimal text in the request.
            Dim results() As Object = Me.Invoke("GetGSTReturnDueDate", New Object() {ReturnTypeCode, FYear, MonthId})
            ' The due date comes back as a string, and no date parsing happens here.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetGSTReturnDueDateAsync(ByVal ReturnTypeCode As String, ByVal FYear As Integer, ByVal MonthId As Integer)
            ' Passes all three values through unchanged and adds Nothing as the userState.
            Me.GetGSTReturnDueDateAsync(ReturnTypeCode, FYear, MonthId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetGSTReturnDueDateAsync(ByVal ReturnTypeCode As String, ByVal FYear As Integer, ByVal MonthId As Integer, ByVal userState As Object)
            ' One cached delegate per operation keeps the completion routes of different
            ' operations separate, even when they are pending at the same time.
            If (Me.GetGSTReturnDueDateOperationCompleted Is Nothing) Then
                Me.GetGSTReturnDueDateOperationCompleted = AddressOf Me.OnGetGSTReturnDueDateOperationCompleted
            End If
            ' FYear and MonthId are boxed into the new array, so later changes to the caller's
            ' variables cannot alter a request that is already queued.
            Me.InvokeAsync("GetGSTReturnDueDate", New Object() {ReturnTypeCode, FYear, MonthId}, Me.GetGSTReturnDueDateOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetGSTReturnDueDateOperationCompleted(ByVal arg As Object)
            ' Skips raising when no handler is attached to GetGSTReturnDueDateCompleted.
            If (Not (Me.GetGSTReturnDueDateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args are handed the raw Results array, and the due-date string is its
                ' first element.
                RaiseEvent GetGSTReturnDueDateCompleted(Me, New GetGSTReturnDueDateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetActiveYear", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetActiveYear(ByVal Cdkey As String, ByVal RegKey As String) As ActData
            ' Cdkey and RegKey are sent in that order as two separate request elements.
            Dim results() As Object = Me.Invoke("GetActiveYear", New Object() {Cdkey, RegKey})
            ' The reply element is deserialized into an ActData object through its XML
            ' serialization mapping and then cast; an absent reply gives Nothing.
            Return CType(results(0),ActData)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetActiveYearAsync(ByVal Cdkey As String, ByVal RegKey As String)
            ' Forwards both keys and a Nothing userState to the full overload.
            Me.GetActiveYearAsync(Cdkey, RegKey, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetActiveYearAsync(ByVal Cdkey As String, ByVal RegKey As String, ByVal userState As Object)
            ' The lazy setup mirrors the other operations, and this field serves only
            ' GetActiveYear.
            If (Me.GetActiveYearOperationCompleted Is Nothing) Then
                Me.GetActiveYearOperationCompleted = AddressOf Me.OnGetActiveYearOperationCompleted
            End If
            ' The asynchronous request carries the same two-element array as the blocking call, so
            ' the two forms send identical bodies.
            Me.InvokeAsync("GetActiveYear", New Object() {Cdkey, RegKey}, Me.GetActiveYearOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetActiveYearOperationCompleted(ByVal arg As Object)
            ' A completion is raised only when GetActiveYearCompleted has at least one handler.
            If (Not (Me.GetActiveYearCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The sender passed is this client instance, so one handler can serve several
                ' clients by checking sender.
                RaiseEvent GetActiveYearCompleted(Me, New GetActiveYearCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ChangeCDKeyGST", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ChangeCDKeyGST(ByVal UserID As String, ByVal Pwd As String, ByVal email As String, ByVal CDKey As String, ByVal NewCDKey As String, ByVal RegID As String) As Integer
            ' Six strings are sent in signature order. Because CDKey and NewCDKey are adjacent
            ' values of the same type, swapping them in the array would still compile and would
            ' send each key in the other's place.
            Dim results() As Object = Me.Invoke("ChangeCDKeyGST", New Object() {UserID, Pwd, email, CDKey, NewCDKey, RegID})
            ' CType turns Nothing into 0 for Integer, so a 0 result cannot be told apart from an
            ' absent value at this point.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ChangeCDKeyGSTAsync(ByVal UserID As String, ByVal Pwd As String, ByVal email As String, ByVal CDKey As String, ByVal NewCDKey As String, ByVal RegID As String)
            ' Seven arguments: the six request strings in their original order, then Nothing as
            ' the userState.
            Me.ChangeCDKeyGSTAsync(UserID, Pwd, email, CDKey, NewCDKey, RegID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ChangeCDKeyGSTAsync(ByVal UserID As String, ByVal Pwd As String, ByVal email As String, ByVal CDKey As String, ByVal NewCDKey As String, ByVal RegID As String, ByVal userState As Object)
            ' Builds the ChangeCDKeyGST completion delegate on first use only.
            If (Me.ChangeCDKeyGSTOperationCompleted Is Nothing) Then
                Me.ChangeCDKeyGSTOperationCompleted = AddressOf Me.OnChangeCDKeyGSTOperationCompleted
            End If
            ' This array must list the same six values in the same order as the blocking method's
            ' array.
            Me.InvokeAsync("ChangeCDKeyGST", New Object() {UserID, Pwd, email, CDKey, NewCDKey, RegID}, Me.ChangeCDKeyGSTOperationCompleted, userState)
        End Sub
        
        Private Sub OnChangeCDKeyGSTOperationCompleted(ByVal arg As Object)
            ' With no handler on ChangeCDKeyGSTCompleted, the integer reply is not delivered
            ' anywhere.
            If (Not (Me.ChangeCDKeyGSTCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Results array is forwarded whole, and its first element holds the integer
                ' reply.
                RaiseEvent ChangeCDKeyGSTCompleted(Me, New ChangeCDKeyGSTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CalculateTax", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CalculateTax(ByVal txtSalary As Double, ByVal txtIFHProperty As Double, ByVal txtBIncome As Double, ByVal txtOthers As Double, ByVal txtOtherIncome As Double, ByVal txtDUs80 As Double, ByVal txtChild As Double, ByVal txtParent As Double, ByVal txtOtherDeduction As Double, ByVal txt20Tax As Double, ByVal txt10Tax As Double, ByVal txtSOWSTTaxpaid As Double, ByVal txtWFCountries As Double, ByVal txtAIncome As String, ByVal rdoLstStatus As String, ByVal rdoLstComType As String, ByVal rdoIndstatus As String, ByVal FYear As Double, ByVal Ded80TTA As Double, ByVal TurnOver As Integer) As String
            ' This operation has no SoapHeader attribute, so AuthHeaderValue is not sent with it
            ' even when set. The twenty values must keep signature order: thirteen Doubles, four
            ' Strings, two Doubles (FYear, Ded80TTA) and the Integer TurnOver.
            Dim results() As Object = Me.Invoke("CalculateTax", New Object() {txtSalary, txtIFHProperty, txtBIncome, txtOthers, txtOtherIncome, txtDUs80, txtChild, txtParent, txtOtherDeduction, txt20Tax, txt10Tax, txtSOWSTTaxpaid, txtWFCountries, txtAIncome, rdoLstStatus, rdoLstComType, rdoIndstatus, FYear, Ded80TTA, TurnOver})
            ' The calculated result comes back as one string, and any structure inside it is left
            ' for the caller to read.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CalculateTaxAsync(ByVal txtSalary As Double, ByVal txtIFHProperty As Double, ByVal txtBIncome As Double, ByVal txtOthers As Double, ByVal txtOtherIncome As Double, ByVal txtDUs80 As Double, ByVal txtChild As Double, ByVal txtParent As Double, ByVal txtOtherDeduction As Double, ByVal txt20Tax As Double, ByVal txt10Tax As Double, ByVal txtSOWSTTaxpaid As Double, ByVal txtWFCountries As Double, ByVal txtAIncome As String, ByVal rdoLstStatus As String, ByVal rdoLstComType As String, ByVal rdoIndstatus As String, ByVal FYear As Double, ByVal Ded80TTA As Double, ByVal TurnOver As Integer)
            ' The trailing Nothing fills the userState slot of the twenty-one-parameter overload.
            Me.CalculateTaxAsync(txtSalary, txtIFHProperty, txtBIncome, txtOthers, txtOtherIncome, txtDUs80, txtChild, txtParent, txtOtherDeduction, txt20Tax, txt10Tax, txtSOWSTTaxpaid, txtWFCountries, txtAIncome, rdoLstStatus, rdoLstComType, rdoIndstatus, FYear, Ded80TTA, TurnOver, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CalculateTaxAsync(ByVal txtSalary As Double, ByVal txtIFHProperty As Double, ByVal txtBIncome As Double, ByVal txtOthers As Double, ByVal txtOtherIncome As Double, ByVal txtDUs80 As Double, ByVal txtChild As Double, ByVal txtParent As Double, ByVal txtOtherDeduction As Double, ByVal txt20Tax As Double, ByVal txt10Tax As Double, ByVal txtSOWSTTaxpaid As Double, ByVal txtWFCountries As Double, ByVal txtAIncome As String, ByVal rdoLstStatus As String, ByVal rdoLstComType As String, ByVal rdoIndstatus As String, ByVal FYear As Double, ByVal Ded80TTA As Double, ByVal TurnOver As Integer, ByVal userState As Object)
            ' Lazily caches the CalculateTax completion delegate, as the other operations do.
            If (Me.CalculateTaxOperationCompleted Is Nothing) Then
                Me.CalculateTaxOperationCompleted = AddressOf Me.OnCalculateTaxOperationCompleted
            End If
            ' This array repeats the one in CalculateTax. A parameter added to the signature must
            ' be added at the same position in both arrays.
            Me.InvokeAsync("CalculateTax", New Object() {txtSalary, txtIFHProperty, txtBIncome, txtOthers, txtOtherIncome, txtDUs80, txtChild, txtParent, txtOtherDeduction, txt20Tax, txt10Tax, txtSOWSTTaxpaid, txtWFCountries, txtAIncome, rdoLstStatus, rdoLstComType, rdoIndstatus, FYear, Ded80TTA, TurnOver}, Me.CalculateTaxOperationCompleted, userState)
        End Sub
        
        Private Sub OnCalculateTaxOperationCompleted(ByVal arg As Object)
            ' Nothing is raised when CalculateTaxCompleted has no subscriber.
            If (Not (Me.CalculateTaxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the completion data in CalculateTaxCompletedEventArgs so a handler can
                ' read the result string.
                RaiseEvent CalculateTaxCompleted(Me, New CalculateTaxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/HelloWorld", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWorld() As String
            ' New Object(-1) {} declares an array whose upper bound is -1, which means zero
            ' elements. The request element is therefore sent with no children, and, as with
            ' CalculateTax, no SOAP header is attached.
            Dim results() As Object = Me.Invoke("HelloWorld", New Object(-1) {})
            ' The string reply is the first and only element of results.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub HelloWorldAsync()
            ' Forwards with Nothing as the userState.
            Me.HelloWorldAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub HelloWorldAsync(ByVal userState As Object)
            ' The cached delegate is built on the first asynchronous HelloWorld call.
            If (Me.HelloWorldOperationCompleted Is Nothing) Then
                Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
            End If
            ' Sends an empty argument array, matching the parameterless blocking form.
            Me.InvokeAsync("HelloWorld", New Object(-1) {}, Me.HelloWorldOperationCompleted, userState)
        End Sub
        
        Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
            ' Raising is skipped when HelloWorldCompleted has no handler.
            If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetPublicIP", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPublicIP(ByVal CDKey As String) As String
            ' Sends the key and receives a string reply. This method does not check whether that
            ' text holds a well-formed address.
            Dim results() As Object = Me.Invoke("GetPublicIP", New Object() {CDKey})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetPublicIPAsync(ByVal CDKey As String)
            ' Nothing becomes the userState for this convenience overload.
            Me.GetPublicIPAsync(CDKey, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetPublicIPAsync(ByVal CDKey As String, ByVal userState As Object)
            ' Creates the GetPublicIP completion delegate on first use and stores it for later
            ' calls.
            If (Me.GetPublicIPOperationCompleted Is Nothing) Then
                Me.GetPublicIPOperationCompleted = AddressOf Me.OnGetPublicIPOperationCompleted
            End If
            ' The operation name must match the blocking method so both forms reach the same
            ' server operation.
            Me.InvokeAsync("GetPublicIP", New Object() {CDKey}, Me.GetPublicIPOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPublicIPOperationCompleted(ByVal arg As Object)
            ' The reply is dropped when GetPublicIPCompleted has no subscriber.
            If (Not (Me.GetPublicIPCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPublicIPCompleted(Me, New GetPublicIPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetMaildomaindetail", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMaildomaindetail(ByVal domainname As String) As System.Data.DataSet
            ' The domain name is sent as the only request element, and the reply is a DataSet
            ' rebuilt from XML.
            Dim results() As Object = Me.Invoke("GetMaildomaindetail", New Object() {domainname})
            ' The cast gives Nothing when the reply holds no DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetMaildomaindetailAsync(ByVal domainname As String)
            Me.GetMaildomaindetailAsync(domainname, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetMaildomaindetailAsync(ByVal domainname As String, ByVal userState As Object)
            ' Lazy delegate creation, shared by every asynchronous GetMaildomaindetail call on
            ' this instance.
            If (Me.GetMaildomaindetailOperationCompleted Is Nothing) Then
                Me.GetMaildomaindetailOperationCompleted = AddressOf Me.OnGetMaildomaindetailOperationCompleted
            End If
            ' Queues the request and returns without waiting; the DataSet arrives later through
            ' the completion event.
            Me.InvokeAsync("GetMaildomaindetail", New Object() {domainname}, Me.GetMaildomaindetailOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMaildomaindetailOperationCompleted(ByVal arg As Object)
            ' Raising needs at least one handler on GetMaildomaindetailCompleted.
            If (Not (Me.GetMaildomaindetailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMaildomaindetailCompleted(Me, New GetMaildomaindetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CdkeyBlock", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CdkeyBlock(ByVal CDKey As String) As String
            ' Sends the key and returns the server's string reply; this method does not interpret
            ' the reply in any way.
            Dim results() As Object = Me.Invoke("CdkeyBlock", New Object() {CDKey})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CdkeyBlockAsync(ByVal CDKey As String)
            ' Adds Nothing as the userState and forwards the key.
            Me.CdkeyBlockAsync(CDKey, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CdkeyBlockAsync(ByVal CDKey As String, ByVal userState As Object)
            ' Builds the CdkeyBlock completion delegate once per instance.
            If (Me.CdkeyBlockOperationCompleted Is Nothing) Then
                Me.CdkeyBlockOperationCompleted = AddressOf Me.OnCdkeyBlockOperationCompleted
            End If
            ' The asynchronous form sends the same one-element array as the blocking call.
            Me.InvokeAsync("CdkeyBlock", New Object() {CDKey}, Me.CdkeyBlockOperationCompleted, userState)
        End Sub
        
        Private Sub OnCdkeyBlockOperationCompleted(ByVal arg As Object)
            ' The completion is ignored when CdkeyBlockCompleted has no handler.
            If (Not (Me.CdkeyBlockCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CdkeyBlockCompleted(Me, New CdkeyBlockCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetPublicPort", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPublicPort(ByVal CDKey As String) As String
            ' The port is returned as a string, not a number, so any numeric parsing is left to
            ' the caller.
            Dim results() As Object = Me.Invoke("GetPublicPort", New Object() {CDKey})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetPublicPortAsync(ByVal CDKey As String)
            Me.GetPublicPortAsync(CDKey, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetPublicPortAsync(ByVal CDKey As String, ByVal userState As Object)
            ' Caches the GetPublicPort completion delegate on first use.
            If (Me.GetPublicPortOperationCompleted Is Nothing) Then
                Me.GetPublicPortOperationCompleted = AddressOf Me.OnGetPublicPortOperationCompleted
            End If
            ' The operation name is the same string as in GetPublicPort.
            Me.InvokeAsync("GetPublicPort", New Object() {CDKey}, Me.GetPublicPortOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPublicPortOperationCompleted(ByVal arg As Object)
            ' Skips raising when no handler listens on GetPublicPortCompleted.
            If (Not (Me.GetPublicPortCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPublicPortCompleted(Me, New GetPublicPortCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UpdatePublicIP", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdatePublicIP(ByVal CDKey As String, ByVal PublicIP As String) As Integer
            ' CDKey comes first and PublicIP second; both are strings, so their order in the array
            ' is not checked when the code compiles.
            Dim results() As Object = Me.Invoke("UpdatePublicIP", New Object() {CDKey, PublicIP})
            ' As with ChangeCDKeyGST, a Nothing in element 0 would turn into 0 under CType.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdatePublicIPAsync(ByVal CDKey As String, ByVal PublicIP As String)
            ' Forwards both strings and a Nothing userState.
            Me.UpdatePublicIPAsync(CDKey, PublicIP, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdatePublicIPAsync(ByVal CDKey As String, ByVal PublicIP As String, ByVal userState As Object)
            ' Lazily caches the UpdatePublicIP completion delegate.
            If (Me.UpdatePublicIPOperationCompleted Is Nothing) Then
                Me.UpdatePublicIPOperationCompleted = AddressOf Me.OnUpdatePublicIPOperationCompleted
            End If
            ' Queues the update and returns at once; the integer outcome arrives through
            ' UpdatePublicIPCompleted.
            Me.InvokeAsync("UpdatePublicIP", New Object() {CDKey, PublicIP}, Me.UpdatePublicIPOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdatePublicIPOperationCompleted(ByVal arg As Object)
            ' Raising needs at least one subscriber on UpdatePublicIPCompleted.
            If (Not (Me.UpdatePublicIPCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdatePublicIPCompleted(Me, New UpdatePublicIPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CHKST", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CHKST() As Boolean
            ' Sends an empty request with no arguments, although the AuthHeaderValue header is
            ' still attached.
            Dim results() As Object = Me.Invoke("CHKST", New Object(-1) {})
            ' CType maps Nothing to False for Boolean, so an absent result reads as False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CHKSTAsync()
            ' Forwards with Nothing as the userState.
            Me.CHKSTAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CHKSTAsync(ByVal userState As Object)
            ' Builds the CHKST completion delegate on the first asynchronous call.
            If (Me.CHKSTOperationCompleted Is Nothing) Then
                Me.CHKSTOperationCompleted = AddressOf Me.OnCHKSTOperationCompleted
            End If
            ' Sends the same empty zero-element array as the blocking form.
            Me.InvokeAsync("CHKST", New Object(-1) {}, Me.CHKSTOperationCompleted, userState)
        End Sub
        
        Private Sub OnCHKSTOperationCompleted(ByVal arg As Object)
            ' The Boolean reply is dropped when CHKSTCompleted has no handler.
            If (Not (Me.CHKSTCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CHKSTCompleted(Me, New CHKSTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetOG", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetOG(ByVal str As String) As String
            ' The single string argument is sent as the request's only element.
            Dim results() As Object = Me.Invoke("GetOG", New Object() {str})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetOGAsync(ByVal str As String)
            ' Adds Nothing as the userState and forwards str.
            Me.GetOGAsync(str, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetOGAsync(ByVal str As String, ByVal userState As Object)
            ' Caches the GetOG completion delegate for reuse.
            If (Me.GetOGOperationCompleted Is Nothing) Then
                Me.GetOGOperationCompleted = AddressOf Me.OnGetOGOperationCompleted
            End If
            ' The asynchronous form sends the same one-element array as the blocking form.
            Me.InvokeAsync("GetOG", New Object() {str}, Me.GetOGOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetOGOperationCompleted(ByVal arg As Object)
            ' Raising is skipped when GetOGCompleted has no handler.
            If (Not (Me.GetOGCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetOGCompleted(Me, New GetOGCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckCDKeyGST", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckCDKeyGST(ByVal CdKey As String) As Boolean
            ' Sends the key and reads a Boolean reply.
            Dim results() As Object = Me.Invoke("CheckCDKeyGST", New Object() {CdKey})
            ' As with CHKST, a Nothing first element would become False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CheckCDKeyGSTAsync(ByVal CdKey As String)
            ' Forwards the key with Nothing as the userState.
            Me.CheckCDKeyGSTAsync(CdKey, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CheckCDKeyGSTAsync(ByVal CdKey As String, ByVal userState As Object)
            ' The completion delegate is created on the first asynchronous call and reused for
            ' later ones.
            If (Me.CheckCDKeyGSTOperationCompleted Is Nothing) Then
                Me.CheckCDKeyGSTOperationCompleted = AddressOf Me.OnCheckCDKeyGSTOperationCompleted
            End If
            ' Queues the request with the cached delegate as its completion route.
            Me.InvokeAsync("CheckCDKeyGST", New Object() {CdKey}, Me.CheckCDKeyGSTOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
