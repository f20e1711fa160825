' Declares the completion events for a SOAP web-service client class that inherits
' SoapHttpClientProtocol, with one event per remote operation and each event typed by its own
' handler delegate. Callers subscribe to these events to receive the results of asynchronous calls
' instead of blocking on the synchronous methods. Because the class is Partial, these declarations
' join the rest of Service1 into one type at compile time.
Namespace MelsaRex
    Partial Public Class Service1
        Inherits Global.System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Each event here uses a delegate named after it, so a handler's signature must match that
        ''' delegate rather than a general EventHandler.
        ''' </summary>
        Public Event getPayrollActivationDateCompleted As getPayrollActivationDateCompletedEventHandler

        Public Event getPayrollActiveModuleCompleted As getPayrollActiveModuleCompletedEventHandler

        Public Event getHeaderByIDCompleted As getHeaderByIDCompletedEventHandler

        Public Event getCustomerIDCompleted As getCustomerIDCompletedEventHandler

        Public Event VerifyADPCompleted As VerifyADPCompletedEventHandler

        Public Event GetGSTReturnDueDateCompleted As GetGSTReturnDueDateCompletedEventHandler

        Public Event GetActiveYearCompleted As GetActiveYearCompletedEventHandler

        Public Event ChangeCDKeyGSTCompleted As ChangeCDKeyGSTCompletedEventHandler

        Public Event CalculateTaxCompleted As CalculateTaxCompletedEventHandler

        Public Event HelloWorldCompleted As HelloWorldCompletedEventHandler

        Public Event GetPublicIPCompleted As GetPublicIPCompletedEventHandler

        Public Event GetMaildomaindetailCompleted As GetMaildomaindetailCompletedEventHandler

        Public Event CdkeyBlockCompleted As CdkeyBlockCompletedEventHandler

        Public Event GetPublicPortCompleted As GetPublicPortCompletedEventHandler

        Public Event UpdatePublicIPCompleted As UpdatePublicIPCompletedEventHandler

        Public Event CHKSTCompleted As CHKSTCompletedEventHandler

        Public Event GetOGCompleted As GetOGCompletedEventHandler

        Public Event CheckCDKeyGSTCompleted As CheckCDKeyGSTCompletedEventHandler

        ''' <summary>
        ''' Handlers are attached with AddHandler or a WithEvents field, and in Visual Basic raising
        ''' an event that has no subscribers does nothing.
        ''' </summary>
        Public Event SendMailwithAttachmentCompleted As SendMailwithAttachmentCompletedEventHandler

        Public Event BindPatchProductMasterCompleted As BindPatchProductMasterCompletedEventHandler

        Public Event SendMailCompleted As SendMailCompletedEventHandler

        Public Event UpdateSetupDownloadRequestCompleted As UpdateSetupDownloadRequestCompletedEventHandler

        Public Event SaveDetailExtCompleted As SaveDetailExtCompletedEventHandler

    End Class
End Namespace
