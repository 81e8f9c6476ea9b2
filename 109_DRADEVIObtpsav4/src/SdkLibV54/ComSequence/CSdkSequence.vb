' Serves as the abstract, partial base for device sequences, holding the connection settings,
' logging helpers, progress reporting and error state that derived sequences share. The
' constructor creates a timestamped file logger, fills the shared message table from resources,
' records the local address and seeds a random generator. Once m_DeviceManagementInfo and its host
' address are set, InitAppReq builds the request object from the port, SSL flag, timeout,
' credentials and API version, and reads registry-backed thresholds. Fault data held in m_Fault is
' read through Fault, ErrorDetail and LogStatusString, while log and rptlog write user log lines
' tagged with the device host and model.
Imports System.Collections.Specialized
Imports System.Text
Imports DRADEVIO.OpenAPISDK.Common.Logging
Imports DRADEVIO.OpenAPISDK.V2.Common.Logging
Imports DRADEVIO.OpenAPISDK.V3.Common.DataModels
Imports Osd = DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.V2.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.V3.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV54.DeviceApplication
Imports DRADEVIO.bt.psa.v4.DataObjectV54.DeviceGroup
Imports DRADEVIO.bt.psa.v4.DataObjectV54.DeviceAccess
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Package
Imports DRADEVIO.bt.psa.v4.DataObjectV54.ExecutionProcess
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Schedule
Imports DRADEVIO.bt.psa.v4.Utility.NetworkUtil
Imports DRADEVIO.bt.psa.v4.Data
Imports Xml = DRADEVIO.bt.psa.v4.DataConverter.Xml
Imports Constants = DRADEVIO.bt.psa.v4.Constants
Imports DRADEVIO.bt.psa.v4.Utility.ActiveDirectoryUtil
Imports System.Management
Namespace SdkLibV54.ComSequence
Partial Public MustInherit Class CSdkSequence
#Region "Attribute"

    '全てのシーケンスクラスで必須の変数
    Protected m_CallBackPort As Integer = CSetting.GetDevReqPort() '動的利用ポート番号
    Protected m_CallBackPortSsl As Integer = CSetting.GetDevReqPortSSL()    'SSLを使用するジョブ用のコールバックポート番号
    ''' <summary>
    ''' Has no initializer and is not assigned in the constructor, so it stays 0 until a sequence
    ''' picks one of the two ports above.
    ''' </summary>
    Protected m_CurrentCallbackPort As Integer 'シーケンスにおいて、使用するコールバックポート番号（CallbackPort又はCallbackPortSsl）
    ''' <summary>
    ''' LogStatusString compares a fault's ErrorDetails against this exact text to report a full
    ''' log.
    ''' </summary>
    Public Const OPENAPI_ERROR_OverInspectLogLimit As String = "GeneralOverInspectLogLimit"
    Protected m_CreateUserBoxAuto As Boolean = False        'ユーザー登録時にボックスの登録も行うかのフラグ
    Protected m_BoxNameToUserName As Boolean = False
    Private m_IsReadedAdminSet As Boolean = False
    Private m_IsReadedNetWorkSet As Boolean = False
    '製品種別による情報

    Protected m_DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
    ''' <summary>
    ''' Before and after snapshots of the device data, kept side by side so a sequence can compare
    ''' the state before and after a change.
    ''' </summary>
    Protected m_BeforeDeviceData As CDeviceData              ' 変更前取得データ
    Protected m_AfterDeviceData As CDeviceData                ' 変更後取得データ
    Protected m_RegisteredMfpName As String
    'OpenAPI.LIBの操作に必要な変数
    ''' <summary>
    ''' Default device port and SSL flag, passed to AppRequest by InitAppReq.
    ''' </summary>
    Protected m_Port As Integer = 50001                    '装置へのアクセスポート
    Protected m_Ssl As Boolean = False                    'SSLアクセスの有無
    ''' <summary>
    ''' Passed to the request object as its Timeout in InitAppReq; the same default of 300000
    ''' applies to every sequence unless a subclass changes it.
    ''' </summary>
    Protected m_TimeOut As Integer = 300000                '装置へのアクセスタイムアウト
    ''' <summary>
    ''' These stored credentials are exposed through OapUserName and OapPassword, but InitAppReq
    ''' takes its credentials from m_DeviceManagementInfo.OpenApiInfo, not from these fields.
    ''' </summary>
    Protected m_OapUserName As String = ""
    Protected m_OapPassword As String = ""
    Protected m_Result As Boolean = False                    'OpenApi処理結果
    Protected m_ErrorDetail As String                    'OpenApi処理例外発生時のエラー詳細
    ''' <summary>
    ''' Exposed read-only through LastErrorApi.
    ''' </summary>
    Protected m_LastErrorApi As String                  '最後に実行された API の名前

    'ログに必要な変数
    Protected m_LogFolder As String                        'ログファイル格納フォルダ名
    ''' <summary>
    ''' Set from the logger's FileName in the constructor, so it is the timestamped name the logger
    ''' actually chose.
    ''' </summary>
    Protected  m_LogFileName As String          'ログファイル名
    Protected m_DataFolder As String                        'データファイル格納フォルダ名
    Protected m_SuccessMessage As String
    Protected m_FailureMessage As String
    ''' <summary>
    ''' Created empty with each instance; nothing in the constructor fills it.
    ''' </summary>
    Protected m_SupportApiList As StringCollection = New StringCollection()  'サポートされているOpenAPIのリスト
    Protected m_FileID As Integer
    Public Const FILEID_LAST As Integer = 9999
    Protected m_MyAddress As String
    Protected m_ProductName As String
    Protected m_rnd As System.Random
    '共通

    ''監査ログ（セキュリティ）ボリューム枯渇時にエラーにするかどうか
    Protected m_AbortWithAuditLogNearFull As Boolean = False

    '最後に LogStatus を取得した時に得られた状態
    Protected m_LogStatusString As String = ""

    ' Save the FaultRequest and ErrorDetails string from OPEN API exceptions
    Public LastOapError_FaultRequest As String = ""
    Public LastOapError_ErrorDetails As String = ""
    ''' <summary>
    ''' Stays 0 until InitAppReq reads the registry threshold; FileWriteCount reports this value
    ''' unless the device is addressed over IPv6.
    ''' </summary>
    Protected m_FileWriteThreshold As Integer = 0
    ''' <summary>
    ''' When true, FileWriteCount returns -1 in place of the threshold.
    ''' </summary>
    Protected m_Ipv6 As Boolean = False
    Protected m_DeviceSerialNumber As String

    Protected m_HashTableFileID As Hashtable


    <CLSCompliant(False)> _
    Protected m_OpenApiLog As OpenAPISDK.Common.Logging.LoggingToFile

    Public Const E_GENERALBREACHPASSWORDRULES As String = "GeneralBreachPasswordRules"

    Protected m_HddState As Boolean

    'データオブジェクト追加対応(2010Ver)
    Protected m_SysOID_Collection As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKeyCollection

    ''' <summary>
    ''' Plain pass-through to m_SysOID_Collection with no validation; a Nothing value is stored as
    ''' given.
    ''' </summary>
    Public Property SysOID_Collection() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKeyCollection
        Get
            Return m_SysOID_Collection
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKeyCollection)
            Me.m_SysOID_Collection = value
        End Set
    End Property

    '■---------------------------------------------------------------------------------------------
    '■ Progress Event
    '■   Return the current progress
    '■---------------------------------------------------------------------------------------------
    Protected m_ProgressValue As Double = 0
    Public Event OnProgressEvent As OnProgressEventEventHandler

    ''' <summary>
    ''' Resource ids that the constructor resolves into MessageResource. Two ids, WritePanelSetting
    ''' and SetPackageDataResult, appear twice, and because the Hashtable Item setter replaces any
    ''' existing entry, the repeats simply write the same text again.
    ''' </summary>
    Private Shared MessageResourceTable As String() = New String() { _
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
    ''' Shared by every instance and rebuilt from scratch by each constructor call, so the last
    ''' constructed instance determines its contents.
    ''' </summary>
    Private Shared MessageResource As Hashtable

    ''' <summary>
    ''' Depends on MessageResource having been built, which only the constructor does, so at least
    ''' one instance must exist before this is called. An id that is not in the table yields ""
    ''' rather than Nothing.
    ''' </summary>
    Public Shared Function GetMessageResource(ByVal id As String) As String
        If MessageResource.Contains(id) Then
            Return Convert.ToString(MessageResource.Item(id))
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Only values above 100 are clamped, so 130 becomes 100 while negative values pass through
    ''' unchanged. The event carries the host address, so m_DeviceManagementInfo must already be
    ''' set.
    ''' </summary>
    Protected Sub RaiseProgressEvent(ByVal progressValue As Double)
        If progressValue > 100 Then
            progressValue = 100
        End If
        RaiseEvent OnProgressEvent(Me.m_DeviceManagementInfo.HostAddress, progressValue)
    End Sub
    '■---------------------------------------------------------------------------------------------
    '■ Constructor
    '■     
    '■     
    '■---------------------------------------------------------------------------------------------
    Public AFTER_LOGIN_WAIT As Integer = 0
    Protected Const WORKINGDAY_GET_RANGE As Integer = 3
    Protected m_LastError As ESDKLIBERROR
    Private Const OPENAPI_MAJOR_VERSION As String = "5"
    Private Const OPENAPI_MINOR_VERSION As String = "4"

    Private Shared TargetSysOIDTable As String() = New String() { _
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

    ''' <summary>
    ''' Runs the set-up steps in order: error reset, default API version, logger, success and
    ''' failure labels, message table, local address, then the random seed.
    ''' </summary>
    Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String)

        m_LastError = ESDKLIBERROR.NO_ERROR

        'API のデフォルトバージョンは 3.2 とする
        m_OapVersion = New Osd.ExVersion
        m_OapVersion.Major = 3
        m_OapVersion.Minor = 2

        'パス設定
        m_LogFolder = _LogFolder

        'ロガーインスタンス設定
        myLogger = New Logger.CFileLogger(m_LogFolder, Logger.CLogUtility.GetTimeStamp() & ".log")
        m_LogFileName = myLogger.FileName

        'データパス設定
        m_DataFolder = _DataFolder

        ' Cached once here so that log and rptlog can prefix each line without looking these
        ' labels up again.
        m_SuccessMessage = Logger.CResourceUtility.GetResourceMessage("Log.Success")
        m_FailureMessage = Logger.CResourceUtility.GetResourceMessage("Log.failure")


        ' The table is replaced rather than cleared, so an instance that is still reading the old
        ' table keeps a complete copy while the new one is filled.
        MessageResource = New Hashtable
        For Each id As String In MessageResourceTable
            MessageResource.Item(id) = Logger.CResourceUtility.GetResourceMessage(id)
        Next

        ' The local address is read from the utility after GetLocalGatewayAndSubnet has run and is
        ' kept as m_MyAddress.
        Dim tcpUtil As New CTcpUtil
        tcpUtil.GetLocalGatewayAndSubnet()
        m_MyAddress = tcpUtil.IPAddress

        ' Ticks Mod Int32.MaxValue always lies between 0 and 2147483646, so Convert.ToInt32 cannot
        ' overflow. For example, ticks of 2147483650 give a seed of 3.
        m_rnd = New Random(Convert.ToInt32(DateTime.Now.Ticks Mod Int32.MaxValue))

    End Sub

    Public Property LastError() As ESDKLIBERROR
        Get
            Return m_LastError
        End Get
        Set(ByVal value As ESDKLIBERROR)
            m_LastError = value
        End Set
    End Property

    '■---------------------------------------------------------------------------------------------
    '■ FileWriteCount
    '■     
    '■     
    '■     
    '■     
    '■     
    '■---------------------------------------------------------------------------------------------
    Public ReadOnly Property FileWriteCount() As Integer
        Get
            If m_Ipv6 Then
                Return -1
            Else
                Return m_FileWriteThreshold
            End If
        End Get
    End Property

#End Region

#Region "private"

    '■---------------------------------------------------------------------------------------------
    '■ log
    '■     内部変数（内部状態）の変更内容をログファイルに出力する
    '■     
    '■     
    '■     
    '■---------------------------------------------------------------------------------------------
    Protected Sub log(ByVal sResourceID As String, ByVal bolSuccess As Boolean, ByVal ParamArray param() As Object)
        Dim logMessage As String
        Dim successMessage As String
        Dim message As String
        Dim level As String


        If bolSuccess Then
            successMessage = Me.m_SuccessMessage
        Else
            successMessage = Me.m_FailureMessage
        End If

        message = Logger.CResourceUtility.GetResourceMessage(sResourceID)

        If param Is Nothing OrElse param.Length = 0 Then
            logMessage = message
        Else
            logMessage = String.Format(message, param)
        End If

        logMessage = successMessage & ":" & logMessage

        level = "I"
        If Not bolSuccess Then
            level = "E"
        End If

        If logMessage Is Nothing = False Then logMessage.Equals("")
        ' Requires m_DeviceManagementInfo to be set, because the host address and model name are
        ' dereferenced for every line.
        myLogger.UserLog(Me.m_DeviceManagementInfo.HostAddress, Me.m_DeviceManagementInfo.ModelName, logMessage, level)
    End Sub
    '■---------------------------------------------------------------------------------------------
    '■ rptlog
    '■     外部パラメータの変更内容をログファイルに出力する
    '■     
    '■     
    '■     
    '■---------------------------------------------------------------------------------------------
    Protected Sub rptlog(ByVal sMessage As String, ByVal bolSuccess As Boolean)
        Dim logMessage As String
        Dim successMessage As String
        Dim message As String
        Dim level As String

        If bolSuccess Then
            successMessage = Me.m_SuccessMessage
        Else
            successMessage = Me.m_FailureMessage
        End If

        message = sMessage
        logMessage = successMessage & ":" & message

        level = "I"
        If Not bolSuccess Then
            level = "E"
        End If
        If logMessage Is Nothing = False Then logMessage.Equals("")
        myLogger.UserLog(Me.m_DeviceManagementInfo.HostAddress, Me.m_DeviceManagementInfo.ModelName, logMessage, level)
    End Sub
#End Region

#Region "public"
#Region "データプロパティ"
    ''' <summary>
    ''' The getter returns -1 whether or not a fault exists. The setter writes into the current
    ''' fault's faultcode, so it needs m_Fault to be set already.
    ''' </summary>
    Public Property LastSdkError() As Integer
        Get
            If Not m_Fault Is Nothing Then
                Return -1                '正確ではないが互換保持する。
            End If
            Return -1
        End Get
        Set(ByVal Value As Integer)
            Fault.faultcode = CStr(Value)
        End Set
    End Property

    ''' <summary>
    ''' Simple concatenation with no path normalisation, so a data folder of "C:\data" gives
    ''' "C:\data\WsdlCache", and a folder that already ends in "\" gets a doubled separator.
    ''' </summary>
    Public ReadOnly Property WsdlCacheFolderPath() As String
        Get
            Return (m_DataFolder & "\WsdlCache")
        End Get
    End Property

    ''' <summary>
    ''' Reads the same m_targetDevice field as TargetDevice, so a value assigned through
    ''' TargetDevice is also what LoadDevice returns.
    ''' </summary>
    Public ReadOnly Property LoadDevice() As DataObjectV54.CDevice
        Get
            Return m_targetDevice
        End Get
    End Property

    Public Property TargetDevice() As DataObjectV54.CDevice
        Get
            Return m_targetDevice
        End Get
        Set(ByVal Value As DataObjectV54.CDevice)
            m_targetDevice = Value
        End Set
    End Property

    Public Property RegisteredMfpName() As String
        Get
            Return m_RegisteredMfpName
        End Get
        Set(ByVal MfpName As String)
            m_RegisteredMfpName = MfpName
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

    '■---------------------------------------------------------------------------------------------
    '■ LogStatusString
    '■     装置のログ状態を文字列で取得する
    '■    
    '■ Get():
    '■   
    '■ Parameters:
    '■   なし
    '■ Returns:
    '■   Full: ログが満杯です
    '■   NearFull: ログがほぼ満杯です
    '■   "": 前態は不明
    '■---------------------------------------------------------------------------------------------
    Public ReadOnly Property LogStatusString() As String
        Get
            ' A cached status that is not empty always wins. Only when it is empty does the
            ' property inspect the fault, walking every level with a null check so that a partial
            ' fault yields "" instead of throwing.
            If "".Equals(m_LogStatusString) Then
                If Not m_Fault Is Nothing Then
                    If Not m_Fault.detail Is Nothing Then
                        If Not m_Fault.detail.Result Is Nothing Then
                            ' This fault path can report only "Full"; "NearFull" must come from
                            ' the cached m_LogStatusString.
                            If OPENAPI_ERROR_OverInspectLogLimit.Equals(m_Fault.detail.Result.ErrorDetails) Then
                                Return "Full"
                            End If
                        End If
                    End If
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
    ''' Delegates straight to m_DeviceManagementInfo, which must be assigned before this property is
    ''' read or set.
    ''' </summary>
    Public Property HostAddress() As String
        Get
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
        Set(ByVal UserName As String)
            m_OapUserName = UserName
        End Set
    End Property

    Public Property OapPassword() As String
        Get
            Return m_OapPassword
        End Get
        Set(ByVal Password As String)
            m_OapPassword = Password
        End Set
    End Property

    Public Property AbortWithAuditLogNearFull() As Boolean
        Get
            Return m_AbortWithAuditLogNearFull
        End Get
        Set(ByVal value As Boolean)
            m_AbortWithAuditLogNearFull = value
        End Set
    End Property

    Public ReadOnly Property Fault() As Data.CFault
        Get
            Return Me.m_Fault
        End Get
    End Property

    ''' <summary>
    ''' Reflects the configured m_Ssl flag that InitAppReq passes to the request, not a property of
    ''' any connection that was opened.
    ''' </summary>
    Public ReadOnly Property IsCommunicatedBySSL() As Boolean
        Get
            Return m_Ssl
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds the text on every read and stores it in m_ErrorDetail. With faultcode "X", no
    ''' faultstring, FaultRequest "R", ErrorDetails "D" and no description, the result is
    ''' "faultcode:X FaultRequest:R ErrorDetails:D".
    ''' </summary>
    Public ReadOnly Property ErrorDetail() As String
        Get
            If Not Me.m_Fault Is Nothing Then

                Dim sb As New StringBuilder()
                sb.Append("faultcode:")
                sb.Append(Me.m_Fault.faultcode)
                If Not Me.m_Fault.faultstring Is Nothing Then
                    sb.Append(" faultstring:")
                    sb.Append(Me.m_Fault.faultstring)
                End If
                sb.Append(" FaultRequest:")
                ' faultstring and ErrorDescription are null-checked, but detail and detail.Result
                ' are dereferenced directly, so any fault that reaches this property must carry
                ' both.
                sb.Append(Me.m_Fault.detail.Result.FaultRequest)
                sb.Append(" ErrorDetails:")
                sb.Append(Me.m_Fault.detail.Result.ErrorDetails)
                If Not Me.m_Fault.detail.Result.ErrorDescription Is Nothing Then
                    sb.Append(" ErrorDescription:")
                    sb.Append(Me.m_Fault.detail.Result.ErrorDescription)
                End If
                m_ErrorDetail = sb.ToString()
            Else
                m_ErrorDetail = ""
            End If
            Return m_ErrorDetail
        End Get
    End Property
#End Region
#Region "データメソッド"
    ''' <summary>
    ''' Returns False and leaves m_Req untouched when the host address is Nothing or empty.
    ''' Otherwise it creates a new request on every call, sets its timeout, refreshes the file-write
    ''' threshold and the message namespace, and attaches a debug logger when the registry asks for
    ''' one.
    ''' </summary>
    Public Function InitAppReq() As Boolean
        If Me.m_DeviceManagementInfo.HostAddress Is Nothing OrElse "".Equals(Me.m_DeviceManagementInfo.HostAddress) Then Return False
        ' Credentials come from OpenApiInfo on the device management info, not from OapUserName
        ' and OapPassword, so setting those properties does not change what this request uses.
        m_Req = New OpenAPISDK.BaseLayer.AppRequest.AppRequest(Me.m_DeviceManagementInfo.HostAddress, m_Port, m_Ssl, m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName, m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword, m_OapVersion)
        m_Req.Timeout = m_TimeOut
        m_FileWriteThreshold = GetFileWriteThreshold()
        m_Req.KeepAlive = True  '現状は本メソッドを利用している全てのシーケンスにおいてTrueとする。

        ' The major and minor numbers are joined with hyphens, so the default version 3.2 gives a
        ' namespace ending in "OpenAPI-3-2".
        m_MessageNamespace = String.Format("http://www.dradevio.com/service/OpenAPI-{0}-{1}", m_OapVersion.Major, m_OapVersion.Minor)

        'デバックログの場合、OpenApiのログファイルをセット
        If IsWriteDebugLog() = True Then
            ' Each call that has debug logging enabled creates a new file log in m_LogFolder and
            ' replaces any earlier one held in m_OpenApiLog.
            m_OpenApiLog = New OpenAPISDK.Common.Logging.LoggingToFile
            m_OpenApiLog.BaseFolder = m_LogFolder
            m_Req.Log = m_OpenApiLog
        End If

        Return True
    End Function

    ''' <summary>
    ''' Integer.TryParse stores 0 in retryCount when it fails, so the value is set back to -1
    ''' afterwards; a missing or non-numeric registry value therefore gives -1, not 0.
    ''' </summary>
    Private Function GetApiRetryCount() As Integer
        Dim retryCount As Integer
        Dim retryCountStr As String
        retryCount = -1
        retryCountStr = ""
        retryCountStr = CRegUtil.getApiRetryRegistry()
        If Integer.TryParse(retryCountStr, retryCount) = False Then
            retryCount = -1
        End If
        Return retryCount
    End Function

    ''' <summary>
    ''' Uses the same parse pattern as GetApiRetryCount, but an unparsable value falls back to 300.
    ''' A parsable value is returned as is, so "0" or a negative number passes through.
    ''' </summary>
    Private Function GetFileWriteThreshold() As Integer
        Dim retryCount As Integer
        Dim retryCountStr As String
        retryCount = -1
        retryCountStr = ""
        retryCountStr = CRegUtil.getFileWriteThresholdRegistry()
        If Integer.TryParse(retryCountStr, retryCount) = False Then
            retryCount = 300
        End If
        Return retryCount
    End Function

    ''' <summary>
    ''' An unparsable registry value yields -1, because the 0 that a failed TryParse leaves behind
    ''' is overwritten.
    ''' </summary>
    Private Function GetApiDelay() As Integer
        Dim retryDelay As Integer
        Dim retryDelayStr As String
        retryDelay = -1
        retryDelayStr = ""
        retryDelayStr = CRegUtil.getApiDelayRegistry()
        If Integer.TryParse(retryDelayStr, retryDelay) = False Then
            retryDelay = -1
        End If
        Return retryDelay
    End Function

    ''' <summary>
    ''' Returns True only for a registry value that parses as an integer above zero, so "1" enables
    ''' debug logging while "0", "abc" or Nothing leave it off.
    ''' </summary>
    Private Function IsWriteDebugLog() As Boolean
        IsWriteDebugLog = False
        Dim retVal As Integer
        Dim iDebug As String
        retVal = -1
        iDebug = ""
        iDebug = CRegUtil.getDebugRegistry()
        If iDebug IsNot Nothing = True AndAlso Integer.TryParse(iDebug, retVal) = True Then
            If retVal > 0 Then
                IsWriteDebugLog = True
            End If
        End If
    End Function
#End Region
#End Region


End Class
End Namespace
