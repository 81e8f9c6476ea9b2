Namespace Define.Constant

    ''' <summary>
    ''' The fixed values of the device settings' checks that the plugin's code names: the kind of a
    ''' check's error and the auth-setting items a check reports.
    ''' </summary>
    Public Class Fixed

        ''' <summary>The kind of the error a check of a setting found.</summary>
        Public Enum ERR_STATUS
            NOERR = 0
            Necessary
            MinLength
            MaxLength
            MinValue
            MaxValue
            Type
            Numeric
            EnumValue
            FormatPattern
            System
            StrFixLength
            USER_NAME_WORD
            ERR_BLANK
            ERR_EMPTY_VALUE_LIST
        End Enum

        ''' <summary>The items of the auth setting that a check reports.</summary>
        Public Enum AUTH_SETTING
            CommonMode_NoAuthPrintOn = 0
            AuthMode_ListOn
            AuthMode_PublicUser
            AuthMode_PrintEasyAuthenticationEnable
            AuthMode_ServerSetting_ActiveDirectoryTicket_ReusableTimeV
            AuthMode_ServerSetting_ServerReconnectSetting_IntervalTime
            AuthMode_AuthDataSearch_CardInformationWriteSetting_UserName
        End Enum

        ''' <summary>The items of an address (speed dial) entry that a check reports.</summary>
        Public Enum ABBR
            AbbrNo = 0
            SendConfiguration_AddressInfo_SendMode
        End Enum

        ''' <summary>The items of an account track that a check reports.</summary>
        Public Enum TRACK_SETTING
            TrackName = 0
            TrackPassword
        End Enum

        ''' <summary>The items of a user that a check reports.</summary>
        Public Enum AUTH_USER_SETTING
            Address = 0
            AuthNo
            BoxNumberLimit_Limit
            BoxNumberLimit_LimitOn
            BwPrint_Limit
            BwPrint_LimitOn
            BwPrint_Print
            ColorPrint_Limit
            ColorPrint_LimitOn
            ColorPrint_Print
            ColorSend_Send
            FunctionLimit_EnableBox
            FunctionLimit_EnableCopy
            FunctionLimit_EnableFaxSend
            FunctionLimit_EnablePrint
            FunctionLimit_EnablePrintSend
            FunctionLimit_EnableScan
            FunctionLimit_EnableScanToUsb
            IcCard_ID_Input_Error
            PINCode
            Password
            ReferLicence_ReferGroupSetting_EnableReferGroup
            ReferLicence_ReferGroupSetting_ReferGroupList_ReferLicenceGroup_Enable
            ReferLicence_ReferGroupSetting_ReferGroupList_ReferLicenceGroup_ReferGroupNo
            ReferLicence_ReferLevelSetting_EnableReferLevel
            ReferLicence_ReferLevelSetting_ReferLevel
            TotalPrint_Limit
            TotalPrint_LimitOn
            TrackName
            UserName
            UserType
        End Enum

        ''' <summary>The items of an auth server group that a check reports.</summary>
        Public Enum AUTH_SETTING_SERVER_GROUP_INFO
            ServerGroupName = 0
            ServerSelect1
            ServerSelect2
        End Enum

        ''' <summary>The items of a simple auth server group that a check reports.</summary>
        Public Enum AUTH_SETTING_AUTHENTICATION_SIMPLE_SERVER_GROUP_INFO
            ServerGroupName = 0
            ServerSelect1
            ServerSelect2
        End Enum

        ''' <summary>The items of an IC-card auth server group that a check reports.</summary>
        Public Enum AUTH_SETTING_AUTHENTICATION_ICC_SERVER_GROUP_INFO
            ServerGroupName = 0
            ServerSelect1
            ServerSelect2
        End Enum

    End Class
End Namespace
