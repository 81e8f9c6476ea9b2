' Shared with SdkLibV65, which compiles this file with SDKLIBV65 defined.
#If SDKLIBV65 Then
Namespace SdkLibV65.ComSequence
#Else
Namespace SdkLibV64.ComSequence
#End If
    ''' <summary>SDKのバージョンを示す</summary>
    Public Class CSdkConst
        ' Define 
        Public Shared SetApiNames() As String = _
            {"Set_AdminPermanent_Setting", "Set_System_Setting", "Set_DateTime_Setting", "Set_Scan_Setting", _
             "Set_Fax_Setting", "Set_Power_Setting", "Set_WeeklyTimer_Setting", "Set_WorkingDay_Setting", "Set_Network_Setting", _
             "Set_AuthPermanent_Setting", "Set_UserAuth_Setting", "Set_User_Counter_KM", "Set_Track_Setting", "Set_Track_Counter_KM", _
             "Set_Alert_Setting", "Set_Device_General", "Set_NetworkPermanent_Setting", "Set_OperationLevel_Setting", "Set_Tsi_Setting", _
             "Set_ReferLicence_Setting", "Set_AuthDevice_Setting", "Set_UserAuthData", "Set_SMime", "Set_Ifax_Setting", "Set_NetworkFax_Setting", _
             "Create_UserBox", "Change_Box_Owner", "Regist_Abbr", "Regist_GroupAbbr", "Regist_ProgramKey"}

        ''' <summary>
        ''' As Shared array fields, unlike VERSION, both this array and SetApiNames can have their
        ''' reference and elements changed at run time. Only "3.2" is listed.
        ''' </summary>
        Public Shared TargetOAPVersions() As String = {"3.2"}

        ''' <summary>
        ''' As a Const, this value is compiled into every assembly that references it.
        ''' </summary>
        Public Const VERSION As String = "SDKV40"

    End Class
End Namespace
