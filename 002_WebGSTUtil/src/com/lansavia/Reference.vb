' Declares Service1, a SOAP client proxy that derives from SoapHttpClientProtocol, so each call
' goes out as a SOAP message over HTTP to the endpoint held in Url. The constructor reads that
' endpoint from application settings. For a local address, it turns on the default credentials of
' the current security context. The shadowing Url and UseDefaultCredentials properties share the
' _isUrlDefault flag, so moving from a local to a remote address drops those credentials unless a
' caller set UseDefaultCredentials explicitly. The class also keeps one SendOrPostCallback field
' per service operation, an AuthHeader value and a set of Completed events for asynchronous calls.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.lansavia
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="Service1Soap", [Namespace]:="http://tempuri.org/")>  _
    Partial Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' _operationCallback01 and each SendOrPostCallback field below it is a slot for one
        ''' service operation's delegate; SendOrPostCallback is the delegate type accepted by
        ''' SynchronizationContext.Post and AsyncOperation.PostOperationCompleted, the usual route
        ''' for handing an asynchronous result back to the starting thread.
        ''' </summary>
        Private _operationCallback01 As System.Threading.SendOrPostCallback
        
        Private _getReportDateWiseCallback As System.Threading.SendOrPostCallback
        
        Private _getReportDateWise1Callback As System.Threading.SendOrPostCallback
        
        Private _getReportMobileNumberwiseCallback As System.Threading.SendOrPostCallback
        
        Private _getReportMobileNumberwise1Callback As System.Threading.SendOrPostCallback
        
        Private _getReportTextwiseCallback As System.Threading.SendOrPostCallback
        
        Private _getReportTextwise1Callback As System.Threading.SendOrPostCallback
        
        Private _getReportNameWiseCallback As System.Threading.SendOrPostCallback
        
        Private _getReportNameWise1Callback As System.Threading.SendOrPostCallback
        
        Private _isValidUserCallback As System.Threading.SendOrPostCallback
        
        Private _isValidUserDvatCallback As System.Threading.SendOrPostCallback
        
        Private _newIsValidUserCallback As System.Threading.SendOrPostCallback
        
        Private _getEventCalanderCallback As System.Threading.SendOrPostCallback
        
        Private _getEventMasterCallback As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the AuthHeader object assigned through AuthHeaderValue; it stays Nothing until a
        ''' caller assigns one.
        ''' </summary>
        Private _authHeader As AuthHeader
        
        Private _activateSmsServiceDealerCallback As System.Threading.SendOrPostCallback
        
        Private _operationCallback16 As System.Threading.SendOrPostCallback
        
        Private _operationCallback17 As System.Threading.SendOrPostCallback
        
        Private _operationCallback18 As System.Threading.SendOrPostCallback
        
        Private _getAllDndActivatedCompanyCallback As System.Threading.SendOrPostCallback
        
        Private _checkLastRegistrationCallback As System.Threading.SendOrPostCallback
        
        Private _checkCdKeyCallback As System.Threading.SendOrPostCallback
        
        Private _operationCallback22 As System.Threading.SendOrPostCallback
        
        Private _getDomainDetailCallback As System.Threading.SendOrPostCallback
        
        Private _getManCallback As System.Threading.SendOrPostCallback
        
        Private _getManNewCallback As System.Threading.SendOrPostCallback
        
        Private _getSmsSenderNameCallback As System.Threading.SendOrPostCallback
        
        Private _operationCallback27 As System.Threading.SendOrPostCallback
        
        Private _deleteSmsSenderNameCallback As System.Threading.SendOrPostCallback
        
        Private _getPayrollActivationDateCallback As System.Threading.SendOrPostCallback
        
        Private _getPayrollActiveModuleCallback As System.Threading.SendOrPostCallback
        
        Private _getHeaderByIdCallback As System.Threading.SendOrPostCallback
        
        Private _getCustomerIdCallback As System.Threading.SendOrPostCallback
        
        Private _operationCallback33 As System.Threading.SendOrPostCallback
        
        Private _getGstReturnDueDateCallback As System.Threading.SendOrPostCallback
        
        Private _getActiveYearCallback As System.Threading.SendOrPostCallback
        
        Private _changeCdKeyGstCallback As System.Threading.SendOrPostCallback
        
        Private _calculateTaxCallback As System.Threading.SendOrPostCallback
        
        Private _helloWorldCallback As System.Threading.SendOrPostCallback
        
        Private _getPublicIpCallback As System.Threading.SendOrPostCallback
        
        Private _getMaildomaindetailCallback As System.Threading.SendOrPostCallback
        
        Private _cdkeyBlockCallback As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The numbered _operationCallback fields are the same kind of per-operation slot as the
        ''' named ones, distinguished only by their number.
        ''' </summary>
        Private _operationCallback42 As System.Threading.SendOrPostCallback
        
        Private _operationCallback43 As System.Threading.SendOrPostCallback
        
        Private _operationCallback44 As System.Threading.SendOrPostCallback
        
        Private _operationCallback45 As System.Threading.SendOrPostCallback
        
        Private _operationCallback46 As System.Threading.SendOrPostCallback
        
        Private _operationCallback47 As System.Threading.SendOrPostCallback
        
        Private _operationCallback48 As System.Threading.SendOrPostCallback
        
        Private _operationCallback49 As System.Threading.SendOrPostCallback
        
        Private _operationCallback50 As System.Threading.SendOrPostCallback
        
        Private _operationCallback51 As System.Threading.SendOrPostCallback
        
        Private _operationCallback52 As System.Threading.SendOrPostCallback
        
        Private _operationCallback53 As System.Threading.SendOrPostCallback
        
        Private _operationCallback54 As System.Threading.SendOrPostCallback
        
        Private _operationCallback55 As System.Threading.SendOrPostCallback
        
        Private _operationCallback56 As System.Threading.SendOrPostCallback
        
        Private _operationCallback57 As System.Threading.SendOrPostCallback
        
        Private _operationCallback58 As System.Threading.SendOrPostCallback
        
        Private _getHashCallback As System.Threading.SendOrPostCallback
        
        Private _checkLicPeriodCallback As System.Threading.SendOrPostCallback
        
        Private _checkModuleCallback As System.Threading.SendOrPostCallback
        
        Private _checkSrvNewCallback As System.Threading.SendOrPostCallback
        
        Private _checkvalidityForTDNewCallback As System.Threading.SendOrPostCallback
        
        Private _checkvalidityForTDCallback As System.Threading.SendOrPostCallback
        
        Private _operationCallback65 As System.Threading.SendOrPostCallback
        
        Private _checkvalidityCallback As System.Threading.SendOrPostCallback
        
        Private _checkSrvCallback As System.Threading.SendOrPostCallback
        
        Private _checkSrvGenCallback As System.Threading.SendOrPostCallback
        
        Private _getMsgDetailNewCallback As System.Threading.SendOrPostCallback
        
        Private _getMsgDetailCallback As System.Threading.SendOrPostCallback
        
        Private _getVerDetailCallback As System.Threading.SendOrPostCallback
        
        Private _getPayDetailCallback As System.Threading.SendOrPostCallback
        
        Private _getPayDetailWebCallback As System.Threading.SendOrPostCallback
        
        Private _getSigCallback As System.Threading.SendOrPostCallback
        
        Private _getSigFromByteCallback As System.Threading.SendOrPostCallback
        
        Private _operationCallback76 As System.Threading.SendOrPostCallback
        
        Private _operationCallback77 As System.Threading.SendOrPostCallback
        
        Private _operationCallback78 As System.Threading.SendOrPostCallback
        
        Private _operationCallback79 As System.Threading.SendOrPostCallback
        
        Private _operationCallback80 As System.Threading.SendOrPostCallback
        
        Private _operationCallback81 As System.Threading.SendOrPostCallback
        
        Private _operationCallback82 As System.Threading.SendOrPostCallback
        
        Private _operationCallback83 As System.Threading.SendOrPostCallback
        
        Private _operationCallback84 As System.Threading.SendOrPostCallback
        
        Private _operationCallback85 As System.Threading.SendOrPostCallback
        
        Private _operationCallback86 As System.Threading.SendOrPostCallback
        
        Private _operationCallback87 As System.Threading.SendOrPostCallback
        
        Private _operationCallback88 As System.Threading.SendOrPostCallback
        
        Private _operationCallback89 As System.Threading.SendOrPostCallback
        
        Private _operationCallback90 As System.Threading.SendOrPostCallback
        
        Private _newgetBalanceSMSCallback As System.Threading.SendOrPostCallback
        
        Private _operationCallback92 As System.Threading.SendOrPostCallback
        
        Private _operationCallback93 As System.Threading.SendOrPostCallback
        
        Private _activateSenderIDCallback As System.Threading.SendOrPostCallback
        
        Private _operationCallback95 As System.Threading.SendOrPostCallback
        
        Private _operationCallback96 As System.Threading.SendOrPostCallback
        
        Private _operationCallback97 As System.Threading.SendOrPostCallback
        
        Private _getPendingSMSCallback As System.Threading.SendOrPostCallback
        
        Private _newGetPendingSMSCallback As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Despite its name, this flag decides whether Url changes may touch the credential
        ''' setting: False means the constructor enabled default credentials itself for a local
        ''' address, True means a caller assigned UseDefaultCredentials. A Boolean field starts
        ''' False.
        ''' </summary>
        Private _isUrlDefault As Boolean
        
        Public Sub New()
            MyBase.New
            ' Goes through the shadowing Url setter; even if its check fires here it only sets
            ' UseDefaultCredentials to False, which is already the base class's starting value.
            Me.Url = My.MySettings.Default.WebGSTUtil_com_lansavia_Service1
            ' A local endpoint gets the default credentials of the current security context, while
            ' a remote one starts with none.
            If (Me.IsLocalUrl(Me.Url) = true) Then
                ' This assignment runs the shadow setter, which sets _isUrlDefault to True.
                Me.UseDefaultCredentials = true
                ' Must follow the line above: it overwrites the True the shadow setter just wrote,
                ' so the credentials count as automatic and a later move to a remote Url can clear
                ' them. Swapping the two lines would leave the flag True and keep the credentials
                ' on any address.
                Me._isUrlDefault = false
            Else
                Me._isUrlDefault = true
            End If
        End Sub
        
        ''' <summary>
        ''' A plain store for the AuthHeader; the proxy neither copies nor checks it here.
        ''' </summary>
        Public Property AuthHeaderValue() As AuthHeader
            Get
                Return Me._authHeader
            End Get
            Set
                Me._authHeader = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base Url so assignments made on a Service1 reference run the credential
        ''' check below; assignments through a SoapHttpClientProtocol reference reach the base
        ''' property and skip it.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' Reads are unchanged; only assignment adds behaviour.
                Return MyBase.Url
            End Get
            Set
                ' Compares the old address, still in MyBase.Url, with the new value, so it must
                ' run before the assignment below. Example: built with a local address, the proxy
                ' has UseDefaultCredentials True and _isUrlDefault False; assigning a remote
                ' address makes all three tests True and the credentials are dropped. If the
                ' caller had set UseDefaultCredentials, the flag is True and they are kept; if the
                ' old address was already remote, nothing changes.
                If (((Me.IsLocalUrl(MyBase.Url) = true)  _
                            AndAlso (Me._isUrlDefault = false))  _
                            AndAlso (Me.IsLocalUrl(value) = false)) Then
                    ' Writes the base property directly so _isUrlDefault stays False; going
                    ' through the shadow setter would mark the setting as caller-chosen.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Applied whether or not the credentials changed, so the endpoint always follows
                ' the assigned value.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that any explicit assignment, True or False, marks the
        ''' choice as the caller's; from then on the Url setter leaves it alone. As with Url, access
        ''' through a base-class reference bypasses the flag.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The value goes to the base class first, and then the flag is raised; the
                ' constructor relies on this order when it resets the flag straight afterwards.
                MyBase.UseDefaultCredentials = value
                Me._isUrlDefault = true
            End Set
        End Property
        
        ''' <summary>
        ''' UpdateSMSCreditCompleted and the events below are the completion notifications of the
        ''' asynchronous operation forms, each typed by its own handler delegate so handlers receive
        ''' arguments specific to that operation.
        ''' </summary>
        Public Event UpdateSMSCreditCompleted As UpdateSMSCreditCompletedEventHandler
        
        Public Event getReportDateWiseCompleted As getReportDateWiseCompletedEventHandler
        
        Public Event getReportDateWise1Completed As getReportDateWise1CompletedEventHandler
        
        Public Event getReportMobileNumberwiseCompleted As getReportMobileNumberwiseCompletedEventHandler
        
        Public Event getReportMobileNumberwise1Completed As getReportMobileNumberwise1CompletedEventHandler
        
        Public Event getReportTextwiseCompleted As getReportTextwiseCompletedEventHandler
        
        Public Event getReportTextwise1Completed As getReportTextwise1CompletedEventHandler
        
        Public Event getReportNameWiseCompleted As getReportNameWiseCompletedEventHandler
        
        Public Event getReportNameWise1Completed As getReportNameWise1CompletedEventHandler
        
        Public Event IsValidUserCompleted As IsValidUserCompletedEventHandler
        
        Public Event IsValidUserDVATCompleted As IsValidUserDVATCompletedEventHandler
        
    End Class
    
End Namespace
