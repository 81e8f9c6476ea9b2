' Holds shared constants for the SDK library: a version tag, the API names that update values
' through OpenApi, and the OAP versions the library targets. Any new name added to SetApiNames
' must follow the naming rule given in its comment so that names stay distinct.
Namespace ComSequence
    ''' <summary>
    ''' SdkLibに関する定数クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSdkConst
        ''' <summary>
        ''' VERSION is a Const, fixed at compile time. SetApiNames and TargetOAPVersions are Shared
        ''' array fields whose contents can be reassigned at run time.
        ''' </summary>
        Public Const VERSION As String = "SDKV31"

        ''' <summary>
        ''' OpenApiを利用して値を更新するSDKのAPI名
        ''' Add実装したらAPI名をSetApiNamesに入れてください
        '''    名前重複回避する為名前設定ルール厳守
        '''       Set_"CommandName"_Setting[_KM]
        '''       Set_"KMDeviceLogDataName"[_KM]
        '''    _"KMDeviceLogDataName" or _"CommandName"がない場合は_Setting
        '''    _"KMDeviceLogDataName"の意味：機器は基本で機能保護仕様をサポートするときの機器未対応のログデータ
        ''' </summary>
        ''' <remarks></remarks>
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
        ''' Holds a single entry, "3.1", the same value that SaveLocalFile in CLocalFileConctol
        ''' requires as FileFormatVersion before it re-saves a loaded file.
        ''' </summary>
        Public Shared TargetOAPVersions() As String = {"3.1"}
    End Class
End Namespace
