' Base state and helpers shared by every device communication sequence: connection settings, login
' credentials, the OpenAPI request object, fault details, user logging and progress reporting. The
' constructor sets up the per-run log file and the default OpenAPI version, loads every message
' resource into a shared table, and records the local IP address. m_DeviceManagementInfo must be
' assigned before HostAddress, log, rptlog, RaiseProgressEvent or InitAppReq is used, because each
' of them dereferences it. InitAppReq then builds m_Req from the host address, port, SSL flag,
' credentials and version. Faults returned by calls are kept in m_Fault and flattened into text by
' ErrorDetail.
Option Strict Off
Option Explicit On 
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.Common
Imports DRADEVIO.OpenAPISDK.Common.Logging
Imports System.Collections.Specialized
Imports System.Text
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device
Imports DRADEVIO.bt.psa.v4.Diagnostics.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.ExceptionUtil
Imports DRADEVIO.bt.psa.v4.Log
Imports DRADEVIO.bt.psa.v4.NewOpenAPIResponse


Namespace SdkLibV55.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region "変数定義"

#Region "CallBackポート設定"
    ''' <summary>
    ''' Wraps m_SysOID_Collection, declared at the end of the class; the setter stores the caller's
    ''' collection reference as it is.
    ''' </summary>
    Public Property SysOID_Collection() As CDeviceKeyCollection
        Get
            Return m_SysOID_Collection
        End Get
        Set(ByVal value As CDeviceKeyCollection)
            m_SysOID_Collection = value
        End Set
    End Property
    ''' <summary>
    ''' Both callback ports are read from CSetting in each instance's field initialisers, which run
    ''' before the constructor body.
    ''' </summary>
    Protected m_CallBackPort As Integer = CSetting.GetDevReqPort()
    Protected m_CallBackPortSsl As Integer = CSetting.GetDevReqPortSSL()
    Protected m_CurrentCallbackPort As Integer
#End Region
    Public Const OPENAPI_ERROR_OverInspectLogLimit As String = "GeneralOverInspectLogLimit"
#Region "CreateUserBox自動追加設定"
    ''' <summary>
    ''' CreateUserBox自動追加フラグ
    ''' </summary>
    ''' <remarks>[true]自動追加する</remarks>
    Protected m_CreateUserBoxAuto As Boolean = False

    Protected m_BoxNameToUserName As Boolean = False
#End Region
    ''' <summary>
    ''' 複数回OpenApi_GetSettingFromDeviceが呼び出されるのを防ぐための、
    ''' 読み込み済みフラグ
    ''' </summary>
    ''' <remarks></remarks>
    Private m_IsReadedAdminSet As Boolean = False

    ''' <summary>
    ''' 複数回ReadNetWorkSetting が呼び出されるのを防ぐための、
    ''' 読み込み済みフラグ
    ''' </summary>
    ''' <remarks></remarks>
    Private m_IsReadedNetWorkSet As Boolean = False

    ''' <summary>
    ''' Holds the host address and model name that logging, progress events and InitAppReq read, so
    ''' it has to be set before any of them is called; a Nothing value there raises a
    ''' NullReferenceException.
    ''' </summary>
    Protected m_targetDevice As CDevice
    Protected m_DeviceManagementInfo As CDeviceManagementInfo


    Protected m_BeforeDeviceData As CDeviceData
    Protected m_AfterDeviceData As CDeviceData
    Protected m_RegisteredMfpName As String
    <CLSCompliant(False)> _
    Protected m_Req As AppRequest.AppRequest
    ''' <summary>
    ''' Default port and SSL flag. They are copied into m_Req only when InitAppReq runs, so changing
    ''' them afterwards does not affect a request object that already exists.
    ''' </summary>
    Protected m_Port As Integer = 50001
    Protected m_Ssl As Boolean = False
    Protected REBOOT_TIMEOUT As Integer = 5000

    ''' <summary>
    ''' Copied onto m_Req.Timeout by InitAppReq.
    ''' </summary>
    Protected m_TimeOut As Integer = 300000
    Protected m_Response As String
    Protected m_AuthKey As String
    Protected m_LockKey As String
    ''' <summary>
    ''' Exposed through OapUserName and OapPassword. InitAppReq takes its credentials from
    ''' m_DeviceManagementInfo.OpenApiInfo, not from these fields.
    ''' </summary>
    Protected m_OapUserName As String = ""
    Protected m_OapPassword As String = ""
    <CLSCompliant(False)> _
    Protected m_OapVersion As ExVersion
    Protected m_MessageNamespace As String
    Protected m_Result As Boolean = False
    ''' <summary>
    ''' Cache written on each read of ErrorDetail; it holds "" when there is no fault.
    ''' </summary>
    Protected m_ErrorDetail As String

    Protected m_LastErrorApi As String
    Protected m_Fault As CFault

    Protected m_LogFolder As String '*Logger_Log追加*
    Protected m_LogFileName As String '*Logger_Log追加*:2015.02.02
    Protected m_DataFolder As String
    ''' <summary>
    ''' Created by the constructor with a timestamped file name inside m_LogFolder; log and rptlog
    ''' write through it.
    ''' </summary>
    Protected myLogger As Logger.ILogger    '*Logger_Log追加*

    ''' <summary>
    ''' 成功を表す文字列。デフォルトは [Success]
    ''' </summary>
    ''' <remarks></remarks>
    Protected m_SuccessMessage As String
    ''' <summary>
    ''' 失敗を表す文字列。デフォルトは [Failure]
    ''' </summary>
    ''' <remarks></remarks>
    Protected m_FailureMessage As String

    ''' <summary>
    ''' サポートしているAPIを取得する
    ''' </summary>
    ''' <remarks></remarks>
    Protected m_SupportApiList As New StringCollection

    Protected m_FileID As Integer
    Public Const FILEID_LAST As Integer = 9999

    Protected m_MyAddress As String
    Protected m_ProductName As String
    ''' <summary>
    ''' Seeded in the constructor from DateTime.Now.Ticks Mod 2147483647. Ticks is non-negative, so
    ''' the seed falls between 0 and 2147483646 and Convert.ToInt32 cannot overflow.
    ''' </summary>
    Protected m_rnd As Random

    Protected m_AbortWithAuditLogNearFull As Boolean = False

    ''' <summary>
    ''' Resource ids resolved once per construction into MessageResource. A few ids appear twice,
    ''' for example WritePanelSetting and SetPackageDataResult. The loop assigns through the
    ''' Hashtable indexer, so a repeated id overwrites its entry instead of throwing.
    ''' </summary>
    Private Shared MessageResourceTable() As String = _
    { _
        "Delete", _
        "Update", _
        "Append", _
        "BulkMaintenance", _
        "BulkCopy", _
        "Abbr", _
        "GroupAbbr", _
        "ProgramKey", _
        "AbbrSmime", _
        "ProgramKeySmime", _
        "UserAuthData", _
        "UserSetting", _
        "TrackSetting", _
        "AddressSetting", _
        "Result", _
        "TargetCount", _
        "OKCount", _
        "NGCount", _
        "AdminpasswordNotMatch", _
        "ChangeBoxTypeToPrivate", _
        "ChangeBoxTypeToPublic", _
        "ClearTrackCounter", _
        "ClearUserCounter", _
        "Common.Complete.Error", _
        "Common.Complete.Success", _
        "Common.Function.BulkCopy", _
        "Common.Function.ChangeAuthMode", _
        "Common.Function.ChangeCounter", _
        "Common.Function.SuperRestore", _
        "Confirm.NotSSL", _
        "ConflictData", _
        "Connect", _
        "CreatePrivateBox", _
        "CreatePublicBox", _
        "DeleteAbbr", _
        "DeleteAbbrSmime", _
        "DeleteAbbrAll", _
        "DeleteGroupAbbr", _
        "DeleteGroupAbbrAll", _
        "DeleteProgramKey", _
        "DeleteProgramKeyAll", _
        "DeleteTrack", _
        "DeleteTrackAll", _
        "DeleteUser", _
        "DeleteUserAll", _
        "DeleteUserAuthData", _
        "DisConnect", _
        "EnterDeviceLock", _
        "ErrorOpenApiUserOrPassword", _
        "ExitDeviceLock", _
        "NotSupportAbbr", _
        "NotSupportGroupAbbr", _
        "NotSupportProgramKey", _
        "NotSupportProgramKeySendModeNone", _
        "NotSupportProgramKeySendModeAbbr", _
        "NotSupportProgramKeySendModeGroup", _
        "MatchBiometric", _
        "MatchCard", _
        "Get_Abbr", _
        "Get_GroupAbbr", _
        "Get_ProgramKey", _
        "GetAbbrSmime", _
        "GetProgramKeySmime", _
        "GetAbbrConfiguration", _
        "GetAdminPermanentSetting", _
        "GetAlertSetting", _
        "GetAuthCapability", _
        "GetAuthDeviceSetting", _
        "GetAuthPermanentSetting", _
        "GetBoxConfiguration", _
        "GetConsumableList", _
        "GetControllerInf", _
        "GetCopyConfiguration", _
        "GetCounterSetting", _
        "GetCounterSize", _
        "GetCounterTotal", _
        "GetDateTimeSetting", _
        "GetDefaultFaxJob", _
        "GetDefaultScanJob", _
        "GetDefaultSend", _
        "GetDeviceGeneral", _
        "GetDevicePartsStatus", _
        "GetDeviceStatus", _
        "GetDevSSLCertificate", _
        "GetFaxSetting", _
        "GetFileInfStamp", _
        "GetHeaderFooterInf", _
        "GetISOpenApiVersion", _
        "GetLastOpenApiError", _
        "GetLastOpenApiErrorWithErrorCode", _
        "GetLoadingOption", _
        "GetLogStatus", _
        "GetLogStatusFull", _
        "GetLogStatusNearFull", _
        "GetNetworkSetting", _
        "GetOperationLevelSetting", _
        "GetPanelSetting", _
        "GetOpenapiAppSetting_App", _
        "GetOpenapiAppSetting_Group", _
        "GetOpenapiAppGroupAffiliation", _
        "GetPanelTopMenu", _
        "GetOpenapiApplicationEntryList", _
        "GetPowerSetting", _
        "GetProgramKeyConfiguration", _
        "GetPublicUserAuthSetting", _
        "GetReferLicenceSetting", _
        "GetScanSetting", _
        "GetSecuritySetting", _
        "GetSecuritySettingKM", _
        "GetStorageSetting", _
        "GetSupportFunction", _
        "GetSystemSetting", _
        "GetTrackCounter", _
        "GetTrackSetting", _
        "GetTsiSetting", _
        "GetUserAuthData", _
        "GetUserAuthSetting", _
        "GetUserBoxList", _
        "GetUserCounter", _
        "GetWeeklyTimerSetting", _
        "GetWorkingDaySetting", _
        "GetWsdlInf", _
        "GetNetworkSetting_AppleTalk", _
        "GetNetworkSetting_Bonjour", _
        "GetNetworkSetting_Filtering", _
        "GetNetworkSetting_FtpClient", _
        "GetNetworkSetting_Ftpd", _
        "GetNetworkSetting_Ipp", _
        "GetNetworkSetting_Http", _
        "GetNetworkSetting_Ldap", _
        "GetNetworkSetting_Lpr", _
        "GetNetworkSetting_MailReceive", _
        "GetNetworkSetting_MailReceiveSmtp", _
        "GetNetworkSetting_MailSend", _
        "GetNetworkSetting_NetWare", _
        "GetNetworkSetting_NetworkFax", _
        "GetNetworkSetting_Ntp", _
        "GetNetworkSetting_OpenApi", _
        "GetNetworkSetting_RawPort", _
        "GetNetworkSetting_Slp", _
        "GetNetworkSetting_Smime", _
        "GetNetworkSetting_Snmp", _
        "GetNetworkSetting_TcpipGeneral", _
        "GetNetworkSetting_TcpSocket", _
        "GetNetworkSetting_WebService", _
        "GetNetworkSetting_WindowsNetwork", _
        "HEADER_PROCESS", _
        "HEADER_USER", _
        "LastSdkErrorCode", _
        "Log.failure", _
        "Log.Success", _
        "Login", _
        "Logout", _
        "RegistAbbr", _
        "WriteAbbrSmime", _
        "WriteProgramKeySmime", _
        "RegistGroupAbbr", _
        "RegistProgramKey", _
        "RegistPublicUserSetting", _
        "RegistTrackSetting", _
        "RegistUserAuthSetting", _
        "SetAuthPermanentSetting", _
        "SetScanSetting", _
        "SetTrackCounter", _
        "SetUserAuthData", _
        "SetUserCounter", _
        "SetPackageData", _
        "SetPackageDataStartWrite", _
        "SetPackageDataResult", _
        "TimeoutError", _
        "WriteAdminPermanentSetting", _
        "WriteAlertSetting", _
        "WriteAuthDeviceSetting", _
        "WriteDateTimeSetting", _
        "WriteDeviceGeneralSetting", _
        "WriteFaxSetting", _
        "WriteNetworkAppleTalk", _
        "WriteNetworkBonjour", _
        "WriteNetworkFiltering", _
        "WriteNetworkFtpClient", _
        "WriteNetworkFtpd", _
        "WriteNetworkHttp", _
        "WriteNetworkIpp", _
        "WriteNetworkLdap", _
        "WriteNetworkLpr", _
        "WriteNetworkMailReceive", _
        "WriteNetworkMailReceiveSmtp", _
        "WriteNetworkMailSend", _
        "WriteNetworkNetWare", _
        "WriteNetworkNtp", _
        "WriteNetworkOpenApi", _
        "WriteNetworkRawPort", _
        "WriteNetworkSlp", _
        "WriteNetworkSmime", _
        "WriteNetworkSnmpSetting", _
        "WriteNetworkSsl", _
        "WriteNetworkTcpipGeneral", _
        "WriteNetworkTcpSocket", _
        "WriteNetworkWindowsNetwork", _
        "WriteOperationLevelSetting", _
        "WritePanelSetting", _
        "WritePowerSetting", _
        "WriteReferLicenceSetting", _
        "WriteScanSetting", _
        "WriteSystemSetting", _
        "WritePanelSetting", _
        "WriteTsiSetting", _
        "WriteWeeklyTimerSetting", _
        "WriteWorkingDaySetting", _
        "GetProgramPageName", _
        "WriteProgramPageName", _
        "GetEnableFunctionInfo2", _
        "GetDeviceInfoDetail_Ieee8021x", _
        "GetDeviceInfoDetail_CertificateVerification", _
        "GetDeviceInfoDetail_FaxSetting", _
        "DeleteTrackStatusMsg", _
        "SetTrackStatusMsg", _
        "DeleteUserStatusMsg", _
        "SetUserStatusMsg", _
        "CreateUserBoxStatusMsg", _
        "SetUserAuthDataStatusMsg", _
        "DeleteUserAuthDataStatusMsg", _
        "SetSMimeStatusMsg", _
        "DeleteSMimeStatusMsg", _
        "SetPhotoDataStatusMsg", _
        "SetAbbrStatusMsg", _
        "DeleteAbbrStatusMsg", _
        "SetGroupAbbrStatusMsg", _
        "DeleteGroupAbbrStatusMsg", _
        "DeleteProgramKeyStatusMsg", _
        "SetProgramKeyStatusMsg", _
        "SetPackageDataResult", _
        "UserBox", _
        "Photo", _
        "GetExternalCertificateInfo", _
        "GetConfigFile" _
    }
    ''' <summary>
    ''' Shared by all instances and rebuilt by every constructor call, so the most recent
    ''' construction wins. It is Nothing until the first instance is created.
    ''' </summary>
    Private Shared MessageResource As Hashtable

    ''' <summary>
    ''' Public and defaults to 0, so callers can change it on each instance.
    ''' </summary>
    Public AFTER_LOGIN_WAIT As Integer = 0

    Protected Const WORKINGDAY_GET_RANGE As Integer = 3

    Protected m_LastError As ESDKLIBERROR = ESDKLIBERROR.NO_ERROR
#End Region

#Region "進捗率イベント"

    Public Event OnProgressEvent As OnProgressEventEventHandler
    Protected m_ProgressValue As Double = 0
    ''' <summary>
    ''' Looks an id up in the shared table and returns "" for any id that is not among
    ''' MessageResourceTable. Because the table is filled by the constructor, at least one instance
    ''' must exist before this shared method is called.
    ''' </summary>
    Public Shared Function GetMessageResource(ByVal id As String) As String
        If Not MessageResource.Contains(id) Then Return ""
        Return Convert.ToString(MessageResource(id))
    End Function

    Protected Sub RaiseProgressEvent(ByVal progressValue As Double)
        ' Only the upper bound is clamped: 120 becomes 100, while a negative value is passed on
        ' unchanged.
        If progressValue > 100 Then progressValue = 100
        ' Listeners receive the target host address together with the value, so one handler can
        ' tell concurrent devices apart.
        RaiseEvent OnProgressEvent(Me.m_DeviceManagementInfo.HostAddress, progressValue)
    End Sub
#End Region


    Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String)
        ' Default protocol version used by InitAppReq unless a derived class changes it first.
        Me.m_OapVersion = New ExVersion()
        Me.m_OapVersion.Major = 3
        Me.m_OapVersion.Minor = 2
        Me.m_LogFolder = _LogFolder

        '*Logger_Log追加*:2015.02.02
        Me.myLogger = New Logger.CFileLogger(Me.m_LogFolder, Logger.CLogUtility.GetTimeStamp() + ".log")
        ' The file name is read back from the logger after creation, so LogFileName reports the
        ' exact name the logger chose.
        Me.m_LogFileName = myLogger.FileName
        '*Logger_Log追加*:2015.02.02
        Me.m_DataFolder = _DataFolder

        '成功失敗のメッセージ初期値
        Me.m_SuccessMessage = Logger.CResourceUtility.GetResourceMessage("Log.Success")
        ' These two strings become the prefix of every line written by log and rptlog.
        Me.m_FailureMessage = Logger.CResourceUtility.GetResourceMessage("Log.failure")

        ' リソースメッセージ取得
        MessageResource = New Hashtable
        ' Each id is resolved through CResourceUtility; what an id without a resource yields
        ' depends on that utility.
        For Each msg As String In MessageResourceTable
            MessageResource(msg) = Logger.CResourceUtility.GetResourceMessage(msg)
        Next

        '*LoadFile_DB未対応*
        Dim tcputil As New NetworkUtil.CTcpUtil()
        ' Must run before IPAddress is read, because this call fills in the address.
        tcputil.GetLocalGatewayAndSubnet()
        Me.m_MyAddress = tcputil.IPAddress
        'ランダム
        m_rnd = New Random(Convert.ToInt32((DateTime.Now.Ticks Mod 2147483647)))
    End Sub

    ''' <summary>
    ''' ログ出力メソッド
    ''' </summary>
    ''' <param name="sResourceID">リソースID。Resource.resxに登録されているID。</param>
    ''' <param name="bolSuccess">[true]Successログを出力。[false]Failログを出力</param>
    ''' <param name="param">リソースに登録されている文字列のフォーマットパラメータ</param>
    ''' <remarks>
    ''' ログヘッダーの成功失敗をに関する文字列は[m_SuccessMessage][m_FailureMessage]から取得される
    ''' </remarks>
    Protected Sub log(ByVal sResourceID As String, ByVal bolSuccess As Boolean, ByVal ParamArray param() As Object)
        ' Resolves sResourceID to a format string, fills it from param, prefixes the success or
        ' failure text and writes a user log line tagged with the device host and model.
        Dim strMessage As String
        Dim strLogType As String 'ログメッセージタイプ
        Dim strResultString As String

        If bolSuccess Then
            strResultString = m_SuccessMessage
        Else
            strResultString = m_FailureMessage
        End If

        ' The id is looked up directly through CResourceUtility, not through the shared
        ' MessageResource table, so ids outside MessageResourceTable also work here.
        Dim format As String = CResourceUtility.GetResourceMessage(sResourceID)

        ' With no parameters the resource text is used verbatim, so braces in it are not treated
        ' as format items; with parameters String.Format applies and a placeholder index beyond
        ' param raises FormatException.
        If param Is Nothing OrElse param.Length = 0 Then
            strMessage = format
        Else
            strMessage = String.Format(format, param)
        End If

        ' For example a failed call becomes "<failure text>:<message>".
        strMessage = strResultString + ":" + strMessage

        ' Success lines are tagged "I" and failures "E".
        strLogType = "I"
        If bolSuccess = False Then
            strLogType = "E"
        End If
        '*LoadFile_DB未対応*
        myLogger.UserLog(m_DeviceManagementInfo.HostAddress, m_DeviceManagementInfo.ModelName, strMessage, strLogType)


    End Sub
    ''' <summary>
    ''' ログ出力メソッド
    ''' </summary>
    ''' <param name="sMessage">ログメッセージ</param>
    ''' <param name="bolSuccess">[true]Successログを出力。[false]Failログを出力</param>
    ''' <remarks>
    ''' ログヘッダーの成功失敗をに関する文字列は[m_SuccessMessage][m_FailureMessage]から取得される
    ''' </remarks>
    Protected Sub rptlog(ByVal sMessage As String, ByVal bolSuccess As Boolean)
        ' Same output format as log, but takes a ready-made message instead of a resource id and
        ' does no formatting.
        Dim strMessage As String
        Dim strLogType As String 'ログメッセージタイプ
        Dim strResultString As String

        If bolSuccess Then
            strResultString = m_SuccessMessage
        Else
            strResultString = m_FailureMessage
        End If

        ' The message is used exactly as given, with no resource lookup or placeholder
        ' substitution.
        strMessage = sMessage

        strMessage = strResultString + ":" + strMessage

        strLogType = "I"
        If bolSuccess = False Then
            strLogType = "E"
        End If
        '*LoadFile_DB未対応*
        myLogger.UserLog(m_DeviceManagementInfo.HostAddress, m_DeviceManagementInfo.ModelName, strMessage, strLogType)


    End Sub

    ''' <summary>
    ''' CSDKLIBERRORの値を指定するプロパティです。
    ''' </summary>
    ''' <value>ESDKLIBERRORの値</value>
    ''' <returns>ESDKLIBERROR</returns>
    ''' <remarks></remarks>
    Public Property LastError() As ESDKLIBERROR
        Get
            Return m_LastError
        End Get
        Set(ByVal value As ESDKLIBERROR)
            m_LastError = value
        End Set
    End Property

    ''' <summary>
    ''' 処理状況を返します。
    ''' </summary>
    ''' <value>処理状況コード</value>
    ''' <remarks></remarks>
    Public Event NowExcutingStatus As NowExcutingStatusEventHandler
    ''' <summary>
    ''' Fixed list of 28 dotted object-identifier strings, held once for all instances.
    ''' </summary>
    Private Shared TargetSysOIDTable() As String = { _
                    "1.3.6.1.4.1.18334.1.1.1.2.1.101.2", _
                    "1.3.6.1.4.1.18334.1.1.1.2.1.101.3", _
                    "1.3.6.1.4.1.18334.1.1.1.2.1.102.2", _
                    "1.3.6.1.4.1.18334.1.1.1.2.1.102.3", _
                    "1.3.6.1.4.1.18334.1.1.1.2.1.108.2", _
                    "1.3.6.1.4.1.18334.1.1.1.2.1.108.3", _
                    "1.3.6.1.4.1.18334.1.1.1.2.1.109.2", _
                    "1.3.6.1.4.1.18334.1.1.1.2.1.109.3", _
                    "1.3.6.1.4.1.18334.1.1.1.2.1.110.2", _
                    "1.3.6.1.4.1.18334.1.1.1.2.1.110.3", _
                    "1.3.6.1.4.1.18334.1.1.1.2.1.111.2", _
                    "1.3.6.1.4.1.18334.1.1.1.2.1.111.3", _
                    "1.3.6.1.4.1.18334.1.1.1.2.1.112.2", _
                    "1.3.6.1.4.1.18334.1.1.1.2.1.112.3", _
                    "1.3.6.1.4.1.18334.1.2.1.2.1.101.2", _
                    "1.3.6.1.4.1.18334.1.2.1.2.1.101.3", _
                    "1.3.6.1.4.1.18334.1.2.1.2.1.102.2", _
                    "1.3.6.1.4.1.18334.1.2.1.2.1.102.3", _
                    "1.3.6.1.4.1.18334.1.2.1.2.1.108.2", _
                    "1.3.6.1.4.1.18334.1.2.1.2.1.108.3", _
                    "1.3.6.1.4.1.18334.1.2.1.2.1.109.2", _
                    "1.3.6.1.4.1.18334.1.2.1.2.1.109.3", _
                    "1.3.6.1.4.1.18334.1.2.1.2.1.110.2", _
                    "1.3.6.1.4.1.18334.1.2.1.2.1.110.3", _
                    "1.3.6.1.4.1.18334.1.2.1.2.1.111.2", _
                    "1.3.6.1.4.1.18334.1.2.1.2.1.111.3", _
                    "1.3.6.1.4.1.18334.1.2.1.2.1.112.2", _
                    "1.3.6.1.4.1.18334.1.2.1.2.1.112.3" _
                    }

    Private Const OPENAPI_MAJOR_VERSION As String = "5"
    Private Const OPENAPI_MINOR_VERSION As String = "5"


    ''' <summary>
    '''  前回APIのSDKエラーコードを返します。
    ''' </summary>
    ''' <value>long</value>
    ''' <returns>long</returns>
    ''' <remarks></remarks>
    Public Property LastSdkError() As Integer
        Get
            If Not m_Fault Is Nothing Then
                Return -1
            End If
            Return -1
        End Get
        Set(ByVal value As Integer)
            Fault.faultcode = value
        End Set
    End Property

    ''' <summary>
    ''' wsdlがキャッシュされているパスを返します。
    ''' </summary>
    ''' <value>なし</value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property WsdlCacheFolderPath() As String
        Get
            ' Built by plain concatenation; with no data folder set, VB string + treats Nothing as
            ' empty and the result is just "\WsdlCache".
            Return m_DataFolder + "\WsdlCache"
        End Get
    End Property

    ''' <summary>
    ''' GetControllerInfで取得した情報を格納したCDeviceを返すRead-Onlyプロパティです。
    ''' </summary>
    ''' <value></value>
    ''' <returns>CDeviceオブジェクト</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property LoadDevice() As CDevice
        Get
            ' Returns the same field as TargetDevice, so a device assigned through TargetDevice is
            ' what LoadDevice returns.
            Return Me.m_targetDevice
        End Get
    End Property

    Public Property TargetDevice() As CDevice
        Get
            Return Me.m_targetDevice
        End Get
        Set(ByVal value As CDevice)
            Me.m_targetDevice = value
        End Set
    End Property

    ''' <summary>
    ''' LoadFile_DB,LoadDBで取得した、DataBaseに登録している機器名称です。
    ''' </summary>
    ''' <value>機器IDを指定します。</value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Property RegisteredMfpName() As String
        Get
            Return Me.m_RegisteredMfpName
        End Get
        Set(ByVal value As String)
            Me.m_RegisteredMfpName = value
        End Set
    End Property

    ''' <summary>
    ''' ログファイル名を返します。
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property LogFileName() As String
        Get
            ' Fixed at construction; it does not change during the instance's life.
            Return Me.m_LogFileName
        End Get
    End Property

    Public ReadOnly Property Result() As Boolean
        Get
            ' Starts False.
            Return m_Result
        End Get
    End Property

    Protected m_LogStatusString As String = ""
    ''' <summary>
    ''' ログの内容の強制終了理由を返します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property LogStatusString() As String
        Get
            ' "" and Nothing are handled differently: an empty field returns "", while Nothing
            ' falls through to the Else branch and is returned as Nothing.
            If "".Equals(m_LogStatusString) Then
                Return ""
            Else
                Return m_LogStatusString
            End If
        End Get
    End Property

    ''' <summary>
    ''' Public fields that start as "" and are not reset by anything in this class.
    ''' </summary>
    Public LastOapError_FaultRequest As String = ""
    Public LastOapError_ErrorDetails As String = ""

    ''' <summary>
    ''' 前回コールされたAPIの名称を取得します。
    ''' </summary>
    ''' <value></value>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property LastErrorApi() As String
        Get
            Return Me.m_LastErrorApi
        End Get
    End Property

    ''' <summary>
    ''' ControllerのIPアドレスを指定します。
    ''' </summary>
    ''' <value>IPアドレス</value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property HostAddress() As String
        Get
            ' Reads and writes m_DeviceManagementInfo directly, so that object must already exist
            ' on both paths.
            Return Me.m_DeviceManagementInfo.HostAddress
        End Get
        Set(ByVal value As String)
            Me.m_DeviceManagementInfo.HostAddress = value
        End Set
    End Property

    ''' <summary>
    ''' OapUserNameを指定します。
    ''' </summary>
    ''' <value>Oapユーザー名</value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property OapUserName() As String
        Get
            Return Me.m_OapUserName
        End Get
        Set(ByVal value As String)
            Me.m_OapUserName = value
        End Set
    End Property

    ''' <summary>
    ''' OapPasswordを指定します。
    ''' </summary>
    ''' <value>Oapのパスワード</value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property OapPassword() As String
        Get
            Return Me.m_OapPassword
        End Get
        Set(ByVal value As String)
            Me.m_OapPassword = value
        End Set
    End Property

    ''' <summary>
    ''' ログ領域が役75%を上回った際にログの収集を中止する設定の取得、設定を行います。 
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Property AbortWithAuditLogNearFull() As Boolean
        Get
            Return m_AbortWithAuditLogNearFull
        End Get
        Set(ByVal value As Boolean)
            m_AbortWithAuditLogNearFull = value
        End Set
    End Property

    ''' <summary>
    ''' Faultの値を返すRead-Onlyプロパティです。
    ''' </summary>
    ''' <value>無し</value>
    ''' <returns>CFaultオブジェクト</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Fault() As CFault
        Get
            ' Nothing when no fault is held; ErrorDetail uses this same field.
            Return Me.m_Fault
        End Get
    End Property

    ''' <summary>
    ''' Ssl通信のフラグを返します。
    ''' </summary>
    ''' <value>無し</value>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property IsCommunicatedBySSL() As Boolean
        Get
            ' Reports the flag InitAppReq passes to AppRequest.
            Return Me.m_Ssl
        End Get
    End Property

    Public ReadOnly Property ErrorDetail() As String
        Get
            ' Produces one line of text, for example "faultcode:X faultstring:Y FaultRequest:R
            ' ErrorDetails:D ErrorDescription:E". The faultstring and ErrorDescription parts are
            ' left out when they are Nothing.
            If Not m_Fault Is Nothing Then
                Dim errorString As StringBuilder = New StringBuilder
                errorString.Append("faultcode:")
                errorString.Append(m_Fault.faultcode)
                If Not m_Fault.faultstring Is Nothing Then
                    errorString.Append(" faultstring:")
                    errorString.Append(m_Fault.faultstring)
                End If
                errorString.Append(" FaultRequest:")
                errorString.Append(m_Fault.detail.Result.FaultRequest)
                errorString.Append(" ErrorDetails:")
                errorString.Append(m_Fault.detail.Result.ErrorDetails)
                If Not m_Fault.detail.Result.ErrorDescription Is Nothing Then
                    errorString.Append(" ErrorDescription:")
                    errorString.Append(m_Fault.detail.Result.ErrorDescription)
                End If
                ' The rebuilt text is stored in m_ErrorDetail each time, so the property always
                ' reflects the current m_Fault.
                m_ErrorDetail = errorString.ToString
            Else
                m_ErrorDetail = ""
            End If
            Return m_ErrorDetail
        End Get
    End Property

    Public Function InitAppReq() As Boolean
        ' Returns False without touching m_Req when the host address is Nothing or "", so callers
        ' must check the result before using m_Req.
        If Me.m_DeviceManagementInfo.HostAddress Is Nothing OrElse "".Equals(Me.m_DeviceManagementInfo.HostAddress) Then
            Return False
        End If
        ' Host, port, SSL flag, OpenApiInfo credentials and version are captured at this point, so
        ' later changes to any of them need another call to InitAppReq.
        Me.m_Req = New AppRequest.AppRequest(Me.m_DeviceManagementInfo.HostAddress, _
                            Me.m_Port, _
                            Me.m_Ssl, _
                            Me.m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName, _
                            Me.m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword, _
                            m_OapVersion)
        ' Timeout is applied once, right after creation.
        Me.m_Req.Timeout = m_TimeOut
        ' OpenApi通信API設定レジストリ値を取得
        '現行処理を残す
        ' レジストリの値がなんであれ実行
        m_FileWriteThreshold = GetFileWriteThreshold()
        ' lockの追加によりtrueに設定
        Me.m_Req.KeepAlive = True

        ' Uses the current version, so the default 3.2 produces a namespace ending in "-3-2".
        m_MessageNamespace = String.Format("http://www.dradevio.com/service/OpenAPI-{0}-{1}", m_OapVersion.Major, m_OapVersion.Minor)

        ' The file log is attached only when the debug switch is on; otherwise m_OpenApiLog and
        ' m_Req.Log are left as they are.
        If Me.IsWriteDebugLog() Then
            m_OpenApiLog = New LoggingToFile()
            m_OpenApiLog.BaseFolder = Me.m_LogFolder
            Me.m_Req.Log = Me.m_OpenApiLog
        End If

        ' True only means the request object was built; no connection has been attempted yet.
        Return True
    End Function

    ''' <summary>
    ''' Parses the string from CRegUtil and returns -1 when it is Nothing, empty or not an integer,
    ''' so callers can treat -1 as "not configured".
    ''' </summary>
    Private Function GetApiRetryCount() As Integer
        Dim sValue As String = ""
        Dim ret As Integer = -1

        '現行処理を残す
        sValue = CRegUtil.getApiRetryRegistry()

        If Not Integer.TryParse(sValue, ret) Then
            ret = -1
        End If
        Return ret
    End Function

    Private Function GetFileWriteThreshold() As Integer
        Dim sValue As String = ""
        Dim ret As Integer = -1
        '現行処理を残す
        sValue = CRegUtil.getFileWriteThresholdRegistry()
        ' A missing or non-numeric value falls back to 300; any parsable value, including 0 or a
        ' negative number, is used as it is.
        If Not Integer.TryParse(sValue, ret) Then
            '現行処理の値は300
            ret = 300
        End If
        Return ret
    End Function

    Protected m_FileWriteThreshold As Integer = 0

    Protected m_Ipv6 As Boolean = False

    Public ReadOnly Property FileWriteCount() As Integer
        Get
            ' When m_Ipv6 is set, -1 is reported instead of the threshold.
            If m_Ipv6 Then
                Return -1
            End If
            Return m_FileWriteThreshold
        End Get
    End Property

    ''' <summary>
    ''' 前回実行したAPI遅延時間を設定します。
    ''' </summary>
    ''' <returns>Interger</returns>
    ''' <remarks></remarks>
    Private Function GetApiDelay() As Integer
        ' Same parsing as GetApiRetryCount: -1 whenever the string does not parse as an integer.
        Dim sValue As String = ""
        Dim ret As Integer = -1

        '現行処理を残す
        sValue = CRegUtil.getApiDelayRegistry()

        If Not Integer.TryParse(sValue, ret) Then
            ret = -1
        End If
        Return ret
    End Function

    Protected m_DeviceSerialNumber As String

    ''' <summary>
    ''' レジストリよりデバックログ出力のON,OFF切り替えを行う
    ''' </summary>
    ''' <returns>True:on/False:off</returns>
    ''' <remarks></remarks>
    Private Function IsWriteDebugLog() As Boolean
        Dim isWrite As Boolean = False
        Dim sValue As String = ""
        Dim ret As Integer = -1

        '現行処理を残す
        sValue = CRegUtil.getDebugRegistry()

        ' Nothing means the setting is absent, so debug logging stays off.
        If sValue Is Nothing Then
            Return isWrite
        Else
            ' Only a positive integer turns logging on: "1" gives True, while "0", "-2" or "abc"
            ' give False.
            If Integer.TryParse(sValue, ret) AndAlso 0 < ret Then
                isWrite = True
            End If
            Return isWrite
        End If

    End Function

    'V4で追加　2014.03.25
    Protected m_HashTableFileID As Hashtable
    ''' <summary>
    ''' Attached to m_Req by InitAppReq when the debug switch is on; otherwise it stays Nothing.
    ''' </summary>
    <CLSCompliant(False)> _
    Protected m_OpenApiLog As LoggingToFile


    ''' <summary>
    ''' Public error identifier string, available to callers of this class.
    ''' </summary>
    Public Const E_GENERALBREACHPASSWORDRULES As String = "GeneralBreachPasswordRules"

    Protected m_HddState As Boolean
    Protected m_SysOID_Collection As CDeviceKeyCollection
End Class

End Namespace
