Namespace MelsaRex
    
    Partial Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Event SaveDetailCompleted As SaveDetailCompletedEventHandler
        
        '''<remarks/>
        Public Event LogTdsDetailCompleted As LogTdsDetailCompletedEventHandler
        
        '''<remarks/>
        Public Event CheckDCompleted As CheckDCompletedEventHandler
        
        '''<remarks/>
        Public Event CreateSetupDownloadRequestCompleted As CreateSetupDownloadRequestCompletedEventHandler
        
        '''<remarks/>
        Public Event CheckRequestCompleted As CheckRequestCompletedEventHandler
        
        '''<remarks/>
        Public Event GetSrvDateCompleted As GetSrvDateCompletedEventHandler
        
        '''<remarks/>
        Public Event GetnewsCompleted As GetnewsCompletedEventHandler
        
        '''<remarks/>
        Public Event GetHashCompleted As GetHashCompletedEventHandler
        
        '''<remarks/>
        Public Event CheckLicPeriodCompleted As CheckLicPeriodCompletedEventHandler
        
        '''<remarks/>
        Public Event CheckModuleCompleted As CheckModuleCompletedEventHandler
        
        '''<remarks/>
        Public Event CheckSrvNewCompleted As CheckSrvNewCompletedEventHandler
        
        '''<remarks/>
        Public Event CheckvalidityForTDNewCompleted As CheckvalidityForTDNewCompletedEventHandler
        
        '''<remarks/>
        Public Event CheckvalidityForTDCompleted As CheckvalidityForTDCompletedEventHandler
        
        '''<remarks/>
        Public Event updatevalidityForTDCompleted As updatevalidityForTDCompletedEventHandler
        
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
        
    End Class
    
End Namespace
