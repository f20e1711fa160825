' Declares the completion events of a SOAP-over-HTTP client proxy as one part of the partial class
' Service1. Each event has its own matching CompletedEventHandler delegate type. Callers get
' results by attaching handlers with AddHandler or through a WithEvents field.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.lansavia

    Partial Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Only code inside Service1 can fire this or any event here, through RaiseEvent. Outside
        ''' code can only attach and detach handlers, and each handler must match the event's
        ''' delegate signature.
        ''' </summary>
        Public Event GetPublicIPCompleted As GetPublicIPCompletedEventHandler

        Public Event GetMaildomaindetailCompleted As GetMaildomaindetailCompletedEventHandler

        Public Event CdkeyBlockCompleted As CdkeyBlockCompletedEventHandler

        Public Event GetPublicPortCompleted As GetPublicPortCompletedEventHandler

        Public Event UpdatePublicIPCompleted As UpdatePublicIPCompletedEventHandler

        Public Event CHKSTCompleted As CHKSTCompletedEventHandler

        Public Event GetOGCompleted As GetOGCompletedEventHandler

        Public Event CheckCDKeyGSTCompleted As CheckCDKeyGSTCompletedEventHandler

        Public Event SendMailwithAttachmentCompleted As SendMailwithAttachmentCompletedEventHandler

        Public Event BindPatchProductMasterCompleted As BindPatchProductMasterCompletedEventHandler

        Public Event SendMailCompleted As SendMailCompletedEventHandler

        Public Event UpdateSetupDownloadRequestCompleted As UpdateSetupDownloadRequestCompletedEventHandler

        ''' <summary>
        ''' This is separate from SaveDetailCompleted below, so a handler attached to one of the two
        ''' is not called for the other.
        ''' </summary>
        Public Event SaveDetailExtCompleted As SaveDetailExtCompletedEventHandler

        Public Event SaveDetailCompleted As SaveDetailCompletedEventHandler

        Public Event LogTdsDetailCompleted As LogTdsDetailCompletedEventHandler

        Public Event CheckDCompleted As CheckDCompletedEventHandler

        Public Event CreateSetupDownloadRequestCompleted As CreateSetupDownloadRequestCompletedEventHandler

        Public Event CheckRequestCompleted As CheckRequestCompletedEventHandler

        Public Event GetSrvDateCompleted As GetSrvDateCompletedEventHandler

        Public Event GetnewsCompleted As GetnewsCompletedEventHandler

        Public Event GetHashCompleted As GetHashCompletedEventHandler

        Public Event CheckLicPeriodCompleted As CheckLicPeriodCompletedEventHandler

        Public Event CheckModuleCompleted As CheckModuleCompletedEventHandler

        Public Event CheckSrvNewCompleted As CheckSrvNewCompletedEventHandler

        ''' <summary>
        ''' This is separate from CheckvalidityForTDCompleted, so code that uses both variants must
        ''' subscribe to each one.
        ''' </summary>
        Public Event CheckvalidityForTDNewCompleted As CheckvalidityForTDNewCompletedEventHandler

        Public Event CheckvalidityForTDCompleted As CheckvalidityForTDCompletedEventHandler

        ''' <summary>
        ''' Visual Basic ignores case, so this lowercase name still blocks any other member of this
        ''' class spelled UpdatevalidityForTDCompleted.
        ''' </summary>
        Public Event updatevalidityForTDCompleted As updatevalidityForTDCompletedEventHandler

    End Class

End Namespace
