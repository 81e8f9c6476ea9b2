' Provides the shared state and setup for device communication sequences as an abstract base type.
' The constructor sets defaults, creates a timestamped file logger, fills a shared table of
' localized messages and records the local IP address. It also seeds a random generator. The log,
' rptlog and RaiseProgressEvent helpers read HostAddress from m_DeviceManagementInfo, so that
' object must be assigned before any of them is called. The properties give callers the target
' device, registered name, log file name, WSDL cache folder and last error.
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Utility.NetworkUtil
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Logger
Imports DRADEVIO.bt.psa.v4.Utility


Namespace SdkLibV74.ComSequence

  Partial Public MustInherit Class CSdkSequence
#Region "Public Property Declaration"
    ''' <summary>
    ''' Both callback ports are read from CSetting by the field initializers, which run before the
    ''' constructor body, so each instance takes the setting values current at its creation.
    ''' </summary>
    Protected m_CallBackPort As Integer = CSetting.GetDevReqPort()
    Protected m_CallBackPortSsl As Integer = CSetting.GetDevReqPortSSL()
    ''' <summary>
    ''' Holds zero until it is assigned, because nothing here sets it.
    ''' </summary>
    Protected m_CurrentCallbackPort As Integer
    ''' <summary>
    ''' Fault string exposed as a public constant so callers can compare a reported error against
    ''' it.
    ''' </summary>
    Public Const OPENAPI_ERROR_OverInspectLogLimit As String = "GeneralOverInspectLogLimit"
    ''' <summary>登録自動ユーザーボックス作成設定</summary>
    Protected m_CreateUserBoxAuto As Boolean = False
    ''' <summary>登録自動ユーザーボックス作成設定</summary>
    Protected m_BoxNameToUserName As Boolean = False
    ''' <summary>OapiAdmin.xmlの読込完了</summary>
    Private m_IsReadedAdminSet As Boolean = False
    ''' <summary>OapiNetwork.xmlの読込完了</summary>
    Private m_IsReadedNetWorkSet As Boolean = False
    ''' <summary>操作対象 デバイス</summary>
    Protected m_targetDevice As DataObjectV74.CDevice
    ''' <summary>操作対象 デバイス管理情報</summary>
    Protected m_DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo
    '''<summary>変更前のデバイスデータ保持（本体）</summary>
    Protected m_BeforeDeviceData As Device.CDeviceData
    '''<summary>変更後のデバイスデータ保持（本体）</summary>
    Protected m_AfterDeviceData As Device.CDeviceData

    '''<summary>変更前のデバイスデータ保持(VLAN)</summary>
    Protected m_BeforeDeviceDataVLAN As Device.CDeviceData
    '''<summary>変更後のデバイスデータ保持(VLAN)</summary>
    Protected m_AfterDeviceDataVLAN As Device.CDeviceData

    ''' <summary>登録済MFP名（装置一覧表示用）</summary>
    Protected m_RegisteredMfpName As String

    ''' <summary>
    ''' Request Object
    ''' </summary>
    <System.CLSCompliant(False)>
    Protected m_Req As AppRequest
    ''' <summary>
    ''' Connection defaults: port 50001 and no SSL until they are changed.
    ''' </summary>
    Protected m_Port As Integer = 50001
    Protected m_Ssl As Boolean = False
    ''' <summary>
    ''' These timeout values are only declared here; REBOOT_TIMEOUT is a mutable protected field
    ''' despite its constant-style name.
    ''' </summary>
    Protected REBOOT_TIMEOUT As Integer = 5000
    Protected m_TimeOut As Integer = 300000
    Protected m_Response As String
    Protected m_AuthKey As String
    Protected m_LockKey As String
    ''' <summary>
    ''' User name and password start as empty strings rather than Nothing, so string concatenation
    ''' or comparison on them does not hit a null.
    ''' </summary>
    Protected m_OapUserName As String = ""
    Protected m_OapPassword As String = ""
    <System.CLSCompliant(False)>
    Protected m_OapVersion As ExVersion
    Protected m_MessageNamespace As String
    ''' <summary>
    ''' m_Result starts False; m_ErrorDetail, m_LastErrorApi and m_Fault stay Nothing until
    ''' assigned.
    ''' </summary>
    Protected m_Result As Boolean = False
    Protected m_ErrorDetail As String
    Protected m_LastErrorApi As String
    Protected m_Fault As CFault
    ''' <summary>
    ''' m_LogFolder and m_DataFolder are copied from the constructor arguments. m_LogFileName is
    ''' taken from the logger after it is created.
    ''' </summary>
    Protected m_LogFolder As String
    Protected m_LogFileName As String
    Protected m_DataFolder As String
    ''' <summary>
    ''' File logger created in the constructor; log and rptlog write through it.
    ''' </summary>
    Protected myLogger As ILogger
    ''' <summary>
    ''' Resource ids loaded into MessageResource at construction. Some ids appear twice (for example
    ''' WritePanelSetting and SetPackageDataResult), which does no harm because the loop assigns
    ''' through the Hashtable indexer and overwrites the entry instead of adding a duplicate key.
    ''' </summary>
    Private Shared MessageResourceTable() As String = {"Delete", "Update", "Append", "BulkMaintenance", "BulkCopy",
                                                       "Abbr", "GroupAbbr", "ProgramKey", "AbbrSmime", "ProgramKeySmime",
                                                       "UserAuthData", "UserSetting", "TrackSetting",
                                                       "AddressSetting", "Result", "TargetCount", "OKCount", "NGCount",
                                                       "AdminpasswordNotMatch", "ChangeBoxTypeToPrivate", "ChangeBoxTypeToPublic",
                                                       "ClearTrackCounter", "ClearUserCounter",
                                                       "Common.Complete.Error", "Common.Complete.Success", "Common.Function.BulkCopy",
                                                       "Common.Function.ChangeAuthMode", "Common.Function.ChangeCounter", "Common.Function.SuperRestore", "Confirm.NotSSL",
                                                       "ConflictData", "Connect", "CreatePrivateBox", "CreatePublicBox",
                                                       "DeleteAbbr", "DeleteAbbrSmime", "DeleteAbbrAll", "DeleteGroupAbbr", "DeleteGroupAbbrAll",
                                                       "DeleteProgramKey", "DeleteProgramKeyAll", "DeleteTrack", "DeleteTrackAll",
                                                       "DeleteUser", "DeleteUserAll", "DeleteUserAuthData",
                                                       "DisConnect", "EnterDeviceLock", "ErrorOpenApiUserOrPassword", "ExitDeviceLock",
                                                       "NotSupportAbbr", "NotSupportGroupAbbr", "NotSupportProgramKey",
                                                       "NotSupportProgramKeySendModeNone", "NotSupportProgramKeySendModeAbbr", "NotSupportProgramKeySendModeGroup",
                                                       "MatchBiometric", "MatchCard",
                                                       "Get_Abbr", "Get_GroupAbbr", "Get_ProgramKey", "GetAbbrSmime", "GetProgramKeySmime", "GetAbbrConfiguration", "GetAdminPermanentSetting", "GetAlertSetting",
                                                       "GetAuthCapability", "GetAuthDeviceSetting", "GetAuthPermanentSetting",
                                                       "GetBoxConfiguration", "GetConsumableList", "GetControllerInf", "GetCopyConfiguration", "GetCounterSetting",
                                                       "GetCounterSize", "GetCounterTotal", "GetDateTimeSetting", "GetDefaultFaxJob", "GetDefaultScanJob", "GetDefaultSend",
                                                       "GetDeviceGeneral", "GetDevicePartsStatus", "GetDeviceStatus", "GetDevSSLCertificate",
                                                       "GetFaxSetting", "GetCommonPaperHandlingSetting", "GetFileInfStamp", "GetHeaderFooterInf",
                                                       "GetISOpenApiVersion", "GetLastOpenApiError", "GetLastOpenApiErrorWithErrorCode",
                                                       "GetLoadingOption", "GetLogStatus", "GetLogStatusFull", "GetLogStatusNearFull",
                                                       "GetNetworkSetting", "GetOperationLevelSetting", "GetPanelSetting", "GetOpenapiAppSetting_App", "GetOpenapiAppSetting_Group",
                                                       "GetOpenapiAppGroupAffiliation",
                                                       "GetPanelTopMenu", "GetOpenapiApplicationEntryList", "GetPowerSetting",
                                                       "GetProgramKeyConfiguration", "GetPublicUserAuthSetting", "GetReferLicenceSetting", "GetScanSetting",
                                                       "GetSecuritySetting", "GetSecuritySettingKM", "GetStorageSetting", "GetSupportFunction", "GetSystemSetting",
                                                       "GetTrackCounter", "GetTrackSetting", "GetTsiSetting", "GetUserAuthData", "GetUserAuthSetting",
                                                       "GetUserBoxList", "GetUserCounter", "GetWeeklyTimerSetting", "GetWorkingDaySetting", "GetWsdlInf",
                                                       "GetNetworkSetting_Bonjour", "GetNetworkSetting_Filtering",
                                                       "GetNetworkSetting_FtpClient", "GetNetworkSetting_Ftpd",
                                                       "GetNetworkSetting_Ipp", "GetNetworkSetting_Http", "GetNetworkSetting_Ldap",
                                                       "GetNetworkSetting_Lpr", "GetNetworkSetting_MailReceive", "GetNetworkSetting_MailReceiveSmtp",
                                                       "GetNetworkSetting_MailSend", "GetNetworkSetting_NetworkFax", "GetNetworkSetting_Ntp", "GetNetworkSetting_OpenApi",
                                                       "GetNetworkSetting_RawPort", "GetNetworkSetting_Slp", "GetNetworkSetting_Smime", "GetNetworkSetting_Snmp",
                                                       "GetNetworkSetting_TcpipGeneral", "GetNetworkSetting_TcpSocket", "GetNetworkSetting_WebService",
                                                       "GetNetworkSetting_WindowsNetwork",
                                                       "HEADER_PROCESS", "HEADER_USER", "LastSdkErrorCode", "Log.failure", "Log.Success",
                                                       "Login", "Logout", "RegistAbbr", "WriteAbbrSmime", "WriteProgramKeySmime", "RegistGroupAbbr", "RegistProgramKey",
                                                       "RegistPublicUserSetting", "RegistTrackSetting", "RegistUserAuthSetting",
                                                       "SetAuthPermanentSetting", "SetScanSetting",
                                                       "SetTrackCounter", "SetUserAuthData", "SetUserCounter",
                                                       "SetPackageData", "SetPackageDataStartWrite", "SetPackageDataResult",
                                                       "TimeoutError",
                                                       "WriteAdminPermanentSetting", "WriteAlertSetting", "WriteAuthDeviceSetting", "WriteDateTimeSetting",
                                                       "WriteDeviceGeneralSetting", "WriteFaxSetting", "WriteCommonPaperHandlingSetting", "WriteNetworkBonjour", "WriteNetworkFiltering",
                                                       "WriteNetworkFtpClient",
                                                       "WriteNetworkFtpd", "WriteNetworkHttp", "WriteNetworkIpp", "WriteNetworkLdap", "WriteNetworkLpr",
                                                       "WriteNetworkMailReceive", "WriteNetworkMailReceiveSmtp", "WriteNetworkMailSend", "WriteNetworkNtp", "WriteNetworkOpenApi",
                                                       "WriteNetworkRawPort", "WriteNetworkSlp", "WriteNetworkSmime", "WriteNetworkSnmpSetting", "WriteNetworkSsl",
                                                       "WriteNetworkTcpipGeneral", "WriteNetworkTcpSocket", "WriteNetworkWindowsNetwork",
                                                       "WriteOperationLevelSetting", "WritePanelSetting", "WritePowerSetting", "WriteReferLicenceSetting",
                                                       "WriteScanSetting",
                                                       "WriteSystemSetting", "WritePanelSetting", "WriteTsiSetting", "WriteWeeklyTimerSetting", "WriteWorkingDaySetting",
                                                       "GetProgramPageName", "WriteProgramPageName",
                                                       "GetEnableFunctionInfo2", "GetDeviceInfoDetail_Ieee8021x", "GetDeviceInfoDetail_CertificateVerification",
                                                       "GetDeviceInfoDetail_FaxSetting",
                                                       "DeleteTrackStatusMsg", "SetTrackStatusMsg", "DeleteUserStatusMsg", "SetUserStatusMsg", "CreateUserBoxStatusMsg", "SetUserAuthDataStatusMsg", "DeleteUserAuthDataStatusMsg",
                                                       "SetSMimeStatusMsg", "DeleteSMimeStatusMsg", "SetPhotoDataStatusMsg", "SetAbbrStatusMsg", "DeleteAbbrStatusMsg", "SetGroupAbbrStatusMsg", "DeleteGroupAbbrStatusMsg",
                                                       "DeleteProgramKeyStatusMsg", "SetProgramKeyStatusMsg",
                                                       "SetPackageDataResult", "UserBox", "Photo",
                                                       "GetExternalCertificateInfo",
                                                       "GetConfigFile", "CheckPacketFilterError"}
    ''' <summary>
    ''' Shared by all instances and Nothing until the first constructor runs. Each later
    ''' construction replaces it with a freshly built table.
    ''' </summary>
    Private Shared MessageResource As Hashtable
    ''' <summary>
    ''' Prefixes for log lines, loaded from the Log.Success and Log.failure resources in the
    ''' constructor.
    ''' </summary>
    Protected m_SuccessMessage As String
    Protected m_FailureMessage As String
    ''' <summary>
    ''' Created empty per instance by its initializer, so it is never Nothing.
    ''' </summary>
    Protected m_SupportApiList As Specialized.StringCollection = New Specialized.StringCollection()
    Protected m_FileID As Integer

    ''' <summary>
    ''' Filled in the constructor from CTcpUtil.IPAddress.
    ''' </summary>
    Protected m_MyAddress As String
    Protected m_ProductName As String
    ''' <summary>
    ''' Random generator seeded in the constructor from the current clock ticks.
    ''' </summary>
    Protected m_rnd As Random
    ''' <summary>
    ''' Start as False and an empty string until assigned.
    ''' </summary>
    Protected m_AbortWithAuditLogNearFull As Boolean = False
    Protected m_LogStatusString As String = ""
    ''' <summary>ミネルバの1stモデル sysOID</summary>
    Private Shared MinervaDRAVATRO1stSysOIDTable() As String = {
      "1.3.6.1.4.1.18334.1.1.1.2.1.139.2", "1.3.6.1.4.1.18334.1.1.1.2.1.139.3",
      "1.3.6.1.4.1.18334.1.2.1.2.1.139.2", "1.3.6.1.4.1.18334.1.2.1.2.1.139.3",
      "1.3.6.1.4.1.18334.1.1.1.2.1.140.2", "1.3.6.1.4.1.18334.1.1.1.2.1.140.3",
      "1.3.6.1.4.1.18334.1.2.1.2.1.140.2", "1.3.6.1.4.1.18334.1.2.1.2.1.140.3",
      "1.3.6.1.4.1.18334.1.1.1.2.1.141.2", "1.3.6.1.4.1.18334.1.1.1.2.1.141.3",
      "1.3.6.1.4.1.18334.1.2.1.2.1.141.2", "1.3.6.1.4.1.18334.1.2.1.2.1.141.3"}
    ''' <summary>パープル黒白の1stモデル sysOID</summary>
    Private Shared ZeusSZX01stSysOIDTable() As String = {
        "1.3.6.1.4.1.18334.1.1.1.2.1.142.2", "1.3.6.1.4.1.18334.1.1.1.2.1.142.3",
        "1.3.6.1.4.1.18334.1.2.1.2.1.142.2", "1.3.6.1.4.1.18334.1.2.1.2.1.142.3",
        "1.3.6.1.4.1.18334.1.1.1.2.1.143.2", "1.3.6.1.4.1.18334.1.1.1.2.1.143.3",
        "1.3.6.1.4.1.18334.1.2.1.2.1.143.2", "1.3.6.1.4.1.18334.1.2.1.2.1.143.3",
        "1.3.6.1.4.1.18334.1.1.1.2.1.144.2", "1.3.6.1.4.1.18334.1.1.1.2.1.144.3",
        "1.3.6.1.4.1.18334.1.2.1.2.1.144.2", "1.3.6.1.4.1.18334.1.2.1.2.1.144.3"}
    ''' <summary>バニラS SBK国内</summary>
    Private Shared LorrelorRENNEVO1stSysOIDTable() As String = {
    "1.3.6.1.4.1.18334.1.1.1.2.1.150.2",
    "1.3.6.1.4.1.18334.1.2.1.2.1.150.2",
    "1.3.6.1.4.1.18334.1.1.1.2.1.151.2",
    "1.3.6.1.4.1.18334.1.2.1.2.1.151.2",
    "1.3.6.1.4.1.18334.1.1.1.2.1.149.2",
    "1.3.6.1.4.1.18334.1.2.1.2.1.149.2"}
    ''' <summary>Solrovik-S SYSOIDしかなく、Solieu_SとSolieu_D共通</summary>
    Private Shared SolrovikSSysOIDTable() As String = {
      "1.3.6.1.4.1.18334.1.1.1.2.1.10017.2",
      "1.3.6.1.4.1.18334.1.2.1.2.1.10017.2",
      "1.3.6.1.4.1.18334.1.1.1.2.1.10018.2",
      "1.3.6.1.4.1.18334.1.2.1.2.1.10018.2"
   }
    ''' <summary>Helios_L上位 の DRAVATRO1stモデルのsysOID．100-600未満</summary>
    Private Shared HeliosL1stSysOIDTable() As String = {
      "1.3.6.1.4.1.18334.1.1.1.2.1.132.2", "1.3.6.1.4.1.18334.1.1.1.2.1.132.3",
      "1.3.6.1.4.1.18334.1.2.1.2.1.132.2", "1.3.6.1.4.1.18334.1.2.1.2.1.132.3",
      "1.3.6.1.4.1.18334.1.1.1.2.1.133.2", "1.3.6.1.4.1.18334.1.1.1.2.1.133.3",
      "1.3.6.1.4.1.18334.1.2.1.2.1.133.2", "1.3.6.1.4.1.18334.1.2.1.2.1.133.3"
   }
    ''' <summary>sysOID1st Zeus-S HCK 上位400-700</summary>
    Private Shared ZuesS1stSysOIDTable() As String = {
       "1.3.6.1.4.1.18334.1.1.1.2.1.129.2", "1.3.6.1.4.1.18334.1.1.1.2.1.129.3",
       "1.3.6.1.4.1.18334.1.1.1.2.1.130.2", "1.3.6.1.4.1.18334.1.1.1.2.1.130.3",
       "1.3.6.1.4.1.18334.1.1.1.2.1.131.2", "1.3.6.1.4.1.18334.1.1.1.2.1.131.3",
       "1.3.6.1.4.1.18334.1.2.1.2.1.129.2", "1.3.6.1.4.1.18334.1.2.1.2.1.129.3",
       "1.3.6.1.4.1.18334.1.2.1.2.1.130.2", "1.3.6.1.4.1.18334.1.2.1.2.1.130.3",
       "1.3.6.1.4.1.18334.1.2.1.2.1.131.2", "1.3.6.1.4.1.18334.1.2.1.2.1.131.3"
   }
    ''' <summary>welsadex2ndsysOID 900-1200</summary>
    Private Shared Welsadex2ndSysOIDTable() As String = {
       "1.3.6.1.4.1.18334.1.1.1.2.1.122.2", "1.3.6.1.4.1.18334.1.1.1.2.1.122.3",
       "1.3.6.1.4.1.18334.1.1.1.2.1.123.2", "1.3.6.1.4.1.18334.1.1.1.2.1.123.3",
       "1.3.6.1.4.1.18334.1.1.1.2.1.124.2", "1.3.6.1.4.1.18334.1.1.1.2.1.124.3",
       "1.3.6.1.4.1.18334.1.2.1.2.1.122.2", "1.3.6.1.4.1.18334.1.2.1.2.1.122.3",
       "1.3.6.1.4.1.18334.1.2.1.2.1.123.2", "1.3.6.1.4.1.18334.1.2.1.2.1.123.3",
       "1.3.6.1.4.1.18334.1.2.1.2.1.124.2", "1.3.6.1.4.1.18334.1.2.1.2.1.124.3"}
    ''' <summary>モネバニラ useOIDtableを使用（sol_m/msolieu_m)</summary>
    Private Shared MnvRENNEVO1stSysOIDTable() As String = {
      "1.3.6.1.4.1.18334.1.1.1.2.1.163.2", "1.3.6.1.4.1.18334.1.1.1.2.1.163.3",
      "1.3.6.1.4.1.18334.1.2.1.2.1.163.2", "1.3.6.1.4.1.18334.1.2.1.2.1.163.3",
      "1.3.6.1.4.1.18334.1.1.1.2.1.164.2", "1.3.6.1.4.1.18334.1.1.1.2.1.164.3",
      "1.3.6.1.4.1.18334.1.2.1.2.1.164.2", "1.3.6.1.4.1.18334.1.2.1.2.1.164.3",
      "1.3.6.1.4.1.18334.1.1.1.2.1.165.2", "1.3.6.1.4.1.18334.1.1.1.2.1.165.3",
      "1.3.6.1.4.1.18334.1.2.1.2.1.165.2", "1.3.6.1.4.1.18334.1.2.1.2.1.165.3",
      "1.3.6.1.4.1.18334.1.1.1.2.1.166.2", "1.3.6.1.4.1.18334.1.1.1.2.1.166.3",
      "1.3.6.1.4.1.18334.1.2.1.2.1.166.2", "1.3.6.1.4.1.18334.1.2.1.2.1.166.3",
      "1.3.6.1.4.1.18334.1.1.1.2.1.167.2", "1.3.6.1.4.1.18334.1.1.1.2.1.167.3",
      "1.3.6.1.4.1.18334.1.2.1.2.1.167.2", "1.3.6.1.4.1.18334.1.2.1.2.1.167.3",
      "1.3.6.1.4.1.18334.1.1.1.2.1.168.2", "1.3.6.1.4.1.18334.1.1.1.2.1.168.3",
      "1.3.6.1.4.1.18334.1.2.1.2.1.168.2", "1.3.6.1.4.1.18334.1.2.1.2.1.168.3",
      "1.3.6.1.4.1.18334.1.1.1.2.1.169.2", "1.3.6.1.4.1.18334.1.1.1.2.1.169.3",
      "1.3.6.1.4.1.18334.1.2.1.2.1.169.2", "1.3.6.1.4.1.18334.1.2.1.2.1.169.3"}

    ''' <summary>イーグル1stモデルのsysOID</summary>
    Private Shared EagleSysOIDTable() As String = {
        "1.3.6.1.4.1.18334.1.1.1.2.1.179.2", "1.3.6.1.4.1.18334.1.1.1.2.1.179.3",
        "1.3.6.1.4.1.18334.1.2.1.2.1.179.2", "1.3.6.1.4.1.18334.1.2.1.2.1.179.3",
        "1.3.6.1.4.1.18334.1.1.1.2.1.180.2", "1.3.6.1.4.1.18334.1.1.1.2.1.180.3",
        "1.3.6.1.4.1.18334.1.2.1.2.1.180.2", "1.3.6.1.4.1.18334.1.2.1.2.1.180.3",
        "1.3.6.1.4.1.18334.1.1.1.2.1.181.2", "1.3.6.1.4.1.18334.1.1.1.2.1.181.3",
        "1.3.6.1.4.1.18334.1.2.1.2.1.181.2", "1.3.6.1.4.1.18334.1.2.1.2.1.181.3",
        "1.3.6.1.4.1.18334.1.1.1.2.1.176.2", "1.3.6.1.4.1.18334.1.1.1.2.1.176.3",
        "1.3.6.1.4.1.18334.1.2.1.2.1.176.2", "1.3.6.1.4.1.18334.1.2.1.2.1.176.3",
        "1.3.6.1.4.1.18334.1.1.1.2.1.177.2", "1.3.6.1.4.1.18334.1.1.1.2.1.177.3",
        "1.3.6.1.4.1.18334.1.2.1.2.1.177.2", "1.3.6.1.4.1.18334.1.2.1.2.1.177.3",
        "1.3.6.1.4.1.18334.1.1.1.2.1.178.2", "1.3.6.1.4.1.18334.1.1.1.2.1.178.3",
        "1.3.6.1.4.1.18334.1.2.1.2.1.178.2", "1.3.6.1.4.1.18334.1.2.1.2.1.178.3"}

    ''' <summary>Sparrow　Range</summary>
    Private Shared Sparrow1stSysOIDTable() As String = {
        "1.3.6.1.4.1.18334.1.1.1.2.1.182.2", "1.3.6.1.4.1.18334.1.1.1.2.1.182.3",
        "1.3.6.1.4.1.18334.1.2.1.2.1.182.2", "1.3.6.1.4.1.18334.1.2.1.2.1.182.3",
        "1.3.6.1.4.1.18334.1.1.1.2.1.183.2", "1.3.6.1.4.1.18334.1.1.1.2.1.183.3",
        "1.3.6.1.4.1.18334.1.2.1.2.1.183.2", "1.3.6.1.4.1.18334.1.2.1.2.1.183.3",
        "1.3.6.1.4.1.18334.1.1.1.2.1.184.2", "1.3.6.1.4.1.18334.1.1.1.2.1.184.3",
        "1.3.6.1.4.1.18334.1.2.1.2.1.184.2", "1.3.6.1.4.1.18334.1.2.1.2.1.184.3",
        "1.3.6.1.4.1.18334.1.1.1.2.1.185.2", "1.3.6.1.4.1.18334.1.1.1.2.1.185.3",
        "1.3.6.1.4.1.18334.1.2.1.2.1.185.2", "1.3.6.1.4.1.18334.1.2.1.2.1.185.3",
        "1.3.6.1.4.1.18334.1.1.1.2.1.186.2", "1.3.6.1.4.1.18334.1.1.1.2.1.186.3",
        "1.3.6.1.4.1.18334.1.2.1.2.1.186.2", "1.3.6.1.4.1.18334.1.2.1.2.1.186.3"}

    ''' <summary> Meney Black and Whiteの1stモデル sysOID </summary>
    Private Shared DenebRENNEVO1stSysOIDTable() As String = {
        "1.3.6.1.4.1.18334.1.1.1.2.1.193.2", "1.3.6.1.4.1.18334.1.1.1.2.1.193.3",
        "1.3.6.1.4.1.18334.1.2.1.2.1.193.2", "1.3.6.1.4.1.18334.1.2.1.2.1.193.3",
        "1.3.6.1.4.1.18334.1.1.1.2.1.194.2", "1.3.6.1.4.1.18334.1.1.1.2.1.194.3",
        "1.3.6.1.4.1.18334.1.2.1.2.1.194.2", "1.3.6.1.4.1.18334.1.2.1.2.1.194.3",
        "1.3.6.1.4.1.18334.1.1.1.2.1.195.2", "1.3.6.1.4.1.18334.1.1.1.2.1.195.3",
        "1.3.6.1.4.1.18334.1.2.1.2.1.195.2", "1.3.6.1.4.1.18334.1.2.1.2.1.195.3",
        "1.3.6.1.4.1.18334.1.1.1.2.1.196.2", "1.3.6.1.4.1.18334.1.1.1.2.1.196.3",
        "1.3.6.1.4.1.18334.1.2.1.2.1.196.2", "1.3.6.1.4.1.18334.1.2.1.2.1.196.3"
        }

    ''' <summary>
    ''' Public error fields start as empty strings, so readers get an empty string rather than
    ''' Nothing before any error is recorded.
    ''' </summary>
    Public LastOapError_FaultRequest As String = ""
    Public LastOapError_ErrorDetails As String = ""
    ''' <summary>
    ''' m_FileWriteThreshold starts at 0 and m_Ipv6 at False.
    ''' </summary>
    Protected m_FileWriteThreshold As Integer = 0
    Protected m_Ipv6 As Boolean = False
    Protected m_DeviceSerialNumber As String

    ''' <summary>
    ''' Stays Nothing until assigned.
    ''' </summary>
    Protected m_HashTableFileID As Hashtable

    ''' <summary>
    ''' Starts False.
    ''' </summary>
    Protected m_IsVLAN_Detail As Boolean = False

    ''' <summary>
    ''' Marked non-CLS-compliant, like m_Req and m_OapVersion, so a protected member of this library
    ''' type can be exposed without compliance warnings.
    ''' </summary>
    <System.CLSCompliant(False)>
    Protected m_OpenApiLog As OpenAPISDK.Common.Logging.LoggingToFile

    ''' <summary>
    ''' Public fault string constant that callers can compare against a returned fault code.
    ''' </summary>
    Public Const E_GENERALBREACHPASSWORDRULES As String = "GeneralBreachPasswordRules"
    Protected m_HddState As Boolean

    ''' <summary>
    ''' Public and mutable; the constructor sets it to 0.
    ''' </summary>
    Public AFTER_LOGIN_WAIT As Integer
    ''' <summary>
    ''' Constant 3, kept for derived code.
    ''' </summary>
    Protected Const WORKINGDAY_GET_RANGE As Integer = 3
    ''' <summary>
    ''' Reset to NO_ERROR in the constructor and exposed through the LastError property.
    ''' </summary>
    Protected m_LastError As ESDKLIBERROR
    ''' <summary>
    ''' Version strings kept as constants. They are separate from m_OapVersion, which the
    ''' constructor sets to 3.2.
    ''' </summary>
    Private Const OPENAPI_MAJOR_VERSION As String = "7"
    Private Const OPENAPI_MINOR_VERSION As String = "4"
    ''' <summary>
    ''' Unlike the other sysOID tables, this one is an instance field, so each construction assigns
    ''' its own array.
    ''' </summary>
    Private ZeusDRAVATRO1stSysOIDTable() As String

    ''' <summary>
    ''' Order matters here. The error state and sysOID table are set first. The logger must exist
    ''' before m_LogFileName is read from it. The success and failure prefixes and the shared
    ''' message table are then loaded, and finally the local address and random seed are set.
    ''' </summary>
    Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String)

      ' Set explicitly to 0; callers may change this public field after construction.
      AFTER_LOGIN_WAIT = 0

      m_LastError = ESDKLIBERROR.NO_ERROR

      ' Each instance gets a new copy of this table.
      ZeusDRAVATRO1stSysOIDTable = {
        "1.3.6.1.4.1.18334.1.1.1.2.1.156.2", "1.3.6.1.4.1.18334.1.1.1.2.1.156.3",
        "1.3.6.1.4.1.18334.1.2.1.2.1.156.2", "1.3.6.1.4.1.18334.1.2.1.2.1.156.3",
        "1.3.6.1.4.1.18334.1.1.1.2.1.157.2", "1.3.6.1.4.1.18334.1.1.1.2.1.157.3",
        "1.3.6.1.4.1.18334.1.2.1.2.1.157.2", "1.3.6.1.4.1.18334.1.2.1.2.1.157.3",
        "1.3.6.1.4.1.18334.1.1.1.2.1.158.2", "1.3.6.1.4.1.18334.1.1.1.2.1.158.3",
        "1.3.6.1.4.1.18334.1.2.1.2.1.158.2", "1.3.6.1.4.1.18334.1.2.1.2.1.158.3",
        "1.3.6.1.4.1.18334.1.1.1.2.1.159.2", "1.3.6.1.4.1.18334.1.1.1.2.1.159.3",
        "1.3.6.1.4.1.18334.1.2.1.2.1.159.2", "1.3.6.1.4.1.18334.1.2.1.2.1.159.3"}

      ' The OpenAPI version starts at 3.2 (Major 3, Minor 2).
      m_OapVersion = New ExVersion()
      m_OapVersion.Major = 3
      m_OapVersion.Minor = 2

      m_LogFolder = _LogFolder
      ' The log file is named with a timestamp plus ".log" inside the given log folder. The name
      ' is then read back from the logger, so m_LogFileName matches the file actually used.
      Me.myLogger = New CFileLogger(m_LogFolder, CLogUtility.GetTimeStamp() & ".log")
      Me.m_LogFileName = Me.myLogger.FileName
      m_DataFolder = _DataFolder

      Me.m_SuccessMessage = CResourceUtility.GetResourceMessage("Log.Success")
      Me.m_FailureMessage = CResourceUtility.GetResourceMessage("Log.failure")
      ' The shared table is rebuilt on every construction, so the latest instance's resource
      ' lookups replace earlier ones for all instances.
      CSdkSequence.MessageResource = New Hashtable
      ' Loads each id's localized text once, so GetMessageResource can answer without calling
      ' CResourceUtility again.
      For Each strResId As String In CSdkSequence.MessageResourceTable
        CSdkSequence.MessageResource(strResId) = CResourceUtility.GetResourceMessage(strResId)
      Next

      ' GetLocalGatewayAndSubnet must run before IPAddress is read, because the address comes from
      ' that query.
      Dim util As New CTcpUtil
      util.GetLocalGatewayAndSubnet()
      Me.m_MyAddress = util.IPAddress

      ' DateTime.Now.Ticks is a Long. Taking it modulo Integer.MaxValue keeps the seed between 0
      ' and 2147483646, so Convert.ToInt32 cannot overflow. For example, 2147483650 ticks gives a
      ' seed of 3.
      Me.m_rnd = New Random(Convert.ToInt32(DateTime.Now.Ticks Mod Integer.MaxValue))

    End Sub
    ''' <summary>
    ''' Returns the cached text for an id, or an empty string when the id is not in the table. Keys
    ''' match case-sensitively with the Hashtable's default comparer, so "login" returns "" while
    ''' "Login" hits. At least one instance must have been constructed first, because the shared
    ''' table is Nothing until then and Contains would throw.
    ''' </summary>
    Public Shared Function GetMessageResource(ByVal id As String) As String
      If CSdkSequence.MessageResource.Contains(id) Then
        Return System.Convert.ToString(CSdkSequence.MessageResource(id))
      Else
        Return ""
      End If
    End Function

#End Region

#Region " Logger "
    ''' <summary>
    ''' Writes one user-log line built from a resource template. The line is the success or failure
    ''' prefix, a colon, and the message formatted with the given arguments. The level is "I" on
    ''' success and "E" on failure.
    ''' </summary>
    Protected Sub log(ByVal sResourceID As String, ByVal bolSuccess As Boolean, ByVal ParamArray param() As Object)
      Dim sStartMessage As String
      If bolSuccess Then
        sStartMessage = Me.m_SuccessMessage
      Else
        sStartMessage = Me.m_FailureMessage
      End If

      ' Looked up directly through CResourceUtility rather than the cached MessageResource table,
      ' so any resource id works here, including ids not listed in MessageResourceTable.
      Dim sMessageTemp As String = CResourceUtility.GetResourceMessage(sResourceID)
      Dim sMainMessage As String
      ' With no extra arguments the ParamArray arrives empty; an explicit Nothing arrives as
      ' Nothing. Both cases use the template text as it is, so braces in it are not treated as
      ' placeholders.
      If param Is Nothing OrElse param.Length = 0 Then
        sMainMessage = sMessageTemp
      Else
        ' String.Format throws a FormatException if the template refers to more arguments than
        ' were passed. For example, a template "{0} of {1}" with arguments 3 and 10 gives "3 of
        ' 10".
        sMainMessage = String.Format(sMessageTemp, param)
      End If

      ' The line becomes prefix, colon, message. With the example above on success it reads
      ' "<success text>:3 of 10".
      sMainMessage = sStartMessage & ":" & sMainMessage

      Dim sLogLevel As String
      sLogLevel = "I"
      If bolSuccess = False Then
        sLogLevel = "E"
      End If

      If sMainMessage IsNot Nothing Then sMainMessage.Equals("")

      ' Host address and model name come from m_DeviceManagementInfo, so logging before it is
      ' assigned throws a NullReferenceException.
      Me.myLogger.UserLog(Me.m_DeviceManagementInfo.HostAddress, Me.m_DeviceManagementInfo.ModelName, sMainMessage, sLogLevel)
    End Sub
    ''' <summary>
    ''' Same output as log, but takes text that is already built: there is no resource lookup and no
    ''' formatting, so braces in sMessage are written literally.
    ''' </summary>
    Protected Sub rptlog(ByVal sMessage As String, ByVal bolSuccess As Boolean)
      Dim sStartMessage As String
      If bolSuccess Then
        sStartMessage = Me.m_SuccessMessage
      Else
        sStartMessage = Me.m_FailureMessage
      End If

      Dim sMainMessage As String
      sMainMessage = sMessage

      sMainMessage = sStartMessage & ":" & sMainMessage

      Dim sLogLevel As String
      sLogLevel = "I"
      If bolSuccess = False Then
        sLogLevel = "E"
      End If

      If sMainMessage IsNot Nothing Then sMainMessage.Equals("")

      ' Also dereferences m_DeviceManagementInfo, so the same rule applies: it must be assigned
      ' before reporting.
      Me.myLogger.UserLog(Me.m_DeviceManagementInfo.HostAddress, Me.m_DeviceManagementInfo.ModelName, sMainMessage, sLogLevel)
    End Sub

    Protected m_SysOID_Collection As CDeviceKeyCollection
    ''' <summary>
    ''' Plain get/set over m_SysOID_Collection; it is Nothing until a caller assigns it.
    ''' </summary>
    Public Property SysOID_Collection() As CDeviceKeyCollection
      Get
        Return m_SysOID_Collection
      End Get
      Set(ByVal value As CDeviceKeyCollection)
        m_SysOID_Collection = value
      End Set
    End Property


#End Region

#Region " Event Document "

    ''' <summary>
    ''' Handlers receive the device host address and a progress value capped at 100 by
    ''' RaiseProgressEvent.
    ''' </summary>
    Public Event OnProgressEvent As OnProgressEventEventHandler

#Region "-- progress --"
    ''' <summary>
    ''' Starts at 0.
    ''' </summary>
    Protected m_ProgressValue As Double = 0

    ''' <summary>
    ''' Caps only the upper bound: 150 is raised as 100, while a negative value is passed through
    ''' unchanged. The host address is read from m_DeviceManagementInfo, which must be assigned
    ''' before progress is reported.
    ''' </summary>
    Protected Sub RaiseProgressEvent(progressValue As Double)
      If progressValue > 100 Then
        progressValue = 100
      End If
      RaiseEvent OnProgressEvent(m_DeviceManagementInfo.HostAddress, progressValue)
    End Sub

#End Region

#End Region


#Region "-- LastError --"

#Disable Warning IDE0005 ' 不要な using ディレクティブ
    ''' <summary>
    ''' Starts as NO_ERROR from the constructor and is read and written directly by callers.
    ''' </summary>
    Public Property LastError() As ESDKLIBERROR
      Get
        Return m_LastError
      End Get
      Set(ByVal value As ESDKLIBERROR)
        Me.m_LastError = value
      End Set
    End Property
#Enable Warning IDE0005 ' 不要な using ディレクティブ

#End Region


    Public Property LastSdkError() As Integer
      Get
        Dim iRet As Integer = -1
        If m_Fault Is Nothing Then Return iRet
        Return iRet
      End Get
      Set(ByVal value As Integer)
        'データ選択で使用
        'ファルトコードに値が設定されていた場合のみSdkErrorとしてログ出しする。
        Fault.faultcode = CStr(value)
      End Set
    End Property

    ''' <summary>
    ''' Built by plain concatenation, so a data folder of "D:\data" gives "D:\data\WsdlCache". A
    ''' folder already ending in a backslash gives a doubled separator, and a Nothing folder yields
    ''' "\WsdlCache".
    ''' </summary>
    Public ReadOnly Property WsdlCacheFolderPath As String
      Get
        Return m_DataFolder & "\WsdlCache"
      End Get
    End Property


    ''' <summary>
    ''' Read-only view of the same field that TargetDevice reads and writes.
    ''' </summary>
    Public ReadOnly Property LoadDevice() As CDevice
      Get
        Return m_targetDevice
      End Get
    End Property

    ''' <summary>
    ''' Get and set operate on m_targetDevice, so a change made here is also seen through
    ''' LoadDevice.
    ''' </summary>
    Public Property TargetDevice() As CDevice
      Get
        Return m_targetDevice
      End Get
      Set(ByVal value As CDevice)
        m_targetDevice = value
      End Set
    End Property

    ''' <summary>
    ''' Holds the registered name shown in the device list; it is Nothing until assigned.
    ''' </summary>
    Public Property RegisteredMfpName() As String
      Get
        Return m_RegisteredMfpName
      End Get
      Set(ByVal value As String)
        m_RegisteredMfpName = value
      End Set
    End Property

    ''' <summary>
    ''' File name taken from the logger during construction; it does not change for the life of the
    ''' instance.
    ''' </summary>
    Public ReadOnly Property LogFileName As String
      Get
        Return m_LogFileName
      End Get
    End Property
  End Class
End Namespace
