Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define

Namespace Define.Constant

    ''' <summary>
    ''' Holds only nested enums with Integer values. A member's value is its position counted from
    ''' zero unless it is set explicitly. Names recur across the enums, so a reference needs its
    ''' enum, as in Fixed.ABBR.AbbrNo. Casting an integer to one of
    ''' these enums is not checked against the declared members, so an out-of-range number passes
    ''' through as an undefined value.
    ''' </summary>
    Public Class Fixed

        ''' <summary>
        ''' Error kinds are numbered 0 to 13 in declaration order: Duplicat is 12 and CheckPassword
        ''' is 13. Adding a kind anywhere but the end shifts every code after it.
        ''' </summary>
        Public Enum ERR_STATUS
            Necessary = 0
            MinLength
            MaxLength
            MinValue
            MaxValue
            Type
            Numeric
            EnumValue
            FormatPattern
            System
            TRACK_NAME_WORD
            USER_NAME_WORD
            Duplicat
            CheckPassword
        End Enum

        ''' <summary>
        ''' Key地番号用定数クラス
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum ABBR
            ''' <summary>
            ''' Values run 0 to 72. The send block is 4 to 38 and the fax block 39 to 72.
            ''' </summary>
            AbbrNo = 0
            Name
            SearchKey
            WellUse
            SendConfiguration_SendGroup
            SendConfiguration_NotificationMode_Notification
            SendConfiguration_NotificationMode_EmailMode_ToInfo
            SendConfiguration_EmailInfo_SubjectNo
            SendConfiguration_EmailInfo_ContentsNo
            SendConfiguration_AddressInfo_SendMode
            SendConfiguration_AddressInfo_EmailMode_ToInfo
            SendConfiguration_AddressInfo_FtpServerMode_User
            SendConfiguration_AddressInfo_FtpServerMode_Password
            SendConfiguration_AddressInfo_FtpServerMode_Folder
            SendConfiguration_AddressInfo_FtpServerMode_Address
            SendConfiguration_AddressInfo_FtpServerMode_PortNo
            SendConfiguration_AddressInfo_FtpServerMode_Proxy
            SendConfiguration_AddressInfo_FtpServerMode_Anonymous
            SendConfiguration_AddressInfo_FtpServerMode_Passive
            SendConfiguration_AddressInfo_SmbMode_Host
            SendConfiguration_AddressInfo_SmbMode_User
            SendConfiguration_AddressInfo_SmbMode_Password
            SendConfiguration_AddressInfo_SmbMode_Folder
            SendConfiguration_AddressInfo_BoxMode_Name
            SendConfiguration_AddressInfo_BoxMode_BoxID
            SendConfiguration_AddressInfo_FaxMode_PhoneNumber
            SendConfiguration_AddressInfo_IfaxMode_ToInfo
            ''' <summary>
            ''' SipFax and IpAddressFax come before WebDav here, and AbbrNo and GroupAbbrNo follow
            ''' WebDav at 37 and 38. PROGRAM_KEY orders and names these entries differently.
            ''' </summary>
            SendConfiguration_AddressInfo_SipFaxMode_PhoneNumber
            SendConfiguration_AddressInfo_IpAddressFaxMode_Address
            SendConfiguration_AddressInfo_IpAddressFaxMode_PortNo
            SendConfiguration_AddressInfo_WebDavMode_User
            SendConfiguration_AddressInfo_WebDavMode_Password
            SendConfiguration_AddressInfo_WebDavMode_Folder
            SendConfiguration_AddressInfo_WebDavMode_Address
            SendConfiguration_AddressInfo_WebDavMode_PortNo
            SendConfiguration_AddressInfo_WebDavMode_Proxy
            SendConfiguration_AddressInfo_WebDavMode_Ssl
            SendConfiguration_AddressInfo_AbbrNo
            SendConfiguration_AddressInfo_GroupAbbrNo
            FaxConfiguration_FaxCommonMode_FaxCapability
            FaxConfiguration_FaxCommonMode_CommLine_AutoInfo
            FaxConfiguration_FaxCommonMode_CommLine_Line
            FaxConfiguration_FaxCommonMode_Overseas
            FaxConfiguration_FaxCommonMode_Ecm
            FaxConfiguration_FaxCommonMode_V34Modem
            FaxConfiguration_FaxCommonMode_InOutSide_Enable
            FaxConfiguration_FaxCommonMode_InOutSide_Side
            FaxConfiguration_FaxCommonMode_NumberOfOriginal
            FaxConfiguration_FaxCommonMode_Check
            FaxConfiguration_FaxSendMode_QuickSend
            FaxConfiguration_FaxSendMode_PasswordSend
            FaxConfiguration_FaxSendMode_PollingSend
            FaxConfiguration_FaxSendMode_FCode
            FaxConfiguration_FaxSendMode_IdSend
            FaxConfiguration_FaxSendMode_Timer_Enable
            FaxConfiguration_FaxSendMode_Timer_TimeAccessValue_Hour
            FaxConfiguration_FaxSendMode_Timer_TimeAccessValue_Minute
            FaxConfiguration_FaxSendMode_TxSUB
            FaxConfiguration_FaxSendMode_TxPWD
            FaxConfiguration_FaxSendMode_TxSEP
            FaxConfiguration_IfaxMode_Capability_IfaxCapability
            FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol200_100
            FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol200_200
            FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol300_300
            FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol400_400
            FaxConfiguration_IfaxMode_Capability_ResolutionCapability_Resol600_600
            FaxConfiguration_IfaxMode_Capability_PaperCapability_FaxOriginalWidthA4
            FaxConfiguration_IfaxMode_Capability_PaperCapability_FaxOriginalWidthB4
            FaxConfiguration_IfaxMode_Capability_PaperCapability_FaxOriginalWidthA3
            FaxConfiguration_IfaxMode_Capability_Compression_Mh
            FaxConfiguration_IfaxMode_Capability_Compression_Mr
            FaxConfiguration_IfaxMode_Capability_Compression_Mmr
            FaxConfiguration_IfaxMode_Capability_Compression_Jbig
        End Enum

        ''' <summary>
        ''' Track種別定数クラス
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum TRACK_SETTING
            TrackID = 0
            TrackName
            TrackInfo
            TrackPassword
            ''' <summary>
            ''' TotalPrint_Limit is 4 here and 16 in AUTH_USER_SETTING. The fourteen print and send
            ''' limit members keep the same order in both, so within this run the AUTH_USER_SETTING
            ''' value is this value plus 12. TotalPrint puts Limit before LimitOn, while the other
            ''' groups put LimitOn first.
            ''' </summary>
            TotalPrint_Limit                 '#2649 Ver.30
            TotalPrint_LimitOn               '#2649 Ver.30
            BwPrint_LimitOn                  '#2649 Ver.30
            BwPrint_Print                    '#2649 Ver.30
            BwPrint_Limit                    '#2649 Ver.30
            ColorPrint_LimitOn               '#2649 Ver.30
            ColorPrint_Print                 '#2649 Ver.30
            ColorPrint_Limit                 '#2649 Ver.30
            BwSend_Send                      '#2649 Ver.30
            BwSend_LimitOn                   '#2649 Ver.30
            BwSend_Limit                     '#2649 Ver.30
            ColorSend_Send                   '#2649 Ver.30
            ColorSend_LimitOn                '#2649 Ver.30
            ColorSend_Limit                  '#2649 Ver.30
            'Ver.33 #2876
            BoxNumberLimit_LimitOn
            ''' <summary>
            ''' BoxNumberLimit_LimitOn above is 18 and this one is 19. In AUTH_USER_SETTING the same
            ''' pair is 14 and 15, because there it comes before the print and send limits rather
            ''' than after them.
            ''' </summary>
            BoxNumberLimit_Limit
        End Enum

        ''' <summary>
        ''' Authentication種別定数クラス
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum AUTH_SETTING
            CommonMode_LimitAction = 0
            CommonMode_NoAuthPrintOn
            CommonMode_NoAuthPullScanOn
            '#3685　Ver.36　START
            CommonMode_LogoutDisplaySetting
            ''' <summary>
            ''' CommonMode_LogoutDisplaySetting above takes 3, so AuthMode_AuthType is 4. Every
            ''' member from here to TrackMode_TrackType, at 29, is one higher than it would be
            ''' without that entry.
            ''' </summary>
            AuthMode_AuthType
            AuthMode_ListOn
            AuthMode_AssignedAuthUser
            AuthMode_PublicUser
            AuthMode_BoxAdmin                                    'V4.2#5108対応 コンポネント認証機能サポート
            AuthMode_EnableHomeAddress
            '#3111　Ver.32 START
            AuthMode_SendAddressLimit
            ''' <summary>
            ''' AuthMode_SendAddressLimit just above is 10, so the server setting entries start at
            ''' 11.
            ''' </summary>
            AuthMode_ServerSetting_ActiveDirectoryTicket_ReusableTime
            AuthMode_ServerSetting_ServerType
            AuthMode_ServerSetting_DefaultActiveDirectoryDomain
            AuthMode_ServerSetting_ActiveDirectoryDomainInfoList_ArraySize
            AuthMode_ServerSetting_ActiveDirectoryDomainInfoList_ActiveDirectoryDomainInfo_Index
            AuthMode_ServerSetting_ActiveDirectoryDomainInfoList_ActiveDirectoryDomainInfo_Entry
            AuthMode_ServerSetting_ActiveDirectoryDomainInfoList_ActiveDirectoryDomainInfo_ActiveDirectoryDomain
            AuthMode_ServerSetting_NtlmDomain
            AuthMode_ServerSetting_NdsTree
            AuthMode_ServerSetting_NdsContext
            AuthMode_ServerSetting_AuthenticationWithPassword
            ''' <summary>
            ''' The FunctionLimit entries run 22 to 28 here. AUTH_USER_SETTING has the same seven in
            ''' the same order at 7 to 13, so there each value is this value minus 15.
            ''' </summary>
            AuthMode_ServerSetting_FunctionLimit_EnablePrint
            AuthMode_ServerSetting_FunctionLimit_EnableScan
            AuthMode_ServerSetting_FunctionLimit_EnablePrintSend
            AuthMode_ServerSetting_FunctionLimit_EnableCopy       'Ver3.5 #1403 Copy制限有効設定のデフォルト変更
            AuthMode_ServerSetting_FunctionLimit_EnableFaxSend
            AuthMode_ServerSetting_FunctionLimit_EnableBox
            AuthMode_ServerSetting_FunctionLimit_EnableScanToUsb ' #2524 Ver.22.02
            '#3111　Ver.32 E N D
            TrackMode_TrackType 'Ver.33 #2876
            ' The print easy authentication, which plug-in 170 (compiling this file) checks against the security mode.
            AuthMode_PrintEasyAuthenticationEnable
        End Enum

        ''' <summary>
        ''' Authentication種別定数クラス
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum AUTH_SETTING_AUTHENTICATION_SERVER_INFO
            ''' <summary>
            ''' These are the fields of one server entry: Index is 0 and Entry is 1, and the
            ''' LdapServerInfo fields are 8 to 15.
            ''' </summary>
            Index = 0
            Entry
            ServerName
            ServerType
            ActiveDirectoryInfo_ActiveDirectoryDomain
            NtlmInfo_NtlmDomain
            NdsInfo_NdsTree
            NdsInfo_NdsContext
            LdapServerInfo_ServerAddress
            LdapServerInfo_SslOn
            LdapServerInfo_PortNo
            LdapServerInfo_SslPortNo
            LdapServerInfo_AuthenticationMethod
            LdapServerInfo_TimeOut
            LdapServerInfo_SearchBase
            LdapServerInfo_SearchAttribute
        End Enum

        ''' <summary>
        ''' UserSetting種別定数クラス
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum AUTH_USER_SETTING
            AuthNo = 0
            UserType
            Address
            UserName
            Password
            TrackID
            TrackName
            ''' <summary>
            ''' Same seven FunctionLimit members as in AUTH_SETTING, at 7 to 13 here and 22 to 28
            ''' there.
            ''' </summary>
            FunctionLimit_EnablePrint
            FunctionLimit_EnableScan
            FunctionLimit_EnablePrintSend
            FunctionLimit_EnableCopy
            FunctionLimit_EnableFaxSend
            FunctionLimit_EnableBox
            FunctionLimit_EnableScanToUsb ' #2524 Ver.22.02
            ''' <summary>
            ''' BoxNumberLimit sits before the print and send limits here, at 14 and 15.
            ''' TRACK_SETTING places it after them, at 18 and 19.
            ''' </summary>
            BoxNumberLimit_LimitOn
            BoxNumberLimit_Limit
            TotalPrint_Limit                 '#2649 Ver.30
            TotalPrint_LimitOn               '#2649 Ver.30
            BwPrint_LimitOn                  '#2649 Ver.30
            BwPrint_Print                    '#2649 Ver.30
            BwPrint_Limit                    '#2649 Ver.30
            ColorPrint_LimitOn               '#2649 Ver.30
            ColorPrint_Print                 '#2649 Ver.30
            ColorPrint_Limit                 '#2649 Ver.30
            BwSend_Send                      '#2649 Ver.30
            BwSend_LimitOn                   '#2649 Ver.30
            BwSend_Limit                     '#2649 Ver.30
            ColorSend_Send                   '#2649 Ver.30
            ColorSend_LimitOn                '#2649 Ver.30
            ColorSend_Limit                  '#2649 Ver.30
            ''' <summary>
            ''' ReferLevelSetting starts at 30, and the ReferGroupList entries are 33 to 35.
            ''' </summary>
            ReferLicence_ReferLevelSetting_EnableReferLevel    'V4.0より追加
            ReferLicence_ReferLevelSetting_ReferLevel
            ReferLicence_ReferGroupSetting_EnableReferGroup
            ReferLicence_ReferGroupSetting_ReferGroupList_ArraySize
            ReferLicence_ReferGroupSetting_ReferGroupList_ReferLicenceGroup_ReferGroupNo
            ReferLicence_ReferGroupSetting_ReferGroupList_ReferLicenceGroup_Enable
            ''' <summary>
            ''' Last member, at 36. Adding members after it leaves 0 to 36 unchanged.
            ''' </summary>
            IcCard_ID_Input_Error
        End Enum

    End Class
End Namespace
