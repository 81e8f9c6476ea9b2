' Holds the connection, logging and error state that a device sequence shares, and runs the steps
' that open and close an OpenAPI session with one device. The constructor sets up the per-run log
' file, reloads the shared message-resource table, looks up the local IP address and seeds a
' random generator. GetOpenApiVersionByHttp reads the device's description XML over HTTP and
' updates the version, SSL flag, port and IPv6 flag. InitAppReq then builds the request object
' from those fields, so it should run after discovery if the device's own values are wanted. Login
' stores an auth key from the device, and Logout sends that key back. Every outcome is written
' through log or rptlog, and a failed Login is kept as a fault that ErrorDetail and
' LogStatusString read back.
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.SdkLibV422.ComSequence
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Utility

Imports DRADEVIO.bt.psa.v4.Utility.NetworkUtil
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Logger
Imports System.Xml
Imports System.Net
Imports DRADEVIO.bt.psa.v4.DataObjectV2
Imports DRADEVIO.bt.psa.v4.Utility.CMessageUtility
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Data
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Message
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Message.TransferBoxData
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV22
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.Common.Logging
Imports DRADEVIO.OpenAPISDK.BaseLayer.Discovery
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels.ManagementInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV31
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Log
Imports DRADEVIO.bt.psa.v4.DataObjectV2.Faxcommon


Namespace SdkLibV422.ComSequence

Partial Public MustInherit Class CSdkSequence

#Region "フィールド"

    '2014.06.19バグ対応 メンバ追加
    Protected m_CallBackPort As Integer = CSetting.GetDevReqPort() 'コールバックポート
    ''' <summary>
    ''' Field initializers run for each new instance before the constructor body, so both callback
    ''' ports hold the CSetting values read when the object was created.
    ''' </summary>
    Protected m_CallBackPortSsl As Integer = CSetting.GetDevReqPortSSL() 'コールバックポートSSL

    ''' <summary>
    ''' A fault whose ErrorDetails equals this text makes LogStatusString report "Full" when no
    ''' explicit log status has been stored.
    ''' </summary>
    Public Const OPENAPI_ERROR_OverInspectLogLimit As String = "GeneralOverInspectLogLimit"

    '2016.06.16 BIP1009 Add Start
    Protected m_CreateUserBoxAuto As Boolean = False
    '2016.06.16 BIP1009 Add End
    Protected m_BoxNameToUserName As Boolean = False
    Private m_IsReadedAdminSet As Boolean = False
    Private m_IsReadedNetWorkSet As Boolean = False

    ''' <summary>
    ''' Stays Nothing until a caller sets RegisteredMfpName.
    ''' </summary>
    Protected m_RegisteredMfpName As String

    ''' <summary>
    ''' Default only. GetOpenApiVersionByHttp replaces it with the PortNo the device reports, and
    ''' InitAppReq passes whatever value is here at that moment to the request object.
    ''' </summary>
    Protected m_Port As Integer = 50001
    ''' <summary>
    ''' Replaced by the Ssl value in the device description, and passed to the request object by
    ''' InitAppReq. IsCommunicatedBySSL returns this field.
    ''' </summary>
    Protected m_Ssl As Boolean = False
    ''' <summary>
    ''' The same value is given both to the device-description HTTP fetch and to the request
    ''' object's Timeout in InitAppReq.
    ''' </summary>
    Protected m_TimeOut As Integer = 300000

    ''' <summary>
    ''' InitAppReq takes its credentials from the device management info's OpenApiInfo, not from
    ''' this field or m_OapPassword, so setting these two properties does not change the request
    ''' object.
    ''' </summary>
    Protected m_OapUserName As String = ""
    Protected m_OapPassword As String = ""

    ''' <summary>
    ''' 実行結果(成功・失敗)
    ''' </summary>
    Protected m_Result As Boolean = False
    ''' <summary>
    ''' Cache for the ErrorDetail property. It is rebuilt on every read, so it only holds the text
    ''' produced by the most recent read.
    ''' </summary>
    Protected m_ErrorDetail As String

    ''' <summary>
    ''' ログデフォルト出力ファイル名
    ''' </summary>
    Protected m_LogFileName As String


    ''' <summary>
    ''' 成功時のログ出力メッセージ
    ''' </summary>
    Protected m_SuccessMessage As String
    ''' <summary>
    ''' 失敗時のログ出力メッセージ
    ''' </summary>
    Protected m_FailureMessage As String
    ''' <summary>
    ''' Starts as an empty collection for each instance.
    ''' </summary>
    Protected m_SupportApiList As New Specialized.StringCollection

    ''' <summary>
    ''' Backing field for AbortWithAuditLogNearFull. It is False unless a caller sets it.
    ''' </summary>
    Protected m_AbortWithAuditLogNearFull As Boolean = False

    ''' <summary>
    ''' An empty value means "not set". LogStatusString then falls back to checking the current
    ''' fault.
    ''' </summary>
    Protected m_LogStatusString As String = ""
    Public LastOapError_FaultRequest As String = ""
    Public LastOapError_ErrorDetails As String = ""

    ''' <summary>
    ''' Oap接続時に読取ったファイル書込み失敗閾値
    ''' </summary>
    Protected m_FileWriteThreshold As Integer = 0

    ''' <summary>
    ''' Oap接続時に読取ったv6通信フラグ
    ''' </summary>
    Protected m_Ipv6 As Boolean = False

    ''' <summary>
    ''' デバイスのシリアル番号
    ''' </summary>
    Protected m_DeviceSerialNumber As String

    ''' <summary>
    ''' Created only when IsWriteDebugLog returns True during InitAppReq. Otherwise it stays Nothing
    ''' and the request object is given no log.
    ''' </summary>
    <CLSCompliant(False)>
    Protected m_OpenApiLog As LoggingToFile

    ''' <summary>HDDの有無</summary>
    Protected m_HddState As Boolean
    ''' <summary>
    ''' 引き渡されたSysOIDコレクション
    ''' </summary>

    Protected m_SysOID_Collection As CDeviceKeyCollection
    '引き渡されたSysOIDコレクション
    Public Property SysOID_Collection() As CDeviceKeyCollection
        Get
            Return m_SysOID_Collection
        End Get
        Set(ByVal value As CDeviceKeyCollection)
            m_SysOID_Collection = value
        End Set
    End Property


#End Region

#Region "イベント"

    ''' <summary>
    ''' Holds a progress value. RaiseProgressEvent takes its value as a parameter rather than
    ''' reading this field.
    ''' </summary>
    Protected m_ProgressValue As Double = 0.0 'ProgressBarの値


    '進捗値イベント    
    Public Event OnProgressEvent As OnProgressEventEventHandler

#End Region

#Region "リソース管理"
    ''' <summary>
    ''' リソース管理
    ''' </summary>
    Private Shared MessageResource As Hashtable

    Public AFTER_LOGIN_WAIT As Integer = 0
    Protected Const WORKINGDAY_GET_RANGE As Integer = 3
    ''' <summary>
    ''' Starts at NO_ERROR and changes only through the LastError setter.
    ''' </summary>
    Protected m_LastError As ESDKLIBERROR = ESDKLIBERROR.NO_ERROR
    ''' <summary>
    ''' The major number "4" is not read from this constant in the version check; that check
    ''' compares against a literal "4". Only the minor constant below is compared.
    ''' </summary>
    Private Const OPENAPI_MAJOR_VERSION As String = "4"
    ''' <summary>
    ''' GetOpenApiVersionByHttp accepts a device only if one of its SupportVersion entries has
    ''' ProtocolVersion major "4" and minor equal to this text. On a match it also parses this text
    ''' into m_OapVersion.Minor.
    ''' </summary>
    Private Const OPENAPI_MINOR_VERSION As String = "22"

    ''' <summary>
    ''' Every ID listed here is looked up once per construction and stored in MessageResource.
    ''' "SetPackageDataResult" appears twice. The Hashtable indexer assignment replaces an existing
    ''' key rather than throwing, so the repeat just writes the same entry again.
    ''' </summary>
    Private Shared MessageResourceTable() As String = {"Delete", "Update", "Append", "BulkMaintenance", _
                                                       "BulkCopy", "Abbr", "GroupAbbr", "ProgramKey", _
                                                        "AbbrSmime", "ProgramKeySmime", "UserAuthData", _
                                                        "UserSetting", "TrackSetting", "AddressSetting", _
                                                        "Result", "TargetCount", "OKCount", "NGCount", _
                                                        "AdminpasswordNotMatch", "ChangeBoxTypeToPrivate", "ChangeBoxTypeToPublic", _
                                                        "ClearTrackCounter", "ClearUserCounter", _
                                                       "Common.Complete.Error", "Common.Complete.Success", _
                                                       "Common.Function.BulkCopy", "Common.Function.ChangeAuthMode", "Common.Function.ChangeCounter", _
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
                                                       "Photo"
                                                       }

    ''' <summary>
    ''' 直近のエラー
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
    ''' Reads the Shared table that every constructor rebuilds, so at least one instance must have
    ''' been constructed first. Before that the table is Nothing and Contains cannot be called. An
    ''' unknown ID returns an empty string.
    ''' </summary>
    Public Shared Function GetMessageResource(ByVal id As String) As String
        If MessageResource.Contains(id) Then
            ' Convert.ToString returns an empty string for a Nothing value, so a resource that
            ' resolved to Nothing also comes back as "".
            Return Convert.ToString(MessageResource(id))
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' 進捗状況イベントの発生
    ''' </summary>
    ''' <param name="progressValue"></param>
    ''' <remarks></remarks>
    Protected Sub RaiseProgressEvent(ByVal progressValue As Double)
        ' Only the upper bound is enforced. For example, 130 is raised as 100, while a negative
        ' value is passed through unchanged.
        If progressValue > 100 Then
            progressValue = 100
        End If

        ' Listeners receive the device's host address with the value, so m_DeviceManagementInfo
        ' must be set before any progress is reported.
        RaiseEvent OnProgressEvent(m_DeviceManagementInfo.HostAddress, progressValue)
    End Sub

    ''' <summary>
    ''' Sets up one instance: the default protocol version, a new log file, the success and failure
    ''' prefixes, the shared resource table, the local IP address and a time-seeded random
    ''' generator.
    ''' </summary>
    Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String)
        ' Protocol version 3.2 is the starting value. It is replaced only when
        ' GetOpenApiVersionByHttp finds a supported 4.x entry, and InitAppReq uses whatever
        ' version is here when it runs.
        m_OapVersion = New ExVersion()
        m_OapVersion.Major = 3
        m_OapVersion.Minor = 2
        m_LogFolder = _LogFolder
        ' Each instance writes to its own file in the log folder, named by a timestamp plus
        ' ".log". LogFileName exposes the name the logger reports back.
        myLogger = New CFileLogger(m_LogFolder, CLogUtility.GetTimeStamp() + ".log")
        m_LogFileName = myLogger.FileName
        m_DataFolder = _DataFolder

        ' These two texts become the prefixes that log and rptlog put before every entry.
        m_SuccessMessage = CResourceUtility.GetResourceMessage("Log.Success")
        m_FailureMessage = CResourceUtility.GetResourceMessage("Log.failure")
        'リソース管理を初期化する
        MessageResource = New Hashtable
        ' MessageResource is Shared, so each new instance replaces the table that all instances
        ' and GetMessageResource read.
        For Each inputText As String In MessageResourceTable
            MessageResource(inputText) = CResourceUtility.GetResourceMessage(inputText)
        Next
        ' The gateway and subnet lookup runs first, and the IPAddress it leaves on the utility
        ' object becomes this instance's local address.
        Dim tcpUtil As New DRADEVIO.bt.psa.v4.Utility.NetworkUtil.CTcpUtil
        tcpUtil.GetLocalGatewayAndSubnet()
        m_MyAddress = tcpUtil.IPAddress
        ' Ticks Mod 2147483647 always lies between 0 and 2147483646, so the conversion to Int32
        ' cannot overflow. For example, 2147483650 ticks give a seed of 3.
        m_rnd = New Random(Convert.ToInt32(DateTime.Now.Ticks Mod 2147483647))
    End Sub

    ''' <summary>
    ''' ログを吐くメソッド
    ''' </summary>
    ''' <param name="sResourceID"></param>
    ''' <remarks></remarks>
    Protected Sub log(ByVal sResourceID As String, ByVal bolSuccess As Boolean, ByVal ParamArray param() As Object)
        ' Looks up the message text by resource ID, fills in any parameters, prefixes the success
        ' or failure text, and writes it to the user log with category "I" or "E".
        Dim sSeikeikekka As String
        Dim sMessage As String
        Dim sMessageFmt As String
        Dim categoryName As String
        If bolSuccess Then
            sSeikeikekka = m_SuccessMessage
        Else
            sSeikeikekka = m_FailureMessage
        End If

        ' The resource text is used as a format string when parameters are given. It must not
        ' refer to a placeholder index beyond the number of parameters passed, or String.Format
        ' throws.
        sMessageFmt = CResourceUtility.GetResourceMessage(sResourceID)
        ' With no parameters the resource text is used as is. Braces in it are then not treated as
        ' placeholders.
        If param Is Nothing OrElse param.Length = 0 Then
            sMessage = sMessageFmt
        Else
            sMessage = String.Format(sMessageFmt, param)
        End If
        ' For example, with success prefix P and message M the entry becomes "P:M".
        sMessage = sSeikeikekka + ":" + sMessage

        ' "I" marks a successful step and "E" a failed one, matching the prefix chosen above.
        categoryName = "I"
        If bolSuccess = False Then
            categoryName = "E"
        End If

        If sMessage IsNot Nothing Then
            sMessage.Equals("")
        End If
        ' Needs both the logger and m_DeviceManagementInfo to exist, because the host address and
        ' model name are written with each entry.
        myLogger.UserLog(m_DeviceManagementInfo.HostAddress, m_DeviceManagementInfo.ModelName, sMessage, categoryName)
    End Sub

    ''' <summary>
    ''' ログを吐くメソッド
    ''' </summary>
    ''' <param name="sMessage"></param>
    ''' <remarks></remarks>
    Protected Sub rptlog(ByVal sMessage As String, ByVal bolSuccess As Boolean)
        ' Works like log, except the caller's text is used literally. No resource lookup or
        ' String.Format is done, so braces in the message are kept as they are.
        Dim sSeikeikekka As String
        Dim sMessageFmt As String
        Dim categoryName As String
        If bolSuccess Then
            sSeikeikekka = m_SuccessMessage
        Else
            sSeikeikekka = m_FailureMessage
        End If

        sMessageFmt = sMessage
        ' For example, failure prefix F and message "timeout" give "F:timeout".
        sMessage = sSeikeikekka + ":" + sMessageFmt

        categoryName = "I"
        If bolSuccess = False Then
            categoryName = "E"
        End If

        If sMessage IsNot Nothing Then
            sMessage.Equals("")
        End If

        ' Uses the same user log, host address and model name as log, so entries from both methods
        ' appear together in the per-run file.
        myLogger.UserLog(m_DeviceManagementInfo.HostAddress, m_DeviceManagementInfo.ModelName, sMessage, categoryName)
    End Sub


    Public Property LastSdkError() As Integer
        Get
            If (Me.m_Fault IsNot Nothing) Then
                Return -1
            End If
            Return -1
        End Get
        Set(ByVal value As Integer)
            ' The number is stored as text in the current fault's faultcode, so a fault object
            ' must already exist when this setter is used.
            Me.Fault.faultcode = CStr(value)

        End Set
    End Property
    ''' <summary>
    ''' ＳＤＫライブラリの実行履歴を保存するフォルダ名を返す
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property WsdlCacheFolderPath() As String
        Get

            ' Plain concatenation. A data folder of "C:\Data" gives "C:\Data\WsdlCache", and a
            ' folder that already ends with a backslash gets a doubled separator.
            Return m_DataFolder & "\WsdlCache"
        End Get
    End Property


    ''' <summary>
    ''' 読み込まれているデバイスデータを返す
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property LoadDevice() As CDevice
        Get
            ' Returns the same field as TargetDevice, so both properties always refer to the same
            ' device object.
            Return m_targetDevice
        End Get
    End Property


    ''' <summary>
    ''' 対象デバイス
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TargetDevice() As CDevice
        Get
            Return Me.m_targetDevice
        End Get
        Set(ByVal value As CDevice)
            ' GetOpenApiVersionByHttp writes the authentication device name into this object, so
            ' it must be set before that call whenever the device description lists authentication
            ' devices.
            m_targetDevice = value
        End Set
    End Property


    ''' <summary>
    ''' 機器登録時にMfp機器名として設定する値
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property RegisteredMfpName() As String
        Get
            Return m_RegisteredMfpName
        End Get
        Set(ByVal value As String)
            m_RegisteredMfpName = value
        End Set
    End Property

    Public ReadOnly Property LogFileName() As String
        Get
            Return m_LogFileName
        End Get
    End Property

    ''' <summary>
    ''' 実行結果(成功・失敗)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Result() As Boolean
        Get
            Return m_Result
        End Get
    End Property

    ''' <summary>
    ''' ログ状態
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property LogStatusString() As String
        Get
            ' A stored status text always wins. Otherwise the result is "Full" only when the
            ' fault's ErrorDetails equals OPENAPI_ERROR_OverInspectLogLimit, and "" in every other
            ' case.
            If "".Equals(m_LogStatusString) Then
                ' Each level of the fault is checked for Nothing before ErrorDetails is read, so
                ' an incomplete fault gives "" instead of an exception.
                If Me.m_Fault IsNot Nothing AndAlso Me.m_Fault.detail IsNot Nothing AndAlso Me.m_Fault.detail.Result IsNot Nothing Then
                    If OPENAPI_ERROR_OverInspectLogLimit.Equals(Me.m_Fault.detail.Result.ErrorDetails) Then
                        Return "Full"
                    End If
                End If
                Return ""
            Else

                Return m_LogStatusString
            End If
        End Get
    End Property

    ''' <summary>
    ''' 直近のＡＰＩのサーバー名
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property LastErrorApi() As String
        Get
            Return m_LastErrorApi
        End Get
    End Property

    ''' <summary>
    ''' 対象デバイスのアドレス
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property HostAddress() As String
        Get
            ' Has no storage of its own. It reads and writes the host address in
            ' m_DeviceManagementInfo, which InitAppReq, log and the discovery URL all use.
            Return Me.m_DeviceManagementInfo.HostAddress
        End Get
        Set(ByVal value As String)
            Me.m_DeviceManagementInfo.HostAddress = value
        End Set
    End Property

    ''' <summary>
    ''' OapUserName
    ''' </summary>
    ''' <value></value>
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
    ''' OapPassword
    ''' </summary>
    ''' <value></value>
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
    ''' 監査ログ取得時にログがほぼ満杯になっていたら中止する
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AbortWithAuditLogNearFull() As Boolean
        Get
            Return Me.m_AbortWithAuditLogNearFull
        End Get
        Set(ByVal value As Boolean)
            Me.m_AbortWithAuditLogNearFull = value
        End Set
    End Property

    ''' <summary>
    ''' SDKエラー情報の読み取り
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Fault() As CFault
        Get
            Return m_Fault
        End Get
    End Property
    ''' <summary>
    ''' 現在の通信状況がSSLによる通信かどうか
    ''' </summary>
    Public ReadOnly Property IsCommunicatedBySSL() As Boolean
        Get
            ' Reports the SSL flag last read from the device description, or False if discovery
            ' has not set it.
            Return m_Ssl
        End Get
    End Property

    ''' <summary>
    ''' エラー詳細
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ErrorDetail() As String
        Get
            ' Builds one line from the current fault. For example, faultcode "X" with no
            ' faultstring, FaultRequest "R" and ErrorDetails "D" gives "faultcode:X FaultRequest:R
            ' ErrorDetails:D".
            If m_Fault IsNot Nothing Then
                Dim sb As New System.Text.StringBuilder
                sb.Append("faultcode:")
                sb.Append(m_Fault.faultcode)
                If m_Fault.faultstring IsNot Nothing Then
                    sb.Append(" faultstring:")
                    sb.Append(m_Fault.faultstring)
                End If
                sb.Append(" FaultRequest:")
                ' Unlike LogStatusString, this reads detail.Result without checking for Nothing,
                ' so any fault stored here is expected to carry a detail and a result.
                sb.Append(m_Fault.detail.Result.FaultRequest)
                sb.Append(" ErrorDetails:")
                sb.Append(m_Fault.detail.Result.ErrorDetails)
                If m_Fault.detail.Result.ErrorDescription IsNot Nothing Then
                    sb.Append(" ErrorDescription:")
                    sb.Append(m_Fault.detail.Result.ErrorDescription)
                End If

                ' The text is kept in m_ErrorDetail and also returned. With no fault the cached
                ' value is reset to "".
                m_ErrorDetail = sb.ToString()
            Else
                m_ErrorDetail = ""
            End If
            Return m_ErrorDetail
        End Get
    End Property

    ''' <summary>
    ''' Creates the request object that Login and Logout send through. It returns False without
    ''' creating one when the host address is Nothing or empty, and True otherwise.
    ''' </summary>
    Public Function InitAppReq() As Boolean
        If m_DeviceManagementInfo.HostAddress Is Nothing OrElse _
            "".Equals(m_DeviceManagementInfo.HostAddress) Then
            Return False
        End If
        ' The port, SSL flag and version are read at this moment, so values that discovery writes
        ' later do not reach this request object. The credentials come from OpenApiInfo.
        m_Req = New DRADEVIO.OpenAPISDK.BaseLayer.AppRequest.AppRequest( _
                             m_DeviceManagementInfo.HostAddress, _
                             m_Port, _
                             m_Ssl, _
                             m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName, _
                             m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword, _
                             m_OapVersion)

        ' The request timeout comes from m_TimeOut, the same value used for the description fetch.
        m_Req.Timeout = m_TimeOut

        'ファイル書込み失敗閾値取得
        m_FileWriteThreshold = GetFileWriteThreshold()

        'Bug 38174 Change Start
        m_Req.KeepAlive = True
        'Bug 38174 Change End

        m_MessageNamespace = String.Format("http://www.dradevio.com/service/OpenAPI-{0}-{1}", _
                                           m_OapVersion.Major, _
                                           m_OapVersion.Minor)
        'デバック時のみログ出力
        If IsWriteDebugLog() Then
            ' Debug logging of the request traffic is enabled only when the debug registry value
            ' is a positive integer. The log files are placed in the same log folder as the user
            ' log.
            m_OpenApiLog = New LoggingToFile
            m_OpenApiLog.BaseFolder = m_LogFolder
            m_Req.Log = m_OpenApiLog
        End If

        ' True means a request object now exists. It does not mean the device has been contacted
        ' yet.
        Return True

    End Function

    ''' <summary>
    '''　リトライ回数取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetApiRetryCount() As Integer
        ' Parses the retry count stored in the registry. A missing or non-integer value gives -1.
        ' For example, "3" gives 3 and "abc" gives -1.
        Dim Count As Integer
        Dim ret As String = ""

        Count = -1

        ret = DRADEVIO.bt.psa.v4.Utility.CRegUtil.getApiRetryRegistry()

        If Not Integer.TryParse(ret, Count) Then
            Count = -1
        End If
        Return Count
    End Function

    ''' <summary>
    '''　ファイル書込み失敗閾値取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetFileWriteThreshold() As Integer
        ' Parses the threshold stored in the registry, falling back to 300 when it cannot be read
        ' as an integer. For example, "" gives 300, "50" gives 50, and "-5" gives -5 because
        ' TryParse accepts a sign.
        Dim Count As Integer
        Dim ret As String = ""

        Count = -1

        ret = DRADEVIO.bt.psa.v4.Utility.CRegUtil.getFileWriteThresholdRegistry()

        If Not Integer.TryParse(ret, Count) Then
            Count = 300 '未定義、整数変換不可時は既定値
        End If
        Return Count
    End Function

    ''' <summary>
    ''' ファイル書込み失敗閾値
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property FileWriteCount() As Integer
        Get
            'IPv6の場合は-1とする
            If m_Ipv6 Then
                ' m_Ipv6 is set by GetOpenApiVersionByHttp, so this property returns -1 for an
                ' IPv6 host whatever threshold was read.
                Return -1
            End If

            ' This is the value InitAppReq stored, which is 0 until InitAppReq has run.
            Return m_FileWriteThreshold
        End Get
    End Property

    ''' <summary>
    ''' API発行間隔(ms)取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetApiDelay() As Integer
        ' Same parsing rule as the retry count: a missing or non-integer value gives -1, otherwise
        ' the parsed value.
        Dim interval As Integer
        Dim ret As String = ""

        interval = -1

        ret = DRADEVIO.bt.psa.v4.Utility.CRegUtil.getApiDelayRegistry()

        If Not Integer.TryParse(ret, interval) Then
            interval = -1
        End If
        Return interval
    End Function

    ''' <summary>
    ''' デバッグログ出力フラグ
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsWriteDebugLog() As Boolean
        ' Debug logging is on only for an integer greater than 0. "1" gives True, while "0", "-1",
        ' "x" or Nothing give False.
        Dim result As Boolean = False
        Dim ret As String = ""
        Dim debug As Integer = -1

        ret = DRADEVIO.bt.psa.v4.Utility.CRegUtil.getDebugRegistry()

        If ret IsNot Nothing AndAlso Integer.TryParse(ret, debug) Then
            If debug > 0 Then
                result = True
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' OpenApiバージョン取得
    ''' 指定されたＨｔｔｐホスト（ ＣｌｉｅｎｔＡｄｄｒｅｓｓ）へ HTTP通信し、
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetOpenApiVersionByHttp() As Boolean
        ' Fetches the device's description XML over HTTP. From it the method takes the version,
        ' SSL flag and port, requires a supported 4.x protocol entry, records the authentication
        ' device name and rebuilds the message namespace. It returns False on any failure.
        Dim devDescription As New DeviceDescription
        Dim descriptionUri As String = "http://{0}/OpenAPI/DeviceDescription/"
        ' An IPv6 literal must be enclosed in square brackets to be used as a URL host, so there
        ' is a second template for that case.
        Dim descriptionUriV6 As String = "http://[{0}]/OpenAPI/DeviceDescription/"
        Dim xmlDoc As New XmlDocument
        Try
            ' The address family decides the URL template and also sets m_Ipv6, which
            ' FileWriteCount later reads.
            If IsV6Address(HostAddress) Then
                'IPv6 
                m_Ipv6 = True
                'UserAgentはIEをエミュレーション 
                xmlDoc = DeviceDescription.GetDeviceCapabilityByHttp(String.Format(descriptionUriV6, HostAddress) _
                                                                     , m_TimeOut _
                                                                     , "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1)")
            Else
                m_Ipv6 = False
                'UserAgentはIEをエミュレーション
                xmlDoc = DeviceDescription.GetDeviceCapabilityByHttp(String.Format(descriptionUri, HostAddress) _
                                                                          , m_TimeOut _
                                                                          , "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1)")

            End If
            ' When no document comes back, a connect error is logged and the version, port and SSL
            ' fields are left unchanged.
            If xmlDoc Is Nothing Then
                log("ConnectError", False)
                Return False
            End If

            Dim nameSpaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
            ' The description elements live in this XML namespace, so every XPath below uses the
            ' "ab" prefix bound here.
            nameSpaceManager.AddNamespace("ab", "urn:schemas-upnp-org:device-1-0")


            Dim node As XmlNode = xmlDoc.SelectSingleNode("//ab:Configuration/ab:Version/ab:Major/text()", nameSpaceManager)
            If node IsNot Nothing Then
                ' Convert.ToInt16 throws on non-numeric text. That exception is caught below and
                ' the method returns False, but any fields already updated keep their new values.
                m_OapVersion.Major = Convert.ToInt16(node.Value)
            End If

            node = xmlDoc.SelectSingleNode("//ab:Configuration/ab:Version/ab:Minor/text()", nameSpaceManager)
            If node IsNot Nothing Then
                m_OapVersion.Minor = Convert.ToInt16(node.Value)
            End If

            '開発版機器対応
            node = xmlDoc.SelectSingleNode("//ab:Configuration/ab:OpenApiConfiguration/ab:Ssl/text()", nameSpaceManager)
            If node IsNot Nothing Then
                ' Convert.ToBoolean accepts only "True" or "False" in any letter case. A value
                ' such as "1" throws and ends discovery with False.
                m_Ssl = Convert.ToBoolean(node.Value)
            End If

            node = xmlDoc.SelectSingleNode("//ab:Configuration/ab:OpenApiConfiguration/ab:PortNo/text()", nameSpaceManager)
            If node IsNot Nothing Then
                ' The device-reported port replaces the default of 50001. InitAppReq must run
                ' after this for the new port to be used.
                m_Port = Convert.ToInt32(node.Value)
            End If

            'OpenApiVersionのバージョンチェック
            Dim is4version As Boolean = False
            node = xmlDoc.SelectSingleNode("//ab:Configuration", nameSpaceManager)
            If Not node Is Nothing Then
                Dim idx As Integer = 0
                ' The nodes are paired by position. Each pass runs a document-wide "//" query and
                ' takes entry idx, so the idx-th SupportVersion is matched to the idx-th Major and
                ' Minor text in document order. For example, entries (3,2) then (4,22) match at
                ' idx 1.
                Dim nodeList As System.Xml.XmlNodeList = node.SelectNodes("//ab:Configuration/ab:SupportVersionList/ab:SupportVersion", nameSpaceManager)
                For Each n As XmlNode In nodeList
                    ' Pairing by position assumes each SupportVersion has exactly one Major and
                    ' one Minor. If one is missing, Item(idx) is Nothing, reading Value throws,
                    ' and the method returns False.
                    Dim getMajor As String = n.SelectNodes("//ab:SupportVersion/ab:OpenApiVersion/ab:ProtocolVersion/ab:Major/text()", nameSpaceManager).Item(idx).Value
                    If "4".Equals(getMajor) Then
                        Dim getMinor As String = n.SelectNodes("//ab:SupportVersion/ab:OpenApiVersion/ab:ProtocolVersion/ab:Minor/text()", nameSpaceManager).Item(idx).Value
                        If OPENAPI_MINOR_VERSION.Equals(getMinor) Then
                            ' The first entry with major 4 and the configured minor wins, and it
                            ' overrides the Major and Minor read from the Version node above.
                            is4version = True
                            m_OapVersion.Major = Convert.ToInt16("4")
                            m_OapVersion.Minor = Convert.ToInt16(OPENAPI_MINOR_VERSION)
                            Exit For
                        End If
                    End If
                    idx = idx + 1
                Next
            End If

            If Not is4version Then
                ' The exception is caught by this method's own Catch, which logs the failure and
                ' returns False. The port and SSL values read earlier stay as they were set.
                Throw New Exception("OpenAPI Version Miss Much")
            End If

            '使用する認証機器管理
            node = xmlDoc.SelectSingleNode("//ab:AuthenticationDeviceList", nameSpaceManager)
            If Not node Is Nothing Then
                Dim idx As Integer = 0
                ' Uses the same positional pairing as the version list. Each non-empty Product
                ' text overwrites the device's auth-device name, so the last listed authentication
                ' device is the one kept.
                Dim nodeList As System.Xml.XmlNodeList = node.SelectNodes("//ab:AuthenticationDeviceList/ab:AuthenticationDevice", nameSpaceManager)
                For Each n As XmlNode In nodeList
                    node = n.SelectNodes("//ab:AuthenticationDevice/ab:Product/text()", nameSpaceManager).Item(idx)
                    If Not node Is Nothing Then
                        Dim getAuthenticationDevice As String = node.Value
                        If Not getAuthenticationDevice Is Nothing AndAlso getAuthenticationDevice.Length > 0 Then
                            ' Requires the target device and its nested settings objects to be
                            ' present. Otherwise this throws and discovery returns False.
                            m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.LoadAuthDeviceName = getAuthenticationDevice
                        End If
                    End If
                    idx = idx + 1
                Next
            End If

            ' Rebuilt with the final version, so the namespace that IsAck and GetFault use in
            ' Login matches what was negotiated here.
            m_MessageNamespace = String.Format("http://www.dradevio.com/service/OpenAPI-{0}-{1}", _
                                                m_OapVersion.Major, _
                                                m_OapVersion.Minor)

            log("GetISOpenApiVersion", True)
            Return True

        Catch ex As System.Exception
            ' The logging call has its own Try, so a failure while writing the log cannot turn a
            ' False result into an exception for the caller.
            Try
                If myLogger IsNot Nothing Then
                    log("GetISOpenApiVersion", False)
                End If
            Catch ex2 As System.Exception
            End Try

            Return False
        End Try

    End Function

    ''' <summary>
    ''' MFPへのログイン
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Login() As Boolean
        ' Builds the admin login message by hand. SecurityElement.Escape replaces &, <, >, quotes
        ' and apostrophes in the password so it cannot break the XML. The 60 is written as the
        ' TimeOut element of the message.
        Dim sMessage As String = ""
        sMessage = String.Format("<AppReqLogin>" & _
                                         "<OperatorInfo>" & _
                                         "<UserType>Admin</UserType>" & _
                                         "<Password>{0}</Password>" & _
                                         "</OperatorInfo>" & _
                                         "<TimeOut>{1}</TimeOut>" & _
                                         "</AppReqLogin>", _
                                         System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password), _
                                         60)
        ' Both counters are given to the request as zero. This method does not read them
        ' afterwards.
        Dim num1 As Integer = 0
        Dim num2 As Integer = 0

        Try
            ' The key is cleared first, so after any failed login m_AuthKey is empty and a
            ' following Logout sends an empty key.
            m_AuthKey = ""

            Dim response As String
            response = m_Req.Request("AppReqLogin", num1, num2, sMessage)
            m_Response = response
            ' Only an acknowledged response is searched for the auth key. Any other response is
            ' treated as a fault.
            If IsAck(response, m_MessageNamespace) Then
                'レスポンスからの情報取得
                m_AuthKey = ExtractAuthKey(m_Response, m_MessageNamespace)
            Else
                log("Login", False)
                ' The fault is stored only on this path, and it is what ErrorDetail and
                ' LogStatusString then report.
                m_Fault = GetFault(response, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If


            '取得した情報をチェック
            If m_AuthKey Is Nothing OrElse "".Equals(m_AuthKey) Then
                ' An acknowledgement without a usable key also counts as a failed login, but
                ' m_Fault is not updated in this case.
                log("Login", False)
                Return False
            End If

            log("Login", True)
            Return True

        Catch ex As System.Exception
            ' Exceptions, such as a request made before InitAppReq or a network error, return
            ' False without writing a log entry.
            Return False
        End Try


    End Function

    ''' <summary>
    ''' MFPへのログアウト（ライブラリ内部用）
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Logout() As Boolean
        ' Sends the auth key stored by the last Login. Unlike the password in Login, the key is
        ' inserted without XML escaping.
        Dim sMessage As String = ""
        sMessage = String.Format("<AppReqLogout>" & _
                                         "<OperatorInfo>" & _
                                         "<AuthKey>{0}</AuthKey>" & _
                                         "</OperatorInfo>" & _
                                         "</AppReqLogout>", _
                                         m_AuthKey)

        Dim num1 As Integer = 0
        Dim num2 As Integer = 0

        Try

            Dim response As String
            ' The response is stored but not checked. Only an exception makes this method return
            ' False, and m_AuthKey keeps its value afterwards.
            response = m_Req.Request("AppReqLogout", num1, num2, sMessage)
            m_Response = response

            log("Logout", True)
            Return True

        Catch ex As System.Exception
            Return False
        End Try

    End Function

#End Region

End Class

End Namespace
