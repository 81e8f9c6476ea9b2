' Holds the state and helpers that device sequences over the OpenAPI SDK build on: callback ports,
' credentials, before/after device data, fault and error tracking, log targets, and fixed tables
' of dotted identifier strings. The constructor has to run first. It sets the API version, opens a
' timestamped file logger, loads a message for every id in MessageResourceTable into a shared
' hashtable, reads the local IP address and seeds a random generator. m_DeviceManagementInfo must
' then be assigned before log, rptlog or RaiseProgressEvent is called, since all three read its
' HostAddress. GetMessageResource serves the cached messages by id to any caller.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Data
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest

Imports DRADEVIO.bt.psa.v4.SdkLibV71.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV71

Imports System.ComponentModel
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppResponse
Imports DRADEVIO.bt.psa.v4.SdkLibV71.ComSDK
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppResponse.Message

Namespace SdkLibV71.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region "メンバ変数"
    ''' <summary>
    ''' Filled by a field initializer, which runs for each new instance before the constructor body.
    ''' Each instance therefore keeps whatever CSetting returned at that moment and does not read it
    ''' again later.
    ''' </summary>
    Protected m_CallBackPort As Integer = DRADEVIO.bt.psa.v4.Utility.CSetting.GetDevReqPort
    ''' <summary>
    ''' SSL counterpart of m_CallBackPort, read from CSetting in the same way when the instance is
    ''' created.
    ''' </summary>
    Protected m_CallBackPortSsl As Integer = DRADEVIO.bt.psa.v4.Utility.CSetting.GetDevReqPortSSL
    ''' <summary>
    ''' Has no initializer, so it starts at 0, unlike the two ports above, which get their values at
    ''' construction.
    ''' </summary>
    Protected m_CurrentCallbackPort As Integer
    ''' <summary>
    ''' A fixed error identifier string, declared Const so it is shared by every instance and can be
    ''' read without one.
    ''' </summary>
    Public Const OPENAPI_ERROR_OverInspectLogLimit As String = "GeneralOverInspectLogLimit"
    ''' <summary>
    ''' Both option flags start off for each new instance and stay off until set explicitly.
    ''' </summary>
    Protected m_CreateUserBoxAuto As Boolean = False
    Protected m_BoxNameToUserName As Boolean = False
    ''' <summary>
    ''' These two flags are Private rather than Protected, so subclasses cannot read or reset them;
    ''' both start False per instance.
    ''' </summary>
    Private m_IsReadedAdminSet As Boolean = False
    Private m_IsReadedNetWorkSet As Boolean = False

    '継承メンバー用==========================================================
    Protected m_targetDevice As DRADEVIO.bt.psa.v4.DataObjectV71.CDevice
    ''' <summary>
    ''' Must be assigned before log, rptlog or RaiseProgressEvent runs. Each of them dereferences
    ''' HostAddress without a null check, and the two log methods also read ModelName.
    ''' </summary>
    Protected m_DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
    ''' <summary>
    ''' The before/after pair of device data starts as Nothing, and each half is assigned
    ''' separately.
    ''' </summary>
    Protected m_BeforeDeviceData As DRADEVIO.bt.psa.v4.DataObjectV71.Device.CDeviceData
    Protected m_AfterDeviceData As DRADEVIO.bt.psa.v4.DataObjectV71.Device.CDeviceData
    ''' <summary>
    ''' A separate before/after pair for the VLAN detail. It is kept apart from m_BeforeDeviceData
    ''' and m_AfterDeviceData, so filling one pair leaves the other untouched.
    ''' </summary>
    Protected m_BeforeDeviceDataVLAN As DRADEVIO.bt.psa.v4.DataObjectV71.Device.CDeviceData
    Protected m_AfterDeviceDataVLAN As DRADEVIO.bt.psa.v4.DataObjectV71.Device.CDeviceData
    ''' <summary>
    ''' Backing field for RegisteredMfpName; it starts as Nothing, not as an empty string.
    ''' </summary>
    Protected m_RegisteredMfpName As String
    '=========================================================================

    'get information in gatherDevices. for public.
    <CLSCompliant(False)>
    Protected m_Req As OpenAPISDK.BaseLayer.AppRequest.AppRequest

    '2012/07/24　コーディング規約を修正しました。
    'openapiの型変更　-------------------------------------------Stt
    Protected m_Port As Integer = 50001
    '-------------------------------------------------------------End
    Protected m_Ssl As Boolean = False

    ''' <summary>
    ''' Despite its constant-style name, this is an ordinary Protected instance field, so a subclass
    ''' can change it per instance; it starts at 5000.
    ''' </summary>
    Protected REBOOT_TIMEOUT As Integer = 5000

    ''' <summary>
    ''' Instance default of 300000, which can be changed per instance just like REBOOT_TIMEOUT.
    ''' </summary>
    Protected m_TimeOut As Integer = 300000

    ''' <summary>
    ''' Response, auth key and lock key start as Nothing, unlike the user name and password below,
    ''' which start as empty strings.
    ''' </summary>
    Protected m_Response As String
    Protected m_AuthKey As String
    Protected m_LockKey As String
    ''' <summary>
    ''' Starting the credentials at "" means that length checks or comparisons on them before
    ''' assignment do not meet a Nothing reference.
    ''' </summary>
    Protected m_OapUserName As String = ""
    Protected m_OapPassword As String = ""
    <CLSCompliant(False)>
    Protected m_OapVersion As DRADEVIO.OpenAPISDK.BaseLayer.DataModels.ExVersion

    Protected m_MessageNamespace As String

    ''' <summary>
    ''' Starts False, so the outcome of a sequence reads as False until something sets it to True.
    ''' </summary>
    Protected m_Result As Boolean = False

    ''' <summary>
    ''' Error detail and last failing API name both start as Nothing and are only meaningful after
    ''' an error has been recorded.
    ''' </summary>
    Protected m_ErrorDetail As String

    Protected m_LastErrorApi As String

    ''' <summary>
    ''' LastSdkError's setter writes into this object only when it is not Nothing, so that write is
    ''' dropped until a fault object has been assigned.
    ''' </summary>
    Protected m_Fault As DRADEVIO.bt.psa.v4.Data.CFault

    ''' <summary>
    ''' m_LogFolder is set in the constructor. m_LogFileName is then copied from the logger after
    ''' the logger is created, so it holds the timestamped name the logger was given.
    ''' </summary>
    Protected m_LogFolder As String
    Protected m_LogFileName As String
    Protected m_DataFolder As String
    ''' <summary>
    ''' Created by the constructor as a CFileLogger; log and rptlog both write through it.
    ''' </summary>
    Protected myLogger As ILogger

    ''' <summary>
    ''' Both texts are loaded once in the constructor from the "Log.Success" and "Log.failure"
    ''' resources. One of them is prefixed, followed by a colon, to every line that log and rptlog
    ''' write.
    ''' </summary>
    Protected m_SuccessMessage As String
    Protected m_FailureMessage As String

    ''' <summary>
    ''' A new, empty collection is created with each instance, so entries can be added to it without
    ''' a prior null check.
    ''' </summary>
    Protected m_SupportApiList As New System.Collections.Specialized.StringCollection

    '2012/11/05 ファイルID =========================Stt
    Protected m_FileID As Integer
    ''' <summary>
    ''' A compile-time constant, so code that compares against it uses the literal 9999 directly.
    ''' </summary>
    Public Const FILEID_LAST As Integer = 9999
    '========================================================End

    '●Add 2012.07.30
    Protected m_MyAddress As String
    Protected m_ProductName As String
    ''' <summary>
    ''' Seeded once in the constructor from DateTime.Now.Ticks Mod Integer.MaxValue. Two instances
    ''' built within the same tick therefore get the same seed and produce the same number sequence.
    ''' </summary>
    Protected m_rnd As Random
    '●Add 2012/09/03
    Protected m_AbortWithAuditLogNearFull As Boolean = False
    ''' <summary>
    ''' Starts as "" rather than Nothing, so it can be read before any log status is stored.
    ''' </summary>
    Protected m_LogStatusString As String = ""

    ''' <summary>
    ''' Public fields set to "", so readers get empty strings rather than Nothing before any OpenAPI
    ''' error is recorded.
    ''' </summary>
    Public LastOapError_FaultRequest As String = ""
    Public LastOapError_ErrorDetails As String = ""

    '2012/11/13 Str
    Protected m_FileWriteThreshold As Integer = 0
    ''' <summary>
    ''' Off by default for each instance.
    ''' </summary>
    Protected m_Ipv6 As Boolean = False

    '2014/07/02
    Protected m_DeviceSerialNumber As String
    '最終行から３行のハッシュテーブル
    Protected m_HashTableFileID As Hashtable

    '2015/10/05(VLAN) Str
    Protected m_IsVLAN_Detail As Boolean = False
    '2015/10/05(VLAN)  End

    <CLSCompliant(False)>
    Protected m_OpenApiLog As OpenAPISDK.Common.Logging.LoggingToFile

#End Region

#Region "定数"
    '2010.12.18追加
    Public Const E_GENERALBREACHPASSWORDRULES As String = "GeneralBreachPasswordRules"

    '2012/11/30 HDDReadOnly状態チェック追加 VALIDATECOMPONENT 起動。
    '追加処理実装に必要。
    Protected m_HddState As Boolean

#End Region

    ''' <summary>
    ''' Every id listed here is looked up once per construction and stored in MessageResource.
    ''' Repeated ids such as "WritePanelSetting" and "SetPackageDataResult" cause no error, because
    ''' assigning through the Hashtable indexer replaces an existing entry, whereas Hashtable.Add
    ''' would throw.
    ''' </summary>
    Private Shared MessageResourceTable As String() = New String() {"Delete", "Update", "Append", "BulkMaintenance", "BulkCopy", "Abbr", "GroupAbbr", "ProgramKey", "AbbrSmime", "ProgramKeySmime", _
                                                                    "UserAuthData", "UserSetting", "TrackSetting", "AddressSetting", "Result", "TargetCount", "OKCount", "NGCount", _
                                                                    "AdminpasswordNotMatch", "ChangeBoxTypeToPrivate", "ChangeBoxTypeToPublic", "ClearTrackCounter", "ClearUserCounter", _
                                                                    "Common.Complete.Error", "Common.Complete.Success", "Common.Function.BulkCopy", "Common.Function.ChangeAuthMode", _
                                                                    "Common.Function.ChangeCounter", "Common.Function.SuperRestore", "Confirm.NotSSL", "ConflictData", "Connect", _
                                                                    "CreatePrivateBox", "CreatePublicBox", "DeleteAbbr", "DeleteAbbrSmime", "DeleteAbbrAll", "DeleteGroupAbbr", _
                                                                    "DeleteGroupAbbrAll", "DeleteProgramKey", "DeleteProgramKeyAll", "DeleteTrack", "DeleteTrackAll", "DeleteUser", _
                                                                    "DeleteUserAll", "DeleteUserAuthData", "DisConnect", "EnterDeviceLock", "ErrorOpenApiUserOrPassword", "ExitDeviceLock", _
                                                                    "NotSupportAbbr", "NotSupportGroupAbbr", "NotSupportProgramKey", "NotSupportProgramKeySendModeNone", _
                                                                    "NotSupportProgramKeySendModeAbbr", "NotSupportProgramKeySendModeGroup", "MatchBiometric", "MatchCard", _
                                                                    "Get_Abbr", "Get_GroupAbbr", "Get_ProgramKey", "GetAbbrSmime", "GetProgramKeySmime", "GetAbbrConfiguration", _
                                                                    "GetAdminPermanentSetting", "GetAlertSetting", "GetAuthCapability", "GetAuthDeviceSetting", "GetAuthPermanentSetting", _
                                                                    "GetBoxConfiguration", "GetConsumableList", "GetControllerInf", "GetCopyConfiguration", "GetCounterSetting", _
                                                                    "GetCounterSize", "GetCounterTotal", "GetDateTimeSetting", "GetDefaultFaxJob", "GetDefaultScanJob", "GetDefaultSend", _
                                                                    "GetDeviceGeneral", "GetDevicePartsStatus", "GetDeviceStatus", "GetDevSSLCertificate", "GetFaxSetting", _
                                                                    "GetCommonPaperHandlingSetting", "GetFileInfStamp", "GetHeaderFooterInf", "GetISOpenApiVersion", "GetLastOpenApiError", _
                                                                    "GetLastOpenApiErrorWithErrorCode", "GetLoadingOption", "GetLogStatus", "GetLogStatusFull", "GetLogStatusNearFull", _
                                                                    "GetNetworkSetting", "GetOperationLevelSetting", "GetPanelSetting", "GetOpenapiAppSetting_App", "GetOpenapiAppSetting_Group", _
                                                                    "GetOpenapiAppGroupAffiliation", "GetPanelTopMenu", "GetOpenapiApplicationEntryList", "GetPowerSetting", _
                                                                    "GetProgramKeyConfiguration", "GetPublicUserAuthSetting", "GetReferLicenceSetting", "GetScanSetting", "GetSecuritySetting", _
                                                                    "GetSecuritySettingKM", "GetStorageSetting", "GetSupportFunction", "GetSystemSetting", "GetTrackCounter", "GetTrackSetting", _
                                                                    "GetTsiSetting", "GetUserAuthData", "GetUserAuthSetting", "GetUserBoxList", "GetUserCounter", "GetWeeklyTimerSetting", _
                                                                    "GetWorkingDaySetting", "GetWsdlInf", "GetNetworkSetting_Bonjour", "GetNetworkSetting_Filtering", "GetNetworkSetting_FtpClient", _
                                                                    "GetNetworkSetting_Ftpd", "GetNetworkSetting_Ipp", "GetNetworkSetting_Http", "GetNetworkSetting_Ldap", "GetNetworkSetting_Lpr", _
                                                                    "GetNetworkSetting_MailReceive", "GetNetworkSetting_MailReceiveSmtp", "GetNetworkSetting_MailSend", "GetNetworkSetting_NetworkFax", _
                                                                    "GetNetworkSetting_Ntp", "GetNetworkSetting_OpenApi", "GetNetworkSetting_RawPort", "GetNetworkSetting_Slp", "GetNetworkSetting_Smime", _
                                                                    "GetNetworkSetting_Snmp", "GetNetworkSetting_TcpipGeneral", "GetNetworkSetting_TcpSocket", "GetNetworkSetting_WebService", _
                                                                    "GetNetworkSetting_WindowsNetwork", "HEADER_PROCESS", "HEADER_USER", "LastSdkErrorCode", "Log.failure", "Log.Success", _
                                                                    "Login", "Logout", "RegistAbbr", "WriteAbbrSmime", "WriteProgramKeySmime", "RegistGroupAbbr", "RegistProgramKey", _
                                                                    "RegistPublicUserSetting", "RegistTrackSetting", "RegistUserAuthSetting", "SetAuthPermanentSetting", "SetScanSetting", _
                                                                    "SetTrackCounter", "SetUserAuthData", "SetUserCounter", "SetPackageData", "SetPackageDataStartWrite", "SetPackageDataResult", _
                                                                    "TimeoutError", "WriteAdminPermanentSetting", "WriteAlertSetting", "WriteAuthDeviceSetting", "WriteDateTimeSetting", _
                                                                    "WriteDeviceGeneralSetting", "WriteFaxSetting", "WriteCommonPaperHandlingSetting", "WriteNetworkBonjour", "WriteNetworkFiltering", _
                                                                    "WriteNetworkFtpClient", "WriteNetworkFtpd", "WriteNetworkHttp", "WriteNetworkIpp", "WriteNetworkLdap", "WriteNetworkLpr", _
                                                                    "WriteNetworkMailReceive", "WriteNetworkMailReceiveSmtp", "WriteNetworkMailSend", "WriteNetworkNtp", "WriteNetworkOpenApi", _
                                                                    "WriteNetworkRawPort", "WriteNetworkSlp", "WriteNetworkSmime", "WriteNetworkSnmpSetting", "WriteNetworkSsl", _
                                                                    "WriteNetworkTcpipGeneral", "WriteNetworkTcpSocket", "WriteNetworkWindowsNetwork", "WriteOperationLevelSetting", _
                                                                    "WritePanelSetting", "WritePowerSetting", "WriteReferLicenceSetting", "WriteScanSetting", "WriteSystemSetting", _
                                                                    "WritePanelSetting", "WriteTsiSetting", "WriteWeeklyTimerSetting", "WriteWorkingDaySetting", "GetProgramPageName", _
                                                                    "WriteProgramPageName", "GetEnableFunctionInfo2", "GetDeviceInfoDetail_Ieee8021x", "GetDeviceInfoDetail_CertificateVerification", _
                                                                    "GetDeviceInfoDetail_FaxSetting", "DeleteTrackStatusMsg", "SetTrackStatusMsg", "DeleteUserStatusMsg", "SetUserStatusMsg", _
                                                                    "CreateUserBoxStatusMsg", "SetUserAuthDataStatusMsg", "DeleteUserAuthDataStatusMsg", "SetSMimeStatusMsg", "DeleteSMimeStatusMsg", _
                                                                    "SetPhotoDataStatusMsg", "SetAbbrStatusMsg", "DeleteAbbrStatusMsg", "SetGroupAbbrStatusMsg", "DeleteGroupAbbrStatusMsg", _
                                                                    "DeleteProgramKeyStatusMsg", "SetProgramKeyStatusMsg", "SetPackageDataResult", "UserBox", "Photo", _
                                                                    "GetExternalCertificateInfo", "GetConfigFile", "CheckPacketFilterError"}

    ''' <summary>
    ''' A Shared array of 12 dotted identifier strings, built once when the class is first used. Its
    ''' entries come in variants that differ only in the ".1.1.1" or ".1.2.1" segment and in the
    ''' final ".2" or ".3".
    ''' </summary>
    Private Shared MinervaDRAVATRO1stSysOIDTable As String() = New String() {"1.3.6.1.4.1.18334.1.1.1.2.1.139.2", "1.3.6.1.4.1.18334.1.1.1.2.1.139.3", _
                                                                               "1.3.6.1.4.1.18334.1.2.1.2.1.139.2", "1.3.6.1.4.1.18334.1.2.1.2.1.139.3", _
                                                                               "1.3.6.1.4.1.18334.1.1.1.2.1.140.2", "1.3.6.1.4.1.18334.1.1.1.2.1.140.3", _
                                                                               "1.3.6.1.4.1.18334.1.2.1.2.1.140.2", "1.3.6.1.4.1.18334.1.2.1.2.1.140.3", _
                                                                               "1.3.6.1.4.1.18334.1.1.1.2.1.141.2", "1.3.6.1.4.1.18334.1.1.1.2.1.141.3", _
                                                                               "1.3.6.1.4.1.18334.1.2.1.2.1.141.2", "1.3.6.1.4.1.18334.1.2.1.2.1.141.3"}

    ''' <summary>
    ''' 12 entries, with the same variant layout as the table above.
    ''' </summary>
    Private Shared ZeusSZX01stSysOIDTable As String() = New String() {"1.3.6.1.4.1.18334.1.1.1.2.1.142.2", "1.3.6.1.4.1.18334.1.1.1.2.1.142.3", _
                                                                              "1.3.6.1.4.1.18334.1.2.1.2.1.142.2", "1.3.6.1.4.1.18334.1.2.1.2.1.142.3", _
                                                                              "1.3.6.1.4.1.18334.1.1.1.2.1.143.2", "1.3.6.1.4.1.18334.1.1.1.2.1.143.3", _
                                                                              "1.3.6.1.4.1.18334.1.2.1.2.1.143.2", "1.3.6.1.4.1.18334.1.2.1.2.1.143.3", _
                                                                              "1.3.6.1.4.1.18334.1.1.1.2.1.144.2", "1.3.6.1.4.1.18334.1.1.1.2.1.144.3", _
                                                                              "1.3.6.1.4.1.18334.1.2.1.2.1.144.2", "1.3.6.1.4.1.18334.1.2.1.2.1.144.3"}

    ''' <summary>
    ''' Only 6 entries, and every one ends in ".2"; there are no ".3" variants in this table.
    ''' </summary>
    Private Shared LorrelorRENNEVO1stSysOIDTable As String() = New String() {"1.3.6.1.4.1.18334.1.1.1.2.1.150.2", _
                                                                               "1.3.6.1.4.1.18334.1.2.1.2.1.150.2", _
                                                                               "1.3.6.1.4.1.18334.1.1.1.2.1.151.2", _
                                                                               "1.3.6.1.4.1.18334.1.2.1.2.1.151.2", _
                                                                               "1.3.6.1.4.1.18334.1.1.1.2.1.149.2", _
                                                                               "1.3.6.1.4.1.18334.1.2.1.2.1.149.2"}

    ''' <summary>
    ''' 4 entries, all ending in ".2", covering both the ".1.1.1" and ".1.2.1" forms.
    ''' </summary>
    Private Shared SolrovikSSysOIDTable As String() = New String() {"1.3.6.1.4.1.18334.1.1.1.2.1.10017.2", _
                                                                          "1.3.6.1.4.1.18334.1.2.1.2.1.10017.2", _
                                                                          "1.3.6.1.4.1.18334.1.1.1.2.1.10018.2", _
                                                                          "1.3.6.1.4.1.18334.1.2.1.2.1.10018.2"}

    ''' <summary>
    ''' 8 entries, with both ".2" and ".3" endings in each segment form.
    ''' </summary>
    Private Shared HeliosL1stSysOIDTable As String() = New String() {"1.3.6.1.4.1.18334.1.1.1.2.1.132.2", "1.3.6.1.4.1.18334.1.1.1.2.1.132.3", _
                                                                        "1.3.6.1.4.1.18334.1.2.1.2.1.132.2", "1.3.6.1.4.1.18334.1.2.1.2.1.132.3", _
                                                                        "1.3.6.1.4.1.18334.1.1.1.2.1.133.2", "1.3.6.1.4.1.18334.1.1.1.2.1.133.3", _
                                                                        "1.3.6.1.4.1.18334.1.2.1.2.1.133.2", "1.3.6.1.4.1.18334.1.2.1.2.1.133.3"}

    ''' <summary>
    ''' 12 entries, listed with all ".1.1.1" forms first and then all ".1.2.1" forms, unlike the
    ''' interleaved tables above.
    ''' </summary>
    Private Shared ZuesS1stSysOIDTable As String() = New String() {"1.3.6.1.4.1.18334.1.1.1.2.1.129.2", "1.3.6.1.4.1.18334.1.1.1.2.1.129.3", _
                                                                        "1.3.6.1.4.1.18334.1.1.1.2.1.130.2", "1.3.6.1.4.1.18334.1.1.1.2.1.130.3", _
                                                                        "1.3.6.1.4.1.18334.1.1.1.2.1.131.2", "1.3.6.1.4.1.18334.1.1.1.2.1.131.3", _
                                                                        "1.3.6.1.4.1.18334.1.2.1.2.1.129.2", "1.3.6.1.4.1.18334.1.2.1.2.1.129.3", _
                                                                        "1.3.6.1.4.1.18334.1.2.1.2.1.130.2", "1.3.6.1.4.1.18334.1.2.1.2.1.130.3", _
                                                                        "1.3.6.1.4.1.18334.1.2.1.2.1.131.2", "1.3.6.1.4.1.18334.1.2.1.2.1.131.3"}

    ''' <summary>
    ''' 12 entries, grouped the same way as the previous table.
    ''' </summary>
    Private Shared Welsadex2ndSysOIDTable As String() = New String() {"1.3.6.1.4.1.18334.1.1.1.2.1.122.2", "1.3.6.1.4.1.18334.1.1.1.2.1.122.3", _
                                                                        "1.3.6.1.4.1.18334.1.1.1.2.1.123.2", "1.3.6.1.4.1.18334.1.1.1.2.1.123.3", _
                                                                        "1.3.6.1.4.1.18334.1.1.1.2.1.124.2", "1.3.6.1.4.1.18334.1.1.1.2.1.124.3", _
                                                                        "1.3.6.1.4.1.18334.1.2.1.2.1.122.2", "1.3.6.1.4.1.18334.1.2.1.2.1.122.3", _
                                                                        "1.3.6.1.4.1.18334.1.2.1.2.1.123.2", "1.3.6.1.4.1.18334.1.2.1.2.1.123.3", _
                                                                        "1.3.6.1.4.1.18334.1.2.1.2.1.124.2", "1.3.6.1.4.1.18334.1.2.1.2.1.124.3"}
    ''' <summary>
    ''' 28 entries, listed one per line, each in four variants (two segment forms times two
    ''' endings).
    ''' </summary>
    Private Shared MnvRENNEVO1stSysOIDTable As String() = New String() {"1.3.6.1.4.1.18334.1.1.1.2.1.163.2", _
                                                                           "1.3.6.1.4.1.18334.1.1.1.2.1.163.3", _
                                                                           "1.3.6.1.4.1.18334.1.2.1.2.1.163.2", _
                                                                           "1.3.6.1.4.1.18334.1.2.1.2.1.163.3", _
                                                                           "1.3.6.1.4.1.18334.1.1.1.2.1.164.2", _
                                                                           "1.3.6.1.4.1.18334.1.1.1.2.1.164.3", _
                                                                           "1.3.6.1.4.1.18334.1.2.1.2.1.164.2", _
                                                                           "1.3.6.1.4.1.18334.1.2.1.2.1.164.3", _
                                                                           "1.3.6.1.4.1.18334.1.1.1.2.1.165.2", _
                                                                           "1.3.6.1.4.1.18334.1.1.1.2.1.165.3", _
                                                                           "1.3.6.1.4.1.18334.1.2.1.2.1.165.2", _
                                                                           "1.3.6.1.4.1.18334.1.2.1.2.1.165.3", _
                                                                           "1.3.6.1.4.1.18334.1.1.1.2.1.166.2", _
                                                                           "1.3.6.1.4.1.18334.1.1.1.2.1.166.3", _
                                                                           "1.3.6.1.4.1.18334.1.2.1.2.1.166.2", _
                                                                           "1.3.6.1.4.1.18334.1.2.1.2.1.166.3", _
                                                                           "1.3.6.1.4.1.18334.1.1.1.2.1.167.2", _
                                                                           "1.3.6.1.4.1.18334.1.1.1.2.1.167.3", _
                                                                           "1.3.6.1.4.1.18334.1.2.1.2.1.167.2", _
                                                                           "1.3.6.1.4.1.18334.1.2.1.2.1.167.3", _
                                                                           "1.3.6.1.4.1.18334.1.1.1.2.1.168.2", _
                                                                           "1.3.6.1.4.1.18334.1.1.1.2.1.168.3", _
                                                                           "1.3.6.1.4.1.18334.1.2.1.2.1.168.2", _
                                                                           "1.3.6.1.4.1.18334.1.2.1.2.1.168.3", _
                                                                           "1.3.6.1.4.1.18334.1.1.1.2.1.169.2", _
                                                                           "1.3.6.1.4.1.18334.1.1.1.2.1.169.3", _
                                                                           "1.3.6.1.4.1.18334.1.2.1.2.1.169.2", _
                                                                           "1.3.6.1.4.1.18334.1.2.1.2.1.169.3"}
    ''' <summary>
    ''' 24 entries in the four-variant layout; the groups are not in ascending numeric order.
    ''' </summary>
    Private Shared Eagle1stSysOIDTable As String() = New String() {"1.3.6.1.4.1.18334.1.1.1.2.1.179.2", _
                                                                         "1.3.6.1.4.1.18334.1.1.1.2.1.179.3", _
                                                                         "1.3.6.1.4.1.18334.1.2.1.2.1.179.2", _
                                                                         "1.3.6.1.4.1.18334.1.2.1.2.1.179.3", _
                                                                         "1.3.6.1.4.1.18334.1.1.1.2.1.180.2", _
                                                                         "1.3.6.1.4.1.18334.1.1.1.2.1.180.3", _
                                                                         "1.3.6.1.4.1.18334.1.2.1.2.1.180.2", _
                                                                         "1.3.6.1.4.1.18334.1.2.1.2.1.180.3", _
                                                                         "1.3.6.1.4.1.18334.1.1.1.2.1.181.2", _
                                                                         "1.3.6.1.4.1.18334.1.1.1.2.1.181.3", _
                                                                         "1.3.6.1.4.1.18334.1.2.1.2.1.181.2", _
                                                                         "1.3.6.1.4.1.18334.1.2.1.2.1.181.3", _
                                                                         "1.3.6.1.4.1.18334.1.1.1.2.1.176.2", _
                                                                         "1.3.6.1.4.1.18334.1.1.1.2.1.176.3", _
                                                                         "1.3.6.1.4.1.18334.1.2.1.2.1.176.2", _
                                                                         "1.3.6.1.4.1.18334.1.2.1.2.1.176.3", _
                                                                         "1.3.6.1.4.1.18334.1.1.1.2.1.177.2", _
                                                                         "1.3.6.1.4.1.18334.1.1.1.2.1.177.3", _
                                                                         "1.3.6.1.4.1.18334.1.2.1.2.1.177.2", _
                                                                         "1.3.6.1.4.1.18334.1.2.1.2.1.177.3", _
                                                                         "1.3.6.1.4.1.18334.1.1.1.2.1.178.2", _
                                                                         "1.3.6.1.4.1.18334.1.1.1.2.1.178.3", _
                                                                         "1.3.6.1.4.1.18334.1.2.1.2.1.178.2", _
                                                                         "1.3.6.1.4.1.18334.1.2.1.2.1.178.3"}
    ''' <summary>
    ''' 20 entries in the same four-variant layout.
    ''' </summary>
    Private Shared Sparrow1stSysOIDTable As String() = New String() {"1.3.6.1.4.1.18334.1.1.1.2.1.182.2", _
                                                                           "1.3.6.1.4.1.18334.1.1.1.2.1.182.3", _
                                                                           "1.3.6.1.4.1.18334.1.2.1.2.1.182.2", _
                                                                           "1.3.6.1.4.1.18334.1.2.1.2.1.182.3", _
                                                                           "1.3.6.1.4.1.18334.1.1.1.2.1.183.2", _
                                                                           "1.3.6.1.4.1.18334.1.1.1.2.1.183.3", _
                                                                           "1.3.6.1.4.1.18334.1.2.1.2.1.183.2", _
                                                                           "1.3.6.1.4.1.18334.1.2.1.2.1.183.3", _
                                                                           "1.3.6.1.4.1.18334.1.1.1.2.1.184.2", _
                                                                           "1.3.6.1.4.1.18334.1.1.1.2.1.184.3", _
                                                                           "1.3.6.1.4.1.18334.1.2.1.2.1.184.2", _
                                                                           "1.3.6.1.4.1.18334.1.2.1.2.1.184.3", _
                                                                           "1.3.6.1.4.1.18334.1.1.1.2.1.185.2", _
                                                                           "1.3.6.1.4.1.18334.1.1.1.2.1.185.3", _
                                                                           "1.3.6.1.4.1.18334.1.2.1.2.1.185.2", _
                                                                           "1.3.6.1.4.1.18334.1.2.1.2.1.185.3", _
                                                                           "1.3.6.1.4.1.18334.1.1.1.2.1.186.2", _
                                                                           "1.3.6.1.4.1.18334.1.1.1.2.1.186.3", _
                                                                           "1.3.6.1.4.1.18334.1.2.1.2.1.186.2", _
                                                                           "1.3.6.1.4.1.18334.1.2.1.2.1.186.3"}
    ''' <summary>
    ''' 16 entries in the same four-variant layout.
    ''' </summary>
    Private Shared DenebRENNEVO1stSysOIDTable As String() = New String() {"1.3.6.1.4.1.18334.1.1.1.2.1.193.2", _
                                                                             "1.3.6.1.4.1.18334.1.1.1.2.1.193.3", _
                                                                             "1.3.6.1.4.1.18334.1.2.1.2.1.193.2", _
                                                                             "1.3.6.1.4.1.18334.1.2.1.2.1.193.3", _
                                                                             "1.3.6.1.4.1.18334.1.1.1.2.1.194.2", _
                                                                             "1.3.6.1.4.1.18334.1.1.1.2.1.194.3", _
                                                                             "1.3.6.1.4.1.18334.1.2.1.2.1.194.2", _
                                                                             "1.3.6.1.4.1.18334.1.2.1.2.1.194.3", _
                                                                             "1.3.6.1.4.1.18334.1.1.1.2.1.195.2", _
                                                                             "1.3.6.1.4.1.18334.1.1.1.2.1.195.3", _
                                                                             "1.3.6.1.4.1.18334.1.2.1.2.1.195.2", _
                                                                             "1.3.6.1.4.1.18334.1.2.1.2.1.195.3", _
                                                                             "1.3.6.1.4.1.18334.1.1.1.2.1.196.2", _
                                                                             "1.3.6.1.4.1.18334.1.1.1.2.1.196.3", _
                                                                             "1.3.6.1.4.1.18334.1.2.1.2.1.196.2", _
                                                                             "1.3.6.1.4.1.18334.1.2.1.2.1.196.3"}

    ''' <summary>
    ''' Unlike every other table here, this one is not Shared. Each instance therefore allocates its
    ''' own 16-entry copy, and a change made through one instance stays local to it.
    ''' </summary>
    Private ZeusDRAVATRO1stSysOIDTable As String() = New String() {"1.3.6.1.4.1.18334.1.1.1.2.1.156.2", "1.3.6.1.4.1.18334.1.1.1.2.1.156.3", _
                                                              "1.3.6.1.4.1.18334.1.2.1.2.1.156.2", "1.3.6.1.4.1.18334.1.2.1.2.1.156.3", _
                                                              "1.3.6.1.4.1.18334.1.1.1.2.1.157.2", "1.3.6.1.4.1.18334.1.1.1.2.1.157.3", _
                                                              "1.3.6.1.4.1.18334.1.2.1.2.1.157.2", "1.3.6.1.4.1.18334.1.2.1.2.1.157.3", _
                                                              "1.3.6.1.4.1.18334.1.1.1.2.1.158.2", "1.3.6.1.4.1.18334.1.1.1.2.1.158.3", _
                                                              "1.3.6.1.4.1.18334.1.2.1.2.1.158.2", "1.3.6.1.4.1.18334.1.2.1.2.1.158.3", _
                                                              "1.3.6.1.4.1.18334.1.1.1.2.1.159.2", "1.3.6.1.4.1.18334.1.1.1.2.1.159.3", _
                                                              "1.3.6.1.4.1.18334.1.2.1.2.1.159.2", "1.3.6.1.4.1.18334.1.2.1.2.1.159.3"}

    ''' <summary>
    ''' Plain backing field for SysOID_Collection. It starts as Nothing, and the property passes
    ''' values through without copying or validating them.
    ''' </summary>
    Protected m_SysOID_Collection As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKeyCollection
    Public Property SysOID_Collection() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKeyCollection
        Get
            Return m_SysOID_Collection
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKeyCollection)
            m_SysOID_Collection = value
        End Set
    End Property

    ''' <summary>
    ''' Starts at 0 for each instance.
    ''' </summary>
    Protected m_ProgressValue As Double = 0
    ''' <summary>
    ''' Raised only through RaiseProgressEvent, which passes the device host address together with a
    ''' value capped at 100.
    ''' </summary>
    Public Event OnProgressEvent As OnProgressEventEventHandler

    ''' <summary>
    ''' Shared by all instances but rebuilt by every constructor call, so the most recent
    ''' construction replaces the table that every instance sees. It stays Nothing until the first
    ''' instance has been constructed.
    ''' </summary>
    Private Shared MessageResource As Hashtable
    ''' <summary>
    ''' Public and 0 by default; callers may change it per instance.
    ''' </summary>
    Public AFTER_LOGIN_WAIT As Integer = 0
    Protected Const WORKINGDAY_GET_RANGE As Integer = 3

    ''' <summary>
    ''' Returns the cached text for id, or "" when the id was never loaded, so a missing id never
    ''' yields Nothing. Convert.ToString also turns a stored Nothing into "". At least one instance
    ''' must have been constructed first, because MessageResource is Nothing until then.
    ''' </summary>
    Public Shared Function GetMessageResource(ByVal id As String) As String
        If MessageResource.Contains(id) Then
            Return Convert.ToString(MessageResource(id))
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Values above 100 are capped: 130 becomes 100, while 42.5 passes through unchanged. Values
    ''' below 0 are not adjusted. m_DeviceManagementInfo must already be set, since its HostAddress
    ''' goes into the event.
    ''' </summary>
    Protected Sub RaiseProgressEvent(ByVal progressValue As Double)
        If progressValue > 100 Then
            progressValue = 100
        End If
        RaiseEvent OnProgressEvent(m_DeviceManagementInfo.HostAddress, progressValue)
    End Sub

    ''' <summary>
    ''' Order matters here. m_LogFolder is set before the logger is built from it, and m_LogFileName
    ''' is read from the logger only after the logger exists.
    ''' </summary>
    Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String)
        '2012/07/24　コーディング規約を修正しました。
        m_OapVersion = New OpenAPISDK.BaseLayer.DataModels.ExVersion()
        ' Every instance starts with API version 3.2 in m_OapVersion.
        m_OapVersion.Major = 3
        m_OapVersion.Minor = 2

        m_LogFolder = _LogFolder
        ' The log file name is a timestamp from CLogUtility followed by ".log", placed in
        ' m_LogFolder.
        myLogger = New CFileLogger(m_LogFolder, CLogUtility.GetTimeStamp + ".log")
        m_LogFileName = myLogger.FileName
        m_DataFolder = _DataFolder
        '●Add 2012.07.30
        m_SuccessMessage = CResourceUtility.GetResourceMessage("Log.Success")
        m_FailureMessage = CResourceUtility.GetResourceMessage("Log.failure")
        ' A fresh Hashtable is assigned to the shared field on each construction, and then every
        ' id in MessageResourceTable is loaded into it.
        MessageResource = New Hashtable
        For Each ResourceId As String In MessageResourceTable
            MessageResource(ResourceId) = DRADEVIO.bt.psa.v4.SdkLibV71.Logger.CResourceUtility.GetResourceMessage(ResourceId)
        Next
        ' The local address is taken from the same CTcpUtil object only after
        ' GetLocalGatewayAndSubnet has run on it, and it is kept in m_MyAddress.
        Dim myTcpUtil As New DRADEVIO.bt.psa.v4.Utility.NetworkUtil.CTcpUtil
        myTcpUtil.GetLocalGatewayAndSubnet()
        m_MyAddress = myTcpUtil.IPAddress
        '●Add 2012.07.30
        m_rnd = New Random(Convert.ToInt32((System.DateTime.Now.Ticks Mod Integer.MaxValue)))
    End Sub

    ''' <summary>
    ''' Looks up the message for sResourceID and fills in param only when arguments are given. It
    ''' then prefixes the success or failure text and a colon, and writes the line at level "I" or
    ''' "E". For example, a message "Count {0}" with param 5 and bolSuccess True gives
    ''' m_SuccessMessage &amp; ":Count 5" at level "I".
    ''' </summary>
    Protected Sub log(ByVal sResourceID As String, ByVal bolSuccess As Boolean, ByVal ParamArray param As Object())
        Dim result As String
        If bolSuccess Then
            result = m_SuccessMessage
        Else
            result = m_FailureMessage
        End If
        Dim message As String = CResourceUtility.GetResourceMessage(sResourceID)

        Dim detail As String
        ' Calling log("X", True) passes an empty ParamArray rather than Nothing; both cases skip
        ' formatting, so braces in the message are written unchanged.
        If param Is Nothing OrElse param.Length = 0 Then
            detail = message
        Else
            ' String.Format throws a FormatException when the message names a placeholder beyond
            ' the arguments supplied, for example "{1}" with a single argument.
            detail = String.Format(message, param)
        End If

        detail = result & ":" & detail
        ' Level "I" is used for success and "E" for failure, matching the prefix chosen above.
        Dim myLogLevel As String = "I"
        If Not bolSuccess Then
            myLogLevel = "E"
        End If
        Dim Tmp_Value As Boolean

        If detail IsNot Nothing Then
            Tmp_Value = detail.Equals("")
        End If
        ' Reads both HostAddress and ModelName from m_DeviceManagementInfo, so that object must be
        ' set before any logging.
        myLogger.UserLog(m_DeviceManagementInfo.HostAddress, m_DeviceManagementInfo.ModelName, detail, myLogLevel)
    End Sub

    ''' <summary>
    ''' Produces the same line shape as log, but takes finished text. There is no resource lookup
    ''' and no String.Format, so braces in sMessage are written literally and a message such as
    ''' "{0}" never throws.
    ''' </summary>
    Protected Sub rptlog(ByVal sMessage As String, ByVal bolSuccess As Boolean)
        Dim result As String
        If bolSuccess Then
            result = m_SuccessMessage
        Else
            result = m_FailureMessage
        End If
        Dim detail As String
        detail = sMessage
        detail = result & ":" & detail
        Dim myLogLevel As String = "I"
        If Not bolSuccess Then
            myLogLevel = "E"
        End If
        Dim Tmp_Value As Boolean
        If detail IsNot Nothing Then
            Tmp_Value = detail.Equals("")
        End If
        myLogger.UserLog(m_DeviceManagementInfo.HostAddress, m_DeviceManagementInfo.ModelName, detail, myLogLevel)
    End Sub

#Region "プロパティ"

    ''' <summary>
    ''' Backed by m_LastError, which starts at ESDKLIBERROR.NO_ERROR for each instance.
    ''' </summary>
    Public Property LastError() As ESDKLIBERROR
        Get
            Return m_LastError
        End Get
        Set(ByVal value As ESDKLIBERROR)
            m_LastError = value
        End Set
    End Property
    Protected m_LastError As ESDKLIBERROR = ESDKLIBERROR.NO_ERROR

    ''' <summary>
    ''' Reading always returns -1, whatever was last written. A written value only ends up in
    ''' Fault.faultcode as its decimal string, when a fault is held; for example, 12 becomes "12".
    ''' </summary>
    Public Property LastSdkError() As Integer
        Get
            Dim _return As Integer
            _return = -1
            Return _return
        End Get
        Set(ByVal value As Integer)
            If m_Fault IsNot Nothing Then m_Fault.faultcode = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' Built by plain concatenation: an m_DataFolder of "D:\Data" gives "D:\Data\WsdlCache". A
    ''' trailing separator on the folder is not trimmed, and a Nothing folder gives "\WsdlCache".
    ''' </summary>
    Public ReadOnly Property WsdlCacheFolderPath() As String
        Get
            Return m_DataFolder & "\" & "WsdlCache"
        End Get
    End Property

    ''' <summary>
    ''' LoadDevice and TargetDevice share m_targetDevice, so setting TargetDevice changes what
    ''' LoadDevice returns.
    ''' </summary>
    Public ReadOnly Property LoadDevice() As CDevice
        Get
            Return m_targetDevice
        End Get
    End Property

    Public Property TargetDevice() As CDevice
        Get
            Return m_targetDevice
        End Get
        Set(ByVal value As CDevice)
            m_targetDevice = value
        End Set
    End Property

    '帳票MFPNAME取得用===============================================
    Public Property RegisteredMfpName() As String
        Get
            Return m_RegisteredMfpName
        End Get
        Set(ByVal value As String)
            m_RegisteredMfpName = value
        End Set
    End Property
    '=================================================================

#End Region

End Class
End Namespace

Namespace SdkLibV71.ComSequence
Partial Public MustInherit Class CSdkSequence

    '2007/10/09（サンプルを参考に追加） DPSDK4.5対応
    Private Const OPENAPI_MAJOR_VERSION As String = "7"  'OpenAPIのメジャーバージョン
    ''' <summary>
    ''' The major and minor values are held as the strings "7" and "1", private to the class. They
    ''' are separate from the numeric 3.2 that the constructor places in m_OapVersion.
    ''' </summary>
    Private Const OPENAPI_MINOR_VERSION As String = "1"    'OpenAPIのマイナーバージョン

End Class
End Namespace
