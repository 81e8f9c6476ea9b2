' Base for device sequences that talk to a device's OpenAPI service: it holds the connection
' settings, the target device data, the last fault and the logging state that the partial-class
' parts share. The constructor prepares the per-run log file, the localized success and failure
' prefixes, the shared message table and the local address. InitAppReq then builds the AppRequest
' from m_DeviceManagementInfo and settings read from the registry, so that info must be assigned
' first. Along the way, log, rptlog and RaiseProgressEvent report each step against the same host.
' Afterwards, Fault, ErrorDetail and LastError expose the outcome.
Imports System.Collections.Specialized
Imports System.Text
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.ConnectException
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.Common.Logging
Imports DRADEVIO.OpenAPISDK.OpenAPI
Imports DRADEVIO.bt.psa.v4.Data

Namespace SdkLibV62.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "----Field----"
        'CSDK無償化でも使われてるので変更してはいけない。一旦ペンド中
        Protected m_CallBackPort As Integer = Utility.CSetting.GetDevReqPort()
        ''' <summary>
        ''' Both callback ports are read from the settings once per instance, when the field
        ''' initializers run, so later changes to the settings do not reach an existing sequence.
        ''' </summary>
        Protected m_CallBackPortSsl As Integer = Utility.CSetting.GetDevReqPortSSL()
        Protected m_CurrentCallbackPort As Integer

        ''' <summary>
        ''' Error-detail text that LogStatusString compares against the current fault's
        ''' ErrorDetails.
        ''' </summary>
        Public Const OPENAPI_ERROR_OverInspectLogLimit As String = "GeneralOverInspectLogLimit"

        ''' <summary>
        ''' Both flags start False, so automatic box creation and box naming after the user stay off
        ''' until a derived part sets them.
        ''' </summary>
        Protected m_CreateUserBoxAuto As Boolean = False  'UserBoxを自動作成するかどうかのフラグ
        Protected m_BoxNameToUserName As Boolean = False  'Box名称をUser名称と同一にするかのフラグ
        ''' <summary>
        ''' Private flags that let the AdminPermanentSetting and NetworkSetting reads happen once
        ''' per instance; each starts False.
        ''' </summary>
        Private m_IsReadedAdminSet As Boolean = False  'AdminPermanentSettingを既にGetしたか否かのフラグ
        Private m_IsReadedNetWorkSet As Boolean = False  'NetworkSettingを既にGetしたか否かのフラグ

        ''' <summary>
        ''' Target device as assigned through TargetDevice; LoadDevice returns this same reference.
        ''' </summary>
        Protected m_targetDevice As DataObjectV62.CDevice
        ''' <summary>
        ''' Holds the host address, model name and OpenAPI credentials. InitAppReq, log, rptlog,
        ''' RaiseProgressEvent and HostAddress all read it, so it must be assigned before any of
        ''' them run.
        ''' </summary>
        Protected m_DeviceManagementInfo As CDeviceManagementInfo
        Protected m_BeforeDeviceData As DataObjectV62.Device.CDeviceData
        Protected m_AfterDeviceData As DataObjectV62.Device.CDeviceData

        Protected m_RegisteredMfpName As String

        ''' <summary>
        ''' Request object that InitAppReq creates; it stays Nothing until InitAppReq returns True.
        ''' </summary>
        <CLSCompliant(False)> Protected m_Req As AppRequest
        ''' <summary>
        ''' Port handed to AppRequest in InitAppReq together with m_Ssl; it defaults to 50001 with
        ''' SSL off.
        ''' </summary>
        Protected m_Port As Integer = 50001         ' SSL非対応時用ポート番号（デフォルト認証用）
        Protected m_Ssl As Boolean = False          ' SSL Flag
        Protected REBOOT_TIMEOUT As Integer = 5000  'タイムアウトロギング用再起動時間 修正するときはOpenAPIと整合を取るが必要あり 2012/08/23
        ''' <summary>
        ''' Timeout that InitAppReq copies to m_Req.Timeout; 300000 ms is five minutes.
        ''' </summary>
        Protected m_TimeOut As Integer = 300000     'PD無償化対応
        Protected m_Response As String
        Protected m_AuthKey As String
        Protected m_LockKey As String
        Protected m_OapUserName As String = ""
        Protected m_OapPassword As String = ""
        ''' <summary>
        ''' OpenAPI version given to AppRequest and used to build the message namespace; the
        ''' constructor sets it to 3.2.
        ''' </summary>
        <CLSCompliant(False)> Protected m_OapVersion As ExVersion
        Protected m_MessageNamespace As String
        Protected m_Result As Boolean = False
        Protected m_ErrorDetail As String
        Protected m_LastErrorApi As String
        ''' <summary>
        ''' Last fault, read by Fault, ErrorDetail, LogStatusString and the LastSdkError setter;
        ''' each of these checks it for Nothing except that setter.
        ''' </summary>
        Protected m_Fault As CFault
        Protected m_LogFolder As String
        Protected m_LogFileName As String
        Protected m_DataFolder As String
        Protected myLogger As Logger.ILogger
        Protected m_SuccessMessage As String
        Protected m_FailureMessage As String
        ''' <summary>
        ''' Collection that starts empty; no member here fills it.
        ''' </summary>
        Protected m_SupportApiList As New StringCollection()
        Protected m_FileID As Integer
        ''' <summary>
        ''' Public constant 9999, named as the last file ID.
        ''' </summary>
        Public Const FILEID_LAST As Integer = 9999
        Protected m_MyAddress As String
        Protected m_ProductName As String
        Protected m_rnd As Random
        ''' <summary>
        ''' Default False; readable and writable through AbortWithAuditLogNearFull.
        ''' </summary>
        Protected m_AbortWithAuditLogNearFull As Boolean = False '[3417],[3418] 2011/02/18
        ''' <summary>
        ''' Starts empty; while it stays empty, LogStatusString returns an empty string.
        ''' </summary>
        Protected m_LogStatusString As String = "" '[3417],[3418] 2011/02/18
        ''' <summary>
        ''' Public strings that start empty, so callers can read them before any OpenAPI error is
        ''' stored.
        ''' </summary>
        Public LastOapError_FaultRequest As String = "" 'CLt_sdklib_ch_00038 add 2015/07/02
        Public LastOapError_ErrorDetails As String = "" 'CLt_sdklib_ch_00038 add 2015/07/02
        ''' <summary>
        ''' Stays 0 until InitAppReq loads it from the registry, or 300 when the value there is
        ''' missing or not an integer.
        ''' </summary>
        Protected m_FileWriteThreshold As Integer = 0 'for getting file list
        ''' <summary>
        ''' When True, FileWriteCount returns -1 whatever the threshold is.
        ''' </summary>
        Protected m_Ipv6 As Boolean = False
        Protected m_DeviceSerialNumber As String
        Protected m_HashTableFileID As Hashtable
        <CLSCompliant(False)> Protected m_OpenApiLog As LoggingToFile
        Public Const E_GENERALBREACHPASSWORDRULES As String = "GeneralBreachPasswordRules"
        Protected m_HddState As Boolean

        'CSDK対応 機種検索時にCDevice,KeyOptionが帰るが、機種検索目的の場合、GetDevicePartsStatus及びGetDeviceInfoは使わない いかにSysOID配列を通すことで対応
        Protected m_SysOID_Collection As CDeviceKeyCollection

        ''' <summary>
        ''' Progress value that starts at 0.0.
        ''' </summary>
        Protected m_ProgressValue As Double = 0.0

        ''' <summary>
        ''' Plain pass-through to m_SysOID_Collection with no checks, so Nothing can be stored.
        ''' </summary>
        Public Property SysOID_Collection() As CDeviceKeyCollection
            Set(ByVal Value As CDeviceKeyCollection)
                m_SysOID_Collection = Value
            End Set
            Get
                Return m_SysOID_Collection
            End Get
        End Property

        ''' <summary>
        ''' Raised by RaiseProgressEvent with the host address and a value capped at 100.
        ''' </summary>
        Public Event OnProgressEvent As OnProgressEventEventHandler

#Region "----OpenApiMessageResource----"
        ''' <summary>
        ''' Resource keys that the constructor resolves into MessageResource. Keys that appear
        ''' twice, such as WritePanelSetting and SetPackageDataResult, each write the same hashtable
        ''' slot again, so the later lookup just overwrites the first with the same text.
        ''' </summary>
        Private Shared MessageResourceTable() As String = New String() {
            "Delete",
            "Update",
            "Append",
            "BulkMaintenance",
            "BulkCopy",
            "Abbr",
            "GroupAbbr",
            "ProgramKey",
            "AbbrSmime",
            "ProgramKeySmime",
            "UserAuthData",
            "UserSetting",
            "TrackSetting",
            "AddressSetting",
            "Result",
            "TargetCount",
            "OKCount",
            "NGCount",
            "AdminpasswordNotMatch",
            "ChangeBoxTypeToPrivate",
            "ChangeBoxTypeToPublic",
            "ClearTrackCounter",
            "ClearUserCounter",
            "Common.Complete.Error",
            "Common.Complete.Success",
            "Common.Function.BulkCopy",
            "Common.Function.ChangeAuthMode",
            "Common.Function.ChangeCounter",
            "Common.Function.SuperRestore",
            "Confirm.NotSSL",
            "ConflictData",
            "Connect",
            "CreatePrivateBox",
            "CreatePublicBox",
            "DeleteAbbr",
            "DeleteAbbrSmime",
            "DeleteAbbrAll",
            "DeleteGroupAbbr",
            "DeleteGroupAbbrAll",
            "DeleteProgramKey",
            "DeleteProgramKeyAll",
            "DeleteTrack",
            "DeleteTrackAll",
            "DeleteUser",
            "DeleteUserAll",
            "DeleteUserAuthData",
            "DisConnect",
            "EnterDeviceLock",
            "ErrorOpenApiUserOrPassword",
            "ExitDeviceLock",
            "NotSupportAbbr",
            "NotSupportGroupAbbr",
            "NotSupportProgramKey",
            "NotSupportProgramKeySendModeNone",
            "NotSupportProgramKeySendModeAbbr",
            "NotSupportProgramKeySendModeGroup",
            "MatchBiometric",
            "MatchCard",
            "Get_Abbr",
            "Get_GroupAbbr",
            "Get_ProgramKey",
            "GetAbbrSmime",
            "GetProgramKeySmime",
            "GetAbbrConfiguration",
            "GetAdminPermanentSetting",
            "GetAlertSetting",
            "GetAuthCapability",
            "GetAuthDeviceSetting",
            "GetAuthPermanentSetting",
            "GetBoxConfiguration",
            "GetConsumableList",
            "GetControllerInf",
            "GetCopyConfiguration",
            "GetCounterSetting",
            "GetCounterSize",
            "GetCounterTotal",
            "GetDateTimeSetting",
            "GetDefaultFaxJob",
            "GetDefaultScanJob",
            "GetDefaultSend",
            "GetDeviceGeneral",
            "GetDevicePartsStatus",
            "GetDeviceStatus",
            "GetDevSSLCertificate",
            "GetFaxSetting",
            "GetCommonPaperHandlingSetting",
            "GetFileInfStamp",
            "GetHeaderFooterInf",
            "GetISOpenApiVersion",
            "GetLastOpenApiError",
            "GetLastOpenApiErrorWithErrorCode",
            "GetLoadingOption",
            "GetLogStatus",
            "GetLogStatusFull",
            "GetLogStatusNearFull",
            "GetNetworkSetting",
            "GetOperationLevelSetting",
            "GetPanelSetting",
            "GetOpenapiAppSetting_App",
            "GetOpenapiAppSetting_Group",
            "GetOpenapiAppGroupAffiliation",
            "GetPanelTopMenu",
            "GetOpenapiApplicationEntryList",
            "GetPowerSetting",
            "GetProgramKeyConfiguration",
            "GetPublicUserAuthSetting",
            "GetReferLicenceSetting",
            "GetScanSetting",
            "GetSecuritySetting",
            "GetSecuritySettingKM",
            "GetStorageSetting",
            "GetSupportFunction",
            "GetSystemSetting",
            "GetTrackCounter",
            "GetTrackSetting",
            "GetTsiSetting",
            "GetUserAuthData",
            "GetUserAuthSetting",
            "GetUserBoxList",
            "GetUserCounter",
            "GetWeeklyTimerSetting",
            "GetWorkingDaySetting",
            "GetWsdlInf",
            "GetNetworkSetting_AppleTalk",
            "GetNetworkSetting_Bonjour",
            "GetNetworkSetting_Filtering",
            "GetNetworkSetting_FtpClient",
            "GetNetworkSetting_Ftpd",
            "GetNetworkSetting_Ipp",
            "GetNetworkSetting_Http",
            "GetNetworkSetting_Ldap",
            "GetNetworkSetting_Lpr",
            "GetNetworkSetting_MailReceive",
            "GetNetworkSetting_MailReceiveSmtp",
            "GetNetworkSetting_MailSend",
            "GetNetworkSetting_NetWare",
            "GetNetworkSetting_NetworkFax",
            "GetNetworkSetting_Ntp",
            "GetNetworkSetting_OpenApi",
            "GetNetworkSetting_RawPort",
            "GetNetworkSetting_Slp",
            "GetNetworkSetting_Smime",
            "GetNetworkSetting_Snmp",
            "GetNetworkSetting_TcpipGeneral",
            "GetNetworkSetting_TcpSocket",
            "GetNetworkSetting_WebService",
            "GetNetworkSetting_WindowsNetwork",
            "HEADER_PROCESS",
            "HEADER_USER",
            "LastSdkErrorCode",
            "Log.failure",
            "Log.Success",
            "Login",
            "Logout",
            "RegistAbbr",
            "WriteAbbrSmime",
            "WriteProgramKeySmime",
            "RegistGroupAbbr",
            "RegistProgramKey",
            "RegistPublicUserSetting",
            "RegistTrackSetting",
            "RegistUserAuthSetting",
            "SetAuthPermanentSetting",
            "SetScanSetting",
            "SetTrackCounter",
            "SetUserAuthData",
            "SetUserCounter",
            "SetPackageData",
            "SetPackageDataStartWrite",
            "SetPackageDataResult",
            "TimeoutError",
            "WriteAdminPermanentSetting",
            "WriteAlertSetting",
            "WriteAuthDeviceSetting",
            "WriteDateTimeSetting",
            "WriteDeviceGeneralSetting",
            "WriteFaxSetting",
            "WriteCommonPaperHandlingSetting",
            "WriteNetworkAppleTalk",
            "WriteNetworkBonjour",
            "WriteNetworkFiltering",
            "WriteNetworkFtpClient",
            "WriteNetworkFtpd",
            "WriteNetworkHttp",
            "WriteNetworkIpp",
            "WriteNetworkLdap",
            "WriteNetworkLpr",
            "WriteNetworkMailReceive",
            "WriteNetworkMailReceiveSmtp",
            "WriteNetworkMailSend",
            "WriteNetworkNetWare",
            "WriteNetworkNtp",
            "WriteNetworkOpenApi",
            "WriteNetworkRawPort",
            "WriteNetworkSlp",
            "WriteNetworkSmime",
            "WriteNetworkSnmpSetting",
            "WriteNetworkSsl",
            "WriteNetworkTcpipGeneral",
            "WriteNetworkTcpSocket",
            "WriteNetworkWindowsNetwork",
            "WriteOperationLevelSetting",
            "WritePanelSetting",
            "WritePowerSetting",
            "WriteReferLicenceSetting",
            "WriteScanSetting",
            "WriteSystemSetting",
            "WritePanelSetting",
            "WriteTsiSetting",
            "WriteWeeklyTimerSetting",
            "WriteWorkingDaySetting",
            "GetProgramPageName",
            "WriteProgramPageName",
            "GetEnableFunctionInfo2",
            "GetDeviceInfoDetail_Ieee8021x",
            "GetDeviceInfoDetail_CertificateVerification",
            "GetDeviceInfoDetail_FaxSetting",
            "DeleteTrackStatusMsg",
            "SetTrackStatusMsg",
            "DeleteUserStatusMsg",
            "SetUserStatusMsg",
            "CreateUserBoxStatusMsg",
            "SetUserAuthDataStatusMsg",
            "DeleteUserAuthDataStatusMsg",
            "SetSMimeStatusMsg",
            "DeleteSMimeStatusMsg",
            "SetPhotoDataStatusMsg",
            "SetAbbrStatusMsg",
            "DeleteAbbrStatusMsg",
            "SetGroupAbbrStatusMsg",
            "DeleteGroupAbbrStatusMsg",
            "DeleteProgramKeyStatusMsg",
            "SetProgramKeyStatusMsg",
            "SetPackageDataResult",
            "UserBox",
            "Photo",
            "GetExternalCertificateInfo",
            "GetConfigFile"
        }
        ''' <summary>
        ''' Shared key-to-text table. Each constructor call replaces it, so all instances read
        ''' whatever the latest construction loaded.
        ''' </summary>
        Private Shared MessageResource As Hashtable

        ''' <summary>
        ''' Public wait value that the constructor sets to 0.
        ''' </summary>
        Public AFTER_LOGIN_WAIT As Integer
        ''' <summary>
        ''' Protected constant with the value 3, named as the working-day get range.
        ''' </summary>
        Protected Const WORKINGDAY_GET_RANGE As Integer = 3
        Protected m_LastError As ESDKLIBERROR
        ''' <summary>
        ''' Private version strings "6" and "3"; the constructor builds m_OapVersion from its own
        ''' literals 3 and 2, not from these.
        ''' </summary>
        Private Const OPENAPI_MAJOR_VERSION As String = "6"
        Private Const OPENAPI_MINOR_VERSION As String = "3"

        ''' <summary>
        ''' Twelve dotted identifier strings, held once per type.
        ''' </summary>
        Private Shared MinervaDRAVATRO1stSysOIDTable() As String = New String() {
            "1.3.6.1.4.1.18334.1.1.1.2.1.139.2",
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
            "1.3.6.1.4.1.18334.1.2.1.2.1.141.3"
        }
        ''' <summary>
        ''' Eight dotted identifier strings, held once per type.
        ''' </summary>
        Private Shared HeliosL1stSysOIDTable() As String = New String() {
            "1.3.6.1.4.1.18334.1.1.1.2.1.132.2",
            "1.3.6.1.4.1.18334.1.1.1.2.1.132.3",
            "1.3.6.1.4.1.18334.1.2.1.2.1.132.2",
            "1.3.6.1.4.1.18334.1.2.1.2.1.132.3",
            "1.3.6.1.4.1.18334.1.1.1.2.1.133.2",
            "1.3.6.1.4.1.18334.1.1.1.2.1.133.3",
            "1.3.6.1.4.1.18334.1.2.1.2.1.133.2",
            "1.3.6.1.4.1.18334.1.2.1.2.1.133.3"
        }
        ''' <summary>
        ''' Twelve dotted identifier strings, held once per type.
        ''' </summary>
        Private Shared ZuesS1stSysOIDTable() As String = New String() {
            "1.3.6.1.4.1.18334.1.1.1.2.1.129.2",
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
            "1.3.6.1.4.1.18334.1.2.1.2.1.131.3"
        }
        ''' <summary>
        ''' Twelve dotted identifier strings, held once per type.
        ''' </summary>
        Private Shared Welsadex2ndSysOIDTable() As String = New String() {
            "1.3.6.1.4.1.18334.1.1.1.2.1.122.2",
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
            "1.3.6.1.4.1.18334.1.2.1.2.1.124.3"
        }

        ''' <summary>
        ''' Plain access to m_LastError, which the constructor sets to NO_ERROR.
        ''' </summary>
        Public Property LastError() As ESDKLIBERROR
            Get
                Return m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property

        'new from 1.556 Start
        Public Shared Function GetMessageResource(ByVal id As String) As String
            ' MessageResource is created only in the constructor, so at least one instance must
            ' exist before this shared lookup runs. A key that is not in the table yields an empty
            ' string rather than Nothing.
            If MessageResource.Contains(id) Then
                Return Convert.ToString(MessageResource(id))
            End If
            Return ""
        End Function
        'new from 1.556 End
#End Region


        ''' <summary>
        ''' Only the upper end is clamped: 120.5 becomes 100.0, while a negative value is passed on
        ''' as it is.
        ''' </summary>
        Protected Sub RaiseProgressEvent(ByVal progressValue As Double)
            If progressValue > 100.0 Then
                progressValue = 100.0
            End If
            ' Reads the host from m_DeviceManagementInfo, so that object must be set before any
            ' progress is reported.
            RaiseEvent OnProgressEvent(m_DeviceManagementInfo.HostAddress, progressValue)
        End Sub

#End Region

#Region "----Constructor----"
        ''' <summary>
        ''' Sequenceクラスのコンストラクタです。
        ''' </summary>
        ''' <param name="_LogFolder"> ログの出力先ディレクトリパスを指定してください。</param>
        Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String)
            ' Starts each instance with no login wait and no recorded SDK error.
            AFTER_LOGIN_WAIT = 0
            m_LastError = ESDKLIBERROR.NO_ERROR

            'SKJ CSDKにOPENAPI_VERSION設定追加
            m_OapVersion = New ExVersion()
            ' Fixes the OpenAPI version at 3.2. InitAppReq hands this version to AppRequest and
            ' also builds the message namespace suffix from it.
            m_OapVersion.Major = 3
            m_OapVersion.Minor = 2

            m_LogFolder = _LogFolder
            ' One log file per instance, named with a timestamp plus ".log"; LogFileName then
            ' reports the name the logger actually chose.
            myLogger = New Logger.CFileLogger(m_LogFolder, Logger.CLogUtility.GetTimeStamp() & ".log")
            m_LogFileName = myLogger.FileName

            m_DataFolder = _DataFolder

            ' Loads the localized prefixes once, so that log and rptlog can prepend them to each
            ' line without another resource lookup.
            m_SuccessMessage = Logger.CResourceUtility.GetResourceMessage("Log.Success")
            m_FailureMessage = Logger.CResourceUtility.GetResourceMessage("Log.failure")

            ' Builds a new shared table and fills each key with its localized text, replacing any
            ' table an earlier instance built.
            MessageResource = New Hashtable()
            Dim key As String
            For Each key In MessageResourceTable
                MessageResource(key) = Logger.CResourceUtility.GetResourceMessage(key)
            Next

            ' Takes the local IP address from the gateway and subnet lookup and keeps it in
            ' m_MyAddress.
            Dim tcpUtil As New Utility.NetworkUtil.CTcpUtil()
            tcpUtil.GetLocalGatewayAndSubnet()
            m_MyAddress = tcpUtil.IPAddress

            ' Ticks Mod Integer.MaxValue always lies between 0 and Integer.MaxValue - 1, so the
            ' conversion to Int32 cannot overflow. For example, a tick count of 2147483650 gives a
            ' seed of 3.
            m_rnd = New Random(Convert.ToInt32((DateTime.Now.Ticks Mod Integer.MaxValue)))

        End Sub
#End Region

        ''' <summary>
        ''' Logs a localized message. The resource ID is resolved to text, filled with param through
        ''' String.Format when any arguments are given, and prefixed with the success or failure
        ''' text and a colon. For example, "Connect" with one argument becomes "&lt;success
        ''' text&gt;:&lt;Connect text with {0} replaced&gt;", written with type "I", or with "E" on
        ''' failure.
        ''' </summary>
        Protected Sub log(ByVal sResourceID As String, ByVal bolSuccess As Boolean, ByVal ParamArray param() As Object)
            Dim sBaseMsg As String
            Dim sMsg As String
            Dim sResult As String
            Dim sType As String
            If bolSuccess Then
                sBaseMsg = m_SuccessMessage
            Else
                sBaseMsg = m_FailureMessage
            End If
            sResult = Logger.CResourceUtility.GetResourceMessage(sResourceID)

            ' With no arguments the resource text is used as it is, so braces in that text are
            ' never read as format items.
            If (param Is Nothing) OrElse (param.Length = 0) Then
                sMsg = sResult
            Else
                ' The resource text is used as the format string, so its placeholders must match
                ' the arguments passed. A placeholder with no matching argument makes
                ' String.Format throw a FormatException.
                sMsg = String.Format(sResult, param)
            End If
            sMsg = sBaseMsg & ":" & sMsg

            sType = "I"
            If Not bolSuccess Then sType = "E"

            If sMsg IsNot Nothing Then
                sMsg.Equals("")
            End If

            ' Host and model come from m_DeviceManagementInfo, which must be set before logging.
            myLogger.UserLog(m_DeviceManagementInfo.HostAddress, m_DeviceManagementInfo.ModelName, sMsg, sType)

        End Sub

        ''' <summary>
        ''' Same line format as log, but the text is written exactly as given, with no resource
        ''' lookup and no formatting, after the success or failure prefix.
        ''' </summary>
        Protected Sub rptlog(ByVal sMessage As String, ByVal bolSuccess As Boolean)
            Dim sBaseMsg As String
            Dim sMsg As String
            Dim sResult As String
            Dim sType As String
            If bolSuccess Then
                sBaseMsg = m_SuccessMessage
            Else
                sBaseMsg = m_FailureMessage
            End If
            sResult = sMessage

            sMsg = sResult
            sMsg = sBaseMsg & ":" & sMsg

            sType = "I"
            If Not bolSuccess Then sType = "E"

            If sMsg IsNot Nothing Then
                sMsg.Equals("")
            End If

            ' Also needs m_DeviceManagementInfo to be set.
            myLogger.UserLog(m_DeviceManagementInfo.HostAddress, m_DeviceManagementInfo.ModelName, sMsg, sType)

        End Sub

#Region "----Property----"
        ''' <summary>
        ''' The setter writes the value as a string into the current fault's faultcode, so it needs
        ''' Fault to be non-Nothing.
        ''' </summary>
        Public Property LastSdkError() As Integer
            Get
                If m_Fault Is Nothing Then
                    Return -1
                Else
                    Return -1
                End If
            End Get
            Set(ByVal value As Integer)
                Fault.faultcode = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Path built as the data folder from the constructor plus "\WsdlCache".
        ''' </summary>
        Public ReadOnly Property WsdlCacheFolderPath() As String
            Get
                Return m_DataFolder & "\WsdlCache"
            End Get
        End Property

        ''' <summary>
        ''' Seguenceクラスの保持する機器インスタンスを取得します。
        ''' </summary>
        Public ReadOnly Property LoadDevice() As DataObjectV62.CDevice
            Get
                Return m_targetDevice
            End Get
        End Property

        ''' <summary>
        ''' Sequenceクラス実行の対象となる機器インスタンスを取得、または設定します。
        ''' </summary>
        Public Property TargetDevice() As DataObjectV62.CDevice
            Get
                Return m_targetDevice
            End Get
            Set(ByVal value As DataObjectV62.CDevice)
                m_targetDevice = value
            End Set
        End Property

        Public Property RegisteredMfpName() As String
            Get
                Return m_RegisteredMfpName
            End Get
            Set(ByVal value As String)
                m_RegisteredMfpName = value
            End Set
        End Property

        ''' <summary>
        ''' Sequenceクラス実行の際、出力されたログファイルのファイル名称を取得します。
        ''' </summary>
        Public ReadOnly Property LogFileName() As String
            Get
                Return m_LogFileName
            End Get
        End Property

        ''' <summary>
        ''' Sequenceクラスの最終実行結果を取得します。
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Return m_Result
            End Get
        End Property

        ''' <summary>
        ''' [3417],[3418] 2011/02/18
        ''' </summary>
        Public ReadOnly Property LogStatusString() As String
            Get
                ' When the stored status is empty, the getter returns an empty string on both
                ' paths of the inner check. Otherwise it returns the stored status string.
                If "".Equals(m_LogStatusString) Then
                    ' ログオーバー時にNearFullが必要な場合
                    If (m_Fault IsNot Nothing AndAlso m_Fault.detail IsNot Nothing AndAlso m_Fault.detail.Result IsNot Nothing AndAlso OPENAPI_ERROR_OverInspectLogLimit.Equals(m_Fault.detail.Result.ErrorDetails)) Then
                        Dim status As String = "Full"
                    End If
                    Return ""
                Else
                    Return m_LogStatusString
                End If
            End Get
        End Property

        Public ReadOnly Property LastErrorApi() As String
            Get
                Return m_LastErrorApi
            End Get
        End Property

        ''' <summary>
        ''' Reads and writes straight through to m_DeviceManagementInfo, so that object must exist
        ''' before this property is used.
        ''' </summary>
        Public Property HostAddress() As String
            Get
                Return m_DeviceManagementInfo.HostAddress
            End Get
            Set(ByVal value As String)
                m_DeviceManagementInfo.HostAddress = value
            End Set
        End Property

        ''' <summary>
        ''' The OpenAPI user name and password here are separate from the ones InitAppReq passes to
        ''' AppRequest, which come from m_DeviceManagementInfo.OpenApiInfo.
        ''' </summary>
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

        ''' <summary>
        ''' [3417],[3418] 2011/02/18
        ''' </summary>
        Public Property AbortWithAuditLogNearFull() As Boolean
            Get
                Return m_AbortWithAuditLogNearFull
            End Get
            Set(ByVal value As Boolean)
                m_AbortWithAuditLogNearFull = value
            End Set
        End Property

        ''' <summary>
        ''' Read-only view of m_Fault, which is Nothing when no fault has been stored.
        ''' </summary>
        Public ReadOnly Property Fault() As CFault
            Get
                Return m_Fault
            End Get
        End Property

        ''' <summary>
        ''' Reports m_Ssl, the same flag InitAppReq hands to AppRequest.
        ''' </summary>
        Public ReadOnly Property IsCommunicatedBySSL() As Boolean
            Get
                Return m_Ssl
            End Get
        End Property

        '#13442
        Public ReadOnly Property ErrorDetail As String
            Get

                ' Joins the fault fields into a single line such as "faultcode:X faultstring:Y
                ' FaultRequest:R ErrorDetails:D ErrorDescription:E". faultstring and
                ' ErrorDescription are left out when they are Nothing, and the three detail parts
                ' are added only when detail and Result both exist. With no fault the result is an
                ' empty string. Each read rebuilds the text and stores it in m_ErrorDetail.
                If m_Fault IsNot Nothing Then
                    Dim detailText As New System.Text.StringBuilder
                    detailText.Append("faultcode:")
                    detailText.Append(m_Fault.faultcode)
                    If m_Fault.faultstring IsNot Nothing Then
                        detailText.Append(" faultstring:")
                        detailText.Append(m_Fault.faultstring)
                    End If
                    If m_Fault.detail IsNot Nothing AndAlso m_Fault.detail.Result IsNot Nothing Then
                    detailText.Append(" FaultRequest:")
                    detailText.Append(m_Fault.detail.Result.FaultRequest)
                    detailText.Append(" ErrorDetails:")
                    detailText.Append(m_Fault.detail.Result.ErrorDetails)

                    If m_Fault.detail.Result.ErrorDescription IsNot Nothing Then
                        detailText.Append(" ErrorDescription:")
                        detailText.Append(m_Fault.detail.Result.ErrorDescription)
                    End If
                    End If
                    m_ErrorDetail = detailText.ToString
                Else
                    m_ErrorDetail = ""
                End If
                Return m_ErrorDetail
            End Get
        End Property

        ''' <summary>
        ''' Returns False without creating a request when the host address is Nothing or empty.
        ''' Otherwise it builds m_Req and returns True, so any code that uses m_Req needs a True
        ''' result from this call first.
        ''' </summary>
        Public Function InitAppReq() As Boolean
            If m_DeviceManagementInfo.HostAddress Is Nothing OrElse "".Equals(m_DeviceManagementInfo.HostAddress) Then
                Return False
            End If
            '#3 対応 Start 20160622
            '#5 2012/10/02
            m_Req = New AppRequest(m_DeviceManagementInfo.HostAddress, m_Port, m_Ssl, m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName, m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword, m_OapVersion)
            '#3 対応 End
            m_Req.Timeout = m_TimeOut

            'retry eliminated
            'ContentLengthがm_FileWriteThresholdを超えるならOverWriteとしてRetryする
            m_FileWriteThreshold = GetFileWriteThreshold()


            'setting KeepAlive property
            m_Req.KeepAlive = True

            'init m_MessageNamespace
            m_MessageNamespace = String.Format("http://www.dradevio.com/service/OpenAPI-{0}-{1}", m_OapVersion.Major, m_OapVersion.Minor)

            'OpenApi Debug Log
            If IsWriteDebugLog() = True Then
                ' A new file logger rooted in the log folder is attached only when the debug
                ' registry value is positive; otherwise m_Req.Log is left as it was.
                m_OpenApiLog = New OpenAPISDK.Common.Logging.LoggingToFile()
                m_OpenApiLog.BaseFolder = m_LogFolder
                m_Req.Log = m_OpenApiLog
            End If

            Return True
        End Function

        'No.57 start
        Private Function GetApiRetryCount() As Integer
            Dim strApiRetryCount As String = ""
            Dim iApiReTyCnt As Integer = -1

            'レジストリからAPIリトライ回数取得
            strApiRetryCount = Utility.CRegUtil.getApiRetryRegistry()

            If Integer.TryParse(strApiRetryCount, iApiReTyCnt) = True Then
                'API再送回数取得成功
            Else
                ' TryParse sets its output to 0 on failure, so the -1 has to be assigned again
                ' here to mark "not set".
                iApiReTyCnt = -1
            End If
            Return iApiReTyCnt
        End Function

        ''' <summary>
        ''' Reads the threshold from the registry and falls back to 300 when the value does not
        ''' parse. For example, "abc" gives 300 and "500" gives 500.
        ''' </summary>
        Private Function GetFileWriteThreshold() As Integer
            Dim strThreshold As String = ""
            Dim iThreshold As Integer = -1

            strThreshold = Utility.CRegUtil.getFileWriteThresholdRegistry()
            If Integer.TryParse(strThreshold, iThreshold) = True Then
                'ThredsholdＯＫ
            Else
                iThreshold = 300
            End If
            Return iThreshold
        End Function

        ''' <summary>
        ''' ファイル書き込みの閾値を取得する(IPv6のときは-1)
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property FileWriteCount() As Integer
            Get
                ' On IPv6 the threshold is replaced by -1, so the split transfer is always taken.
                If m_Ipv6 Then
                    'IPv6のときはかならず分割転送する
                    Return -1
                End If
                Return m_FileWriteThreshold
            End Get
        End Property

        ''' <summary>
        ''' Reads the delay from the registry and returns -1 when it does not parse; it resets the
        ''' value because TryParse leaves 0 on failure.
        ''' </summary>
        Private Function GetApiDelay() As Integer
            Dim strDelay As String = ""
            Dim iDelay As Integer = -1

            strDelay = Utility.CRegUtil.getApiDelayRegistry()
            If Integer.TryParse(strDelay, iDelay) = True Then
                'Delay値取得成功
            Else
                iDelay = -1
            End If
            Return iDelay
        End Function

        ''' <summary>
        ''' Debug logging is on only when the registry string is non-Nothing, parses as an integer
        ''' and is above zero. "1" turns it on, while "0", "-2" and "yes" leave it off.
        ''' </summary>
        Private Function IsWriteDebugLog() As Boolean
            Dim ret As Boolean = False

            Dim strResult As String = ""
            Dim intDebug As Integer = -1

            strResult = Utility.CRegUtil.getDebugRegistry()
            If Not strResult Is Nothing AndAlso Integer.TryParse(strResult, intDebug) = True AndAlso intDebug > 0 Then
                ret = True
            End If
            Return ret

        End Function
        'No.57 end

#End Region

    End Class
End Namespace
