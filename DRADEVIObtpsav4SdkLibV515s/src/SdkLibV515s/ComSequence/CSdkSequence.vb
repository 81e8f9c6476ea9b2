' Base class for talking to one multifunction device over its OpenAPI web service: it discovers
' the device's protocol version, port and SSL setting, builds the request client, logs in as
' administrator and logs out. The intended call order is GetOpenApiVersionByHttp, then InitAppReq,
' then Login, with Logout last. Each step feeds the next through shared fields: discovery fills
' m_Port, m_Ssl, m_OapVersion and m_Ipv6, InitAppReq turns them into m_Req and m_MessageNamespace,
' and Login stores m_AuthKey for Logout. Failures are reported through the Boolean returns,
' user-log lines and m_Fault, which ErrorDetail formats. Localized messages are loaded once per
' construction into a shared table.
#Region "インポート"

Imports System.Threading
Imports System.Text
Imports System.Xml
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.DataConvertV50
Imports DRADEVIO.bt.psa.v4.DataConvertV50.ExData

#End Region

Namespace SdkLibV515s.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "メンバー(クラス変数)"

        ''' <summary>
        ''' Field initializers run before the constructor body, so both callback ports are read from
        ''' settings once for each new instance.
        ''' </summary>
        Protected m_CallBackPort As Integer = Utility.CSetting.GetDevReqPort()
        Protected m_CallBackPortSsl As Integer = Utility.CSetting.GetDevReqPortSSL()

        Protected m_CurrentCallbackPort As Integer

        Public Const OPENAPI_ERROR_OverInspectLogLimit As String = "GeneralOverInspectLogLimit"

        Protected m_CreateUserBoxAuto As Boolean = False
        Protected m_BoxNameToUserName As Boolean = False

        Private m_IsReadedAdminSet As Boolean = False
        Private m_IsReadedNetWorkSet As Boolean = False

        Protected m_targetDevice As DataObjectV515s.CDevice

        Protected m_DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo

        Protected m_BeforeDeviceData As DataObjectV515s.Device.CDeviceData
        Protected m_AfterDeviceData As DataObjectV515s.Device.CDeviceData

        Protected m_RegisteredMfpName As String

        ''' <summary>
        ''' OpenAPI用の通信クラス
        ''' </summary>
        <CLSCompliant(False)>
        Protected m_Req As OpenAPISDK.BaseLayer.AppRequest.AppRequest
        ''' <summary>
        ''' OpenAPIポート番号
        ''' </summary>
        Protected m_Port As Integer = 50001
        ''' <summary>
        ''' OpenAPI SSL
        ''' </summary>
        Protected m_Ssl As Boolean = False
        ''' <summary>
        ''' OpenAPIタイムアウト
        ''' </summary>
        Protected m_TimeOut As Integer = 5 * 60 * 1000      '既存の同期通信と同じタイムアウト
        ''' <summary>
        ''' Raw text of the last OpenAPI response, overwritten by Login and Logout.
        ''' </summary>
        Protected m_Response As String
        ''' <summary>
        ''' Session key taken from a successful Login reply and sent back by Logout; Login clears it
        ''' before each attempt.
        ''' </summary>
        Protected m_AuthKey As String
        Protected m_LockKey As String
        Protected m_OapUserName As String = ""
        Protected m_OapPassword As String = ""
        ''' <summary>
        ''' OpenAPI バージョンメジャー
        ''' </summary>
        <CLSCompliant(False)>
        Protected m_OapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion
        ''' <summary>
        ''' OpenAPIのバージョン毎のサービス名前空間
        ''' </summary>
        Protected m_MessageNamespace As String
        ''' <summary>
        ''' Backs the read-only Result property.
        ''' </summary>
        Protected m_Result As Boolean = False
        Protected m_ErrorDetail As String
        Protected m_LastErrorApi As String
        ''' <summary>
        ''' Fault parsed from the last rejected request, or Nothing after Login hits an exception;
        ''' ErrorDetail builds its text from this.
        ''' </summary>
        Protected m_Fault As Data.CFault
        Protected m_LogFolder As String
        Protected m_LogFileName As String
        Protected m_DataFolder As String

        Protected myLogger As Logger.ILogger

        Protected m_SuccessMessage As String
        Protected m_FailureMessage As String


        ''' <summary>
        ''' Created empty with each instance.
        ''' </summary>
        Protected m_SupportApiList As StringCollection = New StringCollection
        Protected m_FileID As Integer

        Public Const FILEID_LAST As Integer = 9999


        Protected m_MyAddress As String
        Protected m_ProductName As String

        Protected m_rnd As Random

        Protected m_AbortWithAuditLogNearFull As Boolean = False
        Protected m_LogStatusString As String = ""

        Public LastOapError_FaultRequest As String = ""
        Public LastOapError_ErrorDetails As String = ""

        Protected m_FileWriteThreshold As Integer = 0
        ''' <summary>
        ''' Set by GetOpenApiVersionByHttp from the host address form; FileWriteCount returns -1
        ''' while it is True.
        ''' </summary>
        Protected m_Ipv6 As Boolean = False

        Protected m_DeviceSerialNumber As String

        Protected m_HashTableFileID As Hashtable
        <CLSCompliant(False)>
        Protected m_OpenApiLog As OpenAPISDK.Common.Logging.LoggingToFile

        Public Const E_GENERALBREACHPASSWORDRULES As String = "GeneralBreachPasswordRules"

        ''' <summary>
        ''' トラブルシュート情報(HDDあり or なし)を設定するメンバ変数
        ''' </summary>
        ''' <remarks></remarks>
        Protected m_HddState As Boolean

        ''' <summary>
        ''' 登録している複合機の固有情報コレクション
        ''' </summary>
        ''' <remarks></remarks>
        Protected m_SysOID_Collection As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKeyCollection
#End Region

#Region "メンバー(プロパティ)"

        Public Property SysOID_Collection() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKeyCollection
            Get
                Return m_SysOID_Collection
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKeyCollection)
                m_SysOID_Collection = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Progress values above 100 are capped to 100 by RaiseProgressEvent before the event is
        ''' raised.
        ''' </summary>
        Protected m_ProgressValue As Double = 0.0D

        Public Event OnProgressEvent As OnProgressEventEventHandler

        ''' <summary>
        ''' Shared by all instances and rebuilt by every constructor, so the table holds the
        ''' messages loaded by the most recently created instance.
        ''' </summary>
        Private Shared MessageResource As Hashtable

        Public AFTER_LOGIN_WAIT As Integer = 0

        Private Const OPENAPI_MAJOR_VERSION As String = "5"
        Private Const OPENAPI_MINOR_VERSION As String = "0"

        ''' <summary>
        ''' Resource ids whose messages the constructor loads into MessageResource;
        ''' "SetPackageDataResult" appears twice, and the second load simply overwrites the same
        ''' Hashtable key.
        ''' </summary>
        Private Shared MessageResourceTable As String() = {
            "Delete", "Update", "Append", "BulkMaintenance", "BulkCopy", "Abbr", "GroupAbbr", "ProgramKey", "AbbrSmime", "ProgramKeySmime",
            "UserAuthData", "UserSetting", "TrackSetting", "AddressSetting", "Result", "TargetCount", "OKCount", "NGCount", "AdminpasswordNotMatch",
            "ChangeBoxTypeToPrivate", "ChangeBoxTypeToPublic", "ClearTrackCounter", "ClearUserCounter", "Common.Complete.Error", "Common.Complete.Success",
            "Common.Function.BulkCopy", "Common.Function.ChangeAuthMode", "Common.Function.ChangeCounter", "Common.Function.SuperRestore", "Confirm.NotSSL",
            "ConflictData", "Connect", "CreatePrivateBox", "CreatePublicBox", "DeleteAbbr", "DeleteAbbrSmime", "DeleteAbbrAll", "DeleteGroupAbbr",
            "DeleteGroupAbbrAll", "DeleteProgramKey", "DeleteProgramKeyAll", "DeleteTrack", "DeleteTrackAll", "DeleteUser", "DeleteUserAll",
            "DeleteUserAuthData", "DisConnect", "EnterDeviceLock", "ErrorOpenApiUserOrPassword", "ExitDeviceLock", "NotSupportAbbr", "NotSupportGroupAbbr",
            "NotSupportProgramKey", "NotSupportProgramKeySendModeNone", "NotSupportProgramKeySendModeAbbr", "NotSupportProgramKeySendModeGroup",
            "MatchBiometric", "MatchCard", "Get_Abbr", "Get_GroupAbbr", "Get_ProgramKey", "GetAbbrSmime", "GetProgramKeySmime", "GetAbbrConfiguration",
            "GetAdminPermanentSetting", "GetAlertSetting", "GetAuthCapability", "GetAuthDeviceSetting", "GetAuthPermanentSetting", "GetBoxConfiguration",
            "GetConsumableList", "GetControllerInf", "GetCopyConfiguration", "GetCounterSetting", "GetCounterSize", "GetCounterTotal", "GetDateTimeSetting",
            "GetDefaultFaxJob", "GetDefaultScanJob", "GetDefaultSend", "GetDeviceGeneral", "GetDevicePartsStatus", "GetDeviceStatus", "GetDevSSLCertificate",
            "GetFaxSetting", "GetFileInfStamp", "GetHeaderFooterInf", "GetISOpenApiVersion", "GetLastOpenApiError", "GetLastOpenApiErrorWithErrorCode",
            "GetLoadingOption", "GetLogStatus", "GetLogStatusFull", "GetLogStatusNearFull", "GetNetworkSetting", "GetOperationLevelSetting", "GetPanelSetting",
            "GetPowerSetting", "GetProgramKeyConfiguration", "GetPublicUserAuthSetting", "GetReferLicenceSetting", "GetScanSetting", "GetSecuritySetting",
            "GetSecuritySettingKM", "GetStorageSetting", "GetSupportFunction", "GetSystemSetting", "GetTrackCounter", "GetTrackSetting", "GetTsiSetting",
            "GetUserAuthData", "GetUserAuthSetting", "GetUserBoxList", "GetUserCounter", "GetWeeklyTimerSetting", "GetWorkingDaySetting", "GetWsdlInf",
            "GetNetworkSetting_AppleTalk", "GetNetworkSetting_Bonjour", "GetNetworkSetting_Filtering", "GetNetworkSetting_FtpClient", "GetNetworkSetting_Ftpd",
            "GetNetworkSetting_Ipp", "GetNetworkSetting_Http", "GetNetworkSetting_Ldap", "GetNetworkSetting_Lpr", "GetNetworkSetting_MailReceive",
            "GetNetworkSetting_MailReceiveSmtp", "GetNetworkSetting_MailSend", "GetNetworkSetting_NetWare", "GetNetworkSetting_NetworkFax",
            "GetNetworkSetting_Ntp", "GetNetworkSetting_OpenApi", "GetNetworkSetting_RawPort", "GetNetworkSetting_Slp", "GetNetworkSetting_Smime",
            "GetNetworkSetting_Snmp", "GetNetworkSetting_TcpipGeneral", "GetNetworkSetting_TcpSocket", "GetNetworkSetting_WebService",
            "GetNetworkSetting_WindowsNetwork", "HEADER_PROCESS", "HEADER_USER", "LastSdkErrorCode", "Log.failure", "Log.Success", "Login", "Logout",
            "RegistAbbr", "WriteAbbrSmime", "WriteProgramKeySmime", "RegistGroupAbbr", "RegistProgramKey", "RegistPublicUserSetting", "RegistTrackSetting",
            "RegistUserAuthSetting", "SetAuthPermanentSetting", "SetScanSetting", "SetTrackCounter", "SetUserAuthData", "SetUserCounter", "SetPackageData",
            "SetPackageDataStartWrite", "SetPackageDataResult", "TimeoutError", "WriteAdminPermanentSetting", "WriteAlertSetting", "WriteAuthDeviceSetting",
            "WriteDateTimeSetting", "WriteDeviceGeneralSetting", "WriteFaxSetting", "WriteNetworkAppleTalk", "WriteNetworkBonjour", "WriteNetworkFiltering",
            "WriteNetworkFtpClient", "WriteNetworkFtpd", "WriteNetworkHttp", "WriteNetworkIpp", "WriteNetworkLdap", "WriteNetworkLpr", "WriteNetworkMailReceive",
            "WriteNetworkMailReceiveSmtp", "WriteNetworkMailSend", "WriteNetworkNetWare", "WriteNetworkNtp", "WriteNetworkOpenApi", "WriteNetworkRawPort",
            "WriteNetworkSlp", "WriteNetworkSmime", "WriteNetworkSnmpSetting", "WriteNetworkSsl", "WriteNetworkTcpipGeneral", "WriteNetworkTcpSocket",
            "WriteNetworkWindowsNetwork", "WriteOperationLevelSetting", "WritePanelSetting", "WritePowerSetting", "WriteReferLicenceSetting", "WriteScanSetting",
            "WriteSystemSetting", "WriteTsiSetting", "WriteWeeklyTimerSetting", "WriteWorkingDaySetting", "GetProgramPageName", "WriteProgramPageName",
            "GetEnableFunctionInfo2", "GetDeviceInfoDetail_Ieee8021x", "GetDeviceInfoDetail_CertificateVerification", "GetDeviceInfoDetail_FaxSetting",
            "DeleteTrackStatusMsg", "SetTrackStatusMsg", "DeleteUserStatusMsg", "SetUserStatusMsg", "CreateUserBoxStatusMsg", "SetUserAuthDataStatusMsg",
            "DeleteUserAuthDataStatusMsg", "SetSMimeStatusMsg", "DeleteSMimeStatusMsg", "SetPhotoDataStatusMsg", "SetAbbrStatusMsg", "DeleteAbbrStatusMsg",
            "SetGroupAbbrStatusMsg", "DeleteGroupAbbrStatusMsg", "DeleteProgramKeyStatusMsg", "SetProgramKeyStatusMsg", "SetPackageDataResult", "UserBox",
            "Photo", "GetConfigFile"}

        ''' <summary>
        ''' Returns "" for an id not in the table. The table only exists once an instance has been
        ''' constructed, so this must not be called before the first New.
        ''' </summary>
        Public Shared Function GetMessageResource(ByVal id As String) As String
            If MessageResource.Contains(id) Then
                Return Convert.ToString(MessageResource(id))
            End If
            Return ""
        End Function

#Region "Progress計算"
        ''' <summary>
        ''' Only the upper bound is clamped, e.g. 120 becomes 100, while negative values pass
        ''' through unchanged. The host address comes from m_DeviceManagementInfo, which must be set
        ''' first.
        ''' </summary>
        Protected Sub RaiseProgressEvent(ByVal progressValue As Double)
            If progressValue > 100 Then progressValue = 100
            RaiseEvent OnProgressEvent(m_DeviceManagementInfo.HostAddress, progressValue)
        End Sub
#End Region

        Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String)
            ' Starts at 3.2; GetOpenApiVersionByHttp replaces this with the version the device
            ' reports.
            m_OapVersion = New OpenAPISDK.BaseLayer.DataModels.ExVersion
            m_OapVersion.Major = 3
            m_OapVersion.Minor = 2
            m_LogFolder = _LogFolder
            ' Each instance writes to its own log file named from a timestamp inside the log
            ' folder.
            myLogger = New Logger.CFileLogger(m_LogFolder, Logger.CLogUtility.GetTimeStamp() & ".log")
            m_LogFileName = myLogger.FileName
            m_DataFolder = _DataFolder
            ' Loaded once here so log and rptlog can prefix every line without another resource
            ' lookup.
            m_SuccessMessage = Logger.CResourceUtility.GetResourceMessage("Log.Success")
            m_FailureMessage = Logger.CResourceUtility.GetResourceMessage("Log.failure")
            ' Replacing the shared table discards messages loaded by earlier instances before the
            ' loop refills it.
            MessageResource = New Hashtable
            Dim tcpUtil As Utility.NetworkUtil.CTcpUtil
            For Each resourceId As String In MessageResourceTable
                MessageResource(resourceId) = Logger.CResourceUtility.GetResourceMessage(resourceId)
            Next
            ' The local IP address is taken after CTcpUtil scans the gateway and subnet.
            tcpUtil = New Utility.NetworkUtil.CTcpUtil
            tcpUtil.GetLocalGatewayAndSubnet()
            m_MyAddress = tcpUtil.IPAddress
            ' Ticks Mod Integer.MaxValue lies in 0 to 2147483646, so Convert.ToInt32 cannot
            ' overflow when building the seed.
            m_rnd = New Random(Convert.ToInt32(DateTime.Now.Ticks Mod Integer.MaxValue))
        End Sub

#Region "シーケンス正常終了ログ"
        ''' <summary>
        ''' Looks up sResourceID as a format string and fills it with param only when arguments are
        ''' given, so a message containing braces is left alone when no arguments are passed. For
        ''' example, log("Login", False) writes the failure word, a colon and the Login message with
        ''' severity "E"; success writes severity "I".
        ''' </summary>
        Protected Sub log(ByVal sResourceID As String, ByVal bolSuccess As Boolean, ByVal ParamArray param() As Object)
            Dim sMessage As String

            Dim sSuccess As String
            If bolSuccess = True Then
                sSuccess = m_SuccessMessage
            Else
                sSuccess = m_FailureMessage
            End If

            Dim sFormat As String = Logger.CResourceUtility.GetResourceMessage(sResourceID)
            If param Is Nothing OrElse param.Length = 0 Then
                sMessage = sFormat
            Else
                ' The ParamArray is passed straight through as the argument array of
                ' String.Format, so {0}, {1} map to param(0), param(1).
                sMessage = String.Format(sFormat, param)
            End If

            sMessage = sSuccess & ":" & sMessage
            Dim sResult As String = "I"
            If bolSuccess = False Then
                sResult = "E"
            End If

            ' m_DeviceManagementInfo must already be assigned, since both its host address and
            ' model name are read here.
            myLogger.UserLog(m_DeviceManagementInfo.HostAddress, m_DeviceManagementInfo.ModelName, sMessage, sResult)
        End Sub

        ''' <summary>
        ''' Same output format as log, but the caller supplies finished text, so no resource lookup
        ''' or formatting happens.
        ''' </summary>
        Protected Sub rptlog(ByVal sMessage As String, ByVal bolSuccess As Boolean)
            Dim sMsg As String

            Dim sSuccess As String
            If bolSuccess = True Then
                sSuccess = m_SuccessMessage
            Else
                sSuccess = m_FailureMessage
            End If

            sMsg = sMessage

            sMsg = sSuccess & ":" & sMsg
            Dim sResult As String = "I"
            If bolSuccess = False Then
                sResult = "E"
            End If

            myLogger.UserLog(m_DeviceManagementInfo.HostAddress, m_DeviceManagementInfo.ModelName, sMsg, sResult)
        End Sub
#End Region

        ''' <summary>
        ''' 最後にSDKLibから出力されたエラーコードのRead/Write
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Property LastSdkError() As Integer
            Get
                If m_Fault IsNot Nothing Then
                    Return -1
                Else
                    Return -1
                End If
            End Get
            Set(ByVal value As Integer)
                ' Written only when a fault is held (as SdkLibV345's): the bulk-copy task resets it
                ' before any request.
                If m_Fault IsNot Nothing Then m_Fault.faultcode = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' 通信速度改善対応
        ''' </summary>
        Public ReadOnly Property WsdlCacheFolderPath() As String
            Get

                ' The WSDL cache is a fixed subfolder of the data folder given to the constructor,
                ' e.g. "C:\Data" gives "C:\Data\WsdlCache".
                Return m_DataFolder & "\WsdlCache"
            End Get
        End Property

        ''' <summary>
        ''' Returns the same object as TargetDevice.
        ''' </summary>
        Public ReadOnly Property LoadDevice() As DataObjectV515s.CDevice
            Get
                Return m_targetDevice
            End Get
        End Property

#Region "TargetDevice"
        Public Property TargetDevice() As DataObjectV515s.CDevice
            Get
                Return m_targetDevice
            End Get
            Set(ByVal value As DataObjectV515s.CDevice)
                m_targetDevice = value
            End Set
        End Property
#End Region

#Region "RegisteredMfpName"
        Public Property RegisteredMfpName() As String
            Get
                Return m_RegisteredMfpName
            End Get
            Set(ByVal value As String)
                m_RegisteredMfpName = value
            End Set
        End Property
#End Region

#Region "LogFileName"
        Public ReadOnly Property LogFileName() As String
            Get
                Return m_LogFileName
            End Get
        End Property
#End Region

        Public ReadOnly Property Result() As Boolean
            Get
                Return m_Result
            End Get
        End Property

#Region "LogStatusString"
        ''' <summary>
        ''' The empty field is returned as ""; any other value, including Nothing, is returned
        ''' unchanged.
        ''' </summary>
        Public ReadOnly Property LogStatusString() As String
            Get
                If "".Equals(m_LogStatusString) Then
                    Return ""
                Else
                    Return m_LogStatusString
                End If
            End Get
        End Property
#End Region

#Region "LastErrorApi"
        Public ReadOnly Property LastErrorApi() As String
            Get
                Return m_LastErrorApi
            End Get
        End Property
#End Region

#Region "HostAddress"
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
#End Region

#Region "OapUserName"
        Public Property OapUserName() As String
            Get
                Return m_OapUserName
            End Get
            Set(ByVal value As String)
                m_OapUserName = value
            End Set
        End Property
#End Region

#Region "OapPassword"
        Public Property OapPassword() As String
            Get
                Return m_OapPassword
            End Get
            Set(ByVal value As String)
                m_OapPassword = value
            End Set
        End Property
#End Region

#Region "AbortWithAuditLogNearFull を公開"
        Public Property AbortWithAuditLogNearFull() As Boolean
            Get
                Return m_AbortWithAuditLogNearFull
            End Get
            Set(ByVal value As Boolean)
                m_AbortWithAuditLogNearFull = value
            End Set
        End Property
#End Region

#Region "Fault"
        Public ReadOnly Property Fault() As Data.CFault
            Get
                Return m_Fault
            End Get
        End Property
#End Region

        ''' <summary>
        ''' Reflects the SSL flag the device reported during version discovery, or False if it
        ''' reported none.
        ''' </summary>
        Public ReadOnly Property IsCommunicatedBySSL() As Boolean
            Get
                Return m_Ssl
            End Get
        End Property

#Region "ErrorDetail"
        ''' <summary>
        ''' Rebuilt on every read and cached in m_ErrorDetail, e.g. "faultcode:C faultstring:S
        ''' FaultRequest:R ErrorDetails:D", with faultstring and ErrorDescription omitted when they
        ''' are Nothing. With no fault held, it returns "".
        ''' </summary>
        Public ReadOnly Property ErrorDetail() As String
            Get
                If m_Fault IsNot Nothing Then
                    Dim errorBuilder As New StringBuilder
                    errorBuilder.Append("faultcode:").Append(m_Fault.faultcode)
                    If m_Fault.faultstring IsNot Nothing Then
                        errorBuilder.Append(" faultstring:").Append(m_Fault.faultstring)
                    End If
                    errorBuilder.Append(" FaultRequest:")
                    errorBuilder.Append(m_Fault.detail.Result.FaultRequest)
                    errorBuilder.Append(" ErrorDetails:")
                    errorBuilder.Append(m_Fault.detail.Result.ErrorDetails)
                    If m_Fault.detail.Result.ErrorDescription IsNot Nothing Then
                        errorBuilder.Append(" ErrorDescription:")
                        errorBuilder.Append(m_Fault.detail.Result.ErrorDescription)
                    End If
                    m_ErrorDetail = errorBuilder.ToString
                Else
                    m_ErrorDetail = ""
                End If
                Return m_ErrorDetail
            End Get
        End Property
#End Region

        Public Function InitAppReq() As Boolean
            ' With no host there is nothing to connect to, so m_Req is left as it was and False is
            ' returned.
            If m_DeviceManagementInfo.HostAddress Is Nothing OrElse "".Equals(m_DeviceManagementInfo.HostAddress) Then
                Return False
            End If

            ' OPENAPIの通信をEssentialSDKの通信クラスに切り替え
            m_Req = New OpenAPISDK.BaseLayer.AppRequest.AppRequest(m_DeviceManagementInfo.HostAddress, m_Port, m_Ssl, m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName, m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword, m_OapVersion)

            ' Five minutes in milliseconds, 300000.
            m_Req.Timeout = m_TimeOut

            ' Read here rather than in the constructor, so FileWriteCount reports 0 until
            ' InitAppReq has run.
            m_FileWriteThreshold = GetFileWriteThreshold()

            'KeepAlive=trueでリクエストを実行するようにする
            m_Req.KeepAlive = True
            ' The namespace depends on the version, e.g. 5.0 gives "...OpenAPI-5-0"; response
            ' parsing in Login passes this string to CMessageUtility.
            m_MessageNamespace = String.Format("http://www.dradevio.com/service/OpenAPI-{0}-{1}", m_OapVersion.Major, m_OapVersion.Minor)

            '通信ログをFile出力するかどうか
            If IsWriteDebugLog() Then
                ' Request and response traffic goes to files under the log folder only when the
                ' debug registry value is positive.
                m_OpenApiLog = New OpenAPISDK.Common.Logging.LoggingToFile()
                m_OpenApiLog.BaseFolder = m_LogFolder
                m_Req.Log = m_OpenApiLog
            End If

            Return True
        End Function

        ''' <summary>
        ''' Gives -1 when the registry value is missing or not an integer.
        ''' </summary>
        Private Function GetApiRetryCount() As Integer
            Dim regValue As String = ""
            Dim retryCout As Integer = -1

            regValue = Utility.CRegUtil.getApiRetryRegistry
            If Integer.TryParse(regValue, retryCout) = False Then
                retryCout = -1
            End If
            Return retryCout
        End Function

        ''' <summary>
        ''' A missing or non-integer registry value falls back to 300 segments, while a parsable
        ''' value, including 0 or a negative one, is used as is.
        ''' </summary>
        Private Function GetFileWriteThreshold() As Integer
            Dim regValue As String = ""
            Dim countValue As Integer = -1

            regValue = Utility.CRegUtil.getFileWriteThresholdRegistry
            If Integer.TryParse(regValue, countValue) = False Then
                countValue = 300    'EXDATA分割数がレジストリから取得できない場合のデフォルトを300とする
            End If
            Return countValue
        End Function

        ''' <summary>
        ''' 分割数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property FileWriteCount() As Integer
            Get
                ' IPv6 connections always get -1 here, whatever the registry holds.
                If m_Ipv6 Then
                    Return -1
                Else
                    Return m_FileWriteThreshold
                End If
            End Get
        End Property

        ''' <summary>
        ''' Gives -1 when the registry value is missing or not an integer.
        ''' </summary>
        Private Function GetApiDelay() As Integer
            Dim regValue As String = ""
            Dim delay As Integer = -1

            regValue = Utility.CRegUtil.getApiDelayRegistry
            If Integer.TryParse(regValue, delay) = False Then
                delay = -1
            End If
            Return delay
        End Function

        ''' <summary>
        ''' Only an integer above zero enables the debug log; "0", "-1", text or a missing value
        ''' leave it off.
        ''' </summary>
        Private Function IsWriteDebugLog() As Boolean
            Dim isWrite As Boolean = False
            Dim regValue As String = ""
            Dim debugFlg As Integer = -1

            regValue = Utility.CRegUtil.getDebugRegistry
            If regValue IsNot Nothing Then
                If Integer.TryParse(regValue, debugFlg) = True Then
                    If 0 < debugFlg Then
                        isWrite = True
                    End If
                End If
            End If
            Return isWrite
        End Function

        ''' <summary>
        ''' Fetches the device description over plain HTTP, then sets the protocol version, SSL flag
        ''' and port that InitAppReq later uses, and returns True only if the device lists a
        ''' supported protocol version.
        ''' </summary>
        Public Function GetOpenApiVersionByHttp() As Boolean
            Dim devDescription As New OpenAPISDK.BaseLayer.Discovery.DeviceDescription
            ' 接続専用にFD対応
            Dim url4 As String = "http://{0}/OpenAPI/DeviceDescription/"
            ' 接続専用にFD対応 start
            Dim url6 As String = "http://[{0}]/OpenAPI/DeviceDescription/"
            ' 接続専用にFD対応 end
            Dim devXmlDoc As New XmlDocument
            Dim nsmgr As XmlNamespaceManager
            Dim node As XmlNode
            Try
                '２つの通信方法を１つのif文にまとめました
                ' 接続専用にFD対応 start
                If IsV6Address(HostAddress) Then
                    m_Ipv6 = True
                    devXmlDoc = OpenAPISDK.BaseLayer.Discovery.DeviceDescription.GetDeviceCapabilityByHttp(String.Format(url6, HostAddress), m_TimeOut, "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1)")
                Else
                    m_Ipv6 = False
                    devXmlDoc = OpenAPISDK.BaseLayer.Discovery.DeviceDescription.GetDeviceCapabilityByHttp(String.Format(url4, HostAddress), m_TimeOut, "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1)")
                End If
                ' 接続専用にFD対応 end

                If devXmlDoc Is Nothing Then
                    Me.log("ConnectError", False)
                    Return False
                End If
                ' Every query is namespace-qualified, so the "ab" prefix must be mapped to the
                ' UPnP device schema or none of the nodes would match.
                nsmgr = New XmlNamespaceManager(devXmlDoc.NameTable)
                nsmgr.AddNamespace("ab", "urn:schemas-upnp-org:device-1-0")

                ' These values are provisional; a match in the supported-version list below
                ' overwrites them. If no match is found, the Major, Minor, Ssl and PortNo values
                ' read here stay in the fields even though False is returned.
                node = devXmlDoc.SelectSingleNode("//ab:Configuration/ab:Version/ab:Major/text()", nsmgr)
                If node IsNot Nothing Then
                    m_OapVersion.Major = Convert.ToInt16(node.Value)
                End If

                node = devXmlDoc.SelectSingleNode("//ab:Configuration/ab:Version/ab:Minor/text()", nsmgr)
                If node IsNot Nothing Then
                    m_OapVersion.Minor = Convert.ToInt16(node.Value)
                End If

                node = devXmlDoc.SelectSingleNode("//ab:Configuration/ab:OpenApiConfiguration/ab:Ssl/text()", nsmgr)
                If node IsNot Nothing Then
                    m_Ssl = Convert.ToBoolean(node.Value)
                End If

                node = devXmlDoc.SelectSingleNode("//ab:Configuration/ab:OpenApiConfiguration/ab:PortNo/text()", nsmgr)
                If node IsNot Nothing Then
                    m_Port = Convert.ToInt32(node.Value)
                End If

                ' Entries are checked in document order and the first one that is 5.0 or 4.2 wins.
                ' A list of 4.2 then 5.0 selects 4.2, and a list with neither raises the exception
                ' below.
                Dim bOK As Boolean = False
                node = devXmlDoc.SelectSingleNode("//ab:Configuration", nsmgr)
                If node IsNot Nothing Then
                    Dim nodeListVersion As XmlNodeList
                    nodeListVersion = node.SelectNodes("//ab:Configuration/ab:SupportVersionList/ab:SupportVersion/ab:OpenApiVersion/ab:ProtocolVersion", nsmgr)
                    Dim cntNodeVersion As Integer = 0
                    For Each nodeVersion As XmlNode In nodeListVersion
                        ' Each ProtocolVersion is read on its own, so Major and Minor come from
                        ' the same entry. A missing element gives Nothing and matches no version.
                        Dim major As String = nodeVersion.SelectSingleNode("ab:Major/text()", nsmgr)?.Value
                        If "5".Equals(major) Then
                            Dim minor As String = nodeVersion.SelectSingleNode("ab:Minor/text()", nsmgr)?.Value
                            If "0".Equals(minor) Then
                                bOK = True
                                m_OapVersion.Major = Convert.ToInt16("5")
                                m_OapVersion.Minor = Convert.ToInt16("0")
                                Exit For
                            End If
                        ElseIf "4".Equals(major) Then
                            Dim minor As String = nodeVersion.SelectSingleNode("ab:Minor/text()", nsmgr)?.Value
                            If "2".Equals(minor) Then
                                bOK = True
                                m_OapVersion.Major = 4
                                m_OapVersion.Minor = 2
                                Exit For
                            End If
                        End If
                        cntNodeVersion += 1
                    Next
                End If
                If Not bOK Then
                    ' Handled by the Catch below, which logs the failure and returns False.
                    Throw New Exception("OpenAPI Version Miss Much")
                End If

                '認証デバイス情報の取得
                Dim elementList As XmlNodeList

                ' When this list is present, m_targetDevice must already be assigned, because the
                ' device name is written into it.
                node = devXmlDoc.SelectSingleNode("//ab:AuthenticationDeviceList", nsmgr)
                If node IsNot Nothing Then
                    Dim cnt As Integer = 0
                    Dim authDevName As String
                    elementList = node.SelectNodes("//ab:AuthenticationDeviceList/ab:AuthenticationDevice", nsmgr)
                    For Each element As XmlNode In elementList
                        ' The path starts with "//", so it searches the whole document, and
                        ' Item(cnt) picks the cnt-th Product overall. Each non-empty name
                        ' overwrites the previous one, so the last one found remains.
                        node = element.SelectNodes("//ab:AuthenticationDevice/ab:Product/text()", nsmgr).Item(cnt)
                        If node IsNot Nothing Then
                            authDevName = node.Value
                            If authDevName IsNot Nothing AndAlso 0 < authDevName.Length Then
                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.LoadAuthDeviceName = authDevName
                            End If
                        End If
                        cnt = cnt + 1
                    Next
                End If

                ' Recomputed because the version may have changed above; InitAppReq builds the
                ' same string again from whatever m_OapVersion holds then.
                m_MessageNamespace = String.Format("http://www.dradevio.com/service/OpenAPI-{0}-{1}", m_OapVersion.Major, m_OapVersion.Minor)
                Me.log("GetISOpenApiVersion", True)

                Return True

            Catch ex As Exception
                ' Logging is wrapped separately so that an error while logging cannot escape, and
                ' the method still returns False.
                Try
                    If Me.myLogger IsNot Nothing Then
                        Me.log("GetISOpenApiVersion", False)
                    End If
                Catch ex2 As Exception
                End Try
            End Try

            Return False

        End Function

        ''' <summary>
        ''' Requires m_Req from InitAppReq and the namespace it set; sends the escaped admin
        ''' password with a 60-second session timeout and no client-side wait or retry.
        ''' </summary>
        Public Function Login() As Boolean
            Dim requestData As String
            ' LoginがTimeoutだとContentが返ってこない。
            ' すると、いろいろな所にTimeoutが伝搬するみたいだったので待ち時間を60秒に設定
            ' Jan.10.2018
            requestData = String.Format("<AppReqLogin><OperatorInfo><UserType>Admin</UserType><Password>{0}</Password></OperatorInfo><TimeOut>{1}</TimeOut></AppReqLogin>", System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password), 60)
            Dim Wait As Integer = 0
            Dim Retry As Integer = 0
            Try
                ' Cleared first so a failed attempt never leaves an older session key behind for
                ' Logout.
                m_AuthKey = ""

                Dim response As String = m_Req.Request("AppReqLogin", Wait, Retry, requestData)

                m_Response = response

                ' A reply that is not an Ack is parsed as a fault, and m_Fault is stored before
                ' GetOpenApiError is called.
                If Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    m_AuthKey = Utility.CMessageUtility.ExtractAuthKey(m_Response, m_MessageNamespace)
                Else
                    Me.log("Login", False)
                    m_Fault = Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                ' An Ack without a key still counts as failure, and m_Fault keeps whatever value
                ' it held before this call.
                If m_AuthKey Is Nothing OrElse "".Equals(m_AuthKey) Then
                    Me.log("Login", False)
                    Return False
                End If

                Me.log("Login", True)
                Return True
            Catch ex As Exception
                ' After an exception no fault is held, so ErrorDetail returns "" rather than a
                ' stale fault.
                m_Fault = Nothing
                Try
                    Me.log("Login", False)
                Catch ex2 As Exception
                End Try
                Return False
            End Try

        End Function

        Public Function Logout() As Boolean
            Dim requestData As String
            ' Uses the key from the last successful Login. Any reply that does not throw is logged
            ' and returned as success; its content is not checked.
            requestData = String.Format("<AppReqLogout><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqLogout>", System.Security.SecurityElement.Escape(m_AuthKey))
            Dim Wait As Integer = 0
            Dim Retry As Integer = 0
            Try
                Dim response As String = m_Req.Request("AppReqLogout", Wait, Retry, requestData)

                m_Response = response
                Me.log("Logout", True)
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Starts as NO_ERROR; the public LastError property reads and writes this same field.
        ''' </summary>
        Protected m_LastError As ESDKLIBERROR = ESDKLIBERROR.NO_ERROR

        ''' <summary>
        ''' 最後にFWがセットしたエラーコード
        ''' </summary>
        ''' <remarks></remarks>
        Public Property LastError() As ESDKLIBERROR
            Get
                Return m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property

        Protected Const WORKINGDAY_GET_RANGE As Integer = 3

    End Class
End Namespace
