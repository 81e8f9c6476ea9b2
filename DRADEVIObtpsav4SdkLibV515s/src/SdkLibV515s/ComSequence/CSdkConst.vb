' Holds shared values for the SDK sequence layer. COapError carries two OpenAPI error identifier
' strings. CSdkConst carries a list of setting and registration operation names, the OpenAPI
' versions targeted and an SDK version tag. Only VERSION is a Const. The other members are
' ordinary shared fields and arrays, so a value or element changed at run time is seen by every
' caller in the process.
Namespace SdkLibV515s.ComSequence

''' <summary>
''' Error identifiers kept as shared strings, so code that inspects a fault can compare against
''' these values instead of repeating the literals.
''' </summary>
Public Class COapError

    ''' <summary>
    ''' Like the field below, this is not ReadOnly, so any assignment to it replaces the value for
    ''' all later comparisons.
    ''' </summary>
    Public Shared PasswordMismatch As String = "OpenApiPasswordMismatch"
    Public Shared OverInspectLogLimit As String = "GeneralOverInspectLogLimit"

End Class

''' <summary>
''' SetApiNames holds 30 entries: 25 start with "Set_" and the last five are create, change and
''' register operations. TargetOAPVersions holds a single version string. Because the arrays are
''' shared, changing an element through any reference changes it for every user of the class.
''' </summary>
Public Class CSdkConst

    '設定項目のリスト
    Public Shared SetApiNames() As String = { _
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
                                                "Regist_ProgramKey"}

    ''' <summary>
    ''' 対象OAPバージョン
    ''' </summary>
    Public Shared TargetOAPVersions() As String = {"3.2"}

    ''' <summary>
    ''' SDKバージョン
    ''' </summary>
    Public Const VERSION As String = "SDKV40"

End Class

End Namespace
