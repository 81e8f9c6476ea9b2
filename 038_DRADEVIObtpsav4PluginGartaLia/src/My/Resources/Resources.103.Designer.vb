Option Strict On
Option Explicit On

Namespace My.Resources

    Friend Module Resources


        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_SettingOn() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_SettingOn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_SmbFolder() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_SmbFolder", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_SmbHostAddr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_SmbHostAddr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_SmbPass() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_SmbPass", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_SmbUser() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_SmbUser", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_SopFaxNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_SopFaxNo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_Status() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_Status", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_Step() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_Step", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_Suffix() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_Suffix", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_TemplateName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_TemplateName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_TotalLimit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_TotalLimit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_TrackInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_TrackInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_TrackName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_TrackName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_TrackNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_TrackNo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_TrackPassword() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_TrackPassword", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_UserAddress() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_UserAddress", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_UserName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_UserName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_WebDAVAddr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_WebDAVAddr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_WebDAVFolder() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_WebDAVFolder", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_WebDAVPass() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_WebDAVPass", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_WebDAVPortNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_WebDAVPortNo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_WebDAVUser() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_WebDAVUser", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_WellUse() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_ListColumn_WellUse", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_MailReceiveSmtp_AuthTypeOff() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_MailReceiveSmtp_AuthTypeOff", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_MailReceiveSmtp_SmtpAuth() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_MailReceiveSmtp_SmtpAuth", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_MailReceiveSmtp_SslTypeOff() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_MailReceiveSmtp_SslTypeOff", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_MailReceiveSmtp_SslTypeSslBoth() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_MailReceiveSmtp_SslTypeSslBoth", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_MailReceiveSmtp_SslTypeSslOnly() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_MailReceiveSmtp_SslTypeSslOnly", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_MailSendEncryption_StartTls() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_MailSendEncryption_StartTls", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_MailSendEncryption_UserSslTsl() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_MailSendEncryption_UserSslTsl", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_ManageOff() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_ManageOff", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_ManageOn() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_ManageOn", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_MarketArea_Europe() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_MarketArea_Europe", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_MarketArea_Japan() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_MarketArea_Japan", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_MarketArea_NorthAmerica() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_MarketArea_NorthAmerica", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_AuthDeviceInfo_HidIClass_IdLength() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_AuthDeviceInfo_HidIClass_IdLength", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_AuthDeviceInfo_LegicPID_PID() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_AuthDeviceInfo_LegicPID_PID", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_AuthDeviceInfo_LegicPID_STAMP() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_AuthDeviceInfo_LegicPID_STAMP", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_AuthDeviceInfo_MifarePID_BlockNumber() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_AuthDeviceInfo_MifarePID_BlockNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_AuthDeviceInfo_MifarePID_EffectiveKey() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_AuthDeviceInfo_MifarePID_EffectiveKey", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_AuthDeviceInfo_MifarePID_MifareKey1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_AuthDeviceInfo_MifarePID_MifareKey" & _
                        "1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_AuthDeviceInfo_MifarePID_MifareKey2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_AuthDeviceInfo_MifarePID_MifareKey" & _
                        "2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_AuthDeviceInfo_Ssfc_AreaNumber() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_AuthDeviceInfo_Ssfc_AreaNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_AuthDeviceInfo_Ssfc_BuildingNumber() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_AuthDeviceInfo_Ssfc_BuildingNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_AuthDeviceInfo_Ssfc_CompanyCode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_AuthDeviceInfo_Ssfc_CompanyCode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_AuthDeviceInfo_Ssfc_CompanyIDCode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_AuthDeviceInfo_Ssfc_CompanyIDCode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_AuthDeviceInfo_Ssfc_FloorNumber() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_AuthDeviceInfo_Ssfc_FloorNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_AuthDeviceInfo_Ssfc_RoomNumber() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_AuthDeviceInfo_Ssfc_RoomNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_AuthDeviceInfo_Ssfc_SecurityLevel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_AuthDeviceInfo_Ssfc_SecurityLevel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_CannotInputMinus() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_CannotInputMinus", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_CannotWrite() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_CannotWrite", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_CannotWriteByAddressDataError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_CannotWriteByAddressDataError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_CannotWriteByAuthDataError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_CannotWriteByAuthDataError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_CannotWriteByContentDataError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_CannotWriteByContentDataError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_CannotWriteByGroupDataError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_CannotWriteByGroupDataError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_CannotWriteByIpFilterDataError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_CannotWriteByIpFilterDataError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_CannotWriteByPrefixDataError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_CannotWriteByPrefixDataError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_CannotWriteByProgramDataError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_CannotWriteByProgramDataError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_CannotWriteBySubjectDataError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_CannotWriteBySubjectDataError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_CannotWriteByTrackDataError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_CannotWriteByTrackDataError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_CannotWriteByUserDataError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_CannotWriteByUserDataError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_ChangeComMode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_ChangeComMode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_ChangeSendGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_ChangeSendGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_ComfirmChangeComMode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_ComfirmChangeComMode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_ComfirmChangeSendGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_ComfirmChangeSendGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_CompleteCreateTabTextFile() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_CompleteCreateTabTextFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_16K_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_16K_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_8K_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_8K_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_A3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_A3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_A4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_A4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_A5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_A5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_A6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_A6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_B4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_B4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_B5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_B5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_B6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_B6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_EnvB5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_EnvB5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_EnvC5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_EnvC5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_EnvCom10() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_EnvCom10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_EnvDL() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_EnvDL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_EnvMonarch() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_EnvMonarch", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_Fls1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_Fls1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_Fls2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_Fls2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_Fls3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_Fls3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_Fls4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_Fls4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_Fls5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_Fls5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_Fls6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_Fls6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_In11x17() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_In11x17", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_In12x18() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_In12x18", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_In4x6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_In4x6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_In5_1_2x8_1_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_In5_1_2x8_1_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_In7_1_4x10_1_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GartaLia_Message_Counter_BySize_In7_1_4x10_1_2", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
