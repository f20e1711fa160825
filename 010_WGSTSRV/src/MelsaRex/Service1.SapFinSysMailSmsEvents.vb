Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace MelsaRex
    
    Partial Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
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
        
        '''<remarks/>
        Public Event SendBulkSMSWithoutDeletenewCompleted As SendBulkSMSWithoutDeletenewCompletedEventHandler
        
        '''<remarks/>
        Public Event ActivateSenderIDCompleted As ActivateSenderIDCompletedEventHandler
        
    End Class
    
End Namespace
