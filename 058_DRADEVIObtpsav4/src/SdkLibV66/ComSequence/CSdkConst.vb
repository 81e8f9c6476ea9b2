' Shared with SdkLibV67, which compiles this file with SDKLIBV67 defined.
#If SDKLIBV67 Then
Namespace SdkLibV67.ComSequence
#Else
Namespace SdkLibV66.ComSequence
#End If
    ''' <summary>
    ''' SdkLib用コンスト群
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSdkConst
        ''' <summary>
        ''' OAP設定API一覧(API3.0)
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared SetApiNames() As String = New String() _
         {"Set_AdminPermanent_Setting" _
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
          , "Regist_Abbr", _
             "Regist_GroupAbbr", _
             "Regist_ProgramKey"}

        ''' <summary>
        ''' This is a Const, so assemblies that reference it compile the value in and must be
        ''' rebuilt when it changes.
        ''' </summary>
        Public Const VERSION As String = "SDKV40"

        ''' <summary>
        ''' Held as an array so that more than one version can be listed. Only "3.2" is listed at
        ''' present.
        ''' </summary>
        Public Shared TargetOAPVersions() As String = New String() {"3.2"}

    End Class
End Namespace
