' Holds the shared state and helpers for device communication sequences built on OpenAPISDK. It
' covers callback and connection ports, SSL and timeout settings, OpenAPI credentials, the target
' device, the last fault and error state, and per-run logging. The constructor opens a timestamped
' log file, fills the shared message-resource table, reads the local address and seeds a random
' generator. Logging, progress events and HostAddress all read m_DeviceManagementInfo, so it must
' be assigned before any of them runs. The stored CFault is turned into results through
' LastSdkError, ErrorDetail and LogStatusString.
Option Strict Off
Option Explicit On 
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports System.Text
Imports DRADEVIO.bt.psa.v4.SdkLibV66.Logger
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.Utility.FileUtil
Imports DRADEVIO.bt.psa.v4.Utility.NetworkUtil

Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.Data

Namespace SdkLibV66.ComSequence
  Partial Public MustInherit Class CSdkSequence
    ''' <summary>
    ''' Field initializers run before the constructor body, so both callback ports are read from
    ''' CSetting each time an instance is created, and they are set even if the constructor later
    ''' throws.
    ''' </summary>
    Protected m_CallBackPort As Integer = DRADEVIO.bt.psa.v4.Utility.CSetting.GetDevReqPort()
    Protected m_CallBackPortSsl As Integer = DRADEVIO.bt.psa.v4.Utility.CSetting.GetDevReqPortSSL()
    ''' <summary>
    ''' Has no initializer, so it stays 0 until a sequence assigns the port it is actually using.
    ''' </summary>
    Protected m_CurrentCallbackPort As Integer
    ''' <summary>
    ''' Compared with the fault's ErrorDetails in LogStatusString to report an audit log that is
    ''' over its limit as "Full".
    ''' </summary>
    Public Const OPENAPI_ERROR_OverInspectLogLimit As String = "GeneralOverInspectLogLimit"
    Protected m_CreateUserBoxAuto As Boolean = False
    Protected m_BoxNameToUserName As Boolean = False
    Private m_IsReadedAdminSet As Boolean = False
    Private m_IsReadedNetWorkSet As Boolean = False
    Protected m_targetDevice As DataObjectV66.CDevice
    Protected m_DeviceManagementInfo As CDeviceManagementInfo
    Protected m_BeforeDeviceData As CDeviceData
    Protected m_AfterDeviceData As CDeviceData
    Protected m_RegisteredMfpName As String

    <CLSCompliant(False)>
    Protected m_Req As OpenAPISDK.BaseLayer.AppRequest.AppRequest

    ''' <summary>
    ''' Default connection port and plain (non-SSL) transport; IsCommunicatedBySSL reports m_Ssl as
    ''' it stands.
    ''' </summary>
    Protected m_Port As Integer = 50001
    Protected m_Ssl As Boolean = False
    Protected REBOOT_TIMEOUT As Integer = 5000
    Protected m_TimeOut As Integer = 300000
    Protected m_Response As String
    Protected m_AuthKey As String
    Protected m_LockKey As String

    Protected m_OapUserName As String = ""
    Protected m_OapPassword As String = ""

    <CLSCompliant(False)>
    Protected m_OapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion
    Protected m_MessageNamespace As String
    ''' <summary>
    ''' Stays False until a sequence sets it; Result exposes it read-only.
    ''' </summary>
    Protected m_Result As Boolean = False
    Protected m_ErrorDetail As String
    Protected m_LastErrorApi As String
    ''' <summary>
    ''' Nothing until a sequence stores a fault. LastSdkError, ErrorDetail and LogStatusString all
    ''' treat Nothing as "no error" rather than failing.
    ''' </summary>
    Protected m_Fault As CFault
    Protected m_LogFolder As String
    Protected m_LogFileName As String
    Protected m_DataFolder As String
    Protected myLogger As ILogger
    Protected m_SuccessMessage As String
    Protected m_FailureMessage As String
    ''' <summary>
    ''' Created per instance and empty at start.
    ''' </summary>
    Protected m_SupportApiList As New System.Collections.Specialized.StringCollection

    Protected m_FileID As Integer
    Public Const FILEID_LAST As Integer = 9999

    Protected m_MyAddress As String
    Protected m_ProductName As String

    ''' <summary>
    ''' Created in the constructor with a seed taken from the clock, so two instances built within
    ''' the same tick get the same sequence.
    ''' </summary>
    Protected m_rnd As Random

    ' UL_FIPS (Add)
    Protected m_AbortWithAuditLogNearFull As Boolean = False
    ''' <summary>
    ''' An empty value makes LogStatusString work out its status from m_Fault instead of returning
    ''' this string.
    ''' </summary>
    Protected m_LogStatusString As String = ""
    ' UL_FIPS (Add)

    Public LastOapError_FaultRequest As String = ""
    Public LastOapError_ErrorDetails As String = ""

    Protected m_FileWriteThreshold As Integer = 0
    Protected m_Ipv6 As Boolean = False

    Protected m_DeviceSerialNumber As String

    ''' <summary>
    ''' Has no initializer, so it is Nothing until a sequence creates the table.
    ''' </summary>
    Protected m_HashTableFileID As Collections.Hashtable

    <CLSCompliant(False)>
    Protected m_OpenApiLog As OpenAPISDK.Common.Logging.LoggingToFile

    Public Const E_GENERALBREACHPASSWORDRULES As String = "GeneralBreachPasswordRules"
    Protected m_HddState As Boolean
    Protected m_SysOID_Collection As CDeviceKeyCollection

    Public Property SysOID_Collection() As CDeviceKeyCollection
        Set(value As CDeviceKeyCollection)
            m_SysOID_Collection = value
        End Set
        Get
            Return m_SysOID_Collection
        End Get
    End Property

    Protected m_ProgressValue As Double = 0
    Public Event OnProgressEvent As OnProgressEventEventHandler

    ''' <summary>
    ''' Clamps only the upper end, so 120 becomes 100 while -5 is passed on unchanged. The event
    ''' carries the host address, so m_DeviceManagementInfo must be set first.
    ''' </summary>
    Protected Sub RaiseProgressEvent(progressValue As Double)
      If (progressValue > 100) Then
        progressValue = 100
      End If
      RaiseEvent OnProgressEvent(m_DeviceManagementInfo.HostAddress, progressValue)
    End Sub

    'Add 20130201 start
    Private Shared MessageResourceTable() As String = {"Delete", "Update", "Append", "BulkMaintenance", "BulkCopy", "Abbr", "GroupAbbr", "ProgramKey", "AbbrSmime", "ProgramKeySmime", "UserAuthData", "UserSetting", _
    "TrackSetting" _
    , "AddressSetting" _
    , "Result" _
    , "TargetCount" _
    , "OKCount" _
    , "NGCount" _
    , "AdminpasswordNotMatch" _
    , "ChangeBoxTypeToPrivate" _
    , "ChangeBoxTypeToPublic" _
    , "ClearTrackCounter" _
    , "ClearUserCounter" _
    , "Common.Complete.Error" _
    , "Common.Complete.Success" _
    , "Common.Function.BulkCopy" _
    , "Common.Function.ChangeAuthMode" _
    , "Common.Function.ChangeCounter" _
    , "Common.Function.SuperRestore" _
    , "Confirm.NotSSL" _
    , "ConflictData" _
    , "Connect" _
    , "CreatePrivateBox" _
    , "CreatePublicBox" _
    , "DeleteAbbr" _
    , "DeleteAbbrSmime" _
    , "DeleteAbbrAll" _
    , "DeleteGroupAbbr" _
    , "DeleteGroupAbbrAll" _
    , "DeleteProgramKey" _
    , "DeleteProgramKeyAll" _
    , "DeleteTrack" _
    , "DeleteTrackAll" _
    , "DeleteUser" _
    , "DeleteUserAll" _
    , "DeleteUserAuthData" _
    , "DisConnect" _
    , "EnterDeviceLock" _
    , "ErrorOpenApiUserOrPassword" _
    , "ExitDeviceLock" _
    , "NotSupportAbbr" _
    , "NotSupportGroupAbbr" _
    , "NotSupportProgramKey" _
    , "NotSupportProgramKeySendModeNone" _
    , "NotSupportProgramKeySendModeAbbr" _
    , "NotSupportProgramKeySendModeGroup" _
    , "MatchBiometric" _
    , "MatchCard" _
    , "Get_Abbr" _
    , "Get_GroupAbbr" _
    , "Get_ProgramKey" _
    , "GetAbbrSmime" _
    , "GetProgramKeySmime" _
    , "GetAbbrConfiguration" _
    , "GetAdminPermanentSetting" _
    , "GetAlertSetting" _
    , "GetAuthCapability" _
    , "GetAuthDeviceSetting" _
    , "GetAuthPermanentSetting" _
    , "GetBoxConfiguration" _
    , "GetConsumableList" _
    , "GetControllerInf" _
    , "GetCopyConfiguration" _
    , "GetCounterSetting" _
    , "GetCounterSize" _
    , "GetCounterTotal" _
    , "GetDateTimeSetting" _
    , "GetDefaultFaxJob" _
    , "GetDefaultScanJob" _
    , "GetDefaultSend" _
    , "GetDeviceGeneral" _
    , "GetDevicePartsStatus" _
    , "GetDeviceStatus" _
    , "GetDevSSLCertificate" _
    , "GetFaxSetting" _
    , "GetCommonPaperHandlingSetting" _
    , "GetFileInfStamp" _
    , "GetHeaderFooterInf" _
    , "GetISOpenApiVersion" _
    , "GetLastOpenApiError" _
    , "GetLastOpenApiErrorWithErrorCode" _
    , "GetLoadingOption" _
    , "GetLogStatus" _
    , "GetLogStatusFull" _
    , "GetLogStatusNearFull" _
    , "GetNetworkSetting" _
    , "GetOperationLevelSetting" _
    , "GetPanelSetting" _
    , "GetOpenapiAppSetting_App" _
    , "GetOpenapiAppSetting_Group" _
    , "GetOpenapiAppGroupAffiliation" _
    , "GetPanelTopMenu" _
    , "GetOpenapiApplicationEntryList" _
    , "GetPowerSetting" _
    , "GetProgramKeyConfiguration" _
    , "GetPublicUserAuthSetting" _
    , "GetReferLicenceSetting" _
    , "GetScanSetting" _
    , "GetSecuritySetting" _
    , "GetSecuritySettingKM" _
    , "GetStorageSetting" _
    , "GetSupportFunction" _
    , "GetSystemSetting" _
    , "GetTrackCounter" _
    , "GetTrackSetting" _
    , "GetTsiSetting" _
    , "GetUserAuthData" _
    , "GetUserAuthSetting" _
    , "GetUserBoxList" _
    , "GetUserCounter" _
    , "GetWeeklyTimerSetting" _
    , "GetWorkingDaySetting" _
    , "GetWsdlInf" _
    , "GetNetworkSetting_Bonjour" _
    , "GetNetworkSetting_Filtering" _
    , "GetNetworkSetting_FtpClient" _
    , "GetNetworkSetting_Ftpd" _
    , "GetNetworkSetting_Ipp" _
    , "GetNetworkSetting_Http" _
    , "GetNetworkSetting_Ldap" _
    , "GetNetworkSetting_Lpr" _
    , "GetNetworkSetting_MailReceive" _
    , "GetNetworkSetting_MailReceiveSmtp" _
    , "GetNetworkSetting_MailSend" _
    , "GetNetworkSetting_NetworkFax" _
    , "GetNetworkSetting_Ntp" _
    , "GetNetworkSetting_OpenApi" _
    , "GetNetworkSetting_RawPort" _
    , "GetNetworkSetting_Slp" _
    , "GetNetworkSetting_Smime" _
    , "GetNetworkSetting_Snmp" _
    , "GetNetworkSetting_TcpipGeneral" _
    , "GetNetworkSetting_TcpSocket" _
    , "GetNetworkSetting_WebService" _
    , "GetNetworkSetting_WindowsNetwork" _
    , "HEADER_PROCESS" _
    , "HEADER_USER" _
    , "LastSdkErrorCode" _
    , "Log.failure" _
    , "Log.Success" _
    , "Login" _
    , "Logout" _
    , "RegistAbbr" _
    , "WriteAbbrSmime" _
    , "WriteProgramKeySmime" _
    , "RegistGroupAbbr" _
    , "RegistProgramKey" _
    , "RegistPublicUserSetting" _
    , "RegistTrackSetting" _
    , "RegistUserAuthSetting" _
    , "SetAuthPermanentSetting" _
    , "SetScanSetting" _
    , "SetTrackCounter" _
    , "SetUserAuthData" _
    , "SetUserCounter" _
    , "SetPackageData" _
    , "SetPackageDataStartWrite" _
    , "SetPackageDataResult" _
    , "TimeoutError" _
    , "WriteAdminPermanentSetting" _
    , "WriteAlertSetting" _
    , "WriteAuthDeviceSetting" _
    , "WriteDateTimeSetting" _
    , "WriteDeviceGeneralSetting" _
    , "WriteFaxSetting" _
    , "WriteCommonPaperHandlingSetting" _
    , "WriteNetworkBonjour" _
    , "WriteNetworkFiltering" _
    , "WriteNetworkFtpClient" _
    , "WriteNetworkFtpd" _
    , "WriteNetworkHttp" _
    , "WriteNetworkIpp" _
    , "WriteNetworkLdap" _
    , "WriteNetworkLpr" _
    , "WriteNetworkMailReceive" _
    , "WriteNetworkMailReceiveSmtp" _
    , "WriteNetworkMailSend" _
    , "WriteNetworkNtp" _
    , "WriteNetworkOpenApi" _
    , "WriteNetworkRawPort" _
    , "WriteNetworkSlp" _
    , "WriteNetworkSmime" _
    , "WriteNetworkSnmpSetting" _
    , "WriteNetworkSsl" _
    , "WriteNetworkTcpipGeneral" _
    , "WriteNetworkTcpSocket" _
    , "WriteNetworkWindowsNetwork" _
    , "WriteOperationLevelSetting" _
    , "WritePanelSetting" _
    , "WritePowerSetting" _
    , "WriteReferLicenceSetting" _
    , "WriteScanSetting" _
    , "WriteSystemSetting" _
    , "WritePanelSetting" _
    , "WriteTsiSetting" _
    , "WriteWeeklyTimerSetting" _
    , "WriteWorkingDaySetting" _
    , "GetProgramPageName" _
    , "WriteProgramPageName" _
    , "GetEnableFunctionInfo2" _
    , "GetDeviceInfoDetail_Ieee8021x" _
    , "GetDeviceInfoDetail_CertificateVerification" _
    , "GetDeviceInfoDetail_FaxSetting" _
    , "DeleteTrackStatusMsg" _
    , "SetTrackStatusMsg" _
    , "DeleteUserStatusMsg" _
    , "SetUserStatusMsg" _
    , "CreateUserBoxStatusMsg" _
    , "SetUserAuthDataStatusMsg" _
    , "DeleteUserAuthDataStatusMsg" _
    , "SetSMimeStatusMsg" _
    , "DeleteSMimeStatusMsg" _
    , "SetPhotoDataStatusMsg" _
    , "SetAbbrStatusMsg" _
    , "DeleteAbbrStatusMsg" _
    , "SetGroupAbbrStatusMsg" _
    , "DeleteGroupAbbrStatusMsg" _
    , "DeleteProgramKeyStatusMsg" _
        , "SetProgramKeyStatusMsg" _
        , "SetPackageDataResult" _
        , "UserBox" _
        , "Photo" _
      , "GetExternalCertificateInfo" _
      , "GetConfigFile"}
    ''' <summary>
    ''' Shared by all instances and replaced by every constructor call. It stays Nothing until the
    ''' first instance is built, so GetMessageResource throws NullReferenceException if it is called
    ''' before then.
    ''' </summary>
    Private Shared MessageResource As Hashtable

    ''' <summary>
    ''' Returns "" for an id that is not in the table. A stored Nothing also converts to "" through
    ''' Convert.ToString.
    ''' </summary>
    Public Shared Function GetMessageResource(id As String) As String
      If MessageResource.Contains(id) Then
        Return Convert.ToString(MessageResource(id))
      End If
      Return ""
    End Function

    Public AFTER_LOGIN_WAIT As Integer = 0
    ''' <summary>
    ''' Protected constant for use by derived sequences.
    ''' </summary>
    Protected Const WORKINGDAY_GET_RANGE As Integer = 3

    ''' <summary>
    ''' Starts as NO_ERROR; the LastError property reads and writes it directly with no validation.
    ''' </summary>
    Protected m_LastError As ESDKLIBERROR = ESDKLIBERROR.NO_ERROR
    Public Property LastError() As ESDKLIBERROR
      Get
        Return m_LastError
      End Get
      Set(value As ESDKLIBERROR)
        m_LastError = value
      End Set
    End Property
    ''' <summary>
    ''' These string constants ("6"/"6") are separate from m_OapVersion, which the constructor sets
    ''' to 3.2.
    ''' </summary>
    Private Const OPENAPI_MAJOR_VERSION As String = "6"
    Private Const OPENAPI_MINOR_VERSION As String = "6"

    ''' <summary>
    ''' 実行中状態通知イベント
    ''' </summary>
    Public Event NowExcutingStatus As NowExcutingStatusEventHandler

    ''' <summary>
    ''' Shared arrays of dotted-number strings, built once per type and grouped under the names
    ''' shown.
    ''' </summary>
    Private Shared MinervaDRAVATRO1stSysOIDTable() As String = {"1.3.6.1.4.1.18334.1.1.1.2.1.139.2",
"1.3.6.1.4.1.18334.1.1.1.2.1.139.3",
"1.3.6.1.4.1.18334.1.2.1.2.1.139.2",
"1.3.6.1.4.1.18334.1.2.1.2.1.139.3",
"1.3.6.1.4.1.18334.1.1.1.2.1.140.2",
"1.3.6.1.4.1.18334.1.1.1.2.1.140.3",
"1.3.6.1.4.1.18334.1.2.1.2.1.140.2",
"1.3.6.1.4.1.18334.1.2.1.2.1.140.3",
"1.3.6.1.4.1.18334.1.1.1.2.1.141.2",
"1.3.6.1.4.1.18334.1.1.1.2.1.141.3",
"1.3.6.1.4.1.18334.1.2.1.2.1.141.2",
"1.3.6.1.4.1.18334.1.2.1.2.1.141.3"}

    Private Shared ZeusSZX01stSysOIDTable() As String = {"1.3.6.1.4.1.18334.1.1.1.2.1.142.2",
"1.3.6.1.4.1.18334.1.1.1.2.1.142.3",
"1.3.6.1.4.1.18334.1.2.1.2.1.142.2",
"1.3.6.1.4.1.18334.1.2.1.2.1.142.3",
"1.3.6.1.4.1.18334.1.1.1.2.1.143.2",
"1.3.6.1.4.1.18334.1.1.1.2.1.143.3",
"1.3.6.1.4.1.18334.1.2.1.2.1.143.2",
"1.3.6.1.4.1.18334.1.2.1.2.1.143.3",
"1.3.6.1.4.1.18334.1.1.1.2.1.144.2",
"1.3.6.1.4.1.18334.1.1.1.2.1.144.3",
"1.3.6.1.4.1.18334.1.2.1.2.1.144.2",
"1.3.6.1.4.1.18334.1.2.1.2.1.144.3"}
    ''' <summary>
    ''' Unlike its neighbours this table is not Shared, so each instance allocates its own copy.
    ''' </summary>
    Private ZeusDRAVATRO1stSysOIDTable() As String = {
 "1.3.6.1.4.1.18334.1.1.1.2.1.156.2",
"1.3.6.1.4.1.18334.1.1.1.2.1.156.3",
"1.3.6.1.4.1.18334.1.2.1.2.1.156.2",
"1.3.6.1.4.1.18334.1.2.1.2.1.156.3",
"1.3.6.1.4.1.18334.1.1.1.2.1.157.2",
"1.3.6.1.4.1.18334.1.1.1.2.1.157.3",
"1.3.6.1.4.1.18334.1.2.1.2.1.157.2",
"1.3.6.1.4.1.18334.1.2.1.2.1.157.3",
"1.3.6.1.4.1.18334.1.1.1.2.1.158.2",
"1.3.6.1.4.1.18334.1.1.1.2.1.158.3",
"1.3.6.1.4.1.18334.1.2.1.2.1.158.2",
"1.3.6.1.4.1.18334.1.2.1.2.1.158.3",
"1.3.6.1.4.1.18334.1.1.1.2.1.159.2",
"1.3.6.1.4.1.18334.1.1.1.2.1.159.3",
"1.3.6.1.4.1.18334.1.2.1.2.1.159.2",
"1.3.6.1.4.1.18334.1.2.1.2.1.159.3"}
    Private Shared HeliosL1stSysOIDTable() As String = {"1.3.6.1.4.1.18334.1.1.1.2.1.132.2",
"1.3.6.1.4.1.18334.1.1.1.2.1.132.3",
"1.3.6.1.4.1.18334.1.2.1.2.1.132.2",
"1.3.6.1.4.1.18334.1.2.1.2.1.132.3",
"1.3.6.1.4.1.18334.1.1.1.2.1.133.2",
"1.3.6.1.4.1.18334.1.1.1.2.1.133.3",
"1.3.6.1.4.1.18334.1.2.1.2.1.133.2",
"1.3.6.1.4.1.18334.1.2.1.2.1.133.3"}
    Private Shared ZuesS1stSysOIDTable() As String = {"1.3.6.1.4.1.18334.1.1.1.2.1.129.2",
"1.3.6.1.4.1.18334.1.1.1.2.1.129.3",
"1.3.6.1.4.1.18334.1.1.1.2.1.130.2",
"1.3.6.1.4.1.18334.1.1.1.2.1.130.3",
"1.3.6.1.4.1.18334.1.1.1.2.1.131.2",
"1.3.6.1.4.1.18334.1.1.1.2.1.131.3",
"1.3.6.1.4.1.18334.1.2.1.2.1.129.2",
"1.3.6.1.4.1.18334.1.2.1.2.1.129.3",
"1.3.6.1.4.1.18334.1.2.1.2.1.130.2",
"1.3.6.1.4.1.18334.1.2.1.2.1.130.3",
"1.3.6.1.4.1.18334.1.2.1.2.1.131.2",
"1.3.6.1.4.1.18334.1.2.1.2.1.131.3"}
    Private Shared Welsadex2ndSysOIDTable() As String = {"1.3.6.1.4.1.18334.1.1.1.2.1.122.2",
"1.3.6.1.4.1.18334.1.1.1.2.1.122.3",
"1.3.6.1.4.1.18334.1.1.1.2.1.123.2",
"1.3.6.1.4.1.18334.1.1.1.2.1.123.3",
"1.3.6.1.4.1.18334.1.1.1.2.1.124.2",
"1.3.6.1.4.1.18334.1.1.1.2.1.124.3",
"1.3.6.1.4.1.18334.1.2.1.2.1.122.2",
"1.3.6.1.4.1.18334.1.2.1.2.1.122.3",
"1.3.6.1.4.1.18334.1.2.1.2.1.123.2",
"1.3.6.1.4.1.18334.1.2.1.2.1.123.3",
"1.3.6.1.4.1.18334.1.2.1.2.1.124.2",
"1.3.6.1.4.1.18334.1.2.1.2.1.124.3"}

    ''' <summary>
    ''' The order matters here. The logger must exist before its FileName is copied into
    ''' m_LogFileName, and the success and failure headers are loaded before any log call can use
    ''' them. Rebuilding MessageResource here affects every instance, because the table is Shared.
    ''' </summary>
    Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String)
      m_OapVersion = New OpenAPISDK.BaseLayer.DataModels.ExVersion
      m_OapVersion.Major = 3
      m_OapVersion.Minor = 2
      m_LogFolder = _LogFolder
      myLogger = New CFileLogger(m_LogFolder, CLogUtility.GetTimeStamp() & ".log")
      m_LogFileName = myLogger.FileName
      m_DataFolder = _DataFolder
      m_SuccessMessage = CResourceUtility.GetResourceMessage("Log.Success")
      m_FailureMessage = CResourceUtility.GetResourceMessage("Log.failure")
      MessageResource = New Hashtable
      For Each resourceId As String In MessageResourceTable
        MessageResource(resourceId) = CResourceUtility.GetResourceMessage(resourceId)
      Next
      Dim tcpUtil As New CTcpUtil
      tcpUtil.GetLocalGatewayAndSubnet()
      m_MyAddress = tcpUtil.IPAddress
      ' Ticks Mod Integer.MaxValue always falls between 0 and Integer.MaxValue - 1, so
      ' Convert.ToInt32 cannot overflow even though Ticks is a Long.
      m_rnd = New Random(Convert.ToInt32(DateTime.Now.Ticks Mod Integer.MaxValue))
    End Sub

    ''' <summary>
    ''' Looks up the template by resource id and formats it only when arguments are passed, so a
    ''' template containing braces but called with no arguments is logged verbatim instead of
    ''' raising FormatException. For example, a successful call with id "Connect" logs "&lt;success
    ''' header&gt;:&lt;Connect text&gt;" at level "I". A failure logs the failure header at level
    ''' "E".
    ''' </summary>
    Protected Sub log(ByVal sResourceID As String, ByVal bolSuccess As Boolean, ByVal ParamArray param() As Object)
      Dim message As String
      Dim level As String
      Dim template As String
      Dim header As String
      If bolSuccess Then
        header = m_SuccessMessage
      Else
        header = m_FailureMessage
      End If
      template = CResourceUtility.GetResourceMessage(sResourceID)
      If param Is Nothing OrElse param.Length = 0 Then
        message = template
      Else
        message = String.Format(template, param)
      End If
      message = header & ":" & message
      level = "I"
      If Not bolSuccess Then
        level = "E"
      End If
      ' Needs m_DeviceManagementInfo to be set, because the host address and model name go into
      ' every log line.
      myLogger.UserLog(m_DeviceManagementInfo.HostAddress, m_DeviceManagementInfo.ModelName, message, level)
    End Sub

    ''' <summary>
    ''' Same header and level rules as log, but the message text is used as given, with no resource
    ''' lookup and no formatting.
    ''' </summary>
    Protected Sub rptlog(ByVal sMessage As String, ByVal bolSuccess As Boolean)
      Dim message As String
      Dim level As String
      Dim header As String
      If bolSuccess Then
        header = m_SuccessMessage
      Else
        header = m_FailureMessage
      End If
      message = sMessage
      message = header & ":" & message
      level = "I"
      If Not bolSuccess Then
        level = "E"
      End If
      myLogger.UserLog(m_DeviceManagementInfo.HostAddress, m_DeviceManagementInfo.ModelName, message, level)
    End Sub

    ''' <summary>
    ''' Parses the stored fault code as an integer. It returns -1 when there is no fault or when the
    ''' code is not numeric; for example "12" gives 12 and "Client" gives -1.
    ''' </summary>
    Public Property LastSdkError() As Integer
      Get
        If m_Fault IsNot Nothing Then
          Dim code As Integer
          If Integer.TryParse(m_Fault.faultcode, code) Then
            Return code
          End If
        End If
        Return -1
      End Get
      Set(value As Integer)
        ' Writes through the Fault property, so m_Fault must already hold a fault object. Setting
        ' 12 stores "12", which the getter then reads back as 12.
        Fault.faultcode = CStr(value)
      End Set
    End Property

    Public ReadOnly Property WsdlCacheFolderPath() As String
      Get
        ' Plain string joining, so a data folder that already ends in "\" produces a doubled
        ' separator.
        Return m_DataFolder & "\WsdlCache"
      End Get
    End Property

    ''' <summary>
    ''' Returns the same field as TargetDevice, just without a setter.
    ''' </summary>
    Public ReadOnly Property LoadDevice() As DataObjectV66.CDevice
      Get
        Return m_targetDevice
      End Get
    End Property

    Public Property TargetDevice() As DataObjectV66.CDevice
      Get
        Return m_targetDevice
      End Get
      Set(value As DataObjectV66.CDevice)
        m_targetDevice = value
      End Set
    End Property

    Public Property RegisteredMfpName() As String
      Get
        Return m_RegisteredMfpName
      End Get
      Set(value As String)
        m_RegisteredMfpName = value
      End Set
    End Property

    Public ReadOnly Property LogFileName() As String
      Get
        Return m_LogFileName
      End Get
    End Property

    Public ReadOnly Property Result() As Boolean
      Get
        Return m_Result
      End Get
    End Property

    ''' <summary>
    ''' When no status string has been stored, the status is worked out fresh on each read and not
    ''' cached. It is "Full" only if the fault, its detail and its Result all exist and ErrorDetails
    ''' equals OPENAPI_ERROR_OverInspectLogLimit; in every other case it is "".
    ''' </summary>
    Public ReadOnly Property LogStatusString() As String
      Get
        If "".Equals(m_LogStatusString) Then
          Dim status As String = ""
          If m_Fault IsNot Nothing AndAlso m_Fault.detail IsNot Nothing AndAlso m_Fault.detail.Result IsNot Nothing AndAlso OPENAPI_ERROR_OverInspectLogLimit.Equals(m_Fault.detail.Result.ErrorDetails) Then
            status = "Full"
          End If
          Return status
        End If
        Return m_LogStatusString
      End Get
    End Property

    Public ReadOnly Property LastErrorApi() As String
      Get
        Return m_LastErrorApi
      End Get
    End Property

    ''' <summary>
    ''' Reads and writes straight through to m_DeviceManagementInfo, which must be assigned first.
    ''' </summary>
    Public Property HostAddress() As String
      Get
        Return m_DeviceManagementInfo.HostAddress
      End Get
      Set(value As String)
        m_DeviceManagementInfo.HostAddress = value
      End Set
    End Property

    Public Property OapUserName() As String
      Get
        Return m_OapUserName
      End Get
      Set(value As String)
        m_OapUserName = value
      End Set
    End Property

    Public Property OapPassword() As String
      Get
        Return m_OapPassword
      End Get
      Set(value As String)
        m_OapPassword = value
      End Set
    End Property

    Public Property AbortWithAuditLogNearFull() As Boolean
      Get
        Return m_AbortWithAuditLogNearFull
      End Get
      Set(value As Boolean)
        m_AbortWithAuditLogNearFull = value
      End Set
    End Property

    Public ReadOnly Property Fault() As CFault
      Get
        Return m_Fault
      End Get
    End Property

    Public ReadOnly Property IsCommunicatedBySSL() As Boolean
      Get
        Return m_Ssl
      End Get
    End Property

    ''' <summary>
    ''' Rebuilds the text on every read and also stores it in m_ErrorDetail. Faultstring and
    ''' ErrorDescription are added only when they are not Nothing. FaultRequest and ErrorDetails are
    ''' always added, so detail and Result must exist whenever m_Fault is set. For example, code
    ''' "12" with no faultstring gives "faultcode:12 FaultRequest:&lt;req&gt;
    ''' ErrorDetails:&lt;det&gt;".
    ''' </summary>
    Public ReadOnly Property ErrorDetail() As String
      Get
        If m_Fault IsNot Nothing Then
          Dim sb As New StringBuilder
          sb.Append("faultcode:")
          sb.Append(m_Fault.faultcode)
          If m_Fault.faultstring IsNot Nothing Then
            sb.Append(" faultstring:")
            sb.Append(m_Fault.faultstring)
          End If
          sb.Append(" FaultRequest:")
          sb.Append(m_Fault.detail.Result.FaultRequest)
          sb.Append(" ErrorDetails:")
          sb.Append(m_Fault.detail.Result.ErrorDetails)
          If m_Fault.detail.Result.ErrorDescription IsNot Nothing Then
            sb.Append(" ErrorDescription:")
            sb.Append(m_Fault.detail.Result.ErrorDescription)
          End If
          m_ErrorDetail = sb.ToString()
        Else
          ' No fault means an empty string, never Nothing.
          m_ErrorDetail = ""
        End If
        Return m_ErrorDetail
      End Get
    End Property
  End Class
End Namespace
