' Holds the shared state and helpers that derived device sequences build on: connection settings,
' credentials, the last fault, logging and a progress event. The constructor must run first. It
' creates the file logger, loads the success and failure headings, and rebuilds the shared
' message-resource table that GetMessageResource reads. InitAppReq then builds the OpenAPI request
' object from the device-management info and the port, SSL and version fields, and applies the
' timeout, keep-alive, file-write threshold and an optional debug log. Logging, progress events,
' HostAddress and InitAppReq all read m_DeviceManagementInfo, so it must be assigned before any of
' them are used, while ErrorDetail and LogStatusString report on whatever fault is stored in
' m_Fault.
Imports System.Security.Cryptography
Imports System.Text
Imports System.Threading
Imports System.Collections.Specialized

Imports DRADEVIO.OpenAPISDK
Imports DRADEVIO.OpenAPISDK.Card

Imports DRADEVIO.OpenAPISDK.AccessControl
Imports DRADEVIO.OpenAPISDK.AssetManagement
Imports DRADEVIO.OpenAPISDK.AuthenticationForMFP
Imports DRADEVIO.OpenAPISDK.Copy
Imports DRADEVIO.OpenAPISDK.CSRandCertificate
Imports DRADEVIO.OpenAPISDK.DeviceAccount
Imports DRADEVIO.OpenAPISDK.InputTray
Imports DRADEVIO.OpenAPISDK.MessageKey
Imports DRADEVIO.OpenAPISDK.PasswordPolicy
Imports DRADEVIO.OpenAPISDK.SpecifyCharacter
Imports DRADEVIO.OpenAPISDK.UserBox

Imports DRADEVIO.bt.psa.v1.MultiFunctionPeripheral
Imports DRADEVIO.bt.psa.v1.MultiFunctionPeripheral.baseObject
Imports DRADEVIO.bt.psa.v1.MultiFunctionPeripheral.Function.Firmwareupdate
Imports DRADEVIO.bt.psa.v1.MultiFunctionPeripheral.Function.GetDeviceInfo

Imports DRADEVIO.bt.psa.v1.MultiFunctionPeripheral.Function.Complete
Imports DRADEVIO.bt.psa.v1.MultiFunctionPeripheral.Function.Common
Imports DRADEVIO.bt.psa.v1.MultiFunctionPeripheral.Function.GetDeviceSetting
Imports DRADEVIO.bt.psa.v1.MultiFunctionPeripheral.Function.SetDeviceSetting

Imports DRADEVIO.bt.psa.v1.MultiFunctionPeripheral.Function.Log

Imports DRADEVIO.bt.psa.v3.MultiFunctionPeripheral.Setting.GetSetting.Common

Imports DRADEVIO.bt.psa.v2.MultiFunctionPeripheral
Imports DRADEVIO.bt.psa.v2.MultiFunctionPeripheral.Field
Imports DRADEVIO.bt.psa.v2.MultiFunctionPeripheral.Field.EdocsData

Imports DRADEVIO.bt.psa.v3.IsSecureAirifPassword

Imports DRADEVIO.bt.psa.v2.ImageSettings

Imports DRADEVIO.bt.psa.v4.SdkLibV64.Logger

Namespace SdkLibV64.ComSequence
Partial Public MustInherit Class CSdkSequence


    ''' <summary>
    ''' Callback ports are read from the application settings when the instance is created, one for
    ''' plain and one for SSL connections; m_CurrentCallbackPort has no initializer and starts at 0.
    ''' </summary>
    Protected m_CallBackPort As Integer = Utility.CSetting.GetDevReqPort()
    Protected m_CallBackPortSsl As Integer = Utility.CSetting.GetDevReqPortSSL()
    Protected m_CurrentCallbackPort As Integer

    Protected m_CreateUserBoxAuto As Boolean = False
    Protected m_BoxNameToUserName As Boolean = False

    Private m_IsReadedAdminSet As Boolean = False
    Private m_IsReadedNetWorkSet As Boolean = False

    ''' <summary>
    ''' The device being processed, read by both LoadDevice and TargetDevice, which return this same
    ''' field.
    ''' </summary>
    Protected m_targetDevice As DataObjectV64.CDevice
    ''' <summary>
    ''' Supplies the host address, model name and OpenAPI credentials. Logging, progress events,
    ''' HostAddress and InitAppReq all dereference it, so it must be assigned before any of them
    ''' run.
    ''' </summary>
    Protected m_DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
    Protected m_BeforeDeviceData As DataObjectV64.Device.CDeviceData
    Protected m_AfterDeviceData As DataObjectV64.Device.CDeviceData

    Protected m_RegisteredMfpName As String

    ''' <summary>
    ''' Default port and transport flag handed to the AppRequest built in InitAppReq;
    ''' IsCommunicatedBySSL reports m_Ssl, so it reflects whatever was set before the request was
    ''' created.
    ''' </summary>
    Protected m_Port As Integer = 50001
    Protected m_Ssl As Boolean = False
    Protected REBOOT_TIMEOUT As Integer = 5000
    ''' <summary>
    ''' Passed unchanged to m_Req.Timeout each time InitAppReq runs, so a change takes effect only
    ''' on the next initialization.
    ''' </summary>
    Protected m_TimeOut As Integer = 300000
    Protected m_Response As String
    Protected m_AuthKey As String
    Protected m_LockKey As String
    ''' <summary>
    ''' Both start as empty strings and are only exposed through OapUserName and OapPassword;
    ''' InitAppReq takes its credentials from m_DeviceManagementInfo.OpenApiInfo instead of these
    ''' fields.
    ''' </summary>
    Protected m_OapUserName As String = ""
    Protected m_OapPassword As String = ""
    <CLSCompliant(False)> _
    Protected m_OapVersion As New OpenAPISDK.BaseLayer.DataModels.ExVersion With {.Major = 3, .Minor = 2}
    Protected m_MessageNamespace As String
    Protected m_Result As Boolean = False
    Protected m_ErrorDetail As String
    Protected m_LastErrorApi As String
    ''' <summary>
    ''' The last fault. ErrorDetail, LogStatusString and the LastSdkError setter all read it. When
    ''' it is set, ErrorDetail expects its detail.Result to be present as well.
    ''' </summary>
    Protected m_Fault As Data.CFault

    Protected m_LogFolder As String
    Protected privlogFn As String
    Protected m_DataFolder As String

    ''' <summary>
    ''' Created in the constructor with a timestamped file name under the log folder; privlogFn
    ''' keeps that name so LogFileName can report it.
    ''' </summary>
    Protected myLogger As ILogger
    ''' <summary>
    ''' The fault ErrorDetails value that LogStatusString turns into the status Full when no status
    ''' string has been stored.
    ''' </summary>
    Public Const OPENAPI_ERROR_OverInspectLogLimit As String = "GeneralOverInspectLogLimit"


    ''' <summary>
    ''' Localized headings loaded once in the constructor; log and rptlog put one of them, followed
    ''' by a colon, in front of every message they write.
    ''' </summary>
    Protected m_SuccessMessage As String
    Protected m_FailureMessage As String
    Protected m_SupportApiList As New StringCollection
    Protected m_FileID As Integer
    Public Const FILEID_LAST As Integer = 9999

    Protected m_MyAddress As String
    Protected m_ProductName As String
    ''' <summary>
    ''' Seeded in the constructor from the current tick count, so instances created at different
    ''' times get different sequences.
    ''' </summary>
    Protected m_rnd As System.Random

    ''' <summary>
    ''' Exposed through AbortWithAuditLogNearFull and starts False until a caller turns it on.
    ''' </summary>
    Protected m_AbortWithAuditLogNearFull As Boolean = False
    Protected m_LogStatusString As String = ""  '監査用ログのステータスを保持する変数

    Public LastOapError_FaultRequest As String = ""
    Public LastOapError_ErrorDetails As String = ""

    ''' <summary>
    ''' Set by InitAppReq from the registry, or 300 when the value is not a number; FileWriteCount
    ''' returns it unless m_Ipv6 is True.
    ''' </summary>
    Protected m_FileWriteThreshold As Integer = 0
    Protected m_Ipv6 As Boolean = False

    Protected m_DeviceSerialNumber As String

    Protected m_HashTableFileID As Hashtable
    ''' <summary>
    ''' Created only in InitAppReq when debug logging is enabled, so it stays Nothing otherwise.
    ''' </summary>
    <CLSCompliant(False)> Protected m_OpenApiLog As OpenAPISDK.Common.Logging.LoggingToFile
    Public Const E_GENERALBREACHPASSWORDRULES As String = "GeneralBreachPasswordRules"

    'ネットワーク設定Rebootの判定用に使用
    Protected m_HddState As Boolean

    Protected m_SysOID_Collection As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKeyCollection

    Protected m_ProgressValue As Double = 0

    ''' <summary>
    ''' Progress event handler
    ''' </summary>
    ''' <remarks></remarks>
    Public Event OnProgressEvent As OnProgressEventEventHandler

    ''' <summary>
    ''' Raise progress event
    ''' </summary>
    ''' <param name="progressValue"></param>
    ''' <remarks></remarks>
    Protected Sub RaiseProgressEvent(ByVal progressValue As Double)
        ' Only the upper bound is clamped: 150 becomes 100, while a negative value is raised
        ' unchanged.
        If progressValue > 100 Then
            progressValue = 100
        End If
        ' Handlers receive the device host address along with the value, so m_DeviceManagementInfo
        ' must be set before progress is reported.
        RaiseEvent OnProgressEvent(m_DeviceManagementInfo.HostAddress, progressValue)
    End Sub

    ''' <summary>
    ''' Get or set the SysOID Collection of device to CSdkSequence.
    ''' </summary>
    ''' <remarks></remarks>
    Public Property SysOID_Collection() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKeyCollection
        Get
            Return Me.m_SysOID_Collection
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKeyCollection)
            Me.m_SysOID_Collection = value
        End Set
    End Property

    ''' <summary>
    ''' Backed by m_LastError, which starts as NO_ERROR and is changed only through this setter in
    ''' the code shown.
    ''' </summary>
    Public Property LastError() As ESDKLIBERROR
        Get
            Return m_LastError
        End Get
        Set(ByVal value As ESDKLIBERROR)
            m_LastError = value
        End Set
    End Property

    ''' <summary>
    ''' Looks up the shared table filled by the constructor, and an id not listed in
    ''' MessageResourceTable returns an empty string. The table is Nothing until the first instance
    ''' is constructed, so at least one CSdkSequence must exist before this shared function is
    ''' called.
    ''' </summary>
    Public Shared Function GetMessageResource(ByVal id As String) As String
        If MessageResource.Contains(id) Then
            Return Convert.ToString(MessageResource.Item(id))
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Shared by all instances and replaced by a new table each time an instance is constructed.
    ''' </summary>
    Shared MessageResource As System.Collections.Hashtable
    ''' <summary>
    ''' Every id listed here is resolved through CResourceUtility once per construction and stored
    ''' under its own id. An id that appears twice, such as WritePanelSetting, is simply assigned
    ''' the same entry again, because the Hashtable Item setter overwrites.
    ''' </summary>
    Shared MessageResourceTable() As String = {"Delete", "Update", "Append", _
                                                "BulkMaintenance", "BulkCopy", "Abbr", "GroupAbbr", _
                                                "ProgramKey", "AbbrSmime", "ProgramKeySmime", "UserAuthData", _
                                                "UserSetting", "TrackSetting", "AddressSetting", "Result", _
                                                "TargetCount", "OKCount", "NGCount", "AdminpasswordNotMatch", _
                                                "ChangeBoxTypeToPrivate", "ChangeBoxTypeToPublic", "ClearTrackCounter", _
                                                "ClearUserCounter", "Common.Complete.Error", "Common.Complete.Success", "Common.Function.BulkCopy", _
                                                "Common.Function.ChangeAuthMode", "Common.Function.ChangeCounter", _
                                                "Common.Function.SuperRestore", "Confirm.NotSSL", "ConflictData", "Connect", _
                                                "CreatePrivateBox", "CreatePublicBox", "DeleteAbbr", "DeleteAbbrSmime", _
                                                "DeleteAbbrAll", "DeleteGroupAbbr", "DeleteGroupAbbrAll", _
                                                "DeleteProgramKey", "DeleteProgramKeyAll", "DeleteTrack", _
                                                "DeleteTrackAll", "DeleteUser", "DeleteUserAll", "DeleteUserAuthData", "DisConnect", _
                                                "EnterDeviceLock", "ErrorOpenApiUserOrPassword", "ExitDeviceLock", _
                                                "NotSupportAbbr", "NotSupportGroupAbbr", "NotSupportProgramKey", "NotSupportProgramKeySendModeNone", "NotSupportProgramKeySendModeAbbr", "NotSupportProgramKeySendModeGroup", "MatchBiometric", "MatchCard", "Get_Abbr", "Get_GroupAbbr", "Get_ProgramKey", "GetAbbrSmime", "GetProgramKeySmime", "GetAbbrConfiguration", "GetAdminPermanentSetting", _
                                                    "GetAlertSetting", "GetAuthCapability", "GetAuthDeviceSetting", "GetAuthPermanentSetting", "GetBoxConfiguration", "GetConsumableList", _
                                                    "GetControllerInf", "GetCopyConfiguration", "GetCounterSetting", "GetCounterSize", "GetCounterTotal", "GetDateTimeSetting", "GetDefaultFaxJob", _
                                                    "GetDefaultScanJob", "GetDefaultSend", "GetDeviceGeneral", "GetDevicePartsStatus", "GetDeviceStatus", "GetDevSSLCertificate", _
                                                    "GetFaxSetting", "GetCommonPaperHandlingSetting", "GetFileInfStamp", "GetHeaderFooterInf", "GetISOpenApiVersion", "GetLastOpenApiError", "GetLastOpenApiErrorWithErrorCode", _
                                                    "GetLoadingOption", "GetLogStatus", "GetLogStatusFull", "GetLogStatusNearFull", _
                                                    "GetNetworkSetting", "GetOperationLevelSetting", "GetPanelSetting", "GetOpenapiAppSetting_App", _
                                                    "GetOpenapiAppSetting_Group", "GetOpenapiAppGroupAffiliation", "GetPanelTopMenu", "GetOpenapiApplicationEntryList", _
                                                    "GetPowerSetting", "GetProgramKeyConfiguration", "GetPublicUserAuthSetting", _
                                                    "GetReferLicenceSetting", "GetScanSetting", "GetSecuritySetting", "GetSecuritySettingKM", _
                                                    "GetStorageSetting", "GetSupportFunction", "GetSystemSetting", "GetTrackCounter", _
                                                    "GetTrackSetting", "GetTsiSetting", "GetUserAuthData", "GetUserAuthSetting", _
                                                    "GetUserBoxList", "GetUserCounter", "GetWeeklyTimerSetting", "GetWorkingDaySetting", "GetWsdlInf", _
                                                    "GetNetworkSetting_Bonjour", "GetNetworkSetting_Filtering", "GetNetworkSetting_FtpClient", "GetNetworkSetting_Ftpd", _
                                                    "GetNetworkSetting_Ipp", "GetNetworkSetting_Http", "GetNetworkSetting_Ldap", "GetNetworkSetting_Lpr", "GetNetworkSetting_MailReceive", "GetNetworkSetting_MailReceiveSmtp", "GetNetworkSetting_MailSend", _
                                                    "GetNetworkSetting_NetworkFax", "GetNetworkSetting_Ntp", "GetNetworkSetting_OpenApi", _
                                                    "GetNetworkSetting_RawPort", "GetNetworkSetting_Slp", "GetNetworkSetting_Smime", _
                                                    "GetNetworkSetting_Snmp", "GetNetworkSetting_TcpipGeneral", "GetNetworkSetting_TcpSocket", _
                                                    "GetNetworkSetting_WebService", "GetNetworkSetting_WindowsNetwork", _
                                                    "HEADER_PROCESS", "HEADER_USER", "LastSdkErrorCode", "Log.failure", "Log.Success", _
                                                    "Login", "Logout", "RegistAbbr", "WriteAbbrSmime", _
                                                    "WriteProgramKeySmime", "RegistGroupAbbr", "RegistProgramKey", "RegistPublicUserSetting", _
                                                    "RegistTrackSetting", "RegistUserAuthSetting", "SetAuthPermanentSetting", _
                                                    "SetScanSetting", "SetTrackCounter", "SetUserAuthData", "SetUserCounter", "SetPackageData", "SetPackageDataStartWrite", "SetPackageDataResult", _
                                                     "TimeoutError", "WriteAdminPermanentSetting", "WriteAlertSetting", _
                                                    "WriteAuthDeviceSetting", "WriteDateTimeSetting", "WriteDeviceGeneralSetting", _
                                                    "WriteFaxSetting", "WriteCommonPaperHandlingSetting", "WriteNetworkBonjour", "WriteNetworkFiltering", "WriteNetworkFtpClient", "WriteNetworkFtpd", _
                                                    "WriteNetworkHttp", "WriteNetworkIpp", "WriteNetworkLdap", "WriteNetworkLpr", _
                                                    "WriteNetworkMailReceive", "WriteNetworkMailReceiveSmtp", "WriteNetworkMailSend", "WriteNetworkNtp", "WriteNetworkOpenApi", _
                                                    "WriteNetworkRawPort", "WriteNetworkSlp", "WriteNetworkSmime", "WriteNetworkSnmpSetting", _
                                                    "WriteNetworkSsl", "WriteNetworkTcpipGeneral", "WriteNetworkTcpSocket", _
                                                    "WriteNetworkWindowsNetwork", "WriteOperationLevelSetting", "WritePanelSetting", _
                                                    "WritePowerSetting", "WriteReferLicenceSetting", "WriteScanSetting", _
                                                    "WriteSystemSetting", "WritePanelSetting", "WriteTsiSetting", "WriteWeeklyTimerSetting", _
                                                    "WriteWorkingDaySetting", "GetProgramPageName", _
                                                    "WriteProgramPageName", "GetEnableFunctionInfo2", _
                                                    "GetDeviceInfoDetail_Ieee8021x", _
                                                    "GetDeviceInfoDetail_CertificateVerification", "GetDeviceInfoDetail_FaxSetting", _
                                                    "DeleteTrackStatusMsg", "SetTrackStatusMsg", "DeleteUserStatusMsg", "SetUserStatusMsg", "CreateUserBoxStatusMsg" _
                                                   , "SetUserAuthDataStatusMsg", "DeleteUserAuthDataStatusMsg", "SetSMimeStatusMsg", "DeleteSMimeStatusMsg" _
                                                   , "SetPhotoDataStatusMsg", "SetAbbrStatusMsg", "DeleteAbbrStatusMsg", "SetGroupAbbrStatusMsg", "DeleteGroupAbbrStatusMsg", "DeleteProgramKeyStatusMsg", "SetProgramKeyStatusMsg", "SetPackageDataResult", "UserBox", "Photo", "GetExternalCertificateInfo", "GetConfigFile"}

    '--Start for bizhub C245------------------------------------------------------------
    Shared MinervaDRAVATRO1stSysOIDTable() As String = {"1.3.6.1.4.1.18334.1.1.1.2.1.139.2", _
                                                   "1.3.6.1.4.1.18334.1.1.1.2.1.139.3", _
                                                   "1.3.6.1.4.1.18334.1.2.1.2.1.139.2", _
                                                   "1.3.6.1.4.1.18334.1.2.1.2.1.139.3", _
                                                   "1.3.6.1.4.1.18334.1.1.1.2.1.140.2", _
                                                   "1.3.6.1.4.1.18334.1.1.1.2.1.140.3", _
                                                   "1.3.6.1.4.1.18334.1.2.1.2.1.140.2", _
                                                   "1.3.6.1.4.1.18334.1.2.1.2.1.140.3", _
                                                   "1.3.6.1.4.1.18334.1.1.1.2.1.141.2", _
                                                   "1.3.6.1.4.1.18334.1.1.1.2.1.141.3", _
                                                   "1.3.6.1.4.1.18334.1.2.1.2.1.141.2", _
                                                   "1.3.6.1.4.1.18334.1.2.1.2.1.141.3"}
    Shared ZeusSZX01stSysOIDTable() As String = {"1.3.6.1.4.1.18334.1.1.1.2.1.142.2", _
                                                   "1.3.6.1.4.1.18334.1.1.1.2.1.142.3", _
                                                   "1.3.6.1.4.1.18334.1.2.1.2.1.142.2", _
                                                   "1.3.6.1.4.1.18334.1.2.1.2.1.142.3", _
                                                   "1.3.6.1.4.1.18334.1.1.1.2.1.143.2", _
                                                   "1.3.6.1.4.1.18334.1.1.1.2.1.143.3", _
                                                   "1.3.6.1.4.1.18334.1.2.1.2.1.143.2", _
                                                   "1.3.6.1.4.1.18334.1.2.1.2.1.143.3", _
                                                   "1.3.6.1.4.1.18334.1.1.1.2.1.144.2", _
                                                   "1.3.6.1.4.1.18334.1.1.1.2.1.144.3", _
                                                   "1.3.6.1.4.1.18334.1.2.1.2.1.144.2", _
                                                   "1.3.6.1.4.1.18334.1.2.1.2.1.144.3"}
    Shared HeliosL1stSysOIDTable() As String = {"1.3.6.1.4.1.18334.1.1.1.2.1.132.2", _
                                                "1.3.6.1.4.1.18334.1.1.1.2.1.132.3", _
                                                "1.3.6.1.4.1.18334.1.2.1.2.1.132.2", _
                                                "1.3.6.1.4.1.18334.1.2.1.2.1.132.3", _
                                                "1.3.6.1.4.1.18334.1.1.1.2.1.133.2", _
                                                "1.3.6.1.4.1.18334.1.1.1.2.1.133.3", _
                                                "1.3.6.1.4.1.18334.1.2.1.2.1.133.2", _
                                                "1.3.6.1.4.1.18334.1.2.1.2.1.133.3"}
    '----- End for bizhub C554e/C364e/C287/C227------------------------------------------------------------
    Shared ZuesS1stSysOIDTable() As String = {"1.3.6.1.4.1.18334.1.1.1.2.1.129.2", _
                                             "1.3.6.1.4.1.18334.1.1.1.2.1.129.3", _
                                             "1.3.6.1.4.1.18334.1.1.1.2.1.130.2", _
                                             "1.3.6.1.4.1.18334.1.1.1.2.1.130.3", _
                                             "1.3.6.1.4.1.18334.1.1.1.2.1.131.2", _
                                             "1.3.6.1.4.1.18334.1.1.1.2.1.131.3", _
                                             "1.3.6.1.4.1.18334.1.2.1.2.1.129.2", _
                                             "1.3.6.1.4.1.18334.1.2.1.2.1.129.3", _
                                             "1.3.6.1.4.1.18334.1.2.1.2.1.130.2", _
                                             "1.3.6.1.4.1.18334.1.2.1.2.1.130.3", _
                                             "1.3.6.1.4.1.18334.1.2.1.2.1.131.2", _
                                             "1.3.6.1.4.1.18334.1.2.1.2.1.131.3"}
    Shared Welsadex2ndSysOIDTable() As String = {"1.3.6.1.4.1.18334.1.1.1.2.1.122.2", _
                                                    "1.3.6.1.4.1.18334.1.1.1.2.1.122.3", _
                                                    "1.3.6.1.4.1.18334.1.1.1.2.1.123.2", _
                                                    "1.3.6.1.4.1.18334.1.1.1.2.1.123.3", _
                                                    "1.3.6.1.4.1.18334.1.1.1.2.1.124.2", _
                                                    "1.3.6.1.4.1.18334.1.1.1.2.1.124.3", _
                                                    "1.3.6.1.4.1.18334.1.2.1.2.1.122.2", _
                                                    "1.3.6.1.4.1.18334.1.2.1.2.1.122.3", _
                                                    "1.3.6.1.4.1.18334.1.2.1.2.1.123.2", _
                                                    "1.3.6.1.4.1.18334.1.2.1.2.1.123.3", _
                                                    "1.3.6.1.4.1.18334.1.2.1.2.1.124.2", _
                                                    "1.3.6.1.4.1.18334.1.2.1.2.1.124.3"}

    Public AFTER_LOGIN_WAIT As Integer = 0

    Protected Const WORKINGDAY_GET_RANGE As Integer = 3
    Protected m_LastError As ESDKLIBERROR = ESDKLIBERROR.NO_ERROR
    Private Const OPENAPI_MAJOR_VERSION As String = "6"
    Private Const OPENAPI_MINOR_VERSION As String = "4"

    ''' <summary>
    ''' Order matters: the logger is built before anything can log, and the headings and resource
    ''' table are loaded before log, rptlog or GetMessageResource can be used.
    ''' m_DeviceManagementInfo is not set here, so callers must assign it before logging.
    ''' </summary>
    Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String)

        m_LogFolder = _LogFolder
        ' The file name comes from a timestamp, so instances created at different moments write
        ' separate log files under _LogFolder.
        myLogger = New CFileLogger(m_LogFolder, CLogUtility.GetTimeStamp() & ".log")
        Me.privlogFn = myLogger.FileName
        m_DataFolder = _DataFolder

        m_SuccessMessage = CResourceUtility.GetResourceMessage("Log.Success")
        m_FailureMessage = CResourceUtility.GetResourceMessage("Log.failure")

        ' A fresh table replaces the shared one, so every existing instance then sees the table
        ' loaded by the most recently constructed instance.
        MessageResource = New System.Collections.Hashtable()

        For Each resId As String In MessageResourceTable
            MessageResource.Item(resId) = CResourceUtility.GetResourceMessage(resId)
        Next


        ' Asks the TCP helper to read the local gateway and subnet, then keeps the IP address it
        ' found as this host's own address.
        Dim tcputil As Utility.NetworkUtil.CTcpUtil = New Utility.NetworkUtil.CTcpUtil()
        tcputil.GetLocalGatewayAndSubnet()
        Me.m_MyAddress = tcputil.IPAddress

        ' Ticks is a Long, so taking it modulo Integer.MaxValue keeps the seed between 0 and
        ' 2147483646 before the conversion to Integer, which would otherwise overflow.
        m_rnd = New System.Random(Convert.ToInt32(Date.Now.Ticks Mod Integer.MaxValue))

    End Sub

    ''' <summary>
    ''' Builds one user-log line from a resource id: the heading chosen by bolSuccess, a colon, then
    ''' the resource text, formatted with param only when values are passed. For example, a failure
    ''' whose resource reads {0} failed, with param Login, yields the failure heading, a colon and
    ''' Login failed, written with type E.
    ''' </summary>
    Protected Sub log(ByVal sResourceID As String, ByVal bolSuccess As Boolean, ByVal ParamArray param() As Object)

        Dim message As String = ""
        Dim logtype As String = ""
        Dim headresource As String = ""

        Dim resource As String = ""

        If bolSuccess = True Then
            headresource = m_SuccessMessage
        Else
            headresource = m_FailureMessage
        End If

        resource = CResourceUtility.GetResourceMessage(sResourceID)
        ' Without parameters the resource text is used as is, so braces in it are not treated as
        ' format items and cannot cause a format error.
        If param Is Nothing OrElse param.Length = 0 Then
            message = resource
        Else
            message = String.Format(resource, param)
        End If

        message = headresource + ":" + message

        'メッセージをログファイルに書く
        logtype = "I"
        If bolSuccess = False Then
            logtype = "E"
        End If
        If Not IsNothing(message) Then
            message.Equals("")
        End If
        ' The host address and model name come from m_DeviceManagementInfo, which must already be
        ' assigned or this call fails.
        myLogger.UserLog(m_DeviceManagementInfo.HostAddress, m_DeviceManagementInfo.ModelName, message, logtype)

    End Sub


    ''' <summary>
    ''' Writes the same heading, colon and type as log, but takes an already-built message. No
    ''' resource lookup or String.Format is applied, so braces in sMessage pass through literally.
    ''' </summary>
    Protected Sub rptlog(ByVal sMessage As String, ByVal bolSuccess As Boolean)
        Dim message As String
        Dim logtype As String = ""
        Dim headresource As String = ""

        If bolSuccess = True Then
            headresource = m_SuccessMessage
        Else
            headresource = m_FailureMessage
        End If

        message = sMessage
        message = headresource + ":" + message

        'メッセージをログファイルに書く
        logtype = "I"
        If bolSuccess = False Then
            logtype = "E"
        End If
        If Not IsNothing(message) Then
            message.Equals("")
        End If
        ' Like log, this reads the host address and model name from m_DeviceManagementInfo, so
        ' that object must be set first.
        myLogger.UserLog(m_DeviceManagementInfo.HostAddress, m_DeviceManagementInfo.ModelName, message, logtype)
    End Sub

    Public Property LastSdkError() As Integer
        Get
            If Not m_Fault Is Nothing Then
                Return -1
            Else
                Return -1
            End If
        End Get
        Set(ByVal value As Integer)
            ' Stores the value as text in the current fault's faultcode, so a fault object must
            ' exist before this is set; for example, 5 is stored as the string 5.
            Me.Fault.faultcode = CStr(value)
        End Set
    End Property

    Public ReadOnly Property WsdlCacheFolderPath() As String
        Get
            ' Appends a backslash and WsdlCache to the data folder, so C:\Data becomes
            ' C:\Data\WsdlCache; a data folder that already ends in a backslash yields a doubled
            ' separator.
            Return (m_DataFolder + "\WsdlCache")
        End Get
    End Property

    ''' <summary>
    ''' Read-only view of the same field that TargetDevice reads and writes.
    ''' </summary>
    Public ReadOnly Property LoadDevice() As DataObjectV64.CDevice
        Get
            Return m_targetDevice
        End Get
    End Property

    Public Property TargetDevice() As DataObjectV64.CDevice
        Get
            Return m_targetDevice
        End Get
        Set(ByVal _value As DataObjectV64.CDevice)
            m_targetDevice = _value
        End Set
    End Property

    Public Property RegisteredMfpName() As String
        Get
            Return m_RegisteredMfpName
        End Get
        Set(ByVal _value As String)
            m_RegisteredMfpName = _value
        End Set
    End Property

    Public ReadOnly Property LogFileName() As String
        Get
            Return privlogFn
        End Get
    End Property

    Public ReadOnly Property Result() As Boolean
        Get
            ' Reports m_Result, which starts False.
            Return m_Result
        End Get
    End Property

    Public ReadOnly Property LogStatusString() As String
        Get
            ' "".Equals(Nothing) is False, so a status of Nothing is returned as Nothing, while an
            ' empty status returns "Full" when the current fault reports the audit log limit, and
            ' an empty string otherwise.
            If "".Equals(m_LogStatusString) Then
                If Not m_Fault Is Nothing AndAlso Not m_Fault.detail Is Nothing AndAlso Not m_Fault.detail.Result Is Nothing AndAlso CSdkSequence.OPENAPI_ERROR_OverInspectLogLimit.Equals(m_Fault.detail.Result.ErrorDetails) Then
                    Dim tmpStatus As String = "Full" & "" '3137_監査ログロック対応で追加
                    Return tmpStatus
                End If
                Return ""
            End If
            Return m_LogStatusString
        End Get
    End Property

    Public ReadOnly Property LastErrorApi() As String
        Get
            Return m_LastErrorApi
        End Get
    End Property
    Public Property HostAddress() As String
        Get
            ' Reads and writes straight through to m_DeviceManagementInfo, so this property throws
            ' if that object has not been assigned.
            Return m_DeviceManagementInfo.HostAddress
        End Get
        Set(ByVal value As String)
            m_DeviceManagementInfo.HostAddress = value
        End Set
    End Property
    Public Property OapUserName() As String
        Get
            Return m_OapUserName
        End Get
        Set(ByVal value As String)
            m_OapUserName = value
        End Set
    End Property
    Public Property OapPassword() As String
        Get
            Return m_OapPassword
        End Get
        Set(ByVal value As String)
            m_OapPassword = value
        End Set
    End Property

    Public Property AbortWithAuditLogNearFull() As Boolean
        Get
            Return m_AbortWithAuditLogNearFull
        End Get
        Set(ByVal Value As Boolean)
            m_AbortWithAuditLogNearFull = Value
        End Set
    End Property
    Public ReadOnly Property Fault() As Data.CFault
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
    ''' Rebuilds the text on every read and caches it in m_ErrorDetail. The form is faultcode:X
    ''' faultstring:Y FaultRequest:Z ErrorDetails:W ErrorDescription:V, where the faultstring and
    ''' ErrorDescription parts are dropped when they are Nothing. With no fault the result is an
    ''' empty string.
    ''' </summary>
    Public ReadOnly Property ErrorDetail() As String
        Get
            If Not m_Fault Is Nothing Then
                Dim stringBuilder As New StringBuilder
                stringBuilder.Append("faultcode:")
                stringBuilder.Append(m_Fault.faultcode)
                If Not m_Fault.faultstring Is Nothing Then
                    stringBuilder.Append(" faultstring:")
                    stringBuilder.Append((m_Fault.faultstring))
                End If
                ' FaultRequest and ErrorDetails are appended without a check, so any fault stored
                ' in m_Fault must carry a detail with a Result.
                stringBuilder.Append(" FaultRequest:")
                stringBuilder.Append(m_Fault.detail.Result.FaultRequest)
                stringBuilder.Append(" ErrorDetails:")
                stringBuilder.Append(m_Fault.detail.Result.ErrorDetails)
                If Not m_Fault.detail.Result.ErrorDescription Is Nothing Then
                    stringBuilder.Append(" ErrorDescription:")
                    stringBuilder.Append((m_Fault.detail.Result.ErrorDescription))
                End If
                m_ErrorDetail = stringBuilder.ToString
            Else
                m_ErrorDetail = ""
            End If
            Return m_ErrorDetail
        End Get
    End Property
    ''' <summary>
    ''' App requestを初期化します
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function InitAppReq() As Boolean
        ' Returns False before touching m_Req when no host address is known, which leaves any
        ' earlier request object in place.
        If m_DeviceManagementInfo.HostAddress Is Nothing OrElse "".Equals(m_DeviceManagementInfo.HostAddress) Then
            Return False
        End If
        ' The port, SSL flag and version come from the fields of this class, while the user name
        ' and password come from the management info.
        m_Req = New OpenAPISDK.BaseLayer.AppRequest.AppRequest(m_DeviceManagementInfo.HostAddress, m_Port, m_Ssl, m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName, m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword, m_OapVersion)
        m_Req.Timeout = m_TimeOut
        ' The threshold is re-read from the registry on every initialization, so a registry change
        ' takes effect on the next call.
        m_FileWriteThreshold = GetFileWriteThreshold()
        m_Req.KeepAlive = True
        ' The namespace follows m_OapVersion, so the default 3.2 gives a namespace ending in
        ' OpenAPI-3-2; changing the version before this call changes the namespace too.
        m_MessageNamespace = String.Format("http://www.dradevio.com/service/OpenAPI-{0}-{1}", m_OapVersion.Major, m_OapVersion.Minor)

        If (IsWriteDebugLog()) Then 'レジストリ有りの場合、デバッグログを出力する
            ' The SDK logger writes under the same log folder as the user log, and it is attached
            ' to the request so the request traffic is logged there.
            m_OpenApiLog = New OpenAPISDK.Common.Logging.LoggingToFile()
            m_OpenApiLog.BaseFolder = m_LogFolder
            m_Req.Log = m_OpenApiLog
        End If

        Return True
    End Function

    ''' <summary>
    ''' API再試行回数を取得する
    ''' </summary>
    ''' <remarks></remarks>
    Private Function GetApiRetryCount() As Integer
        ' Returns the retry count from the registry, or -1 when the value is missing or not a
        ' whole number, so -1 marks that no count is configured.
        Dim value As String = ""
        Dim count As Integer = -1

        value = Utility.CRegUtil.getApiRetryRegistry()

        ' TryParse sets count to 0 on failure, so the explicit reset is what keeps -1 as the
        ' result; for example, abc gives -1 while 3 gives 3.
        If (Integer.TryParse(value, count) = False) Then
            count = -1
        End If

        Return count

    End Function

    ''' <summary>
    ''' ログファイル書込み閾値
    ''' </summary>
    ''' <remarks></remarks>
    Private Function GetFileWriteThreshold() As Integer
        ' Uses the same parse as the retry count but falls back to 300 instead of -1; for example,
        ' an empty value yields 300, while 0 is accepted as 0.
        Dim value As String = ""
        Dim count As Integer = -1

        value = Utility.CRegUtil.getFileWriteThresholdRegistry()

        If (Integer.TryParse(value, count) = False) Then
            count = 300
        End If

        Return count
    End Function

    Public ReadOnly Property FileWriteCount() As Integer
        Get
            ' Returns -1 whenever m_Ipv6 is True, regardless of the threshold; otherwise it
            ' returns the threshold, which stays 0 until InitAppReq has run.
            If (m_Ipv6) Then
                Return -1
            Else
                Return m_FileWriteThreshold
            End If
        End Get
    End Property

    ''' <summary>
    ''' API遅延時間を取得する
    ''' </summary>
    ''' <remarks></remarks>
    Private Function GetApiDelay() As Integer
        ' Reads the delay from the registry and returns -1 when it does not parse, overwriting the
        ' 0 that TryParse leaves on failure, just as the retry count does.
        Dim value As String = ""
        Dim count As Integer = -1

        value = Utility.CRegUtil.getApiDelayRegistry()

        If (Integer.TryParse(value, count) = False) Then
            count = -1
        End If

        Return count
    End Function

End Class
End Namespace
