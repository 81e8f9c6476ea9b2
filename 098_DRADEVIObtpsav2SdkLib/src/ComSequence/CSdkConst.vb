' Holds shared constants for the sequence code: the set and register API names listed for
' deserializing data, the accepted OAP version strings, and the text for a password mismatch
' error.
Namespace ComSequence
Public Class CSdkConst
    ' For DeserializeData
    Public Shared SetApiNames() As String = {"Set_AdminPermanent_Setting", "Set_System_Setting", "Set_DateTime_Setting", "Set_Scan_Setting", "Set_Fax_Setting", "Set_Power_Setting", "Set_WeeklyTimer_Setting", "Set_WorkingDay_Setting", "Set_Network_Setting", "Set_AuthPermanent_Setting",
                                             "Set_UserAuth_Setting", "Set_User_Counter_KM", "Set_Track_Setting", "Set_Track_Counter_KM", "Set_Alert_Setting", "Set_Device_General", "Set_NetworkPermanent_Setting", "Set_OperationLevel_Setting", "Set_Tsi_Setting", "Create_UserBox",
                                             "Change_Box_Owner", "Regist_Abbr", "Regist_GroupAbbr", "Regist_ProgramKey"}
    ''' <summary>
    ''' The two accepted versions are held as text rather than numbers.
    ''' </summary>
    Public Shared TargetOAPVersions() As String = {"2.0", "2.2"}
End Class

Public Class COapError
    ''' <summary>
    ''' The error identifier is held as a plain string value.
    ''' </summary>
    Public Shared PasswordMismatch As String = "OpenApiPasswordMismatch"
End Class
End Namespace
