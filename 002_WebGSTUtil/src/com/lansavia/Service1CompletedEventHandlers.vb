Namespace com.lansavia

    ' The completion delegates of Service1's events, one per service operation. An operation that returns
    ' a value hands its <Operation>CompletedEventArgs; one that returns nothing hands AsyncCompletedEventArgs.

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub ActivateFinSysLicCompletedEventHandler(ByVal sender As Object, ByVal e As ActivateFinSysLicCompletedEventArgs)

    ''' <summary>
    ''' Handlers take ActivateSapb1LicCompletedEventArgs; sender comes typed only as Object, so a
    ''' handler that needs the Service1 must cast it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub ActivateSapb1LicCompletedEventHandler(ByVal sender As Object, ByVal e As ActivateSapb1LicCompletedEventArgs)

    ''' <summary>
    ''' A handler for ActivateSenderID must declare e as ActivateSenderIDCompletedEventArgs or a
    ''' type it converts to, or it won't bind.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub ActivateSenderIDCompletedEventHandler(ByVal sender As Object, ByVal e As ActivateSenderIDCompletedEventArgs)

    ''' <summary>
    ''' Completes ActivateSMSServiceDealer; its typed args carry that operation's outcome.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub ActivateSMSServiceDealerCompletedEventHandler(ByVal sender As Object, ByVal e As ActivateSMSServiceDealerCompletedEventArgs)

    ''' <summary>
    ''' AddAllMails returns nothing, so e is plain AsyncCompletedEventArgs, which gives only Error,
    ''' Cancelled and UserState.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub AddAllMailsCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' BindPatchProductMaster has its own args type, so its handler can't be shared with other
    ''' operations' events.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub BindPatchProductMasterCompletedEventHandler(ByVal sender As Object, ByVal e As BindPatchProductMasterCompletedEventArgs)

    ''' <summary>
    ''' Completes CalculateTax with CalculateTaxCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub CalculateTaxCompletedEventHandler(ByVal sender As Object, ByVal e As CalculateTaxCompletedEventArgs)

    ''' <summary>
    ''' Completes CdkeyBlock; its args type is separate from those of the other CD key operations
    ''' below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub CdkeyBlockCompletedEventHandler(ByVal sender As Object, ByVal e As CdkeyBlockCompletedEventArgs)

    ''' <summary>
    ''' ChangeCDKeyGST has its own args type, apart from CheckCDKeyGST's.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub ChangeCDKeyGSTCompletedEventHandler(ByVal sender As Object, ByVal e As ChangeCDKeyGSTCompletedEventArgs)

    ''' <summary>
    ''' CheckCDKey and CheckCDKeyGST below are separate operations, each with its own args type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub CheckCDKeyCompletedEventHandler(ByVal sender As Object, ByVal e As CheckCDKeyCompletedEventArgs)

    ''' <summary>
    ''' A handler for the GST key check declares e as CheckCDKeyGSTCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub CheckCDKeyGSTCompletedEventHandler(ByVal sender As Object, ByVal e As CheckCDKeyGSTCompletedEventArgs)

    ''' <summary>
    ''' Completes CheckD with CheckDCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub CheckDCompletedEventHandler(ByVal sender As Object, ByVal e As CheckDCompletedEventArgs)

    ''' <summary>
    ''' FinSys DSC status check; its args type is distinct from the Sapb1 one further down.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub CheckFinSysDSCStatusCompletedEventHandler(ByVal sender As Object, ByVal e As CheckFinSysDSCStatusCompletedEventArgs)

    ''' <summary>
    ''' FinSys licence check; it pairs with ActivateFinSysLic at the top of this namespace, but each
    ''' has its own args.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub CheckFinSysLicCompletedEventHandler(ByVal sender As Object, ByVal e As CheckFinSysLicCompletedEventArgs)

    ''' <summary>
    ''' Completes CheckLastRegistration.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub CheckLastRegistrationCompletedEventHandler(ByVal sender As Object, ByVal e As CheckLastRegistrationCompletedEventArgs)

    ''' <summary>
    ''' Completes CheckLicPeriod with its own args type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub CheckLicPeriodCompletedEventHandler(ByVal sender As Object, ByVal e As CheckLicPeriodCompletedEventArgs)

    ''' <summary>
    ''' Completes CheckModule.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub CheckModuleCompletedEventHandler(ByVal sender As Object, ByVal e As CheckModuleCompletedEventArgs)

    ''' <summary>
    ''' Completes CheckRequest.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub CheckRequestCompletedEventHandler(ByVal sender As Object, ByVal e As CheckRequestCompletedEventArgs)

    ''' <summary>
    ''' Sapb1 DSC status; its handler can't take CheckFinSysDSCStatusCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub CheckSapb1DSCStatusCompletedEventHandler(ByVal sender As Object, ByVal e As CheckSapb1DSCStatusCompletedEventArgs)

    ''' <summary>
    ''' Sapb1 licence check; the matching activation delegate is
    ''' ActivateSapb1LicCompletedEventHandler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub CheckSapb1LicCompletedEventHandler(ByVal sender As Object, ByVal e As CheckSapb1LicCompletedEventArgs)

    ''' <summary>
    ''' CheckSrv, CheckSrvGen and CheckSrvNew are three operations with three different args types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub CheckSrvCompletedEventHandler(ByVal sender As Object, ByVal e As CheckSrvCompletedEventArgs)

    ''' <summary>
    ''' Completes CheckSrvGen.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub CheckSrvGenCompletedEventHandler(ByVal sender As Object, ByVal e As CheckSrvGenCompletedEventArgs)

    ''' <summary>
    ''' Completes CheckSrvNew.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub CheckSrvNewCompletedEventHandler(ByVal sender As Object, ByVal e As CheckSrvNewCompletedEventArgs)

    ''' <summary>
    ''' Checkvalidity and its two ForTD variants below each take their own args type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub CheckvalidityCompletedEventHandler(ByVal sender As Object, ByVal e As CheckvalidityCompletedEventArgs)

    ''' <summary>
    ''' Completes CheckvalidityForTD; updatevalidityForTD near the end has a separate delegate.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub CheckvalidityForTDCompletedEventHandler(ByVal sender As Object, ByVal e As CheckvalidityForTDCompletedEventArgs)

    ''' <summary>
    ''' Completes CheckvalidityForTDNew.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub CheckvalidityForTDNewCompletedEventHandler(ByVal sender As Object, ByVal e As CheckvalidityForTDNewCompletedEventArgs)

    ''' <summary>
    ''' Completes CHKST; the name is kept exactly as the service spells it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub CHKSTCompletedEventHandler(ByVal sender As Object, ByVal e As CHKSTCompletedEventArgs)

    ''' <summary>
    ''' Setup download request creation; UpdateSetupDownloadRequest has its own delegate further
    ''' down.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub CreateSetupDownloadRequestCompletedEventHandler(ByVal sender As Object, ByVal e As CreateSetupDownloadRequestCompletedEventArgs)

    ''' <summary>
    ''' Completes DeleteSMSSenderName, the opposite of setSMSSenderName below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub DeleteSMSSenderNameCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteSMSSenderNameCompletedEventArgs)

    ''' <summary>
    ''' Completes GetActiveYear.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub GetActiveYearCompletedEventHandler(ByVal sender As Object, ByVal e As GetActiveYearCompletedEventArgs)

    ''' <summary>
    ''' DND company list; setDNDSMSService and removeDNDSMSService have their own delegates.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub getAllDNDActivatedCompanyCompletedEventHandler(ByVal sender As Object, ByVal e As getAllDNDActivatedCompanyCompletedEventArgs)

    ''' <summary>
    ''' getBalanceSMS and newgetBalanceSMS further down are separate operations with different args.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub getBalanceSMSCompletedEventHandler(ByVal sender As Object, ByVal e As getBalanceSMSCompletedEventArgs)

    ''' <summary>
    ''' Completes getClient.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub getClientCompletedEventHandler(ByVal sender As Object, ByVal e As getClientCompletedEventArgs)

    ''' <summary>
    ''' GetCusID and getCustomerID below are different operations, each with its own args type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub GetCusIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetCusIDCompletedEventArgs)

    ''' <summary>
    ''' Completes getCustomerID.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub getCustomerIDCompletedEventHandler(ByVal sender As Object, ByVal e As getCustomerIDCompletedEventArgs)

    ''' <summary>
    ''' Completes getDomainDetail.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub getDomainDetailCompletedEventHandler(ByVal sender As Object, ByVal e As getDomainDetailCompletedEventArgs)

    ''' <summary>
    ''' Completes getEventCalander; the spelling is kept exactly as the service spells it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub getEventCalanderCompletedEventHandler(ByVal sender As Object, ByVal e As getEventCalanderCompletedEventArgs)

    ''' <summary>
    ''' Completes getEventMaster.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub getEventMasterCompletedEventHandler(ByVal sender As Object, ByVal e As getEventMasterCompletedEventArgs)

    ''' <summary>
    ''' Completes GetGSTReturnDueDate.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub GetGSTReturnDueDateCompletedEventHandler(ByVal sender As Object, ByVal e As GetGSTReturnDueDateCompletedEventArgs)

    ''' <summary>
    ''' Completes GetHash.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub GetHashCompletedEventHandler(ByVal sender As Object, ByVal e As GetHashCompletedEventArgs)

    ''' <summary>
    ''' Completes getHeaderByID.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub getHeaderByIDCompletedEventHandler(ByVal sender As Object, ByVal e As getHeaderByIDCompletedEventArgs)

    ''' <summary>
    ''' Completes GetMaildomaindetail.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub GetMaildomaindetailCompletedEventHandler(ByVal sender As Object, ByVal e As GetMaildomaindetailCompletedEventArgs)

    ''' <summary>
    ''' getMan is what Service1.GetManDetails calls, directly rather than through this event, and it
    ''' answers a ManDetails.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub getManCompletedEventHandler(ByVal sender As Object, ByVal e As getManCompletedEventArgs)

    ''' <summary>
    ''' getManNew has its own args type, distinct from getMan's.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub getManNewCompletedEventHandler(ByVal sender As Object, ByVal e As getManNewCompletedEventArgs)

    ''' <summary>
    ''' GetMsgDetail and GetMsgDetailNew each have their own args type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub GetMsgDetailCompletedEventHandler(ByVal sender As Object, ByVal e As GetMsgDetailCompletedEventArgs)

    ''' <summary>
    ''' Completes GetMsgDetailNew.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub GetMsgDetailNewCompletedEventHandler(ByVal sender As Object, ByVal e As GetMsgDetailNewCompletedEventArgs)

    ''' <summary>
    ''' Completes Getnews.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub GetnewsCompletedEventHandler(ByVal sender As Object, ByVal e As GetnewsCompletedEventArgs)

    ''' <summary>
    ''' Completes GetOG.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub GetOGCompletedEventHandler(ByVal sender As Object, ByVal e As GetOGCompletedEventArgs)

    ''' <summary>
    ''' GetPayDetail and GetPayDetailWeb are separate operations with separate args.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub GetPayDetailCompletedEventHandler(ByVal sender As Object, ByVal e As GetPayDetailCompletedEventArgs)

    ''' <summary>
    ''' Completes GetPayDetailWeb.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub GetPayDetailWebCompletedEventHandler(ByVal sender As Object, ByVal e As GetPayDetailWebCompletedEventArgs)

    ''' <summary>
    ''' Completes getPayrollActivationDate.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub getPayrollActivationDateCompletedEventHandler(ByVal sender As Object, ByVal e As getPayrollActivationDateCompletedEventArgs)

    ''' <summary>
    ''' Completes getPayrollActiveModule.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub getPayrollActiveModuleCompletedEventHandler(ByVal sender As Object, ByVal e As getPayrollActiveModuleCompletedEventArgs)

    ''' <summary>
    ''' GetPendingSMS and newGetPendingSMS further down take different args types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub GetPendingSMSCompletedEventHandler(ByVal sender As Object, ByVal e As GetPendingSMSCompletedEventArgs)

    ''' <summary>
    ''' Completes GetPublicIP; UpdatePublicIP has its own delegate.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub GetPublicIPCompletedEventHandler(ByVal sender As Object, ByVal e As GetPublicIPCompletedEventArgs)

    ''' <summary>
    ''' Completes GetPublicPort.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub GetPublicPortCompletedEventHandler(ByVal sender As Object, ByVal e As GetPublicPortCompletedEventArgs)

    ''' <summary>
    ''' Each report operation and its "1" variant has its own args type, so their handlers can't be
    ''' swapped.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub getReportDateWiseCompletedEventHandler(ByVal sender As Object, ByVal e As getReportDateWiseCompletedEventArgs)

    ''' <summary>
    ''' Completes getReportDateWise1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub getReportDateWise1CompletedEventHandler(ByVal sender As Object, ByVal e As getReportDateWise1CompletedEventArgs)

    ''' <summary>
    ''' Completes getReportMobileNumberwise.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub getReportMobileNumberwiseCompletedEventHandler(ByVal sender As Object, ByVal e As getReportMobileNumberwiseCompletedEventArgs)

    ''' <summary>
    ''' Completes getReportMobileNumberwise1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub getReportMobileNumberwise1CompletedEventHandler(ByVal sender As Object, ByVal e As getReportMobileNumberwise1CompletedEventArgs)

    ''' <summary>
    ''' Completes getReportNameWise.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub getReportNameWiseCompletedEventHandler(ByVal sender As Object, ByVal e As getReportNameWiseCompletedEventArgs)

    ''' <summary>
    ''' Completes getReportNameWise1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub getReportNameWise1CompletedEventHandler(ByVal sender As Object, ByVal e As getReportNameWise1CompletedEventArgs)

    ''' <summary>
    ''' Completes getReportTextwise.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub getReportTextwiseCompletedEventHandler(ByVal sender As Object, ByVal e As getReportTextwiseCompletedEventArgs)

    ''' <summary>
    ''' Completes getReportTextwise1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub getReportTextwise1CompletedEventHandler(ByVal sender As Object, ByVal e As getReportTextwise1CompletedEventArgs)

    ''' <summary>
    ''' Completes GetServer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub GetServerCompletedEventHandler(ByVal sender As Object, ByVal e As GetServerCompletedEventArgs)

    ''' <summary>
    ''' GetSig and GetSigFromByte each have their own args type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub GetSigCompletedEventHandler(ByVal sender As Object, ByVal e As GetSigCompletedEventArgs)

    ''' <summary>
    ''' Completes GetSigFromByte.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub GetSigFromByteCompletedEventHandler(ByVal sender As Object, ByVal e As GetSigFromByteCompletedEventArgs)

    ''' <summary>
    ''' Completes getSMSSenderName; setting and deleting the name have their own delegates.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub getSMSSenderNameCompletedEventHandler(ByVal sender As Object, ByVal e As getSMSSenderNameCompletedEventArgs)

    ''' <summary>
    ''' Completes GetSrvDate.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub GetSrvDateCompletedEventHandler(ByVal sender As Object, ByVal e As GetSrvDateCompletedEventArgs)

    ''' <summary>
    ''' Completes GetVerDetail.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub GetVerDetailCompletedEventHandler(ByVal sender As Object, ByVal e As GetVerDetailCompletedEventArgs)

    ''' <summary>
    ''' Completes HelloWorld, with its own typed args.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub HelloWorldCompletedEventHandler(ByVal sender As Object, ByVal e As HelloWorldCompletedEventArgs)

    ''' <summary>
    ''' Returns nothing: e gives only Error, Cancelled and UserState.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub InsertbVATFeedBackCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' InsertDemoFeedback also returns nothing, so e is plain AsyncCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub InsertDemoFeedbackCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' IsValidUser, IsValidUserDVAT and NewIsValidUser each take their own args type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub IsValidUserCompletedEventHandler(ByVal sender As Object, ByVal e As IsValidUserCompletedEventArgs)

    ''' <summary>
    ''' Completes IsValidUserDVAT.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub IsValidUserDVATCompletedEventHandler(ByVal sender As Object, ByVal e As IsValidUserDVATCompletedEventArgs)

    ''' <summary>
    ''' Completes LogTdsDetail.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub LogTdsDetailCompletedEventHandler(ByVal sender As Object, ByVal e As LogTdsDetailCompletedEventArgs)

    ''' <summary>
    ''' The "new" balance query; it is separate from getBalanceSMS.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub newgetBalanceSMSCompletedEventHandler(ByVal sender As Object, ByVal e As newgetBalanceSMSCompletedEventArgs)

    ''' <summary>
    ''' Completes newGetPendingSMS.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub newGetPendingSMSCompletedEventHandler(ByVal sender As Object, ByVal e As newGetPendingSMSCompletedEventArgs)

    ''' <summary>
    ''' Completes NewIsValidUser.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub NewIsValidUserCompletedEventHandler(ByVal sender As Object, ByVal e As NewIsValidUserCompletedEventArgs)

    ''' <summary>
    ''' Completes removeDNDSMSService.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub removeDNDSMSServiceCompletedEventHandler(ByVal sender As Object, ByVal e As removeDNDSMSServiceCompletedEventArgs)

    ''' <summary>
    ''' SaveDetail and SaveDetailExt have different args types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub SaveDetailCompletedEventHandler(ByVal sender As Object, ByVal e As SaveDetailCompletedEventArgs)

    ''' <summary>
    ''' Completes SaveDetailExt.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub SaveDetailExtCompletedEventHandler(ByVal sender As Object, ByVal e As SaveDetailExtCompletedEventArgs)

    ''' <summary>
    ''' SendAllMail returns nothing; a handler can only look at e.Error, e.Cancelled and
    ''' e.UserState.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub SendAllMailCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' The table variant of SendAllMail also gives plain AsyncCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub SendAllMail_WithTableCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' The bulk SMS sends from here down to SendBulkSMSWithoutDeletenew return nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub SendBulkSMSCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' Completes SendBulkSMSWithoutDelete, which returns nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub SendBulkSMSWithoutDeleteCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' Completes SendBulkSMSWithoutDeletenew, which returns nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub SendBulkSMSWithoutDeletenewCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' Unlike SendAllMail, SendMail has its own typed args.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub SendMailCompletedEventHandler(ByVal sender As Object, ByVal e As SendMailCompletedEventArgs)

    ''' <summary>
    ''' Completes SendMailwithAttachment with typed args.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub SendMailwithAttachmentCompletedEventHandler(ByVal sender As Object, ByVal e As SendMailwithAttachmentCompletedEventArgs)

    ''' <summary>
    ''' SendPendingSMS returns nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub SendPendingSMSCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' SendPendingSMSNew returns nothing either.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub SendPendingSMSNewCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' Completes setDNDSMSService.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub setDNDSMSServiceCompletedEventHandler(ByVal sender As Object, ByVal e As setDNDSMSServiceCompletedEventArgs)

    ''' <summary>
    ''' Completes setSMSSenderName.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub setSMSSenderNameCompletedEventHandler(ByVal sender As Object, ByVal e As setSMSSenderNameCompletedEventArgs)

    ''' <summary>
    ''' Completes test11.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub test11CompletedEventHandler(ByVal sender As Object, ByVal e As test11CompletedEventArgs)

    ''' <summary>
    ''' Completes testSMS.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub testSMSCompletedEventHandler(ByVal sender As Object, ByVal e As testSMSCompletedEventArgs)

    ''' <summary>
    ''' Completes UpdatePublicIP.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub UpdatePublicIPCompletedEventHandler(ByVal sender As Object, ByVal e As UpdatePublicIPCompletedEventArgs)

    ''' <summary>
    ''' Completes UpdateSetupDownloadRequest.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub UpdateSetupDownloadRequestCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateSetupDownloadRequestCompletedEventArgs)

    ''' <summary>
    ''' Completes UpdateSMSCredit.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub UpdateSMSCreditCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateSMSCreditCompletedEventArgs)

    ''' <summary>
    ''' Completes updatevalidityForTD, with its own args type, apart from the check operations'.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub updatevalidityForTDCompletedEventHandler(ByVal sender As Object, ByVal e As updatevalidityForTDCompletedEventArgs)

    ''' <summary>
    ''' VerifyADP is the last operation in this list; its handler takes VerifyADPCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")> _
    Public Delegate Sub VerifyADPCompletedEventHandler(ByVal sender As Object, ByVal e As VerifyADPCompletedEventArgs)

End Namespace
