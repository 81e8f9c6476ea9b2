' Defines the shared base for device communication sequences. It holds connection settings,
' credentials, the target device and its before/after comparison data, fault state and logging for
' a remote device API. The constructor creates a per-instance file logger, fills a shared table of
' localized message texts, looks up the local IP address and seeds a random generator. InitAppReq
' must then be called, after device management info with a host address has been assigned, to
' build the request object from the port, SSL flag, credentials and API version. Subclasses report
' through log, rptlog and RaiseProgressEvent. After a failed call, the stored fault is read back
' through Fault, ErrorDetail and LogStatusString.
Imports System.Collections.Specialized

Imports System.Threading
Imports System.Text
Imports System.Net

Imports DRADEVIO.bt.psa.v4.SdkLibV521.CSdkDataConverter
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV422

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKeyCollection.CDeviceKey

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DeviceManagement

Imports DRADEVIO.bt.psa.v4.SdkLibV521.Logger

Imports System.Drawing.Imaging
Imports ICSharpCode.SharpZipLib.Zip

Imports System.Management

Imports DRADEVIO.bt.psa.v4.SdkLibV521.ComSequence.CSdkGetFileInfStamp
Imports DRADEVIO.bt.psa.v4.SdkLibV521.ComSequence.CSdkSystemCommon



Imports DRADEVIO.bt.psa.v4.SdkLibV521.ComSequence.CSdkSetTrackStatusMsg
Imports DRADEVIO.bt.psa.v4.SdkLibV521.ComSequence.CSdkSetUserStatusMsg
Imports DRADEVIO.bt.psa.v4.SdkLibV521.ComSequence.CSdkDeleteTrackStatusMsg

Imports DRADEVIO.bt.psa.v4.DataObjectV345

Imports DRADEVIO.bt.psa.v4.DataObjectV1_1
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.BaseLayer.ServiceLayer

Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV521.ComSequence
#Region "CSdkSequence"

   ''' <summary>
   ''' SDKライブラリ対応Sequence親クラス
   ''' </summary>
   ''' <remarks></remarks>
    Partial Public MustInherit Class CSdkSequence

#Region "変数宣言"
        ''' <summary>コールバックポート</summary>
        Protected m_CallBackPort As Integer = CSetting.GetDevReqPort
        ''' <summary>コールバックポートSsl</summary>
        Protected m_CallBackPortSsl As Integer = CSetting.GetDevReqPortSSL
        ''' <summary>コールバックポート</summary>
        Protected m_CurrentCallbackPort As Integer
        ''' <summary>機器に存在しないBOX名を更新対象とした場合にBOXを自動作成するかを指定する</summary>
        Protected m_CreateUserBoxAuto As Boolean = False
        ''' <summary>取得結果からBOX名を外部指定のユーザ名で更新するかを指定する</summary>
        Protected m_BoxNameToUserName As Boolean = False
        Private m_IsReadedAdminSet As Boolean = False
        Private m_IsReadedNetWorkSet As Boolean = False
#End Region

#Region "定数"
        ''' <summary>
        ''' Error-details value that LogStatusString treats as a full inspection log. It is public
        ''' so callers can compare a fault's ErrorDetails against the same text.
        ''' </summary>
        Public Const OPENAPI_ERROR_OverInspectLogLimit As String = "GeneralOverInspectLogLimit"
        Private Const OPENAPI_MAJOR_VERSION As String = "5"
        Private Const OPENAPI_MINOR_VERSION As String = "21"
#End Region

#Region "デバイス関連項目"

        ''' <summary>
        ''' Device object the sequence works on. LoadDevice and TargetDevice both read this same
        ''' reference, and TargetDevice's setter replaces it.
        ''' </summary>
        Protected m_targetDevice As DRADEVIO.bt.psa.v4.DataObjectV521.CDevice

        ''' <summary>
        ''' Connection target whose HostAddress, ModelName and OpenApiInfo credentials are read by
        ''' InitAppReq, log, rptlog, RaiseProgressEvent and the HostAddress property. The
        ''' constructor leaves it unset, so it must be assigned before any of those run.
        ''' </summary>
        Protected m_DeviceManagementInfo As CDeviceManagementInfo

        ''' <summary>比較用データ（更新前）</summary>
        Protected m_BeforeDeviceData As DRADEVIO.bt.psa.v4.DataObjectV521.Device.CDeviceData
        ''' <summary>比較用データ（更新後）</summary>
        Protected m_AfterDeviceData As DRADEVIO.bt.psa.v4.DataObjectV521.Device.CDeviceData

        ''' <summary>
        ''' Name stored and returned unchanged by RegisteredMfpName, with no validation.
        ''' </summary>
        Protected m_RegisteredMfpName As String
#End Region

#Region "通信関連"

        ''' <summary>
        ''' Request object built by InitAppReq from the host, port, SSL flag, credentials and
        ''' version. It stays Nothing until InitAppReq succeeds and is replaced by a new instance on
        ''' every later successful call.
        ''' </summary>
        <CLSCompliant(False)>
        Protected m_Req As DRADEVIO.OpenAPISDK.BaseLayer.AppRequest.AppRequest
        ''' <summary>通信ポート</summary>
        Protected m_Port As Integer = 50001
        ''' <summary>通信にSSLを使うかどうか</summary>
        Protected m_Ssl As Boolean = False
        ''' <summary>通信のタイムアウト値</summary>
        Protected m_TimeOut As Integer = 300000
        ''' <summary>レスポンスメッセージ</summary>
        Protected m_Response As String
        ''' <summary>認証キー</summary>
        Protected m_AuthKey As String
        ''' <summary>ロックキー</summary>
        Protected m_LockKey As String
        ''' <summary>OpenApiUserName</summary>
        Protected m_OapUserName As String = ""
        ''' <summary>OpenApiPassword</summary>
        Protected m_OapPassword As String = ""
        ''' <summary>OpenApiVersion</summary>
        <CLSCompliant(False)>
        Protected m_OapVersion As ExVersion

        ''' <summary>
        ''' OpenApi名前空間Version
        ''' </summary>
        ''' <remarks></remarks>
        Protected m_MessageNamespace As String
        ''' <summary>
        ''' Fixed namespace for version 5.22 messages, set by InitAppReq whatever m_OapVersion
        ''' holds. m_MessageNamespace, by contrast, follows the version.
        ''' </summary>
        Protected m_MessageNamespace522 As String


#End Region

#Region "結果"
        ''' <summary>結果が成功か失敗か</summary>
        Protected m_Result As Boolean = False
        ''' <summary>エラー詳細</summary>
        Protected m_ErrorDetail As String
           ''' <summary>エラーだったときのAPI名を格納</summary>
        Protected m_LastErrorApi As String
        ''' <summary>エラーだったときのErrorInf をを格納</summary>
        Protected m_Fault As CFault
#End Region


#Region "SysOIDによる機種判別用"

        ''' <summary>
        ''' sysOid collection
        ''' </summary>
        ''' <remarks></remarks>

        Protected m_SysOID_Collection As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKeyCollection

        ''' <summary>
        ''' Shared list of sysOID strings, created once for the class rather than per instance.
        ''' </summary>
        Private Shared TargetSysOIDTable() As String = {"1.3.6.1.4.1.18334.1.1.1.2.1.101.2", "1.3.6.1.4.1.18334.1.1.1.2.1.101.3", _
                                                        "1.3.6.1.4.1.18334.1.1.1.2.1.102.2", "1.3.6.1.4.1.18334.1.1.1.2.1.102.3", _
                                                        "1.3.6.1.4.1.18334.1.1.1.2.1.108.2", "1.3.6.1.4.1.18334.1.1.1.2.1.108.3", _
                                                        "1.3.6.1.4.1.18334.1.1.1.2.1.109.2", "1.3.6.1.4.1.18334.1.1.1.2.1.109.3", _
                                                        "1.3.6.1.4.1.18334.1.1.1.2.1.110.2", "1.3.6.1.4.1.18334.1.1.1.2.1.110.3", _
                                                        "1.3.6.1.4.1.18334.1.1.1.2.1.111.2", "1.3.6.1.4.1.18334.1.1.1.2.1.111.3", _
                                                        "1.3.6.1.4.1.18334.1.1.1.2.1.112.2", "1.3.6.1.4.1.18334.1.1.1.2.1.112.3", _
                                                        "1.3.6.1.4.1.18334.1.2.1.2.1.101.2", "1.3.6.1.4.1.18334.1.2.1.2.1.101.3", _
                                                        "1.3.6.1.4.1.18334.1.2.1.2.1.102.2", "1.3.6.1.4.1.18334.1.2.1.2.1.102.3", _
                                                        "1.3.6.1.4.1.18334.1.2.1.2.1.108.2", "1.3.6.1.4.1.18334.1.2.1.2.1.108.3", _
                                                        "1.3.6.1.4.1.18334.1.2.1.2.1.109.2", "1.3.6.1.4.1.18334.1.2.1.2.1.109.3", _
                                                        "1.3.6.1.4.1.18334.1.2.1.2.1.110.2", "1.3.6.1.4.1.18334.1.2.1.2.1.110.3", _
                                                        "1.3.6.1.4.1.18334.1.2.1.2.1.111.2", "1.3.6.1.4.1.18334.1.2.1.2.1.111.3", _
                                                        "1.3.6.1.4.1.18334.1.2.1.2.1.112.2", "1.3.6.1.4.1.18334.1.2.1.2.1.112.3"}

#End Region

#Region "ログ用"
        ''' <summary>ログディレクトリ</summary>
        Protected m_LogFolder As String
        ''' <summary>
        ''' Name of the file the constructor's CFileLogger writes to. It is copied from the logger
        ''' so LogFileName can return it without touching the logger.
        ''' </summary>
        Protected myLogFileName As String
        ''' <summary>データディレクトリ</summary>
        Protected m_DataFolder As String
        ''' <summary>
        ''' Logger created per instance in the constructor with a time-stamped file name. log and
        ''' rptlog write their user entries through it.
        ''' </summary>
        Protected myLogger As ILogger
        ''' <summary>成功の文字列</summary>
        Protected m_SuccessMessage As String
        ''' <summary>失敗の文字列</summary>
        Protected m_FailureMessage As String

        ''' <summary>サポートしているAPIをすべて格納
        ''' </summary>
        ''' <remarks></remarks>
        Protected m_SupportApiList As New StringCollection

#End Region
#Region "ファイルID関連"
        ''' <summary>リクエストで利用するファイル番号</summary>
        Protected m_FileID As Integer
        ''' <summary>リクエストで利用するファイル番号の数検知用定数</summary>
        Public Const FILEID_LAST As Integer = 9999
#End Region

#Region "その他"
        ''' <summary>自分自身のアドレス</summary>
        Protected m_MyAddress As String
        Protected m_ProductName As String


        ''' <summary>
        ''' Seeded in the constructor with DateTime.Now.Ticks Mod Integer.MaxValue, which keeps the
        ''' seed inside Int32 range; for example, 2147483650 ticks gives seed 3.
        ''' </summary>
        Protected m_rnd As Random
        ''' <summary>
        ''' Flag exposed through AbortWithAuditLogNearFull. It defaults to False, and the property
        ''' only stores and returns it.
        ''' </summary>
        Protected m_AbortWithAuditLogNearFull As Boolean = False
        ''' <summary>通信前ログ状態</summary>
        Protected m_LogStatusString As String = ""

        ''' <summary>
        ''' エラー時に取得されるエラー記録
        ''' </summary>
        ''' <remarks></remarks>
        Public LastOapError_FaultRequest As String = ""
        ''' <summary>
        ''' Public error text paired with LastOapError_FaultRequest; both start as empty strings
        ''' rather than Nothing.
        ''' </summary>
        Public LastOapError_ErrorDetails As String = ""

        ''' <summary>
        ''' Filled by InitAppReq through GetFileWriteThreshold. It stays 0 until then, so
        ''' FileWriteCount returns 0 for a non-IPv6 target before InitAppReq has run.
        ''' </summary>
        Protected m_FileWriteThreshold As Integer = 0

        ''' <summary>
        ''' アドレスのIPVerが6以降になっているか
        ''' </summary>
        ''' <remarks></remarks>
        Protected m_Ipv6 As Boolean = False

        Protected m_DeviceSerialNumber As String

        ''' <summary>
        ''' Declared without an instance, so it is Nothing until something assigns a Hashtable to
        ''' it.
        ''' </summary>
        Protected m_HashTableFileID As Hashtable

        ''' <summary>
        ''' LoggingToFile
        ''' </summary>
        <CLSCompliant(False)>
        Protected m_OpenApiLog As DRADEVIO.OpenAPISDK.Common.Logging.LoggingToFile

        Public Const E_GENERALBREACHPASSWORDRULES As String = "GeneralBreachPasswordRules"

#End Region

#Region "処理結果"
        Protected m_HddState As Boolean

#End Region

#Region "ProgressValue"
        Protected m_ProgressValue As Double = 0
#End Region

#Region "event"
        ''' <summary>
        ''' ステータスをバインドするためのイベント
        ''' </summary>
        ''' <remarks></remarks>
        Public Event OnProgressEvent As OnProgressEventEventHandler

        ''' <summary>
        ''' Clamps values above 100 down to 100 before raising OnProgressEvent with the device host
        ''' address, so 120 arrives as 100. Values below 0 pass through unchanged.
        ''' m_DeviceManagementInfo must be set first because its HostAddress is read for every
        ''' event.
        ''' </summary>
        Protected Sub RaiseProgressEvent(ByVal progressValue As Double)
            If progressValue > 100 Then
                progressValue = 100
            End If
            RaiseEvent OnProgressEvent(m_DeviceManagementInfo.HostAddress, progressValue)
        End Sub
#End Region

#Region "メッセージリソース"

        ''' <summary>
        ''' Shared id-to-text table that every constructor call replaces with a freshly filled one.
        ''' All instances therefore read the texts loaded by the most recent construction.
        ''' </summary>
        Private Shared MessageResource As Hashtable
        ''' <summary>
        ''' Resource ids whose localized texts the constructor loads into MessageResource. An id
        ''' listed twice, such as WritePanelSetting or SetPackageDataResult, just writes the same
        ''' key again with the same text.
        ''' </summary>
        Private Shared MessageResourceTable() As String = {"Delete", "Update", "Append", _
                                                           "BulkMaintenance", "BulkCopy", "Abbr", _
                                                           "GroupAbbr", "ProgramKey", "AbbrSmime", "ProgramKeySmime", _
                                                           "UserAuthData", "UserSetting", "TrackSetting", "AddressSetting", _
                                                           "Result", "TargetCount", "OKCount", "NGCount", "AdminpasswordNotMatch", _
                                                           "ChangeBoxTypeToPrivate", "ChangeBoxTypeToPublic", "ClearTrackCounter", _
                                                           "ClearUserCounter", "Common.Complete.Error", "Common.Complete.Success", _
                                                           "Common.Function.BulkCopy", "Common.Function.ChangeAuthMode", _
                                                           "Common.Function.ChangeCounter", "Common.Function.SuperRestore", _
                                                           "Confirm.NotSSL", "ConflictData", "Connect", "CreatePrivateBox", _
                                                           "CreatePublicBox", "DeleteAbbr", "DeleteAbbrSmime", "DeleteAbbrAll", _
                                                           "DeleteGroupAbbr", "DeleteGroupAbbrAll", "DeleteProgramKey", _
                                                           "DeleteProgramKeyAll", "DeleteTrack", "DeleteTrackAll", "DeleteUser", _
                                                           "DeleteUserAll", "DeleteUserAuthData", "DisConnect", "EnterDeviceLock", _
                                                           "ErrorOpenApiUserOrPassword", "ExitDeviceLock", "NotSupportAbbr", _
                                                           "NotSupportGroupAbbr", "NotSupportProgramKey", _
                                                           "NotSupportProgramKeySendModeNone", "NotSupportProgramKeySendModeAbbr", _
                                                           "NotSupportProgramKeySendModeGroup", "MatchBiometric", "MatchCard", _
                                                           "Get_Abbr", "Get_GroupAbbr", "Get_ProgramKey", "GetAbbrSmime", _
                                                           "GetProgramKeySmime", "GetAbbrConfiguration", "GetAdminPermanentSetting", _
                                                           "GetAlertSetting", "GetAuthCapability", "GetAuthDeviceSetting", _
                                                           "GetAuthPermanentSetting", "GetBoxConfiguration", "GetConsumableList", _
                                                           "GetControllerInf", "GetCopyConfiguration", "GetCounterSetting", _
                                                           "GetCounterSize", "GetCounterTotal", "GetDateTimeSetting", _
                                                           "GetDefaultFaxJob", "GetDefaultScanJob", "GetDefaultSend", _
                                                           "GetDeviceGeneral", "GetDevicePartsStatus", "GetDeviceStatus", _
                                                           "GetDevSSLCertificate", "GetFaxSetting", "GetFileInfStamp", _
                                                           "GetHeaderFooterInf", "GetISOpenApiVersion", "GetLastOpenApiError", _
                                                           "GetLastOpenApiErrorWithErrorCode", "GetLoadingOption", "GetLogStatus", "GetLogStatusFull", "GetLogStatusNearFull", _
                                                           "GetNetworkSetting", "GetOperationLevelSetting", "GetPanelSetting", _
                                                           "GetOpenapiAppSetting_App", "GetOpenapiAppSetting_Group", "GetOpenapiAppGroupAffiliation", "GetPanelTopMenu", "GetOpenapiApplicationEntryList", "GetPowerSetting", _
                                                           "GetProgramKeyConfiguration", "GetPublicUserAuthSetting", _
                                                           "GetReferLicenceSetting", "GetScanSetting", "GetSecuritySetting", _
                                                           "GetSecuritySettingKM", "GetStorageSetting", "GetSupportFunction", "GetSystemSetting", _
                                                           "GetTrackCounter", "GetTrackSetting", "GetTsiSetting", "GetUserAuthData", _
                                                           "GetUserAuthSetting", "GetUserBoxList", "GetUserCounter", _
                                                           "GetWeeklyTimerSetting", "GetWorkingDaySetting", "GetWsdlInf", "GetNetworkSetting_AppleTalk", "GetNetworkSetting_Bonjour", "GetNetworkSetting_Filtering", _
                                                           "GetNetworkSetting_FtpClient", "GetNetworkSetting_Ftpd", "GetNetworkSetting_Ipp", "GetNetworkSetting_Http", _
                                                           "GetNetworkSetting_Ldap", "GetNetworkSetting_Lpr", "GetNetworkSetting_MailReceive", "GetNetworkSetting_MailReceiveSmtp", _
                                                           "GetNetworkSetting_MailSend", "GetNetworkSetting_NetWare", "GetNetworkSetting_NetworkFax", "GetNetworkSetting_Ntp", _
                                                           "GetNetworkSetting_OpenApi", "GetNetworkSetting_RawPort", "GetNetworkSetting_Slp", "GetNetworkSetting_Smime", _
                                                           "GetNetworkSetting_Snmp", "GetNetworkSetting_TcpipGeneral", "GetNetworkSetting_TcpSocket", "GetNetworkSetting_WebService", _
                                                           "GetNetworkSetting_WindowsNetwork", "HEADER_PROCESS", "HEADER_USER", _
                                                           "LastSdkErrorCode", "Log.failure", "Log.Success", "Login", "Logout", _
                                                           "RegistAbbr", "WriteAbbrSmime", "WriteProgramKeySmime", "RegistGroupAbbr", _
                                                           "RegistProgramKey", _
                                                           "RegistPublicUserSetting", "RegistTrackSetting", "RegistUserAuthSetting", _
                                                           "SetAuthPermanentSetting", "SetScanSetting", "SetTrackCounter", _
                                                           "SetUserAuthData", "SetUserCounter", "SetPackageData", _
                                                           "SetPackageDataStartWrite", "SetPackageDataResult", _
                                                           "TimeoutError", "WriteAdminPermanentSetting", "WriteAlertSetting", _
                                                           "WriteAuthDeviceSetting", "WriteDateTimeSetting", _
                                                           "WriteDeviceGeneralSetting", "WriteFaxSetting", "WriteNetworkAppleTalk", "WriteNetworkBonjour", "WriteNetworkFiltering", "WriteNetworkFtpClient", "WriteNetworkFtpd", _
                                                           "WriteNetworkHttp", "WriteNetworkIpp", "WriteNetworkLdap", "WriteNetworkLpr", "WriteNetworkMailReceive", "WriteNetworkMailReceiveSmtp", _
                                                           "WriteNetworkMailSend", "WriteNetworkNetWare", "WriteNetworkNtp", "WriteNetworkOpenApi", "WriteNetworkRawPort", "WriteNetworkSlp", _
                                                           "WriteNetworkSmime", "WriteNetworkSnmpSetting", "WriteNetworkSsl", "WriteNetworkTcpipGeneral", "WriteNetworkTcpSocket", _
                                                           "WriteNetworkWindowsNetwork", "WriteOperationLevelSetting", _
                                                           "WritePanelSetting", "WritePowerSetting", "WriteReferLicenceSetting", _
                                                           "WriteScanSetting", "WriteSystemSetting", "WritePanelSetting", "WriteTsiSetting", _
                                                           "WriteWeeklyTimerSetting", "WriteWorkingDaySetting", "GetProgramPageName", "WriteProgramPageName", "GetEnableFunctionInfo2", "GetDeviceInfoDetail_Ieee8021x", "GetDeviceInfoDetail_CertificateVerification", _
                                                           "GetDeviceInfoDetail_FaxSetting", _
                                                           "DeleteTrackStatusMsg", "SetTrackStatusMsg", "DeleteUserStatusMsg", "SetUserStatusMsg", _
                                                           "CreateUserBoxStatusMsg", "SetUserAuthDataStatusMsg", "DeleteUserAuthDataStatusMsg", "SetSMimeStatusMsg", "DeleteSMimeStatusMsg", _
                                                           "SetPhotoDataStatusMsg", "SetAbbrStatusMsg", "DeleteAbbrStatusMsg", "SetGroupAbbrStatusMsg", "DeleteGroupAbbrStatusMsg", _
                                                           "DeleteProgramKeyStatusMsg", "SetProgramKeyStatusMsg", "SetPackageDataResult", "UserBox", "Photo", "GetConfigFile"}

        ''' <summary>
        ''' Returns the cached text for id, or an empty string when id was not among the keys loaded
        ''' from MessageResourceTable. The shared table exists only after at least one instance has
        ''' been constructed.
        ''' </summary>
        Public Shared Function GetMessageResource(ByVal id As String) As String
            If MessageResource.Contains(id) Then
                ' Convert.ToString also turns a stored Nothing into an empty string, so callers
                ' always get a String back.
                Return Convert.ToString(MessageResource(id))
            End If
            Return ""
        End Function
#End Region

#Region "LastSdkError"
        Protected Const WORKINGDAY_GET_RANGE As Integer = 3

        ''' <summary>
        ''' Starts at NO_ERROR. LastError reads and writes it directly with no validation.
        ''' </summary>
        Protected m_LastError As ESDKLIBERROR = ESDKLIBERROR.NO_ERROR

        Public Property LastError() As ESDKLIBERROR
            Get
                Return m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property

#End Region


#Region "FileSendAPI_セッション管理用"
        Public AFTER_LOGIN_WAIT As Integer = 0

#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' Sets the default API version to 3.2, which InitAppReq later passes to the request and
        ''' uses in the message namespace. It creates a logger whose file name starts with a fresh
        ''' time stamp, so each instance logs to its own file. It also loads the success and failure
        ''' prefixes used by log and rptlog, refills the shared MessageResource table, records the
        ''' local IP address and seeds m_rnd.
        ''' </summary>
        Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String)
            MyBase.New()
            m_OapVersion = New ExVersion
            m_OapVersion.Major = 3
            m_OapVersion.Minor = 2
            ' ログフォルダの初期化
            m_LogFolder = _LogFolder
            ' The file name is read back from the logger on the next line, so LogFileName reports
            ' the name the logger itself holds.
            Me.myLogger = New CFileLogger(Me.m_LogFolder, CLogUtility.GetTimeStamp + ".log")
            Me.myLogFileName = myLogger.FileName

            ' データフォルダの初期化
            Me.m_DataFolder = _DataFolder

            ' ログ用メッセージの初期化
            m_SuccessMessage = CResourceUtility.GetResourceMessage("Log.Success")
            m_FailureMessage = CResourceUtility.GetResourceMessage("Log.failure")

            ' メッセージリソースの初期化
            MessageResource = New Hashtable()
            ' A new shared Hashtable has just replaced the previous one, so this loop fills it
            ' again from this construction's resource lookups.
            For Each msg As String In MessageResourceTable
                MessageResource(msg) = CResourceUtility.GetResourceMessage(msg)
            Next

            ' 自分自身のアドレスを得る
            Dim conn As New NetworkUtil.CTcpUtil
            ' IPAddress is read only after GetLocalGatewayAndSubnet has been called on the same
            ' CTcpUtil instance.
            conn.GetLocalGatewayAndSubnet()
            m_MyAddress = conn.IPAddress

            ' ファイルIDを生成する
            Me.m_rnd = New Random(Convert.ToInt32(DateTime.Now.Ticks Mod Integer.MaxValue))

        End Sub
#End Region

#Region "log"
        Protected Sub log(ByVal sResourceID As String, ByVal bolSuccess As Boolean, ByVal ParamArray param() As Object)

            Dim successString As String = Nothing
            Dim msgTemplate As String = Nothing
            Dim msg As String = Nothing
            Dim header As String = Nothing

            If bolSuccess Then
                successString = Me.m_SuccessMessage
            Else
                successString = Me.m_FailureMessage
            End If

            msgTemplate = DRADEVIO.bt.psa.v4.SdkLibV521.Logger.CResourceUtility.GetResourceMessage(sResourceID)

            ' With no parameters the template is used as is, so braces in it are not treated as
            ' placeholders.
            If param Is Nothing OrElse param.Length = 0 Then
                msg = msgTemplate
            Else
                ' String.Format throws a FormatException if the template refers to a placeholder
                ' index beyond the parameters supplied.
                msg = String.Format(msgTemplate, param)
            End If

            msg = successString & ":" & msg

            header = "I"
            If Not bolSuccess Then
                header = "E"
            End If
            If Not msg Is Nothing AndAlso Not msg.Equals("") Then
                ' 一時ログ停止
                ' 一時ログ状態停止
            End If
            ' Host and model come from m_DeviceManagementInfo, which must be assigned before any
            ' logging happens.
            myLogger.UserLog(m_DeviceManagementInfo.HostAddress, m_DeviceManagementInfo.ModelName, msg, header)
        End Sub
#End Region

        Protected Sub rptlog(ByVal sMessage As String, ByVal bolSuccess As Boolean)
            Dim successString As String = Nothing
            Dim msg As String = Nothing
            Dim header As String = Nothing

            If bolSuccess Then
                successString = Me.m_SuccessMessage
            Else
                successString = Me.m_FailureMessage
            End If


            msg = sMessage

            msg = successString & ":" & msg

            header = "I"
            If Not bolSuccess Then
                header = "E"
            End If
            If Not msg Is Nothing AndAlso Not msg.Equals("") Then
                ' 一時ログ停止
                ' 一時ログ状態停止
            End If
            myLogger.UserLog(m_DeviceManagementInfo.HostAddress, m_DeviceManagementInfo.ModelName, msg, header)
        End Sub

#Region "新規追加・エラー情報"

        ''' <summary>
        ''' The getter returns -1 whether or not m_Fault is set. The setter writes the value into
        ''' the faultcode of the object returned by Fault, so it needs a fault to be present.
        ''' </summary>
        Public Property LastSdkError() As Integer

            Get
                If m_Fault IsNot Nothing Then
                    Return -1

                End If

                Return -1
            End Get

            Set(ByVal value As Integer)
                Me.Fault.faultcode = value
            End Set

        End Property

#End Region

#Region "WsdlCache"

        ''' <summary>
        ''' Path of a folder under the data folder; for example, a data folder of C:\Data gives
        ''' C:\Data\WsdlCache. The path is rebuilt on each read, and the folder is not created here.
        ''' </summary>
        Public ReadOnly Property WsdlCacheFolderPath() As String

            Get
                Return Me.m_DataFolder & "\WsdlCache"
            End Get

        End Property

#End Region

#Region "TargetDevice"

        ''' <summary>
        ''' Read-only view of the same device reference that TargetDevice reads and writes.
        ''' </summary>
        Public ReadOnly Property LoadDevice() As DRADEVIO.bt.psa.v4.DataObjectV521.CDevice
            Get
                Return m_targetDevice
            End Get
        End Property

        Public Property TargetDevice() As DRADEVIO.bt.psa.v4.DataObjectV521.CDevice
            Get
                Return m_targetDevice
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV521.CDevice)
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

#End Region

#Region "ログ関連"

        Public ReadOnly Property LogFileName() As String
            Get

                ' Returns the file name captured from the logger in the constructor, so it stays
                ' fixed for the life of the instance.
                Return myLogFileName


            End Get
        End Property

#End Region


#Region "結果"

        ''' <summary>結果が成功か失敗か</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ReadOnly Property Result() As Boolean
            Get
                Return m_Result
            End Get
        End Property
#End Region


#Region "ログ状態"
        ''' <summary>
        ''' An explicitly stored m_LogStatusString takes precedence. Only when it is empty does the
        ''' property fall back to the last fault, returning Full when that fault's ErrorDetails
        ''' equals OPENAPI_ERROR_OverInspectLogLimit. Otherwise it returns an empty string,
        ''' including when the fault, its detail or its result is missing.
        ''' </summary>
        Public ReadOnly Property LogStatusString() As String
            Get
                ' Written as "".Equals(...) so a Nothing field does not throw. Nothing counts as
                ' not empty here and is returned as is.
                If "".Equals(m_LogStatusString) Then
                    If m_Fault IsNot Nothing Then
                        If m_Fault.detail IsNot Nothing Then
                            If m_Fault.detail.Result IsNot Nothing Then
                                If OPENAPI_ERROR_OverInspectLogLimit.Equals(m_Fault.detail.Result.ErrorDetails) Then

                                    Dim aa As String = "Full"
                                    Return aa
                                End If
                            End If

                        End If

                    End If

                    Return ""
                End If
                Return Me.m_LogStatusString
            End Get
        End Property
#End Region

#Region "取得失敗API"
        Public ReadOnly Property LastErrorApi() As String
            Get
                ' Returns the API name recorded in m_LastErrorApi without any processing.
                Return m_LastErrorApi
            End Get
        End Property
#End Region

#Region "HostAddress,userid,password"

        ''' <summary>
        ''' Reads and writes HostAddress on m_DeviceManagementInfo directly, so that object must be
        ''' assigned first. m_Req keeps the address it was built with until InitAppReq is called
        ''' again.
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
        ''' OpenApiUserName
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OapUserName() As String
            Get
                ' Stored separately from m_DeviceManagementInfo.OpenApiInfo. InitAppReq takes its
                ' user name and password from OpenApiInfo, not from OapUserName or OapPassword.
                Return m_OapUserName
            End Get
            Set(ByVal value As String)
                m_OapUserName = value
            End Set
        End Property

        ''' <summary>
        ''' OpenApiPassword
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OapPassword() As String
            Get
                Return m_OapPassword
            End Get
            Set(ByVal value As String)
                m_OapPassword = value
            End Set

        End Property

#End Region

#Region "ログが残り1件フルになる時は、それ以降LogLimitエラーになるまで、APIをabort"

        Public Property AbortWithAuditLogNearFull() As Boolean

            Get
                ' Plain store and read of the flag, with no side effects on the request or logger.
                Return m_AbortWithAuditLogNearFull
            End Get

            Set(ByVal value As Boolean)
                m_AbortWithAuditLogNearFull = value
            End Set

        End Property

#End Region

#Region "Fault"

        Public ReadOnly Property Fault() As CFault
            Get
                ' Current fault, or Nothing when none has been stored. ErrorDetail,
                ' LogStatusString and LastSdkError all read it.
                Return m_Fault
            End Get
        End Property

#End Region


#Region "IsCommunicatedBySSL"

        ''' <summary>
        '''  SSL通信かどうかを返す。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property IsCommunicatedBySSL() As Boolean
            Get
                ' Same m_Ssl value that InitAppReq passed to the request, so it matches m_Req only
                ' if m_Ssl has not changed since the last InitAppReq call.
                Return m_Ssl
            End Get
        End Property
#End Region

#Region "ErrorDetail"

        ''' <summary>
        ''' エラー内容の取得用Property
        ''' </summary>
        ''' <value>読み取り専用String型</value>
        ''' <returns>String</returns>
        Public ReadOnly Property ErrorDetail() As String
            Get
                ' Builds "faultcode:… faultstring:… FaultRequest:… ErrorDetails:…
                ' ErrorDescription:…", leaving out the faultstring and ErrorDescription parts when
                ' they are Nothing. For example, code 1, no faultstring, request GetX, details Y
                ' and no description gives "faultcode:1 FaultRequest:GetX ErrorDetails:Y". The
                ' text is stored in m_ErrorDetail but rebuilt on every read.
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
                    m_ErrorDetail = sb.ToString
                Else
                    ' With no fault, an empty string is both stored and returned.
                    m_ErrorDetail = ""
                End If
                Return m_ErrorDetail
            End Get
        End Property
#End Region

#Region "InitAppReq"
        ''' <summary>
        ''' Returns False without touching m_Req when the host address is Nothing or empty.
        ''' Otherwise it builds a new request from the host, m_Port (50001 unless changed), m_Ssl,
        ''' the OpenApiInfo credentials and m_OapVersion. It applies the timeout, keep-alive and
        ''' registry write threshold, sets both namespaces, and attaches a file log when debugging
        ''' is enabled. Port, SSL and version changes must be made before calling it.
        ''' </summary>
        Public Function InitAppReq() As Boolean

            If Me.m_DeviceManagementInfo.HostAddress Is Nothing OrElse "" = Me.m_DeviceManagementInfo.HostAddress Then
                Return False
            End If

            Me.m_Req = New DRADEVIO.OpenAPISDK.BaseLayer.AppRequest.AppRequest( _
                Me.m_DeviceManagementInfo.HostAddress, _
                Me.m_Port, _
                Me.m_Ssl, _
                Me.m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName, _
                Me.m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword, _
                Me.m_OapVersion)
            ' The timeout is copied at this point, so later changes to m_TimeOut (300000 by
            ' default) reach the request only on the next InitAppReq.
            Me.m_Req.Timeout = m_TimeOut
            ' Read from the registry on each InitAppReq call, so the current setting is picked up
            ' every time. FileWriteCount returns this value.
            m_FileWriteThreshold = GetFileWriteThreshold()
            Me.m_Req.KeepAlive = True

            ' Follows m_OapVersion at call time; with the constructor's 3.2 it ends in
            ' OpenAPI-3-2.
            Me.m_MessageNamespace = "http://www.dradevio.com/service/OpenAPI-" & Me.m_OapVersion.Major & "-" & Me.m_OapVersion.Minor
            Me.m_MessageNamespace522 = "http://www.dradevio.com/service/OpenAPI-5-22"
            If IsWriteDebugLog() Then
                ' A new log object under m_LogFolder is created only when debugging is enabled.
                ' Otherwise m_OpenApiLog keeps its previous value and m_Req.Log is not assigned.
                Me.m_OpenApiLog = New DRADEVIO.OpenAPISDK.Common.Logging.LoggingToFile
                m_OpenApiLog.BaseFolder = Me.m_LogFolder
                Me.m_Req.Log = Me.m_OpenApiLog
            End If
            Return True
        End Function

        ''' <summary>
        ''' Parses the registry retry value, so "3" gives 3. A missing or non-numeric value such as
        ''' "abc" gives -1. TryParse leaves 0 in retryCount when it fails, which is why -1 is
        ''' assigned again afterwards.
        ''' </summary>
        Private Function GetApiRetryCount() As Integer
            Dim retryCount As Integer
            Dim ret As String = ""

            retryCount = -1

            ret = DRADEVIO.bt.psa.v4.Utility.CRegUtil.getApiRetryRegistry()

            If Not Integer.TryParse(ret, retryCount) Then

                retryCount = -1

            End If

            Return retryCount

        End Function

        ''' <summary>
        ''' Uses the same parse as GetApiRetryCount but falls back to 300 instead of -1. A value
        ''' like "-5" parses and is returned as -5, since no range check is made.
        ''' </summary>
        Private Function GetFileWriteThreshold() As Integer
            Dim FileWriteThreshold As Integer
            Dim ret As String = ""

            FileWriteThreshold = -1

            ret = DRADEVIO.bt.psa.v4.Utility.CRegUtil.getFileWriteThresholdRegistry()

            If Not Integer.TryParse(ret, FileWriteThreshold) Then

                FileWriteThreshold = 300

            End If

            Return FileWriteThreshold

        End Function

        Public ReadOnly Property FileWriteCount() As Integer

            Get

                ' Returns -1 for IPv6 targets whatever the threshold. Otherwise it returns the
                ' value loaded by InitAppReq, or 0 if InitAppReq has not run.
                If m_Ipv6 Then

                    Return -1

                End If

                Return m_FileWriteThreshold

            End Get

        End Property


        ''' <summary>
        ''' Registry delay with the same -1 fallback as GetApiRetryCount. TryParse sets delay to 0
        ''' on failure, which is why -1 is assigned again.
        ''' </summary>
        Private Function GetApiDelay() As Integer
            Dim delay As Integer
            Dim ret As String = ""

            delay = -1

            ret = DRADEVIO.bt.psa.v4.Utility.CRegUtil.getApiDelayRegistry()

            If Not Integer.TryParse(ret, delay) Then

                delay = -1

            End If

            Return delay

        End Function

        ''' <summary>
        ''' True only when the debug registry value is present, parses as an integer and is greater
        ''' than 0. For example, "1" enables the debug log, while "0", "-1" or "yes" do not.
        ''' </summary>
        Private Function IsWriteDebugLog() As Boolean
            Dim ret As Boolean = False
            Dim retData As Integer
            Dim strDebugRegData As String = ""

            retData = -1

            strDebugRegData = DRADEVIO.bt.psa.v4.Utility.CRegUtil.getDebugRegistry()

            If Not strDebugRegData Is Nothing AndAlso Integer.TryParse(strDebugRegData, retData) AndAlso retData > 0 Then

                ret = True

            End If

            Return ret

        End Function


#End Region

#Region "m_SysOID_Collectionの設定イベント"

        ''' <summary>
        ''' Plain get and set over m_SysOID_Collection that stores the caller's collection reference
        ''' with no validation.
        ''' </summary>
        Public Property SysOID_Collection() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKeyCollection
            Get
                Return m_SysOID_Collection
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKeyCollection)
                m_SysOID_Collection = value
            End Set
        End Property

#End Region

    End Class
#End Region
End Namespace
