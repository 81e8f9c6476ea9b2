' Holds shared SDK-wide values: a fixed version tag, a list of operation names, and the OAP
' version strings this library lists as targets.
Namespace SdkLibV322
    Public Class CSdkConst
        Public Const VERSION As String = "SDKV40"
        ''' <summary>
        ''' There are 27 names in all; most start with Set_, and the last five create, change or
        ''' register items instead.
        ''' </summary>
        Public Shared SetApiNames() As String = {"Set_AdminPermanent_Setting", "Set_System_Setting", "Set_DateTime_Setting", _
                "Set_Scan_Setting", "Set_Fax_Setting", "Set_Power_Setting", _
                "Set_WeeklyTimer_Setting", "Set_WorkingDay_Setting", "Set_Network_Setting", _
                "Set_AuthPermanent_Setting", "Set_UserAuth_Setting", "Set_User_Counter_KM", "Set_Track_Setting", _
                "Set_Track_Counter_KM", "Set_Alert_Setting", "Set_Device_General", "Set_NetworkPermanent_Setting", _
                "Set_OperationLevel_Setting", "Set_Tsi_Setting", "Set_ReferLicence_Setting", "Set_AuthDevice_Setting", _
                "Set_UserAuthData", "Set_SMime", "Set_Ifax_Setting", "Set_NetworkFax_Setting", _
                "Create_UserBox", "Change_Box_Owner", "Regist_Abbr", "Regist_GroupAbbr", "Regist_ProgramKey"}

        Public Shared TargetOAPVersions() As String = {"3.2"}

    End Class
End Namespace
