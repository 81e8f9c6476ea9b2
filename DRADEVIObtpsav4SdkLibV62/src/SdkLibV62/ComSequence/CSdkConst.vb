' Shared constant data for the sequence code: SetApiNames lists the request names treated as set
' or register operations, TargetOAPVersions holds the accepted OAP version strings, and VERSION is
' a fixed tag string. Nothing here runs on its own, so any behaviour comes from the code that
' reads these members. SetApiNames and TargetOAPVersions are ordinary Shared fields holding
' arrays, so every reader shares one instance of each. A change to an entry therefore reaches
' every caller at once.
Imports Microsoft.VisualBasic
Imports System

Namespace SdkLibV62.ComSequence
    ''' <summary>
    ''' Holds only Shared members, so it is used through the class name and needs no instance.
    ''' </summary>
    Public Class CSdkConst
        ''' <summary>
        ''' SetApi名称リスト
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared SetApiNames As String() = New String() {"Set_AdminPermanent_Setting", _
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
                                                              "Regist_ProgramKey"}

        ''' <summary>
        ''' OAPバージョン
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared TargetOAPVersions As String() = New String() {"3.2"}

        ''' <summary>
        ''' Being a Const, this value is compiled into each caller, so changing it takes effect only
        ''' after the callers are rebuilt.
        ''' </summary>
        Public Const VERSION As String = "SDKV40"
    End Class
End Namespace
