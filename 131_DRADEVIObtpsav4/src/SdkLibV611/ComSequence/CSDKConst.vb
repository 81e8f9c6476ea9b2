' Shared with SdkLibV613, which compiles this file with SDKLIBV613 defined.
#If SDKLIBV613 Then
Namespace SdkLibV613.ComSequence
#Else
Namespace SdkLibV611.ComSequence
#End If

    Public Class CSdkConst

        Public Const VERSION As String = "SDKV40"

        ''' <summary>
        ''' New String(29) sets an upper bound of 29, so the initializer must list exactly 30 names.
        ''' Adding or removing a name means changing the bound as well.
        ''' </summary>
        Public Shared SetApiNames As String() = New String(29) {"Set_AdminPermanent_Setting", "Set_System_Setting", "Set_DateTime_Setting", "Set_Scan_Setting", "Set_Fax_Setting", "Set_Power_Setting", "Set_WeeklyTimer_Setting", "Set_WorkingDay_Setting", "Set_Network_Setting", "Set_AuthPermanent_Setting", "Set_UserAuth_Setting", "Set_User_Counter_KM", "Set_Track_Setting", "Set_Track_Counter_KM", "Set_Alert_Setting", "Set_Device_General", "Set_NetworkPermanent_Setting", "Set_OperationLevel_Setting", "Set_Tsi_Setting", "Set_ReferLicence_Setting", "Set_AuthDevice_Setting", "Set_UserAuthData", "Set_SMime", "Set_Ifax_Setting", "Set_NetworkFax_Setting", "Create_UserBox", "Change_Box_Owner", "Regist_Abbr", "Regist_GroupAbbr", "Regist_ProgramKey"}

        Public Shared TargetOAPVersions As String() = New String() {"3.2"}

    End Class

End Namespace
