' Shared constants for the SDK layer: a version tag, the names of set and register APIs, and the
' supported OpenAPI versions.
Namespace SdkLibV69.ComSequence
Public Class CSdkConst

    Public Const VERSION As String = "SDKV40" 'SDKでテストケースのバージョン管理をする

    ''' <summary>
    ''' This is a Shared array rather than a Const, so its entries can be reassigned at run time.
    ''' The names span settings, counters, address registration and box operations.
    ''' </summary>
    Public Shared SetApiNames() As String = {"Set_AdminPermanent_Setting", "Set_System_Setting", "Set_DateTime_Setting", _
                                             "Set_Scan_Setting", "Set_Fax_Setting", "Set_Power_Setting", _
                                             "Set_WeeklyTimer_Setting", "Set_WorkingDay_Setting", "Set_Network_Setting", _
                                             "Set_AuthPermanent_Setting", "Set_UserAuth_Setting", "Set_User_Counter_KM", _
                                             "Set_Track_Setting", "Set_Track_Counter_KM", _
                                             "Set_Alert_Setting", "Set_Device_General", "Set_NetworkPermanent_Setting", _
                                             "Set_OperationLevel_Setting", "Set_Tsi_Setting", "Set_ReferLicence_Setting", _
                                             "Set_AuthDevice_Setting", "Set_UserAuthData", "Set_SMime", _
                                             "Set_Ifax_Setting", _
                                              "Set_NetworkFax_Setting", _
                                             "Create_UserBox", _
                                             "Change_Box_Owner", _
                                             "Regist_Abbr", _
                                             "Regist_GroupAbbr", _
                                             "Regist_ProgramKey" _
                                             }

    ''' <summary>
    ''' A one-element array holding the text "3.2"; supporting more versions means adding entries
    ''' here.
    ''' </summary>
    Public Shared TargetOAPVersions() As String = {"3.2"}

End Class
End Namespace
