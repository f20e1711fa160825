Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization
Imports Singletons

Namespace com.lansavia
    
    Partial Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' These fields back the completion events. When a field is Nothing at completion time, the
        ''' matching On...OperationCompleted method returns without raising anything, and the result
        ''' of that background call is discarded.
        ''' </summary>
        Private _getHashCompletedHandler As GetHashCompletedEventHandler
        
        ''' <summary>
        ''' Holds the subscribers for the CheckLicPeriod completion.
        ''' OnCheckLicPeriodOperationCompleted tests it once as a field and once through a local
        ''' copy. If it is cleared before the copy is taken, the local is Nothing, the inner test
        ''' fails, and nothing is raised.
        ''' </summary>
        Private _checkLicPeriodHandler As CheckLicPeriodCompletedEventHandler
        
        ''' <summary>
        ''' Read by OnCheckModuleOperationCompleted. Its delegate type,
        ''' CheckModuleCompletedEventHandler, has to stay the one that SingletonHolder196.dtm
        ''' accepts there, or that raise line no longer compiles.
        ''' </summary>
        Private _checkModuleHandler As CheckModuleCompletedEventHandler
        
        ''' <summary>
        ''' Kept apart from _checkSrvCompletedHandler because CheckSrvNew and CheckSrv finish
        ''' through different completion methods. Subscribers to one are not told when the other
        ''' finishes.
        ''' </summary>
        Private _checkSrvNewHandler As CheckSrvNewCompletedEventHandler
        
        ''' <summary>
        ''' Serves CheckvalidityForTDNew. It is separate from the field below it, which serves
        ''' CheckvalidityForTD. Swapping the two would send one operation's result to the other
        ''' operation's subscribers.
        ''' </summary>
        Private _checkValidityForTdNewHandler As CheckvalidityForTDNewCompletedEventHandler
        
        ''' <summary>
        ''' Read twice by OnCheckvalidityForTDOperationCompleted. A rename has to change both reads
        ''' there.
        ''' </summary>
        Private _checkValidityForTdHandler As CheckvalidityForTDCompletedEventHandler
        
        ''' <summary>
        ''' Read by OnUpdatevalidityForTDOperationCompleted. The callback that leads to that method
        ''' is stored under a name that follows a different pattern, so search for both names when
        ''' renaming either.
        ''' </summary>
        Private _updateValidityForTdHandler As updatevalidityForTDCompletedEventHandler
        
        ''' <summary>
        ''' Serves Checkvalidity, the operation without the ForTD suffix. It is read in
        ''' OnCheckvalidityOperationCompleted.
        ''' </summary>
        Private _checkvalidityCompletedHandler As CheckvalidityCompletedEventHandler
        
        ''' <summary>
        ''' Serves the plain CheckSrv operation. CheckSrvNew and CheckSrvGen each have their own
        ''' field.
        ''' </summary>
        Private _checkSrvCompletedHandler As CheckSrvCompletedEventHandler
        
        ''' <summary>
        ''' Read by OnCheckSrvGenOperationCompleted, the only completion method here that raises
        ''' through SingletonHolder324.edk.
        ''' </summary>
        Private _checkSrvGenCompletedHandler As CheckSrvGenCompletedEventHandler
        
        ''' <summary>
        ''' Serves GetMsgDetailNew, the two-argument form that also sends TemplateId. It is kept
        ''' apart from the field below, which serves the one-argument GetMsgDetail.
        ''' </summary>
        Private _getMsgDetailNewCompletedHandler As GetMsgDetailNewCompletedEventHandler
        
        ''' <summary>
        ''' Read by OnGetMsgDetailOperationCompleted. That method builds its arguments with
        ''' Holder025.bvo rather than a SingletonHolder helper.
        ''' </summary>
        Private _getMsgDetailCompletedHandler As GetMsgDetailCompletedEventHandler
        
        ''' <summary>
        ''' Read by OnGetVerDetailOperationCompleted.
        ''' </summary>
        Private _getVerDetailCompletedHandler As GetVerDetailCompletedEventHandler
        
        ''' <summary>
        ''' Serves GetPayDetail. GetPayDetailWeb uses the next field, so the two payment checks
        ''' report to separate subscribers.
        ''' </summary>
        Private _getPayDetailCompletedHandler As GetPayDetailCompletedEventHandler
        
        ''' <summary>
        ''' Read by OnGetPayDetailWebOperationCompleted, which builds its arguments with
        ''' Holder083.cab.
        ''' </summary>
        Private _getPayDetailWebCompletedHandler As GetPayDetailWebCompletedEventHandler
        
        ''' <summary>
        ''' Serves GetSig, whose request carries two strings.
        ''' </summary>
        Private _getSigCompletedHandler As GetSigCompletedEventHandler
        
        ''' <summary>
        ''' Serves GetSigFromByte, whose request carries a byte array and a date string.
        ''' </summary>
        Private _getSigFromByteCompletedHandler As GetSigFromByteCompletedEventHandler
        
        '''<remarks/>
        Public Overloads Sub GetHashAsync(ByVal Year As String)
            ' Passes Me, Year and Nothing to SingletonHolder355.efu. Nothing sits in the position
            ' where the two-argument overload takes userState.
            SingletonHolder355.efu(Me, Year, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetHashAsync(ByVal Year As String, ByVal userState As Object)
            ' This is the only place the callback field is assigned, so it stays Nothing until the
            ' first background GetHash call.
            If (Me._getHashCallback Is Nothing) Then
                ' AddressOf Me.OnGetHashOperationCompleted binds the delegate to this instance.
                ' The completion therefore runs against the proxy that started the call, and later
                ' calls reuse this same delegate object instead of building a new one.
                Me._getHashCallback = AddressOf Me.OnGetHashOperationCompleted
            End If
            ' The EmbeddedPayload.apq index selects the operation name. Every place that names the
            ' same operation uses the same index.
            Dim methodName As String = EmbeddedPayload.apq(11061)
            ' VB array bounds are upper indexes, so New Object(n - 1) holds n slots. For n = 2 the
            ' slots are 0 and 1. Any slot index assigned below must be less than n, or the
            ' assignment throws IndexOutOfRangeException.
            Dim args As Object() = New Object(ResourceHolder.aom(18064) - 1) {}
            ' Year is stored as given. A Nothing Year leaves the slot holding Nothing, which looks
            ' the same as a slot that was never set.
            args(ResourceHolder.aom(18068)) = Year
            ' userState passes through SingletonHolder424.ele on the way in. At completion, the
            ' state read back from invokeArgs passes through the same helper before it reaches the
            ' event, so both sides must keep using it.
            Holder051.bxo(Me, methodName, args, Me._getHashCallback, SingletonHolder424.ele(userState))
        End Sub
        
        ''' <summary>
        ''' Runs when the delegate cached in _getHashCallback is invoked. It turns the outcome it
        ''' receives into the GetHash event arguments.
        ''' </summary>
        Private Sub OnGetHashOperationCompleted(ByVal e As Object)
            ' Testing the field first skips the cast and the argument building when no handler is
            ' attached.
            If (Not (Me._getHashCompletedHandler) Is Nothing) Then
                ' CType throws InvalidCastException for anything other than
                ' InvokeCompletedEventArgs. e is typed as Object only because SendOrPostCallback
                ' takes Object.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler is copied to a local before the second test. If another thread
                ' detaches the event between the field test and the call, the local still holds a
                ' delegate, so a Nothing delegate is never invoked. The other completion methods
                ' follow the same pattern.
                Dim handler As GetHashCompletedEventHandler = Me._getHashCompletedHandler
                ' The arguments builder runs before SingletonHolder363.egk is called. If the
                ' builder or any of the four extractors throws, the handler is never reached.
                If (Not (handler) Is Nothing) Then
                    ' Every On...OperationCompleted method builds its event arguments from the
                    ' same four invokeArgs-derived values in this order. Keep that order identical
                    ' when editing any one of them.
                    SingletonHolder363.egk(handler, Me, SingletonHolder371.eha(Holder308.cro(invokeArgs), Holder290.cqc(invokeArgs), MapperHolder.eow(invokeArgs), SingletonHolder424.ele(SingletonHolder415.ekm(invokeArgs))))
                End If
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckLicPeriod", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckLicPeriod(ByVal Key As String) As String
            ' With literal, wrapped document style each parameter name becomes an XML element name
            ' in the request, so renaming Key here, or any parameter in the methods below, changes
            ' the message the service receives. The SoapHeader attribute sends the current
            ' AuthHeaderValue as a SOAP header with this call, and every service method in this
            ' class carries the same attribute.
            Dim methodName As String = EmbeddedPayload.apq(11076)
            ' For example, if aom(18072) returned 1, the array would be New Object(0), a single
            ' slot at index 0. aom(18076) would then have to return 0 for the Key assignment to
            ' succeed.
            Dim args As Object() = New Object(ResourceHolder.aom(18072) - 1) {}
            ' The string reference is stored unchanged, so an empty string and Nothing both reach
            ' Holder254.cnh as the caller gave them.
            args(ResourceHolder.aom(18076)) = Key
            ' The reply is taken from one slot of the returned array and converted to String by
            ' SingletonHolder383.ehy. CheckSrvNew, CheckSrv, CheckSrvGen and GetCusID convert
            ' their replies the same way.
            Return SingletonHolder383.ehy(Holder254.cnh(Me, methodName, args)(ResourceHolder.aom(18080)))
        End Function
        
        '''<remarks/>
        Public Overloads Sub CheckLicPeriodAsync(ByVal Key As String)
            ' Hands Me, Key and Nothing to Holder024.bvm, with Nothing in the userState position.
            Holder024.bvm(Me, Key, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CheckLicPeriodAsync(ByVal Key As String, ByVal userState As Object)
            ' The delegate is created on the first background CheckLicPeriod call and kept for
            ' every later one.
            If (Me._checkLicPeriodCallback Is Nothing) Then
                ' It is bound to this instance's OnCheckLicPeriodOperationCompleted, so the
                ' completion reads this proxy's _checkLicPeriodHandler.
                Me._checkLicPeriodCallback = AddressOf Me.OnCheckLicPeriodOperationCompleted
            End If
            ' This index matches the one in CheckLicPeriod, so the blocking and background forms
            ' reach the same operation. Change both together.
            Dim methodName As String = EmbeddedPayload.apq(11076)
            ' The background form reads its slot count and slot index through its own
            ' ResourceHolder.aom indexes. These are separate from the blocking form, so both must
            ' still give the same argument layout.
            Dim args As Object() = New Object(ResourceHolder.aom(18084) - 1) {}
            ' For example, if aom(18084) gave 1 and aom(18088) gave 0, Key would sit at index 0,
            ' the same place CheckLicPeriod puts it.
            args(ResourceHolder.aom(18088)) = Key
            ' The cached delegate is what decides which completion method runs. Passing another
            ' operation's callback here would raise the wrong event for this result.
            Holder051.bxo(Me, methodName, args, Me._checkLicPeriodCallback, SingletonHolder424.ele(userState))
        End Sub
        
        ''' <summary>
        ''' Completion for CheckLicPeriod. It reads _checkLicPeriodHandler. _checkLicPeriodCallback
        ''' only decides that this method is the one invoked.
        ''' </summary>
        Private Sub OnCheckLicPeriodOperationCompleted(ByVal e As Object)
            If (Not (Me._checkLicPeriodHandler) Is Nothing) Then
                ' The cast and the copy below follow the same rules as in
                ' OnGetHashOperationCompleted. Only the delegate type and the helpers that build
                ' and raise the event differ.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                Dim handler As CheckLicPeriodCompletedEventHandler = Me._checkLicPeriodHandler
                If (Not (handler) Is Nothing) Then
                    ' SingletonHolder180.dsg builds the CheckLicPeriod arguments and
                    ' SingletonHolder172.drq receives them with the handler. Each operation uses
                    ' its own pair, so copying this line into another completion method means
                    ' changing both helper names.
                    SingletonHolder172.drq(handler, Me, SingletonHolder180.dsg(Holder308.cro(invokeArgs), Holder290.cqc(invokeArgs), MapperHolder.eow(invokeArgs), SingletonHolder424.ele(SingletonHolder415.ekm(invokeArgs))))
                End If
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckModule", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckModule(ByVal Key As String) As Integer
            ' The reply is converted by IntConverter.btg. This is the only operation in the class
            ' that returns Integer.
            Dim methodName As String = EmbeddedPayload.apq(11105)
            ' The same sizing rule applies: aom(18092) gives the slot count n, and aom(18096) must
            ' be below n.
            Dim args As Object() = New Object(ResourceHolder.aom(18092) - 1) {}
            ' Key goes into the only slot the operation fills. With n of 1, that slot is index 0.
            args(ResourceHolder.aom(18096)) = Key
            ' aom(18100) indexes what Holder254.cnh returns, not args. If that index falls outside
            ' the returned value, the lookup fails before IntConverter.btg runs.
            Return IntConverter.btg(Holder254.cnh(Me, methodName, args)(ResourceHolder.aom(18100)))
        End Function
        
        '''<remarks/>
        Public Overloads Sub CheckModuleAsync(ByVal Key As String)
            ' Passes Me, Key and Nothing to SingletonHolder188.dsw, with Nothing in the userState
            ' position.
            SingletonHolder188.dsw(Me, Key, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CheckModuleAsync(ByVal Key As String, ByVal userState As Object)
            ' The CheckModule delegate is created once, on first use.
            If (Me._checkModuleCallback Is Nothing) Then
                ' Bound to this instance, so the completion reads this proxy's
                ' _checkModuleHandler.
                Me._checkModuleCallback = AddressOf Me.OnCheckModuleOperationCompleted
            End If
            ' Index 11105 matches CheckModule, so both forms name the same operation.
            Dim methodName As String = EmbeddedPayload.apq(11105)
            Dim args As Object() = New Object(ResourceHolder.aom(18104) - 1) {}
            ' The slot index comes from aom(18108), not from aom(18096), which the blocking form
            ' uses. Both have to place Key in the same slot.
            args(ResourceHolder.aom(18108)) = Key
            ' The argument order given to Holder051.bxo is Me, the name, the arguments, the
            ' callback, then the wrapped state. Every two-argument Async overload here uses that
            ' same order.
            Holder051.bxo(Me, methodName, args, Me._checkModuleCallback, SingletonHolder424.ele(userState))
        End Sub
        
        ''' <summary>
        ''' Completion for CheckModule. It raises through SingletonHolder196.dtm with arguments
        ''' built by SingletonHolder204.duc.
        ''' </summary>
        Private Sub OnCheckModuleOperationCompleted(ByVal e As Object)
            If (Not (Me._checkModuleHandler) Is Nothing) Then
                ' If e were Nothing, CType would give Nothing instead of throwing, and the
                ' extractors below would receive Nothing.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                Dim handler As CheckModuleCompletedEventHandler = Me._checkModuleHandler
                If (Not (handler) Is Nothing) Then
                    SingletonHolder196.dtm(handler, Me, SingletonHolder204.duc(Holder308.cro(invokeArgs), Holder290.cqc(invokeArgs), MapperHolder.eow(invokeArgs), SingletonHolder424.ele(SingletonHolder415.ekm(invokeArgs))))
                End If
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckSrvNew", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckSrvNew(ByVal Key As String) As String
            ' Index 11128 is shared with CheckSrvNewAsync. CheckSrv uses 11297, so the New and
            ' plain forms stay separate operations.
            Dim methodName As String = EmbeddedPayload.apq(11128)
            ' aom(18112) gives the slot count for this request, and aom(18116) must be below it.
            Dim args As Object() = New Object(ResourceHolder.aom(18112) - 1) {}
            args(ResourceHolder.aom(18116)) = Key
            ' The reply slot is chosen by aom(18120) from the result of Holder254.cnh, and only
            ' that element is returned.
            Return SingletonHolder383.ehy(Holder254.cnh(Me, methodName, args)(ResourceHolder.aom(18120)))
        End Function
        
        '''<remarks/>
        Public Overloads Sub CheckSrvNewAsync(ByVal Key As String)
            ' Passes Me, Key and Nothing to SingletonHolder212.dus, with Nothing in the userState
            ' position.
            SingletonHolder212.dus(Me, Key, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CheckSrvNewAsync(ByVal Key As String, ByVal userState As Object)
            ' The CheckSrvNew delegate is built on the first background call and reused
            ' afterwards.
            If (Me._checkSrvNewCallback Is Nothing) Then
                Me._checkSrvNewCallback = AddressOf Me.OnCheckSrvNewOperationCompleted
            End If
            Dim methodName As String = EmbeddedPayload.apq(11128)
            Dim args As Object() = New Object(ResourceHolder.aom(18124) - 1) {}
            ' aom(18128) must choose the same slot that aom(18116) chooses in the blocking form.
            args(ResourceHolder.aom(18128)) = Key
            ' The cached delegate leads to OnCheckSrvNewOperationCompleted. That method is the one
            ' that reads _checkSrvNewHandler.
            Holder051.bxo(Me, methodName, args, Me._checkSrvNewCallback, SingletonHolder424.ele(userState))
        End Sub
        
        ''' <summary>
        ''' Completion for CheckSrvNew. It builds its arguments with SingletonHolder228.dvy and
        ''' raises them through SingletonHolder220.dvi.
        ''' </summary>
        Private Sub OnCheckSrvNewOperationCompleted(ByVal e As Object)
            If (Not (Me._checkSrvNewHandler) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                Dim handler As CheckSrvNewCompletedEventHandler = Me._checkSrvNewHandler
                If (Not (handler) Is Nothing) Then
                    SingletonHolder220.dvi(handler, Me, SingletonHolder228.dvy(Holder308.cro(invokeArgs), Holder290.cqc(invokeArgs), MapperHolder.eow(invokeArgs), SingletonHolder424.ele(SingletonHolder415.ekm(invokeArgs))))
                End If
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckvalidityForTDNew", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckvalidityForTDNew(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal Key As Byte()) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' Key and the reply are base64Binary on the wire, so raw bytes are sent and received
            ' with no text encoding. The CType on the reply throws InvalidCastException if the
            ' slot holds anything but a Byte(), and passes Nothing through unchanged.
            Dim methodName As String = EmbeddedPayload.apq(11151)
            ' aom(18132) gives the slot count. An empty array and Nothing are distinct values in
            ' the Key slot.
            Dim args As Object() = New Object(ResourceHolder.aom(18132) - 1) {}
            ' Key is base64Binary on the wire. A 16-byte key becomes 24 characters, because five
            ' full 3-byte groups plus one leftover byte make six padded groups of four characters.
            args(ResourceHolder.aom(18136)) = Key
            ' CType to Byte() is a reference conversion only. The array from the reply is returned
            ' as is, with no copy made here.
            Return CType(Holder254.cnh(Me, methodName, args)(ResourceHolder.aom(18140)),Byte())
        End Function
        
        '''<remarks/>
        Public Overloads Sub CheckvalidityForTDNewAsync(ByVal Key As Byte())
            ' Passes Me, Key and Nothing to Holder082.bzz, with Nothing in the userState position.
            Holder082.bzz(Me, Key, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CheckvalidityForTDNewAsync(ByVal Key As Byte(), ByVal userState As Object)
            ' The CheckvalidityForTDNew delegate is created once and reused by later background
            ' calls.
            If (Me._checkvalidityForTDNewCallback Is Nothing) Then
                Me._checkvalidityForTDNewCallback = AddressOf Me.OnCheckvalidityForTDNewOperationCompleted
            End If
            ' Index 11151 matches CheckvalidityForTDNew. Using 11194 here would silently start the
            ' older ForTD operation.
            Dim methodName As String = EmbeddedPayload.apq(11151)
            Dim args As Object() = New Object(ResourceHolder.aom(18144) - 1) {}
            args(ResourceHolder.aom(18148)) = Key
            ' The cached delegate leads to OnCheckvalidityForTDNewOperationCompleted.
            Holder051.bxo(Me, methodName, args, Me._checkvalidityForTDNewCallback, SingletonHolder424.ele(userState))
        End Sub
        
        ''' <summary>
        ''' Completion for CheckvalidityForTDNew. It raises through Holder123.cdd with arguments
        ''' built by SingletonHolder162.dqw.
        ''' </summary>
        Private Sub OnCheckvalidityForTDNewOperationCompleted(ByVal e As Object)
            If (Not (Me._checkValidityForTdNewHandler) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                Dim handler As CheckvalidityForTDNewCompletedEventHandler = Me._checkValidityForTdNewHandler
                If (Not (handler) Is Nothing) Then
                    Holder123.cdd(handler, Me, SingletonHolder162.dqw(Holder308.cro(invokeArgs), Holder290.cqc(invokeArgs), MapperHolder.eow(invokeArgs), SingletonHolder424.ele(SingletonHolder415.ekm(invokeArgs))))
                End If
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckvalidityForTD", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckvalidityForTD(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal Key As Byte()) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' This has the same shape as CheckvalidityForTDNew but uses a different operation
            ' index, so the two calls reach different operations and cannot stand in for each
            ' other.
            Dim methodName As String = EmbeddedPayload.apq(11194)
            ' aom(18152) sizes the array for the single Key argument.
            Dim args As Object() = New Object(ResourceHolder.aom(18152) - 1) {}
            args(ResourceHolder.aom(18156)) = Key
            ' A reply slot holding Nothing comes back as Nothing, so callers must test the result
            ' before reading its Length.
            Return CType(Holder254.cnh(Me, methodName, args)(ResourceHolder.aom(18160)),Byte())
        End Function
        
        '''<remarks/>
        Public Overloads Sub CheckvalidityForTDAsync(ByVal Key As Byte())
            ' Passes Me, Key and Nothing to SingletonHolder420.ekw, with Nothing in the userState
            ' position.
            SingletonHolder420.ekw(Me, Key, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CheckvalidityForTDAsync(ByVal Key As Byte(), ByVal userState As Object)
            ' The CheckvalidityForTD delegate is built on first use only.
            If (Me._checkvalidityForTDCallback Is Nothing) Then
                Me._checkvalidityForTDCallback = AddressOf Me.OnCheckvalidityForTDOperationCompleted
            End If
            ' Index 11194 keeps this background call on the same operation as CheckvalidityForTD.
            Dim methodName As String = EmbeddedPayload.apq(11194)
            Dim args As Object() = New Object(ResourceHolder.aom(18164) - 1) {}
            args(ResourceHolder.aom(18168)) = Key
            ' The cached delegate leads to OnCheckvalidityForTDOperationCompleted. That method
            ' reads _checkValidityForTdHandler.
            Holder051.bxo(Me, methodName, args, Me._checkvalidityForTDCallback, SingletonHolder424.ele(userState))
        End Sub
        
        ''' <summary>
        ''' Completion for CheckvalidityForTD. Unlike the others, it raises through
        ''' RouterHolder.epg, with arguments built by SingletonHolder236.dwo.
        ''' </summary>
        Private Sub OnCheckvalidityForTDOperationCompleted(ByVal e As Object)
            If (Not (Me._checkValidityForTdHandler) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                Dim handler As CheckvalidityForTDCompletedEventHandler = Me._checkValidityForTdHandler
                If (Not (handler) Is Nothing) Then
                    RouterHolder.epg(handler, Me, SingletonHolder236.dwo(Holder308.cro(invokeArgs), Holder290.cqc(invokeArgs), MapperHolder.eow(invokeArgs), SingletonHolder424.ele(SingletonHolder415.ekm(invokeArgs))))
                End If
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/updatevalidityForTD", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function updatevalidityForTD(ByVal pNO As String, ByVal AssName As String) As Object
            ' The two arguments go to distinct slots of the array. The reply is returned as a raw
            ' Object with no conversion, so callers must check its type themselves.
            Dim methodName As String = EmbeddedPayload.apq(11231)
            ' With n from aom(18172), both aom(18176) and aom(18180) must be below n and must
            ' differ. If they matched, AssName would overwrite pNO and the request would carry one
            ' value.
            Dim args As Object() = New Object(ResourceHolder.aom(18172) - 1) {}
            args(ResourceHolder.aom(18176)) = pNO
            args(ResourceHolder.aom(18180)) = AssName
            ' aom(18184) picks the reply element, which is returned without any conversion.
            Return Holder254.cnh(Me, methodName, args)(ResourceHolder.aom(18184))
        End Function
        
        '''<remarks/>
        Public Overloads Sub updatevalidityForTDAsync(ByVal pNO As String, ByVal AssName As String)
            ' Passes Me, pNO, AssName and Nothing to SingletonHolder244.dxe, with Nothing after
            ' both strings in the userState position.
            SingletonHolder244.dxe(Me, pNO, AssName, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub updatevalidityForTDAsync(ByVal pNO As String, ByVal AssName As String, ByVal userState As Object)
            ' This reuses the oddly named callback field instead of one named after the operation.
            ' OnUpdatevalidityForTDOperationCompleted reads _updateValidityForTdHandler.
            If (Me._operationCallback65 Is Nothing) Then
                ' The delegate is bound to this instance's OnUpdatevalidityForTDOperationCompleted
                ' and kept for later calls.
                Me._operationCallback65 = AddressOf Me.OnUpdatevalidityForTDOperationCompleted
            End If
            ' Index 11231 matches updatevalidityForTD.
            Dim methodName As String = EmbeddedPayload.apq(11231)
            Dim args As Object() = New Object(ResourceHolder.aom(18188) - 1) {}
            ' aom(18192) and aom(18196) must give pNO and AssName the same two distinct slots that
            ' the blocking form uses.
            args(ResourceHolder.aom(18192)) = pNO
            args(ResourceHolder.aom(18196)) = AssName
            ' The argument array carries both strings in a single call to Holder051.bxo.
            Holder051.bxo(Me, methodName, args, Me._operationCallback65, SingletonHolder424.ele(userState))
        End Sub
        
        ''' <summary>
        ''' Completion for updatevalidityForTD. It builds its arguments with SingletonHolder260.dyk
        ''' and raises them through SingletonHolder252.dxu.
        ''' </summary>
        Private Sub OnUpdatevalidityForTDOperationCompleted(ByVal e As Object)
            If (Not (Me._updateValidityForTdHandler) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                Dim handler As updatevalidityForTDCompletedEventHandler = Me._updateValidityForTdHandler
                If (Not (handler) Is Nothing) Then
                    SingletonHolder252.dxu(handler, Me, SingletonHolder260.dyk(Holder308.cro(invokeArgs), Holder290.cqc(invokeArgs), MapperHolder.eow(invokeArgs), SingletonHolder424.ele(SingletonHolder415.ekm(invokeArgs))))
                End If
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Checkvalidity", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Checkvalidity(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal Key As Byte()) As Object
            ' Unlike the two ForTD checks, the reply here is returned as Object without a Byte()
            ' cast, even though Key is still sent as base64Binary.
            Dim methodName As String = EmbeddedPayload.apq(11270)
            ' Key goes out as base64Binary. A 10-byte key becomes 16 characters: three full groups
            ' plus one leftover byte make four padded groups.
            Dim args As Object() = New Object(ResourceHolder.aom(18200) - 1) {}
            args(ResourceHolder.aom(18204)) = Key
            ' aom(18208) selects the reply element, which is passed back as it came from
            ' Holder254.cnh.
            Return Holder254.cnh(Me, methodName, args)(ResourceHolder.aom(18208))
        End Function
        
        '''<remarks/>
        Public Overloads Sub CheckvalidityAsync(ByVal Key As Byte())
            ' Passes Me, Key and Nothing to SingletonHolder268.dza, with Nothing in the userState
            ' position.
            SingletonHolder268.dza(Me, Key, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CheckvalidityAsync(ByVal Key As Byte(), ByVal userState As Object)
            ' The Checkvalidity delegate is created once and reused.
            If (Me._checkvalidityCallback Is Nothing) Then
                Me._checkvalidityCallback = AddressOf Me.OnCheckvalidityOperationCompleted
            End If
            ' Index 11270 ties this background call to Checkvalidity rather than either ForTD
            ' operation.
            Dim methodName As String = EmbeddedPayload.apq(11270)
            Dim args As Object() = New Object(ResourceHolder.aom(18212) - 1) {}
            args(ResourceHolder.aom(18216)) = Key
            ' The cached delegate leads to OnCheckvalidityOperationCompleted.
            Holder051.bxo(Me, methodName, args, Me._checkvalidityCallback, SingletonHolder424.ele(userState))
        End Sub
        
        ''' <summary>
        ''' Completion for Checkvalidity. It builds its arguments with SingletonHolder284.eag and
        ''' raises them through SingletonHolder276.dzq.
        ''' </summary>
        Private Sub OnCheckvalidityOperationCompleted(ByVal e As Object)
            If (Not (Me._checkvalidityCompletedHandler) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                Dim handler As CheckvalidityCompletedEventHandler = Me._checkvalidityCompletedHandler
                If (Not (handler) Is Nothing) Then
                    SingletonHolder276.dzq(handler, Me, SingletonHolder284.eag(Holder308.cro(invokeArgs), Holder290.cqc(invokeArgs), MapperHolder.eow(invokeArgs), SingletonHolder424.ele(SingletonHolder415.ekm(invokeArgs))))
                End If
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckSrv", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckSrv(ByVal Key As String) As String
            ' Index 11297 is the plain CheckSrv operation, separate from the indexes of
            ' CheckSrvNew and CheckSrvGen.
            Dim methodName As String = EmbeddedPayload.apq(11297)
            Dim args As Object() = New Object(ResourceHolder.aom(18220) - 1) {}
            args(ResourceHolder.aom(18224)) = Key
            ' The reply element at aom(18228) goes through the same conversion as the other String
            ' operations.
            Return SingletonHolder383.ehy(Holder254.cnh(Me, methodName, args)(ResourceHolder.aom(18228)))
        End Function
        
        '''<remarks/>
        Public Overloads Sub CheckSrvAsync(ByVal Key As String)
            ' Passes Me, Key and Nothing to SingletonHolder292.eaw, with Nothing in the userState
            ' position.
            SingletonHolder292.eaw(Me, Key, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CheckSrvAsync(ByVal Key As String, ByVal userState As Object)
            ' The CheckSrv delegate is created on the first background call only.
            If (Me._checkSrvCallback Is Nothing) Then
                Me._checkSrvCallback = AddressOf Me.OnCheckSrvOperationCompleted
            End If
            Dim methodName As String = EmbeddedPayload.apq(11297)
            Dim args As Object() = New Object(ResourceHolder.aom(18232) - 1) {}
            args(ResourceHolder.aom(18236)) = Key
            ' The cached delegate leads to OnCheckSrvOperationCompleted, which reads
            ' _checkSrvCompletedHandler.
            Holder051.bxo(Me, methodName, args, Me._checkSrvCallback, SingletonHolder424.ele(userState))
        End Sub
        
        ''' <summary>
        ''' Completion for CheckSrv. It builds its arguments with SingletonHolder308.ecc and raises
        ''' them through SingletonHolder300.ebm.
        ''' </summary>
        Private Sub OnCheckSrvOperationCompleted(ByVal e As Object)
            If (Not (Me._checkSrvCompletedHandler) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                Dim handler As CheckSrvCompletedEventHandler = Me._checkSrvCompletedHandler
                If (Not (handler) Is Nothing) Then
                    SingletonHolder300.ebm(handler, Me, SingletonHolder308.ecc(Holder308.cro(invokeArgs), Holder290.cqc(invokeArgs), MapperHolder.eow(invokeArgs), SingletonHolder424.ele(SingletonHolder415.ekm(invokeArgs))))
                End If
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckSrvGen", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckSrvGen(ByVal Key As String) As String
            ' Index 11314 keeps CheckSrvGen apart from CheckSrv and CheckSrvNew, although all
            ' three send one String Key.
            Dim methodName As String = EmbeddedPayload.apq(11314)
            Dim args As Object() = New Object(ResourceHolder.aom(18240) - 1) {}
            args(ResourceHolder.aom(18244)) = Key
            ' aom(18248) picks the reply element before conversion to String.
            Return SingletonHolder383.ehy(Holder254.cnh(Me, methodName, args)(ResourceHolder.aom(18248)))
        End Function
        
        '''<remarks/>
        Public Overloads Sub CheckSrvGenAsync(ByVal Key As String)
            ' Passes Me, Key and Nothing to SingletonHolder316.ecs, with Nothing in the userState
            ' position.
            SingletonHolder316.ecs(Me, Key, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CheckSrvGenAsync(ByVal Key As String, ByVal userState As Object)
            ' The CheckSrvGen delegate is created once and reused.
            If (Me._checkSrvGenCallback Is Nothing) Then
                Me._checkSrvGenCallback = AddressOf Me.OnCheckSrvGenOperationCompleted
            End If
            Dim methodName As String = EmbeddedPayload.apq(11314)
            Dim args As Object() = New Object(ResourceHolder.aom(18252) - 1) {}
            args(ResourceHolder.aom(18256)) = Key
            ' The cached delegate leads to OnCheckSrvGenOperationCompleted.
            Holder051.bxo(Me, methodName, args, Me._checkSrvGenCallback, SingletonHolder424.ele(userState))
        End Sub
        
        ''' <summary>
        ''' Completion for CheckSrvGen. It builds its arguments with SingletonHolder332.eea.
        ''' </summary>
        Private Sub OnCheckSrvGenOperationCompleted(ByVal e As Object)
            If (Not (Me._checkSrvGenCompletedHandler) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                Dim handler As CheckSrvGenCompletedEventHandler = Me._checkSrvGenCompletedHandler
                If (Not (handler) Is Nothing) Then
                    SingletonHolder324.edk(handler, Me, SingletonHolder332.eea(Holder308.cro(invokeArgs), Holder290.cqc(invokeArgs), MapperHolder.eow(invokeArgs), SingletonHolder424.ele(SingletonHolder415.ekm(invokeArgs))))
                End If
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetMsgDetailNew", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMsgDetailNew(ByVal str() As String, ByVal TemplateId As Integer) As Boolean
            ' Integer cannot be Nothing, so TemplateId is always sent, including a value of 0. str
            ' goes in its own slot as one array argument, not spread across slots.
            Dim methodName As String = EmbeddedPayload.apq(11337)
            ' aom(18260) must give at least two slots, one for str and one for TemplateId.
            Dim args As Object() = New Object(ResourceHolder.aom(18260) - 1) {}
            ' The slot holds a reference to the caller's array, not a snapshot, so the elements
            ' read later are whatever the array holds at that time.
            args(ResourceHolder.aom(18264)) = str
            ' Storing TemplateId in the Object array boxes it, so the slot keeps the value it had
            ' at this moment.
            args(ResourceHolder.aom(18268)) = TemplateId
            ' The Boolean reply is converted by Holder236.clx. GetMsgDetail, GetVerDetail,
            ' GetPayDetail and GetPayDetailWeb share the same conversion.
            Return Holder236.clx(Holder254.cnh(Me, methodName, args)(ResourceHolder.aom(18272)))
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetMsgDetailNewAsync(ByVal str() As String, ByVal TemplateId As Integer)
            ' Passes Me, str, TemplateId and Nothing to SingletonHolder340.eeq, with Nothing in
            ' the userState position.
            SingletonHolder340.eeq(Me, str, TemplateId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetMsgDetailNewAsync(ByVal str() As String, ByVal TemplateId As Integer, ByVal userState As Object)
            ' The GetMsgDetailNew delegate is built on first use and kept afterwards.
            If (Me._getMsgDetailNewCallback Is Nothing) Then
                Me._getMsgDetailNewCallback = AddressOf Me.OnGetMsgDetailNewOperationCompleted
            End If
            Dim methodName As String = EmbeddedPayload.apq(11337)
            Dim args As Object() = New Object(ResourceHolder.aom(18276) - 1) {}
            ' aom(18280) and aom(18284) must give str and TemplateId the same two slots that the
            ' blocking form uses.
            args(ResourceHolder.aom(18280)) = str
            args(ResourceHolder.aom(18284)) = TemplateId
            ' The cached delegate leads to OnGetMsgDetailNewOperationCompleted.
            Holder051.bxo(Me, methodName, args, Me._getMsgDetailNewCallback, SingletonHolder424.ele(userState))
        End Sub
        
        ''' <summary>
        ''' Completion for GetMsgDetailNew. It builds its arguments with SingletonHolder356.efw and
        ''' raises them through SingletonHolder348.efg.
        ''' </summary>
        Private Sub OnGetMsgDetailNewOperationCompleted(ByVal e As Object)
            If (Not (Me._getMsgDetailNewCompletedHandler) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                Dim handler As GetMsgDetailNewCompletedEventHandler = Me._getMsgDetailNewCompletedHandler
                If (Not (handler) Is Nothing) Then
                    SingletonHolder348.efg(handler, Me, SingletonHolder356.efw(Holder308.cro(invokeArgs), Holder290.cqc(invokeArgs), MapperHolder.eow(invokeArgs), SingletonHolder424.ele(SingletonHolder415.ekm(invokeArgs))))
                End If
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetMsgDetail", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMsgDetail(ByVal str() As String) As Boolean
            ' This is the one-argument form. Its operation index differs from GetMsgDetailNew, so
            ' adding a TemplateId here would not make it the same call.
            Dim methodName As String = EmbeddedPayload.apq(11368)
            ' aom(18288) sizes the array for the single str argument.
            Dim args As Object() = New Object(ResourceHolder.aom(18288) - 1) {}
            args(ResourceHolder.aom(18292)) = str
            ' The reply element at aom(18296) goes through the same Boolean conversion as
            ' GetMsgDetailNew.
            Return Holder236.clx(Holder254.cnh(Me, methodName, args)(ResourceHolder.aom(18296)))
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetMsgDetailAsync(ByVal str() As String)
            ' Passes Me, str and Nothing to SingletonHolder364.egm, with Nothing in the userState
            ' position.
            SingletonHolder364.egm(Me, str, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetMsgDetailAsync(ByVal str() As String, ByVal userState As Object)
            ' The GetMsgDetail delegate is created once and reused.
            If (Me._getMsgDetailCallback Is Nothing) Then
                Me._getMsgDetailCallback = AddressOf Me.OnGetMsgDetailOperationCompleted
            End If
            ' Index 11368 keeps the one-argument operation apart from GetMsgDetailNew.
            Dim methodName As String = EmbeddedPayload.apq(11368)
            Dim args As Object() = New Object(ResourceHolder.aom(18300) - 1) {}
            args(ResourceHolder.aom(18304)) = str
            ' The cached delegate leads to OnGetMsgDetailOperationCompleted.
            Holder051.bxo(Me, methodName, args, Me._getMsgDetailCallback, SingletonHolder424.ele(userState))
        End Sub
        
        ''' <summary>
        ''' Completion for GetMsgDetail. It builds its arguments with Holder025.bvo and raises them
        ''' through SingletonHolder372.ehc.
        ''' </summary>
        Private Sub OnGetMsgDetailOperationCompleted(ByVal e As Object)
            If (Not (Me._getMsgDetailCompletedHandler) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                Dim handler As GetMsgDetailCompletedEventHandler = Me._getMsgDetailCompletedHandler
                If (Not (handler) Is Nothing) Then
                    SingletonHolder372.ehc(handler, Me, Holder025.bvo(Holder308.cro(invokeArgs), Holder290.cqc(invokeArgs), MapperHolder.eow(invokeArgs), SingletonHolder424.ele(SingletonHolder415.ekm(invokeArgs))))
                End If
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetVerDetail", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVerDetail(ByVal str As String) As Boolean
            ' Index 11393 is shared with GetVerDetailAsync. Here str is a single String, not an
            ' array as in GetMsgDetail.
            Dim methodName As String = EmbeddedPayload.apq(11393)
            Dim args As Object() = New Object(ResourceHolder.aom(18308) - 1) {}
            args(ResourceHolder.aom(18312)) = str
            ' aom(18316) picks the reply element before the Boolean conversion.
            Return Holder236.clx(Holder254.cnh(Me, methodName, args)(ResourceHolder.aom(18316)))
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetVerDetailAsync(ByVal str As String)
            ' Passes Me, str and Nothing to SingletonHolder173.drs, with Nothing in the userState
            ' position.
            SingletonHolder173.drs(Me, str, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetVerDetailAsync(ByVal str As String, ByVal userState As Object)
            ' The GetVerDetail delegate is built on first use only.
            If (Me._getVerDetailCallback Is Nothing) Then
                Me._getVerDetailCallback = AddressOf Me.OnGetVerDetailOperationCompleted
            End If
            Dim methodName As String = EmbeddedPayload.apq(11393)
            Dim args As Object() = New Object(ResourceHolder.aom(18320) - 1) {}
            args(ResourceHolder.aom(18324)) = str
            ' The cached delegate leads to OnGetVerDetailOperationCompleted.
            Holder051.bxo(Me, methodName, args, Me._getVerDetailCallback, SingletonHolder424.ele(userState))
        End Sub
        
        ''' <summary>
        ''' Completion for GetVerDetail. It builds its arguments with SingletonHolder189.dsy and
        ''' raises them through SingletonHolder181.dsi.
        ''' </summary>
        Private Sub OnGetVerDetailOperationCompleted(ByVal e As Object)
            If (Not (Me._getVerDetailCompletedHandler) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                Dim handler As GetVerDetailCompletedEventHandler = Me._getVerDetailCompletedHandler
                If (Not (handler) Is Nothing) Then
                    SingletonHolder181.dsi(handler, Me, SingletonHolder189.dsy(Holder308.cro(invokeArgs), Holder290.cqc(invokeArgs), MapperHolder.eow(invokeArgs), SingletonHolder424.ele(SingletonHolder415.ekm(invokeArgs))))
                End If
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetPayDetail", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPayDetail(ByVal str As String) As Boolean
            ' Index 11418 separates GetPayDetail from GetPayDetailWeb, which sends the same single
            ' String.
            Dim methodName As String = EmbeddedPayload.apq(11418)
            Dim args As Object() = New Object(ResourceHolder.aom(18328) - 1) {}
            args(ResourceHolder.aom(18332)) = str
            ' aom(18336) picks the reply element before the Boolean conversion.
            Return Holder236.clx(Holder254.cnh(Me, methodName, args)(ResourceHolder.aom(18336)))
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetPayDetailAsync(ByVal str As String)
            ' Passes Me, str and Nothing to SingletonHolder197.dto, with Nothing in the userState
            ' position.
            SingletonHolder197.dto(Me, str, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetPayDetailAsync(ByVal str As String, ByVal userState As Object)
            ' The GetPayDetail delegate is created once and reused.
            If (Me._getPayDetailCallback Is Nothing) Then
                Me._getPayDetailCallback = AddressOf Me.OnGetPayDetailOperationCompleted
            End If
            Dim methodName As String = EmbeddedPayload.apq(11418)
            Dim args As Object() = New Object(ResourceHolder.aom(18340) - 1) {}
            args(ResourceHolder.aom(18344)) = str
            ' The cached delegate leads to OnGetPayDetailOperationCompleted.
            Holder051.bxo(Me, methodName, args, Me._getPayDetailCallback, SingletonHolder424.ele(userState))
        End Sub
        
        ''' <summary>
        ''' Completion for GetPayDetail. It builds its arguments with SingletonHolder213.duu and
        ''' raises them through SingletonHolder205.due.
        ''' </summary>
        Private Sub OnGetPayDetailOperationCompleted(ByVal e As Object)
            If (Not (Me._getPayDetailCompletedHandler) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                Dim handler As GetPayDetailCompletedEventHandler = Me._getPayDetailCompletedHandler
                If (Not (handler) Is Nothing) Then
                    SingletonHolder205.due(handler, Me, SingletonHolder213.duu(Holder308.cro(invokeArgs), Holder290.cqc(invokeArgs), MapperHolder.eow(invokeArgs), SingletonHolder424.ele(SingletonHolder415.ekm(invokeArgs))))
                End If
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetPayDetailWeb", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPayDetailWeb(ByVal str As String) As Boolean
            ' Index 11443 is GetPayDetailWeb's own operation. Its request shape matches
            ' GetPayDetail.
            Dim methodName As String = EmbeddedPayload.apq(11443)
            Dim args As Object() = New Object(ResourceHolder.aom(18348) - 1) {}
            args(ResourceHolder.aom(18352)) = str
            ' aom(18356) picks the reply element before the Boolean conversion.
            Return Holder236.clx(Holder254.cnh(Me, methodName, args)(ResourceHolder.aom(18356)))
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetPayDetailWebAsync(ByVal str As String)
            ' Passes Me, str and Nothing to SingletonHolder221.dvk, with Nothing in the userState
            ' position.
            SingletonHolder221.dvk(Me, str, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetPayDetailWebAsync(ByVal str As String, ByVal userState As Object)
            ' The GetPayDetailWeb delegate is built on first use only.
            If (Me._getPayDetailWebCallback Is Nothing) Then
                Me._getPayDetailWebCallback = AddressOf Me.OnGetPayDetailWebOperationCompleted
            End If
            Dim methodName As String = EmbeddedPayload.apq(11443)
            Dim args As Object() = New Object(ResourceHolder.aom(18360) - 1) {}
            args(ResourceHolder.aom(18364)) = str
            ' The cached delegate leads to OnGetPayDetailWebOperationCompleted.
            Holder051.bxo(Me, methodName, args, Me._getPayDetailWebCallback, SingletonHolder424.ele(userState))
        End Sub
        
        ''' <summary>
        ''' Completion for GetPayDetailWeb. It builds its arguments with Holder083.cab and raises
        ''' them through SingletonHolder229.dwa.
        ''' </summary>
        Private Sub OnGetPayDetailWebOperationCompleted(ByVal e As Object)
            If (Not (Me._getPayDetailWebCompletedHandler) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                Dim handler As GetPayDetailWebCompletedEventHandler = Me._getPayDetailWebCompletedHandler
                If (Not (handler) Is Nothing) Then
                    SingletonHolder229.dwa(handler, Me, Holder083.cab(Holder308.cro(invokeArgs), Holder290.cqc(invokeArgs), MapperHolder.eow(invokeArgs), SingletonHolder424.ele(SingletonHolder415.ekm(invokeArgs))))
                End If
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetSig", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSig(ByVal str As String, ByVal PrintDate As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' PrintDate is passed as a String, so its format is whatever the caller builds. This
            ' client does no date parsing or checking. The reply is cast to Byte() as in the ForTD
            ' checks.
            Dim methodName As String = EmbeddedPayload.apq(11474)
            ' aom(18368) must give at least two slots, one for str and one for PrintDate.
            Dim args As Object() = New Object(ResourceHolder.aom(18368) - 1) {}
            args(ResourceHolder.aom(18372)) = str
            ' aom(18372) and aom(18376) must differ, or PrintDate would overwrite str.
            args(ResourceHolder.aom(18376)) = PrintDate
            ' A Nothing reply comes back as Nothing. Any other non-Byte() value makes the cast
            ' throw.
            Return CType(Holder254.cnh(Me, methodName, args)(ResourceHolder.aom(18380)),Byte())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetSigAsync(ByVal str As String, ByVal PrintDate As String)
            ' Passes Me, str, PrintDate and Nothing to Holder124.cdf, with Nothing in the
            ' userState position.
            Holder124.cdf(Me, str, PrintDate, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetSigAsync(ByVal str As String, ByVal PrintDate As String, ByVal userState As Object)
            ' The GetSig delegate is created once and reused.
            If (Me._getSigCallback Is Nothing) Then
                Me._getSigCallback = AddressOf Me.OnGetSigOperationCompleted
            End If
            Dim methodName As String = EmbeddedPayload.apq(11474)
            Dim args As Object() = New Object(ResourceHolder.aom(18384) - 1) {}
            args(ResourceHolder.aom(18388)) = str
            ' aom(18388) and aom(18392) must place str and PrintDate where the blocking form
            ' places them.
            args(ResourceHolder.aom(18392)) = PrintDate
            ' The cached delegate leads to OnGetSigOperationCompleted.
            Holder051.bxo(Me, methodName, args, Me._getSigCallback, SingletonHolder424.ele(userState))
        End Sub
        
        ''' <summary>
        ''' Completion for GetSig. It builds its arguments with SingletonHolder421.eky and raises
        ''' them through SingletonHolder163.dqy.
        ''' </summary>
        Private Sub OnGetSigOperationCompleted(ByVal e As Object)
            If (Not (Me._getSigCompletedHandler) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                Dim handler As GetSigCompletedEventHandler = Me._getSigCompletedHandler
                If (Not (handler) Is Nothing) Then
                    SingletonHolder163.dqy(handler, Me, SingletonHolder421.eky(Holder308.cro(invokeArgs), Holder290.cqc(invokeArgs), MapperHolder.eow(invokeArgs), SingletonHolder424.ele(SingletonHolder415.ekm(invokeArgs))))
                End If
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetSigFromByte", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSigFromByte(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal byt() As Byte, ByVal PrintDate As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' byt goes out as base64Binary, so it grows by a third on the wire. Every 3 bytes
            ' become 4 characters, so 300 bytes are sent as 400 characters.
            Dim methodName As String = EmbeddedPayload.apq(11487)
            ' aom(18396) must give at least two slots, for byt and PrintDate.
            Dim args As Object() = New Object(ResourceHolder.aom(18396) - 1) {}
            ' The byte array and PrintDate occupy separate slots. Their slot indexes come from
            ' their own ResourceHolder.aom entries, which differ from those of GetSig.
            args(ResourceHolder.aom(18400)) = byt
            ' PrintDate is stored as the caller gave it, with no parsing.
            args(ResourceHolder.aom(18404)) = PrintDate
            ' The reply is cast to Byte(), so it needs the same Nothing test before use as
            ' GetSig's reply.
            Return CType(Holder254.cnh(Me, methodName, args)(ResourceHolder.aom(18408)),Byte())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetSigFromByteAsync(ByVal byt() As Byte, ByVal PrintDate As String)
            ' Passes Me, byt, PrintDate and Nothing to SchemaHolder.epi, with Nothing in the
            ' userState position.
            SchemaHolder.epi(Me, byt, PrintDate, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetSigFromByteAsync(ByVal byt() As Byte, ByVal PrintDate As String, ByVal userState As Object)
            ' The GetSigFromByte delegate is built on first use only.
            If (Me._getSigFromByteCallback Is Nothing) Then
                Me._getSigFromByteCallback = AddressOf Me.OnGetSigFromByteOperationCompleted
            End If
            Dim methodName As String = EmbeddedPayload.apq(11487)
            Dim args As Object() = New Object(ResourceHolder.aom(18412) - 1) {}
            ' The byt slot holds the caller's array reference, not a copy made here.
            args(ResourceHolder.aom(18416)) = byt
            args(ResourceHolder.aom(18420)) = PrintDate
            ' The cached delegate leads to OnGetSigFromByteOperationCompleted.
            Holder051.bxo(Me, methodName, args, Me._getSigFromByteCallback, SingletonHolder424.ele(userState))
        End Sub
        
        ''' <summary>
        ''' Completion for GetSigFromByte. It builds its arguments with SingletonHolder245.dxg and
        ''' raises them through SingletonHolder237.dwq.
        ''' </summary>
        Private Sub OnGetSigFromByteOperationCompleted(ByVal e As Object)
            If (Not (Me._getSigFromByteCompletedHandler) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(e,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                Dim handler As GetSigFromByteCompletedEventHandler = Me._getSigFromByteCompletedHandler
                If (Not (handler) Is Nothing) Then
                    SingletonHolder237.dwq(handler, Me, SingletonHolder245.dxg(Holder308.cro(invokeArgs), Holder290.cqc(invokeArgs), MapperHolder.eow(invokeArgs), SingletonHolder424.ele(SingletonHolder415.ekm(invokeArgs))))
                End If
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetCusID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCusID(ByVal Key As String) As String
            ' This has the same request shape as CheckSrv: one String Key, with a String reply
            ' converted by SingletonHolder383.ehy.
            Dim methodName As String = EmbeddedPayload.apq(11516)
            ' Index 11516 is GetCusID's operation. aom(18424) sizes the array for the single Key.
            Dim args As Object() = New Object(ResourceHolder.aom(18424) - 1) {}
            args(ResourceHolder.aom(18428)) = Key
            ' aom(18432) picks the reply element before the String conversion.
            Return SingletonHolder383.ehy(Holder254.cnh(Me, methodName, args)(ResourceHolder.aom(18432)))
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetCusIDAsync(ByVal Key As String)
            ' Passes Me, Key and Nothing to SingletonHolder253.dxw, with Nothing in the userState
            ' position.
            SingletonHolder253.dxw(Me, Key, Nothing)
        End Sub
        
    End Class
    
End Namespace
