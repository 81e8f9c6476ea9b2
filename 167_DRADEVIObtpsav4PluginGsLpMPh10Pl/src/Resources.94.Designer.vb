Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  特定のカルチャ、厳密に型指定されたリソース検索などを行うためのヘルプ クラスです。
    '''</summary>
    Friend Module Resources
        
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_HeaderFooterHeadNumString() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_HeaderFooterHeadNumString", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_HeaderFooterID() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_HeaderFooterID", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_HeaderFooterNumString() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_HeaderFooterNumString", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_IFaxAddr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_IFaxAddr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_IPAddrFaxNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_IPAddrFaxNo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_IPAddrFaxPortNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_IPAddrFaxPortNo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_LastAccessDate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_LastAccessDate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_Limit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_Limit", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_Limit_Total() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_Limit_Total", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_LimitOn() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_LimitOn", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_LinkTrack() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_LinkTrack", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_MailReceivePollingTime() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_MailReceivePollingTime", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_MailText() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_MailText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_MailTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_MailTitle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_No", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_Prefix() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_Prefix", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_PrintEnabled() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_PrintEnabled", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_PrinterSendEnabled() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_PrinterSendEnabled", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_ProgramKeyName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_ProgramKeyName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_RunDay() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_RunDay", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_RunSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_RunSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_RunStatus() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_RunStatus", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_RunWeekDay() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_RunWeekDay", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_ScanAddressManualInput() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_ScanAddressManualInput", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_ScanEnabled() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_ScanEnabled", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_ScanSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_ScanSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_ScanToUSBSendEnabled() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_ScanToUSBSendEnabled", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_SearchKey() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_SearchKey", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_Select() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_Select", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_SendGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_SendGroup", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_SendMode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_SendMode", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_ServerName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_ServerName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_ServerType() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_ServerType", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_SettingOff() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_SettingOff", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_SettingOn() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_SettingOn", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_SmbFolder() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_SmbFolder", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_SmbHostAddr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_SmbHostAddr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_SmbPass() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_SmbPass", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_SmbUser() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_SmbUser", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_SopFaxNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_SopFaxNo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_Status() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_Status", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_Step() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_Step", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_Suffix() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_Suffix", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_TemplateName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_TemplateName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_TotalLimit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_TotalLimit", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_TrackInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_TrackInfo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_TrackName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_TrackName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_TrackNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_TrackNo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_TrackPassword() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_TrackPassword", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_UserAddress() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_UserAddress", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_UserName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_UserName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_WebDAVAddr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_WebDAVAddr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_WebDAVFolder() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_WebDAVFolder", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_WebDAVPass() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_WebDAVPass", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_WebDAVPortNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_WebDAVPortNo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_WebDAVUser() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_WebDAVUser", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_WellUse() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ListColumn_WellUse", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_MailReceiveSmtp_AuthTypeOff() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_MailReceiveSmtp_AuthTypeOff", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_MailReceiveSmtp_SmtpAuth() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_MailReceiveSmtp_SmtpAuth", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_MailReceiveSmtp_SslTypeOff() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_MailReceiveSmtp_SslTypeOff", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_MailReceiveSmtp_SslTypeSslBoth() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_MailReceiveSmtp_SslTypeSslBoth", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_MailReceiveSmtp_SslTypeSslOnly() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_MailReceiveSmtp_SslTypeSslOnly", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_MailSendEncryption_StartTls() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_MailSendEncryption_StartTls", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_MailSendEncryption_UserSslTsl() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_MailSendEncryption_UserSslTsl", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ManageOff() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ManageOff", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ManageOn() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_ManageOn", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_MarketArea_Europe() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_MarketArea_Europe", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_MarketArea_Japan() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_MarketArea_Japan", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_MarketArea_NorthAmerica() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_MarketArea_NorthAmerica", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_CannotInputMinus() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_CannotInputMinus", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_CannotWrite() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_CannotWrite", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_CannotWriteByAddressDataError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_CannotWriteByAddressDataError", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_CannotWriteByAuthDataError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_CannotWriteByAuthDataError", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_CannotWriteByContentDataError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_CannotWriteByContentDataError", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_CannotWriteByGroupDataError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_CannotWriteByGroupDataError", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_CannotWriteByIpFilterDataError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_CannotWriteByIpFilterDataError", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_CannotWriteByPrefixDataError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_CannotWriteByPrefixDataError", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_CannotWriteByProgramDataError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_CannotWriteByProgramDataError", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_CannotWriteBySubjectDataError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_CannotWriteBySubjectDataError", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_CannotWriteByTrackDataError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_CannotWriteByTrackDataError", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_CannotWriteByUserDataError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_CannotWriteByUserDataError", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_ChangeComMode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_ChangeComMode", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_ChangeSendGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_ChangeSendGroup", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_ComfirmChangeComMode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_ComfirmChangeComMode", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_ComfirmChangeSendGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_ComfirmChangeSendGroup", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_CompleteCreateTabTextFile() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_CompleteCreateTabTextFile", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_Counter_BySize_A3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_Counter_BySize_A3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_Counter_BySize_A4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_Counter_BySize_A4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_Counter_BySize_A5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_Counter_BySize_A5", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_Counter_BySize_A6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_Counter_BySize_A6", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_Counter_BySize_B4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_Counter_BySize_B4", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_Counter_BySize_B5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsLpMPh10Plugin_Message_Counter_BySize_B5", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
