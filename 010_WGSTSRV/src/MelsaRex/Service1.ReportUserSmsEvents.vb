Option Strict Off
Option Explicit On

Imports System.Xml.Serialization


Namespace MelsaRex
    
    Partial Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Event getReportTextwiseCompleted As getReportTextwiseCompletedEventHandler
        
        '''<remarks/>
        Public Event getReportTextwise1Completed As getReportTextwise1CompletedEventHandler
        
        '''<remarks/>
        Public Event getReportNameWiseCompleted As getReportNameWiseCompletedEventHandler
        
        '''<remarks/>
        Public Event getReportNameWise1Completed As getReportNameWise1CompletedEventHandler
        
        '''<remarks/>
        Public Event IsValidUserCompleted As IsValidUserCompletedEventHandler
        
        '''<remarks/>
        Public Event IsValidUserDVATCompleted As IsValidUserDVATCompletedEventHandler
        
        '''<remarks/>
        Public Event NewIsValidUserCompleted As NewIsValidUserCompletedEventHandler
        
        '''<remarks/>
        Public Event getEventCalanderCompleted As getEventCalanderCompletedEventHandler
        
        '''<remarks/>
        Public Event getEventMasterCompleted As getEventMasterCompletedEventHandler
        
        '''<remarks/>
        Public Event ActivateSMSServiceDealerCompleted As ActivateSMSServiceDealerCompletedEventHandler
        
        '''<remarks/>
        Public Event test11Completed As test11CompletedEventHandler
        
        '''<remarks/>
        Public Event setDNDSMSServiceCompleted As setDNDSMSServiceCompletedEventHandler
        
        '''<remarks/>
        Public Event removeDNDSMSServiceCompleted As removeDNDSMSServiceCompletedEventHandler
        
        '''<remarks/>
        Public Event getAllDNDActivatedCompanyCompleted As getAllDNDActivatedCompanyCompletedEventHandler
        
        '''<remarks/>
        Public Event CheckLastRegistrationCompleted As CheckLastRegistrationCompletedEventHandler
        
        '''<remarks/>
        Public Event CheckCDKeyCompleted As CheckCDKeyCompletedEventHandler
        
        '''<remarks/>
        Public Event testSMSCompleted As testSMSCompletedEventHandler
        
        '''<remarks/>
        Public Event getDomainDetailCompleted As getDomainDetailCompletedEventHandler
        
        '''<remarks/>
        Public Event getManCompleted As getManCompletedEventHandler
        
        '''<remarks/>
        Public Event getManNewCompleted As getManNewCompletedEventHandler
        
        '''<remarks/>
        Public Event getSMSSenderNameCompleted As getSMSSenderNameCompletedEventHandler
        
        '''<remarks/>
        Public Event setSMSSenderNameCompleted As setSMSSenderNameCompletedEventHandler
        
        '''<remarks/>
        Public Event DeleteSMSSenderNameCompleted As DeleteSMSSenderNameCompletedEventHandler
        
    End Class
    
End Namespace
