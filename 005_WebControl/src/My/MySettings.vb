Namespace My

    ''' <summary>
    ''' The URL settings of the per-operation licence-service proxies in com\lansavia (see
    ''' Settings.settings). They point at this machine, where stubs/licence answers (and refuses).
    ''' </summary>
    Partial Friend NotInheritable Class MySettings

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8099/ActivateFinSysLic.asmx")>  _
        Public ReadOnly Property oblalin_rsp_syronix_com_com_lansavia_ActivateFinSysLic() As String
            Get
                Return CType(Me("oblalin_rsp_syronix_com_com_lansavia_ActivateFinSysLic"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8099/ActivateSMSServiceDealer.asmx")>  _
        Public ReadOnly Property oblalin_rsp_syronix_com_com_lansavia_ActivateSMSServiceDealer() As String
            Get
                Return CType(Me("oblalin_rsp_syronix_com_com_lansavia_ActivateSMSServiceDealer"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8099/ActivateSapb1Lic.asmx")>  _
        Public ReadOnly Property oblalin_rsp_syronix_com_com_lansavia_ActivateSapb1Lic() As String
            Get
                Return CType(Me("oblalin_rsp_syronix_com_com_lansavia_ActivateSapb1Lic"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8099/ActivateSenderID.asmx")>  _
        Public ReadOnly Property oblalin_rsp_syronix_com_com_lansavia_ActivateSenderID() As String
            Get
                Return CType(Me("oblalin_rsp_syronix_com_com_lansavia_ActivateSenderID"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8099/AddAllMails.asmx")>  _
        Public ReadOnly Property oblalin_rsp_syronix_com_com_lansavia_AddAllMails() As String
            Get
                Return CType(Me("oblalin_rsp_syronix_com_com_lansavia_AddAllMails"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8099/BindPatchProductMaster.asmx")>  _
        Public ReadOnly Property oblalin_rsp_syronix_com_com_lansavia_BindPatchProductMaster() As String
            Get
                Return CType(Me("oblalin_rsp_syronix_com_com_lansavia_BindPatchProductMaster"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8099/CHKST.asmx")>  _
        Public ReadOnly Property oblalin_rsp_syronix_com_com_lansavia_CHKST() As String
            Get
                Return CType(Me("oblalin_rsp_syronix_com_com_lansavia_CHKST"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8099/CalculateTax.asmx")>  _
        Public ReadOnly Property oblalin_rsp_syronix_com_com_lansavia_CalculateTax() As String
            Get
                Return CType(Me("oblalin_rsp_syronix_com_com_lansavia_CalculateTax"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8099/CdkeyBlock.asmx")>  _
        Public ReadOnly Property oblalin_rsp_syronix_com_com_lansavia_CdkeyBlock() As String
            Get
                Return CType(Me("oblalin_rsp_syronix_com_com_lansavia_CdkeyBlock"),String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8099/ChangeCDKeyGST.asmx")>  _
        Public ReadOnly Property oblalin_rsp_syronix_com_com_lansavia_ChangeCDKeyGST() As String
            Get
                Return CType(Me("oblalin_rsp_syronix_com_com_lansavia_ChangeCDKeyGST"),String)
            End Get
        End Property

    End Class
End Namespace
