Namespace SdkLibV40.ComSequence
    ''' <summary>
    ''' Holds the SDK version tag, the names of the setting operations and the OAP versions this
    ''' library targets. The name list includes creation and registration operations as well as the
    ''' Set_ ones, and its order is kept as declared. SetApiNames and TargetOAPVersions are shared
    ''' fields that are neither Const nor ReadOnly, so an element changed or an array replaced
    ''' anywhere is seen by every caller in the process.
    ''' </summary>
    Public Class CSdkConst
        ' SDKプラグインのバージョン判定用
        Public Const VERSION As String = "SDKV40"

        ''' <summary>
        ''' 設定系APIの一覧
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared SetApiNames As String() = {"Set_AdminPermanent_Setting" _
                                                 , "Set_System_Setting" _
                                                 , "Set_DateTime_Setting" _
                                                 , "Set_Scan_Setting" _
                                                 , "Set_Fax_Setting" _
                                                 , "Set_Power_Setting" _
                                                 , "Set_WeeklyTimer_Setting" _
                                                 , "Set_WorkingDay_Setting" _
                                                 , "Set_Network_Setting" _
                                                 , "Set_AuthPermanent_Setting" _
                                                 , "Set_UserAuth_Setting" _
                                                 , "Set_User_Counter_KM" _
                                                 , "Set_Track_Setting" _
                                                 , "Set_Track_Counter_KM" _
                                                 , "Set_Alert_Setting" _
                                                 , "Set_Device_General" _
                                                 , "Set_NetworkPermanent_Setting" _
                                                 , "Set_OperationLevel_Setting" _
                                                 , "Set_Tsi_Setting" _
                                                 , "Set_ReferLicence_Setting" _
                                                 , "Set_AuthDevice_Setting" _
                                                 , "Set_UserAuthData" _
                                                 , "Set_SMime" _
                                                 , "Set_Ifax_Setting" _
                                                 , "Set_NetworkFax_Setting" _
                                                 , "Create_UserBox" _
                                                 , "Change_Box_Owner" _
                                                 , "Regist_Abbr" _
                                                 , "Regist_GroupAbbr" _
                                                 , "Regist_ProgramKey"}

        ''' <summary>
        ''' plugin側のOAPVersionファイルの値と一致している必要がある
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared TargetOAPVersions As String() = {"3.2"}


    End Class
End Namespace
