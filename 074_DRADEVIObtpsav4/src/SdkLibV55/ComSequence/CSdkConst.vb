' Collects fixed SDK identifiers: a version tag, a list of API operation names and the list of
' target versions.
Namespace SdkLibV55.ComSequence
    Public Class CSdkConst
        ''' <summary>
        ''' A true constant, so its value is compiled into any code that reads it.
        ''' </summary>
        Public Const VERSION As String = "SDKV40"

        ''' <summary>
        ''' Holds thirty operation names. Besides the Set_ entries, it includes box creation, a
        ''' box-owner change and the three address registrations. As a Shared array, its elements
        ''' can be replaced at run time.
        ''' </summary>
        Public Shared SetApiNames As String() = _
        {
            "Set_AdminPermanent_Setting", _
            "Set_System_Setting", _
            "Set_DateTime_Setting", _
            "Set_Scan_Setting", _
            "Set_Fax_Setting", _
            "Set_Power_Setting", _
            "Set_WeeklyTimer_Setting", _
            "Set_WorkingDay_Setting", _
            "Set_Network_Setting", _
            "Set_AuthPermanent_Setting", _
            "Set_UserAuth_Setting", _
            "Set_User_Counter_KM", _
            "Set_Track_Setting", _
            "Set_Track_Counter_KM", _
            "Set_Alert_Setting", _
            "Set_Device_General", _
            "Set_NetworkPermanent_Setting", _
            "Set_OperationLevel_Setting", _
            "Set_Tsi_Setting", _
            "Set_ReferLicence_Setting", _
            "Set_AuthDevice_Setting", _
            "Set_UserAuthData", _
            "Set_SMime", _
            "Set_Ifax_Setting", _
            "Set_NetworkFax_Setting", _
            "Create_UserBox", _
            "Change_Box_Owner", _
            "Regist_Abbr", _
            "Regist_GroupAbbr", _
            "Regist_ProgramKey" _
        }

        ''' <summary>
        ''' Holds a single entry, "3.2", and like SetApiNames it is a mutable Shared array rather
        ''' than a constant.
        ''' </summary>
        Public Shared TargetOAPVersions As String() = _
            {
                "3.2"
            }

    End Class
End Namespace
