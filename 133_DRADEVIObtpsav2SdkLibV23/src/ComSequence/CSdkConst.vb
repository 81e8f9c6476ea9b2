Namespace ComSequence
    ''' <summary>
    ''' SDKの定数
    ''' </summary>
    Public Class CSdkConst
        ''' <summary>WSDLを取得する設定系APIの名前</summary>
        Public Shared SetApiNames() As String = {"Set_AdminPermanent_Setting", "Set_System_Setting", "Set_DateTime_Setting", "Set_Scan_Setting", "Set_Fax_Setting", "Set_Power_Setting", "Set_WeeklyTimer_Setting", "Set_WorkingDay_Setting", "Set_Network_Setting", "Set_AuthPermanent_Setting",
                                                 "Set_UserAuth_Setting", "Set_User_Counter_KM", "Set_Track_Setting", "Set_Track_Counter_KM", "Set_Alert_Setting", "Set_Device_General", "Set_OperationLevel_Setting", "Set_Tsi_Setting", "Create_UserBox",
                                                 "Change_Box_Owner", "Regist_Abbr", "Regist_GroupAbbr", "Regist_ProgramKey"}
        ''' <summary>接続するOpenAPIのバージョン(Connectで要求する2.3)</summary>
        Public Shared TargetOAPVersions() As String = {"2.3"}
    End Class

    ''' <summary>
    ''' OAPのエラーコード定数クラス
    ''' </summary>
    Public Class COapError
        ''' <summary>OAP[OpenApiPasswordMismatch] Password does not match.</summary>
        Public Shared PasswordMismatch As String = "OpenApiPasswordMismatch"
    End Class
End Namespace
