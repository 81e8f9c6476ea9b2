' Holds shared SDK values: the version tag, the names of the Set, Create, Change and Regist API
' calls, and the targeted OAP versions.
Namespace SdkLibV521.ComSequence

    Public Class CSdkConst
        'SDK VERSION  3.2以降はSRC、BINDER、FRAMEWORK,PLUGIN,SDKとバージョンを完全にそろえる-> SET_SOFT_KYO_xxxxのxxxx と　FINEVERSIONの値はそろえる
        'SDK VERSION  4.0ですべてSDKV40に戻す
        Public Const VERSION As String = "SDKV40" ' SDKバージョン

        ''' <summary>
        ''' Thirty names in one array. The array is a Shared field, not a constant, so its contents
        ''' can be changed at run time.
        ''' </summary>
        Public Shared SetApiNames As String() = New String() { _
             "Set_AdminPermanent_Setting", "Set_System_Setting", "Set_DateTime_Setting", "Set_Scan_Setting", _
             "Set_Fax_Setting", "Set_Power_Setting", "Set_WeeklyTimer_Setting", "Set_WorkingDay_Setting", _
             "Set_Network_Setting", "Set_AuthPermanent_Setting", "Set_UserAuth_Setting", "Set_User_Counter_KM", _
             "Set_Track_Setting", "Set_Track_Counter_KM", "Set_Alert_Setting", "Set_Device_General", _
             "Set_NetworkPermanent_Setting", "Set_OperationLevel_Setting", "Set_Tsi_Setting", "Set_ReferLicence_Setting", _
             "Set_AuthDevice_Setting", "Set_UserAuthData", "Set_SMime", "Set_Ifax_Setting", _
             "Set_NetworkFax_Setting", "Create_UserBox", "Change_Box_Owner", "Regist_Abbr", _
             "Regist_GroupAbbr", "Regist_ProgramKey"}

        ''' <summary>
        ''' A single entry, "3.2", held as a string rather than a number.
        ''' </summary>
        Public Shared TargetOAPVersions As String() = New String() {"3.2"}
    End Class


End Namespace
