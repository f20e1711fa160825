' Calls a SOAP web service over HTTP through the SoapHttpClientProtocol base class, taking the
' service address from the application settings. The constructor, the shadowing Url setter and the
' shadowing UseDefaultCredentials setter share the useDefaultCredentialsSetExplicitly flag. That
' flag decides whether moving to another address may switch default credentials back off.
' Alongside this sit one SendOrPostCallback field for each operation name, several Completed
' events, and an AuthHeader value held on the instance through AuthHeaderValue.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace MelsaRex
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="Service1Soap", [Namespace]:="http://tempuri.org/")>  _
    Partial Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Stays Nothing until something assigns it, as do the other OperationCompleted callback
        ''' fields below.
        ''' </summary>
        Private UpdateSMSCreditOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getReportDateWiseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getReportDateWise1OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getReportMobileNumberwiseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getReportMobileNumberwise1OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getReportTextwiseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getReportTextwise1OperationCompleted As System.Threading.SendOrPostCallback
        
        Private getReportNameWiseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getReportNameWise1OperationCompleted As System.Threading.SendOrPostCallback
        
        Private IsValidUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private IsValidUserDVATOperationCompleted As System.Threading.SendOrPostCallback
        
        Private NewIsValidUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getEventCalanderOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getEventMasterOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Backing store for AuthHeaderValue; starts as Nothing and holds whatever reference the
        ''' setter receives.
        ''' </summary>
        Private authHeaderValueField As AuthHeader
        
        Private ActivateSMSServiceDealerOperationCompleted As System.Threading.SendOrPostCallback
        
        Private test11OperationCompleted As System.Threading.SendOrPostCallback
        
        Private setDNDSMSServiceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private removeDNDSMSServiceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getAllDNDActivatedCompanyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckLastRegistrationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckCDKeyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private testSMSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getDomainDetailOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getManOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getManNewOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getSMSSenderNameOperationCompleted As System.Threading.SendOrPostCallback
        
        Private setSMSSenderNameOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteSMSSenderNameOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getPayrollActivationDateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getPayrollActiveModuleOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getHeaderByIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCustomerIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private VerifyADPOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetGSTReturnDueDateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetActiveYearOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ChangeCDKeyGSTOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CalculateTaxOperationCompleted As System.Threading.SendOrPostCallback
        
        Private HelloWorldOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPublicIPOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetMaildomaindetailOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CdkeyBlockOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPublicPortOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdatePublicIPOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CHKSTOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetOGOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckCDKeyGSTOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SendMailwithAttachmentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BindPatchProductMasterOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SendMailOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateSetupDownloadRequestOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SaveDetailExtOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SaveDetailOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LogTdsDetailOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateSetupDownloadRequestOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckRequestOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSrvDateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetnewsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetHashOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckLicPeriodOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckModuleOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckSrvNewOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckvalidityForTDNewOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckvalidityForTDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private updatevalidityForTDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckvalidityOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckSrvOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckSrvGenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetMsgDetailNewOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetMsgDetailOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetVerDetailOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPayDetailOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPayDetailWebOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSigOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSigFromByteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCusIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ActivateSapb1LicOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckSapb1LicOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckSapb1DSCStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ActivateFinSysLicOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckFinSysDSCStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckFinSysLicOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetServerOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SendAllMailOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SendAllMail_WithTableOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddAllMailsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getClientOperationCompleted As System.Threading.SendOrPostCallback
        
        Private InsertbVATFeedBackOperationCompleted As System.Threading.SendOrPostCallback
        
        Private InsertDemoFeedbackOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getBalanceSMSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private newgetBalanceSMSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SendBulkSMSWithoutDeleteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SendBulkSMSWithoutDeletenewOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ActivateSenderIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SendBulkSMSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SendPendingSMSNewOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SendPendingSMSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPendingSMSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private newGetPendingSMSOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once UseDefaultCredentials has been set through the shadowing property, or when the
        ''' constructor saw a non-local address. False only when the constructor turned default
        ''' credentials on by itself for a local-file-system address. The Url setter reads it so
        ''' that an automatic default can be undone while a caller's own choice is kept.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Assigning through Me.Url runs the shadowing setter. Its check reads MyBase.Url,
            ' which still holds the value from before this assignment.
            Me.Url = Global.WGSTSRV.My.MySettings.Default.STSRV_MelsaRex_Service1
            ' Default credentials are switched on automatically only when
            ' IsLocalFileSystemWebService returns True for the configured address.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This runs the shadowing UseDefaultCredentials setter, which also sets
                ' useDefaultCredentialsSetExplicitly to True as a side effect.
                Me.UseDefaultCredentials = true
                ' Must follow the line above, because it overwrites the True just stored by the
                ' shadowing setter and marks the credential choice as automatic. In the reverse
                ' order the flag would stay True and a later change to a non-local Url could never
                ' switch the credentials off.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local address nothing is defaulted and the flag is True from the
                ' start. Because only the constructor ever writes False, the Url setter will never
                ' alter UseDefaultCredentials on this instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Plain get and set over authHeaderValueField; Nothing can be stored and read back.
        ''' </summary>
        Public Property AuthHeaderValue() As AuthHeader
            Get
                Return Me.authHeaderValueField
            End Get
            Set
                Me.authHeaderValueField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Declared Shadows, not Overrides, so code that holds this object as a
        ''' SoapHttpClientProtocol reaches MyBase.Url directly and skips the credential reset below.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Worked case: the constructor saw a local address, so UseDefaultCredentials is
                ' True and the flag is False. Setting Url to an address for which
                ' IsLocalFileSystemWebService returns False meets all three conditions and turns
                ' default credentials off. If the caller had set UseDefaultCredentials itself, or
                ' the old address was not local, or the new one is, the credentials stay as they
                ' are.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly, so useDefaultCredentialsSetExplicitly
                    ' stays False and this reset is not recorded as a caller's choice. Later Url
                    ' changes then fail the first condition, because the old address is no longer
                    ' local.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new address is stored only after the check, since the check must see the
                ' previous address in MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Declared Shadows, so only assignments made through this class's type reach the flag
        ''' below. A base-typed reference changes the credentials without marking them explicit.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment here, even of the value already held, marks the choice as
                ' explicit. From then on the Url setter leaves UseDefaultCredentials alone.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event UpdateSMSCreditCompleted As UpdateSMSCreditCompletedEventHandler
        
        '''<remarks/>
        Public Event getReportDateWiseCompleted As getReportDateWiseCompletedEventHandler
        
        '''<remarks/>
        Public Event getReportDateWise1Completed As getReportDateWise1CompletedEventHandler
        
        '''<remarks/>
        Public Event getReportMobileNumberwiseCompleted As getReportMobileNumberwiseCompletedEventHandler
        
        '''<remarks/>
        Public Event getReportMobileNumberwise1Completed As getReportMobileNumberwise1CompletedEventHandler
        
    End Class
    
End Namespace
