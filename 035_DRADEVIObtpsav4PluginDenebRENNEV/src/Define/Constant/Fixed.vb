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

    End Class
End Namespace
