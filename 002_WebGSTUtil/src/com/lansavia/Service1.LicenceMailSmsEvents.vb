Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.lansavia
    
    Partial Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Event CheckvalidityCompleted As CheckvalidityCompletedEventHandler
        
        '''<remarks/>
        Public Event CheckSrvCompleted As CheckSrvCompletedEventHandler
        
        '''<remarks/>
        Public Event CheckSrvGenCompleted As CheckSrvGenCompletedEventHandler
        
        '''<remarks/>
        Public Event GetMsgDetailNewCompleted As GetMsgDetailNewCompletedEventHandler
        
        '''<remarks/>
        Public Event GetMsgDetailCompleted As GetMsgDetailCompletedEventHandler
        
        '''<remarks/>
        Public Event GetVerDetailCompleted As GetVerDetailCompletedEventHandler
        
        '''<remarks/>
        Public Event GetPayDetailCompleted As GetPayDetailCompletedEventHandler
        
        '''<remarks/>
        Public Event GetPayDetailWebCompleted As GetPayDetailWebCompletedEventHandler
        
        '''<remarks/>
        Public Event GetSigCompleted As GetSigCompletedEventHandler
        
        '''<remarks/>
        Public Event GetSigFromByteCompleted As GetSigFromByteCompletedEventHandler
        
        '''<remarks/>
        Public Event GetCusIDCompleted As GetCusIDCompletedEventHandler
        
        '''<remarks/>
        Public Event ActivateSapb1LicCompleted As ActivateSapb1LicCompletedEventHandler
        
        '''<remarks/>
        Public Event CheckSapb1LicCompleted As CheckSapb1LicCompletedEventHandler
        
        '''<remarks/>
        Public Event CheckSapb1DSCStatusCompleted As CheckSapb1DSCStatusCompletedEventHandler
        
        '''<remarks/>
        Public Event ActivateFinSysLicCompleted As ActivateFinSysLicCompletedEventHandler
        
        '''<remarks/>
        Public Event CheckFinSysDSCStatusCompleted As CheckFinSysDSCStatusCompletedEventHandler
        
        '''<remarks/>
        Public Event CheckFinSysLicCompleted As CheckFinSysLicCompletedEventHandler
        
        '''<remarks/>
        Public Event GetServerCompleted As GetServerCompletedEventHandler
        
        '''<remarks/>
        Public Event SendAllMailCompleted As SendAllMailCompletedEventHandler
        
        '''<remarks/>
        Public Event SendAllMail_WithTableCompleted As SendAllMail_WithTableCompletedEventHandler
        
        '''<remarks/>
        Public Event AddAllMailsCompleted As AddAllMailsCompletedEventHandler
        
        '''<remarks/>
        Public Event getClientCompleted As getClientCompletedEventHandler
        
        '''<remarks/>
        Public Event InsertbVATFeedBackCompleted As InsertbVATFeedBackCompletedEventHandler
        
        '''<remarks/>
        Public Event InsertDemoFeedbackCompleted As InsertDemoFeedbackCompletedEventHandler
        
        '''<remarks/>
        Public Event getBalanceSMSCompleted As getBalanceSMSCompletedEventHandler
        
        '''<remarks/>
        Public Event newgetBalanceSMSCompleted As newgetBalanceSMSCompletedEventHandler
        
        '''<remarks/>
        Public Event SendBulkSMSWithoutDeleteCompleted As SendBulkSMSWithoutDeleteCompletedEventHandler
        
    End Class
    
End Namespace
