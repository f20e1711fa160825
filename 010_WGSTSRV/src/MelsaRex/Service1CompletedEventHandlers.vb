' The delegates of the MelsaRex.Service1 proxy's *Completed events, one for each event, taking the
' event-args type that the proxy raises (Reference.vb, Service1*.vb, ServiceBSB71.asmx.vb).
Namespace MelsaRex

    ''' <summary>
    ''' Its argument's Result reads slot 0 as an Object with no conversion, after throwing if the
    ''' call failed or was cancelled.
    ''' </summary>
    Public Delegate Sub SaveDetailCompletedEventHandler(ByVal sender As Object, ByVal e As SaveDetailCompletedEventArgs)

    ''' <summary>
    ''' The event args expose Result from slot 0 and errorMsg from slot 1, and both throw on a
    ''' failed or cancelled call.
    ''' </summary>
    Public Delegate Sub LogTdsDetailCompletedEventHandler(ByVal sender As Object, ByVal e As LogTdsDetailCompletedEventArgs)

    Public Delegate Sub CheckDCompletedEventHandler(ByVal sender As Object, ByVal e As CheckDCompletedEventArgs)

    ''' <summary>
    ''' A handler gets a String Result from slot 0; reading it throws when Error is set or the call
    ''' was cancelled.
    ''' </summary>
    Public Delegate Sub CreateSetupDownloadRequestCompletedEventHandler(ByVal sender As Object, ByVal e As CreateSetupDownloadRequestCompletedEventArgs)

    Public Delegate Sub CheckRequestCompletedEventHandler(ByVal sender As Object, ByVal e As CheckRequestCompletedEventArgs)

    ''' <summary>
    ''' The args return the reply as an unparsed String, so any date handling is left to the
    ''' handler.
    ''' </summary>
    Public Delegate Sub GetSrvDateCompletedEventHandler(ByVal sender As Object, ByVal e As GetSrvDateCompletedEventArgs)

    ''' <summary>
    ''' GetnewsCompletedEventArgs gives a String Result and throws on error or cancellation before
    ''' reading it.
    ''' </summary>
    Public Delegate Sub GetnewsCompletedEventHandler(ByVal sender As Object, ByVal e As GetnewsCompletedEventArgs)

    ''' <summary>
    ''' GetHashCompletedEventArgs returns slot 0 as a String once the error and cancel check passes.
    ''' </summary>
    Public Delegate Sub GetHashCompletedEventHandler(ByVal sender As Object, ByVal e As GetHashCompletedEventArgs)

    Public Delegate Sub CheckLicPeriodCompletedEventHandler(ByVal sender As Object, ByVal e As CheckLicPeriodCompletedEventArgs)

    Public Delegate Sub CheckModuleCompletedEventHandler(ByVal sender As Object, ByVal e As CheckModuleCompletedEventArgs)

    Public Delegate Sub CheckSrvNewCompletedEventHandler(ByVal sender As Object, ByVal e As CheckSrvNewCompletedEventArgs)

    ''' <summary>
    ''' The args hand back a Byte() Result; a Nothing slot arrives as Nothing.
    ''' </summary>
    Public Delegate Sub CheckvalidityForTDNewCompletedEventHandler(ByVal sender As Object, ByVal e As CheckvalidityForTDNewCompletedEventArgs)

    ''' <summary>
    ''' Same shape as the New variant above: a Byte() Result guarded by the error and cancel check.
    ''' </summary>
    Public Delegate Sub CheckvalidityForTDCompletedEventHandler(ByVal sender As Object, ByVal e As CheckvalidityForTDCompletedEventArgs)

    Public Delegate Sub updatevalidityForTDCompletedEventHandler(ByVal sender As Object, ByVal e As updatevalidityForTDCompletedEventArgs)

    Public Delegate Sub CheckvalidityCompletedEventHandler(ByVal sender As Object, ByVal e As CheckvalidityCompletedEventArgs)

    Public Delegate Sub CheckSrvCompletedEventHandler(ByVal sender As Object, ByVal e As CheckSrvCompletedEventArgs)

    Public Delegate Sub CheckSrvGenCompletedEventHandler(ByVal sender As Object, ByVal e As CheckSrvGenCompletedEventArgs)

    ''' <summary>
    ''' The Boolean Result reads a Nothing slot as False, so handlers cannot tell a missing value
    ''' from false.
    ''' </summary>
    Public Delegate Sub GetMsgDetailNewCompletedEventHandler(ByVal sender As Object, ByVal e As GetMsgDetailNewCompletedEventArgs)

    ''' <summary>
    ''' Handlers receive a Boolean Result that throws instead of returning False when the call
    ''' failed.
    ''' </summary>
    Public Delegate Sub GetMsgDetailCompletedEventHandler(ByVal sender As Object, ByVal e As GetMsgDetailCompletedEventArgs)

    ''' <summary>
    ''' GetVerDetailCompletedEventArgs converts slot 0 to Boolean after the error and cancel check.
    ''' </summary>
    Public Delegate Sub GetVerDetailCompletedEventHandler(ByVal sender As Object, ByVal e As GetVerDetailCompletedEventArgs)

    ''' <summary>
    ''' The args give a Boolean Result; on a cancelled call reading it throws
    ''' InvalidOperationException.
    ''' </summary>
    Public Delegate Sub GetPayDetailCompletedEventHandler(ByVal sender As Object, ByVal e As GetPayDetailCompletedEventArgs)

    ''' <summary>
    ''' The Boolean Result here works the same as GetPayDetail's, with its own event args type.
    ''' </summary>
    Public Delegate Sub GetPayDetailWebCompletedEventHandler(ByVal sender As Object, ByVal e As GetPayDetailWebCompletedEventArgs)

    ''' <summary>
    ''' GetSigCompletedEventArgs returns slot 0 as a Byte() once the call is known to have
    ''' succeeded.
    ''' </summary>
    Public Delegate Sub GetSigCompletedEventHandler(ByVal sender As Object, ByVal e As GetSigCompletedEventArgs)

    ''' <summary>
    ''' The Byte() Result is the array stored in the reply itself, not a copy.
    ''' </summary>
    Public Delegate Sub GetSigFromByteCompletedEventHandler(ByVal sender As Object, ByVal e As GetSigFromByteCompletedEventArgs)

    Public Delegate Sub getReportTextwiseCompletedEventHandler(ByVal sender As Object, ByVal e As getReportTextwiseCompletedEventArgs)

    Public Delegate Sub getReportTextwise1CompletedEventHandler(ByVal sender As Object, ByVal e As getReportTextwise1CompletedEventArgs)

    Public Delegate Sub getReportNameWiseCompletedEventHandler(ByVal sender As Object, ByVal e As getReportNameWiseCompletedEventArgs)

    Public Delegate Sub getReportNameWise1CompletedEventHandler(ByVal sender As Object, ByVal e As getReportNameWise1CompletedEventArgs)

    Public Delegate Sub IsValidUserCompletedEventHandler(ByVal sender As Object, ByVal e As IsValidUserCompletedEventArgs)

    Public Delegate Sub IsValidUserDVATCompletedEventHandler(ByVal sender As Object, ByVal e As IsValidUserDVATCompletedEventArgs)

    Public Delegate Sub NewIsValidUserCompletedEventHandler(ByVal sender As Object, ByVal e As NewIsValidUserCompletedEventArgs)

    Public Delegate Sub getEventCalanderCompletedEventHandler(ByVal sender As Object, ByVal e As getEventCalanderCompletedEventArgs)

    Public Delegate Sub getEventMasterCompletedEventHandler(ByVal sender As Object, ByVal e As getEventMasterCompletedEventArgs)

    Public Delegate Sub ActivateSMSServiceDealerCompletedEventHandler(ByVal sender As Object, ByVal e As ActivateSMSServiceDealerCompletedEventArgs)

    Public Delegate Sub test11CompletedEventHandler(ByVal sender As Object, ByVal e As test11CompletedEventArgs)

    Public Delegate Sub setDNDSMSServiceCompletedEventHandler(ByVal sender As Object, ByVal e As setDNDSMSServiceCompletedEventArgs)

    Public Delegate Sub removeDNDSMSServiceCompletedEventHandler(ByVal sender As Object, ByVal e As removeDNDSMSServiceCompletedEventArgs)

    Public Delegate Sub getAllDNDActivatedCompanyCompletedEventHandler(ByVal sender As Object, ByVal e As getAllDNDActivatedCompanyCompletedEventArgs)

    Public Delegate Sub CheckLastRegistrationCompletedEventHandler(ByVal sender As Object, ByVal e As CheckLastRegistrationCompletedEventArgs)

    Public Delegate Sub CheckCDKeyCompletedEventHandler(ByVal sender As Object, ByVal e As CheckCDKeyCompletedEventArgs)

    Public Delegate Sub testSMSCompletedEventHandler(ByVal sender As Object, ByVal e As testSMSCompletedEventArgs)

    Public Delegate Sub getDomainDetailCompletedEventHandler(ByVal sender As Object, ByVal e As getDomainDetailCompletedEventArgs)

    Public Delegate Sub getManCompletedEventHandler(ByVal sender As Object, ByVal e As getManCompletedEventArgs)

    Public Delegate Sub getManNewCompletedEventHandler(ByVal sender As Object, ByVal e As getManNewCompletedEventArgs)

    Public Delegate Sub getSMSSenderNameCompletedEventHandler(ByVal sender As Object, ByVal e As getSMSSenderNameCompletedEventArgs)

    Public Delegate Sub setSMSSenderNameCompletedEventHandler(ByVal sender As Object, ByVal e As setSMSSenderNameCompletedEventArgs)

    ''' <summary>
    ''' The args give a Boolean Result, where a Nothing slot reads as False.
    ''' </summary>
    Public Delegate Sub DeleteSMSSenderNameCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteSMSSenderNameCompletedEventArgs)

    Public Delegate Sub UpdateSMSCreditCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateSMSCreditCompletedEventArgs)

    Public Delegate Sub getReportDateWiseCompletedEventHandler(ByVal sender As Object, ByVal e As getReportDateWiseCompletedEventArgs)

    Public Delegate Sub getReportDateWise1CompletedEventHandler(ByVal sender As Object, ByVal e As getReportDateWise1CompletedEventArgs)

    Public Delegate Sub getReportMobileNumberwiseCompletedEventHandler(ByVal sender As Object, ByVal e As getReportMobileNumberwiseCompletedEventArgs)

    Public Delegate Sub getReportMobileNumberwise1CompletedEventHandler(ByVal sender As Object, ByVal e As getReportMobileNumberwise1CompletedEventArgs)

    Public Delegate Sub getPayrollActivationDateCompletedEventHandler(ByVal sender As Object, ByVal e As getPayrollActivationDateCompletedEventArgs)

    Public Delegate Sub getPayrollActiveModuleCompletedEventHandler(ByVal sender As Object, ByVal e As getPayrollActiveModuleCompletedEventArgs)

    Public Delegate Sub getHeaderByIDCompletedEventHandler(ByVal sender As Object, ByVal e As getHeaderByIDCompletedEventArgs)

    Public Delegate Sub getCustomerIDCompletedEventHandler(ByVal sender As Object, ByVal e As getCustomerIDCompletedEventArgs)

    Public Delegate Sub VerifyADPCompletedEventHandler(ByVal sender As Object, ByVal e As VerifyADPCompletedEventArgs)

    ''' <summary>
    ''' A handler gets the reply as an unparsed String Result, guarded by the error and cancel
    ''' check.
    ''' </summary>
    Public Delegate Sub GetGSTReturnDueDateCompletedEventHandler(ByVal sender As Object, ByVal e As GetGSTReturnDueDateCompletedEventArgs)

    ''' <summary>
    ''' The args cast slot 0 to ActData only after confirming the call neither failed nor was
    ''' cancelled.
    ''' </summary>
    Public Delegate Sub GetActiveYearCompletedEventHandler(ByVal sender As Object, ByVal e As GetActiveYearCompletedEventArgs)

    Public Delegate Sub ChangeCDKeyGSTCompletedEventHandler(ByVal sender As Object, ByVal e As ChangeCDKeyGSTCompletedEventArgs)

    Public Delegate Sub CalculateTaxCompletedEventHandler(ByVal sender As Object, ByVal e As CalculateTaxCompletedEventArgs)

    ''' <summary>
    ''' HelloWorldCompletedEventArgs returns a String Result, or throws if the call failed.
    ''' </summary>
    Public Delegate Sub HelloWorldCompletedEventHandler(ByVal sender As Object, ByVal e As HelloWorldCompletedEventArgs)

    ''' <summary>
    ''' The String Result is returned exactly as received, with no parsing.
    ''' </summary>
    Public Delegate Sub GetPublicIPCompletedEventHandler(ByVal sender As Object, ByVal e As GetPublicIPCompletedEventArgs)

    ''' <summary>
    ''' The args return the DataSet held in slot 0, after the error and cancel check.
    ''' </summary>
    Public Delegate Sub GetMaildomaindetailCompletedEventHandler(ByVal sender As Object, ByVal e As GetMaildomaindetailCompletedEventArgs)

    Public Delegate Sub CdkeyBlockCompletedEventHandler(ByVal sender As Object, ByVal e As CdkeyBlockCompletedEventArgs)

    ''' <summary>
    ''' The reply arrives as a String Result, not a number, so the handler parses it if needed.
    ''' </summary>
    Public Delegate Sub GetPublicPortCompletedEventHandler(ByVal sender As Object, ByVal e As GetPublicPortCompletedEventArgs)

    Public Delegate Sub UpdatePublicIPCompletedEventHandler(ByVal sender As Object, ByVal e As UpdatePublicIPCompletedEventArgs)

    Public Delegate Sub CHKSTCompletedEventHandler(ByVal sender As Object, ByVal e As CHKSTCompletedEventArgs)

    ''' <summary>
    ''' GetOGCompletedEventArgs reads slot 0 as a String after checking Error and Cancelled.
    ''' </summary>
    Public Delegate Sub GetOGCompletedEventHandler(ByVal sender As Object, ByVal e As GetOGCompletedEventArgs)

    Public Delegate Sub CheckCDKeyGSTCompletedEventHandler(ByVal sender As Object, ByVal e As CheckCDKeyGSTCompletedEventArgs)

    ''' <summary>
    ''' A handler receives a String Result; a Nothing slot comes back as Nothing.
    ''' </summary>
    Public Delegate Sub SendMailwithAttachmentCompletedEventHandler(ByVal sender As Object, ByVal e As SendMailwithAttachmentCompletedEventArgs)

    Public Delegate Sub BindPatchProductMasterCompletedEventHandler(ByVal sender As Object, ByVal e As BindPatchProductMasterCompletedEventArgs)

    ''' <summary>
    ''' SendMailCompletedEventArgs gives a String Result guarded by the same error and cancel check.
    ''' </summary>
    Public Delegate Sub SendMailCompletedEventHandler(ByVal sender As Object, ByVal e As SendMailCompletedEventArgs)

    Public Delegate Sub UpdateSetupDownloadRequestCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateSetupDownloadRequestCompletedEventArgs)

    ''' <summary>
    ''' The args return slot 0 untyped as an Object, so the handler casts it itself.
    ''' </summary>
    Public Delegate Sub SaveDetailExtCompletedEventHandler(ByVal sender As Object, ByVal e As SaveDetailExtCompletedEventArgs)

    ''' <summary>
    ''' Uses the plain AsyncCompletedEventArgs, so the handler sees only Error, Cancelled and
    ''' UserState and gets no Result.
    ''' </summary>
    Public Delegate Sub SendBulkSMSCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' No reply value reaches the handler; only the base Error, Cancelled and UserState are
    ''' available.
    ''' </summary>
    Public Delegate Sub SendPendingSMSNewCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' Takes the base event args type, so success is judged only from Error and Cancelled.
    ''' </summary>
    Public Delegate Sub SendPendingSMSCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' The Short Result reads a Nothing slot as 0, and an out-of-range value throws
    ''' OverflowException.
    ''' </summary>
    Public Delegate Sub GetPendingSMSCompletedEventHandler(ByVal sender As Object, ByVal e As GetPendingSMSCompletedEventArgs)

    Public Delegate Sub newGetPendingSMSCompletedEventHandler(ByVal sender As Object, ByVal e As newGetPendingSMSCompletedEventArgs)

    ''' <summary>
    ''' GetCusIDCompletedEventArgs returns slot 0 as a String after the error and cancel check.
    ''' </summary>
    Public Delegate Sub GetCusIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetCusIDCompletedEventArgs)

    Public Delegate Sub ActivateSapb1LicCompletedEventHandler(ByVal sender As Object, ByVal e As ActivateSapb1LicCompletedEventArgs)

    Public Delegate Sub CheckSapb1LicCompletedEventHandler(ByVal sender As Object, ByVal e As CheckSapb1LicCompletedEventArgs)

    Public Delegate Sub CheckSapb1DSCStatusCompletedEventHandler(ByVal sender As Object, ByVal e As CheckSapb1DSCStatusCompletedEventArgs)

    Public Delegate Sub ActivateFinSysLicCompletedEventHandler(ByVal sender As Object, ByVal e As ActivateFinSysLicCompletedEventArgs)

    Public Delegate Sub CheckFinSysDSCStatusCompletedEventHandler(ByVal sender As Object, ByVal e As CheckFinSysDSCStatusCompletedEventArgs)

    Public Delegate Sub CheckFinSysLicCompletedEventHandler(ByVal sender As Object, ByVal e As CheckFinSysLicCompletedEventArgs)

    ''' <summary>
    ''' The Integer Result reads a Nothing slot as 0, and reading it throws when the call failed.
    ''' </summary>
    Public Delegate Sub GetServerCompletedEventHandler(ByVal sender As Object, ByVal e As GetServerCompletedEventArgs)

    ''' <summary>
    ''' Takes the plain AsyncCompletedEventArgs, so there is no Result, only Error, Cancelled and
    ''' UserState.
    ''' </summary>
    Public Delegate Sub SendAllMailCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' Handlers get only the base completion state; no reply value is carried.
    ''' </summary>
    Public Delegate Sub SendAllMail_WithTableCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' Uses the base args type, so a handler learns only whether the call failed or was cancelled.
    ''' </summary>
    Public Delegate Sub AddAllMailsCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    Public Delegate Sub getClientCompletedEventHandler(ByVal sender As Object, ByVal e As getClientCompletedEventArgs)

    ''' <summary>
    ''' No Result is available here; only Error, Cancelled and UserState from the base args.
    ''' </summary>
    Public Delegate Sub InsertbVATFeedBackCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' The base AsyncCompletedEventArgs carries the outcome, with no reply value.
    ''' </summary>
    Public Delegate Sub InsertDemoFeedbackCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    Public Delegate Sub getBalanceSMSCompletedEventHandler(ByVal sender As Object, ByVal e As getBalanceSMSCompletedEventArgs)

    Public Delegate Sub newgetBalanceSMSCompletedEventHandler(ByVal sender As Object, ByVal e As newgetBalanceSMSCompletedEventArgs)

    ''' <summary>
    ''' Handlers receive only the base completion state, not a reply value.
    ''' </summary>
    Public Delegate Sub SendBulkSMSWithoutDeleteCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' Uses the base args type, so a handler checks only Error and Cancelled for the outcome.
    ''' </summary>
    Public Delegate Sub SendBulkSMSWithoutDeletenewCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    Public Delegate Sub ActivateSenderIDCompletedEventHandler(ByVal sender As Object, ByVal e As ActivateSenderIDCompletedEventArgs)
End Namespace
