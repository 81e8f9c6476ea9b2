' Holds the shared state and helpers for sequences that talk to a device through the OpenAPI SDK
' request object. The constructor loads localized message text, opens a timestamped user log file,
' finds the local IP address and seeds a random generator. InitAppReq then builds the request
' object from the device management info, the port, SSL flag, timeout and version fields. Registry
' values tune that setup: the per-transfer file threshold and the optional SDK debug log. The log
' helpers, progress events, the host address property and InitAppReq all read
' m_DeviceManagementInfo, which the constructor does not assign, so it must be set before any of
' them are used.
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v4.SdkLibV42.Logger
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.NetworkUtil

Namespace SdkLibV42.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region "変数、定数"
        ''' <summary>
        ''' Callback ports are read from settings when the instance is created, one for plain
        ''' connections and one for SSL.
        ''' </summary>
        Protected m_CallBackPort As Integer = CSetting.GetDevReqPort()      ' Callback使用ポート(非SSL)
        Protected m_CallBackPortSsl As Integer = CSetting.GetDevReqPortSSL()   'Callback使用ポート(SSL)
        Protected m_CurrentCallbackPort As Integer
        ''' <summary>
        ''' Error-detail value that LogStatusString compares against the SOAP fault to report the
        ''' audit log as "Full".
        ''' </summary>
        Public Const OPENAPI_ERROR_OverInspectLogLimit As String = "GeneralOverInspectLogLimit"
        'アドレスのユーザー登録時に、存在しないユーザーだった場合にデバイス上にユーザーボックスを作成する
        Protected m_CreateUserBoxAuto As Boolean = False

        'ユーザーボックスを作成する時に、ボックス名とユーザー名を同じにする
        Protected m_BoxNameToUserName As Boolean = False

        'Admin/Networkを取得したか？
        Private m_IsReadedAdminSet As Boolean = False
        Private m_IsReadedNetWorkSet As Boolean = False

        ''' <summary>操作対象デバイス設定(Set,Getでは、参照先が異なる)</summary>
        ''' <remarks></remarks>
        Protected m_targetDevice As CDevice

        '支度管理情報
        Protected m_DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo

        'デバイスデータ設定メソッドの、正常終了直前のデバイス情報（登録前）
        Protected m_BeforeDeviceData As Device.CDeviceData
        'デバイスデータ設定メソッドの、正常終了直前のデバイス情報（登録後）
        Protected m_AfterDeviceData As Device.CDeviceData
        'データ登録時のデバイスユーザー名
        Protected m_RegisteredMfpName As String

        ''' <summary>
        ''' Request object built by InitAppReq; it stays Nothing until InitAppReq returns True.
        ''' </summary>
        <CLSCompliant(False)>
        Protected m_Req As OpenAPISDK.BaseLayer.AppRequest.AppRequest              ' 通信用クラス

        ''' <summary>
        ''' Default port and SSL flag given to the request object in InitAppReq; IsCommunicatedBySSL
        ''' reports m_Ssl.
        ''' </summary>
        Protected m_Port As Integer = 50001                             ' 通信ポート

        Protected m_Ssl As Boolean = False                              ' SSL

        ''' <summary>
        ''' Timeout copied onto the request object's Timeout property in InitAppReq.
        ''' </summary>
        Protected m_TimeOut As Integer = 300000                         ' Timeout

        Protected m_Response As String                                  ' API Response

        Protected m_AuthKey As String                                   ' Authentication Key

        Protected m_LockKey As String                                   ' BusyLock Key 

        ''' <summary>
        ''' These credentials are exposed through OapUserName and OapPassword, but InitAppReq takes
        ''' its credentials from m_DeviceManagementInfo.OpenApiInfo instead.
        ''' </summary>
        Protected m_OapUserName As String = ""                            ' OpenAPI Convergence user

        Protected m_OapPassword As String = ""                            ' OpenAPI Convergence password

        ''' <summary>
        ''' Version sent with each request and used to build m_MessageNamespace; the constructor
        ''' sets it to 3.2.
        ''' </summary>
        <CLSCompliant(False)>
        Protected m_OapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion ' OpenAPI バージョン

        Protected m_MessageNamespace As String                          ' Namespace

        Protected m_Result As Boolean = False                           ' APIの処理結果        

        Protected m_ErrorDetail As String                               ' Error情報

        Protected m_LastErrorApi As String                              ' 最終エラーAPI名

        Protected m_Fault As Data.CFault                                ' SOAP Fault情報

        Protected m_LogFolder As String                                 ' ログフォルダ

        Protected m_LogFile As String                                   ' ログファイル

        Protected m_DataFolder As String                                ' データフォルダ

        Protected myLogger As ILogger

        Protected m_SuccessMessage As String

        Protected m_FailureMessage As String

        ' USP対応
        ''' <summary>対応API項目</summary>
        ''' <remarks></remarks>
        Protected m_SupportApiList As New System.Collections.Specialized.StringCollection()

        Protected m_FileID As Integer

        ''' <summary>
        ''' Public upper file ID value offered to callers as a constant.
        ''' </summary>
        Public Const FILEID_LAST As Integer = 9999

        Protected m_MyAddress As String

        Protected m_ProductName As String

        ''' <summary>
        ''' Created in the constructor and seeded from the clock ticks.
        ''' </summary>
        Protected m_rnd As System.Random

        ''' <summary>
        ''' Backing field for AbortWithAuditLogNearFull; False means a near-full audit log does not
        ''' stop the collection of all logs.
        ''' </summary>
        Protected m_AbortWithAuditLogNearFull As Boolean = False

        ' Log statusイベント時用(Full,NearFull)
        Protected m_LogStatusString As String = ""

        ''' <summary>
        ''' Public fields a caller can read for the last OpenAPI fault request and error details;
        ''' both start as empty strings.
        ''' </summary>
        Public LastOapError_FaultRequest As String = ""

        Public LastOapError_ErrorDetails As String = ""

        ''' <summary>
        ''' Set by InitAppReq from the registry, falling back to 300, and returned by FileWriteCount
        ''' unless m_Ipv6 is True.
        ''' </summary>
        Protected m_FileWriteThreshold As Integer = 0

        ''' <summary>
        ''' When True, FileWriteCount returns -1 instead of the threshold.
        ''' </summary>
        Protected m_Ipv6 As Boolean = False

        Protected m_DeviceSerialNumber As String

        Protected m_HashTableFileID As Collections.Hashtable

        <CLSCompliant(False)>
        Protected m_OpenApiLog As OpenAPISDK.Common.Logging.LoggingToFile

        ''' <summary>
        ''' Error-detail text the device returns when a password breaks its password rules.
        ''' </summary>
        Public Const E_GENERALBREACHPASSWORDRULES As String = "GeneralBreachPasswordRules"

        Protected m_HddState As Boolean

        Protected m_SysOID_Collection As InterfaceDefine.CDeviceKeyCollection

        ''' <summary>
        ''' Progress value that derived sequences keep; RaiseProgressEvent limits the values it
        ''' raises to 100.
        ''' </summary>
        Protected m_ProgressValue As Double = 0

        ''' <summary>
        ''' Keys copied into MessageResource each time an instance is constructed.
        ''' "SetPackageDataResult" appears twice; the Hashtable indexer overwrites the first entry,
        ''' so the duplicate does no harm.
        ''' </summary>
        Private Shared MessageResourceTable As String() = {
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
            "Photo"}

        ''' <summary>
        ''' Shared by every instance and rebuilt by every constructor call, so the newest instance's
        ''' lookups replace the table for all instances.
        ''' </summary>
        Private Shared MessageResource As Collections.Hashtable

        ''' <summary>
        ''' Public wait value that a caller may set; it starts at 0.
        ''' </summary>
        Public AFTER_LOGIN_WAIT As Integer = 0

        ''' <summary>
        ''' Protected range constant for working-day reads in derived sequences.
        ''' </summary>
        Protected Const WORKINGDAY_GET_RANGE As Integer = 3

        ''' <summary>
        ''' Starts as NO_ERROR and is read and written through LastError.
        ''' </summary>
        Protected m_LastError As ESDKLIBERROR = ESDKLIBERROR.NO_ERROR

        ''' <summary>
        ''' Version text kept as constants; the request object uses m_OapVersion, not these.
        ''' </summary>
        Private Const OPENAPI_MAJOR_VERSION As String = "4"

        Private Const OPENAPI_MINOR_VERSION As String = "2"

        ''' <summary>
        ''' Twelve dotted identifier strings held as a shared array.
        ''' </summary>
        Private Shared TargetSysOIDTable As String() = {
            "1.3.6.1.4.1.18334.1.1.1.2.1.49.2",
            "1.3.6.1.4.1.18334.1.1.1.2.1.49.3",
            "1.3.6.1.4.1.18334.1.1.1.2.1.50.2",
            "1.3.6.1.4.1.18334.1.1.1.2.1.50.3",
            "1.3.6.1.4.1.18334.1.1.1.2.1.57.2",
            "1.3.6.1.4.1.18334.1.1.1.2.1.57.3",
            "1.3.6.1.4.1.18334.1.2.1.2.1.49.2",
            "1.3.6.1.4.1.18334.1.2.1.2.1.49.3",
            "1.3.6.1.4.1.18334.1.2.1.2.1.50.2",
            "1.3.6.1.4.1.18334.1.2.1.2.1.50.3",
            "1.3.6.1.4.1.18334.1.2.1.2.1.57.2",
            "1.3.6.1.4.1.18334.1.2.1.2.1.57.3"}

        Public Property SysOID_Collection() As InterfaceDefine.CDeviceKeyCollection
            Get
                Return m_SysOID_Collection
            End Get
            Set(ByVal value As InterfaceDefine.CDeviceKeyCollection)
                m_SysOID_Collection = value
            End Set
        End Property

        ''' <summary>
        ''' Raised by RaiseProgressEvent with the target host address and a percentage no higher
        ''' than 100.
        ''' </summary>
        Public Event OnProgressEvent As OnProgressEventEventHandler

        Public Property LastError() As ESDKLIBERROR
            Get
                Return m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property

        ''' <summary>
        ''' Reads the shared table, which exists only after at least one instance has been
        ''' constructed.
        ''' </summary>
        Public Shared Function GetMessageResource(ByVal id As String) As String
            ' Returns "" for an id not in the table; Convert.ToString also returns "" when a
            ' stored value is Nothing.
            If MessageResource.Contains(id) Then
                Return System.Convert.ToString(MessageResource(id))
            End If
            Return ""
        End Function

        ''' <summary>
        ''' Only values above 100 are clamped (150 becomes 100); zero and negative values pass
        ''' through unchanged.
        ''' </summary>
        Protected Sub RaiseProgressEvent(ByVal progressValue As Double)
            If progressValue > 100 Then
                progressValue = 100
            End If
            ' The host address comes from m_DeviceManagementInfo, so that field must be set before
            ' progress is reported.
            RaiseEvent OnProgressEvent(m_DeviceManagementInfo.HostAddress, progressValue)
        End Sub

        ''' <summary>
        ''' Sets the version, creates the file logger, caches the success and failure prefixes,
        ''' rebuilds the shared message table and finds the local IP address, in that order. It then
        ''' seeds m_rnd with the clock ticks modulo Integer.MaxValue. That result is always in 0 to
        ''' 2147483646, so the conversion to Int32 cannot overflow.
        ''' </summary>
        Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String)
            ' The version object has to exist before InitAppReq, which passes it to the request
            ' and uses Major and Minor in the namespace.
            m_OapVersion = New OpenAPISDK.BaseLayer.DataModels.ExVersion()
            m_OapVersion.Major = 3
            m_OapVersion.Minor = 2

            ' ログフォルダ設定
            m_LogFolder = _LogFolder

            ' ログオブジェクト生成(ログファイル作成)
            myLogger = New CFileLogger(m_LogFolder, CLogUtility.GetTimeStamp() + ".log")
            ' The file name is taken from the logger, so LogFileName reports the actual
            ' timestamped file.
            m_LogFile = myLogger.FileName

            ' データフォルダ設定
            m_DataFolder = _DataFolder

            ' The success and failure prefixes are looked up once here and reused by log and
            ' rptlog on every call.
            m_SuccessMessage = CResourceUtility.GetResourceMessage("Log.Success")
            m_FailureMessage = CResourceUtility.GetResourceMessage("Log.failure")

            'メッセージリソースを読み込む                            
            MessageResource = New Collections.Hashtable

            ' Each key maps to its localized text; a key with no resource gets whatever
            ' GetResourceMessage returns for it.
            For Each key As String In MessageResourceTable
                MessageResource(key) = CResourceUtility.GetResourceMessage(key)
            Next

            '自身のアドレスを取得する
            Dim tcp As New CTcpUtil
            ' The gateway and subnet lookup has to run first, because it is what fills IPAddress.
            tcp.GetLocalGatewayAndSubnet()
            m_MyAddress = tcp.IPAddress

            '**ADD(START) 2011.06.03 DMS誤登録対策
            m_rnd = New System.Random(System.Convert.ToInt32((System.DateTime.Now.Ticks Mod Integer.MaxValue)))
            '**ADD(END) 2011.06.03 DMS誤登録対策
        End Sub

#End Region

#Region "ログ処理"
        ''' <summary>メッセージをログに書き込む</summary>
        ''' <param name="sResourceID">対応するリソースID</param>
        ''' <param name="bolSuccess">成功したならTrue,失敗したならFalse</param>
        ''' <param name="param">aを説明しているリソースがfoo{0},bar{1}なら 1, abcになります</param>
        ''' <remarks></remarks>
        Protected Sub log(ByVal sResourceID As String, ByVal bolSuccess As Boolean, ByVal ParamArray param() As Object)
            ' Writes one user-log line in the form prefix:message, where the prefix is the cached
            ' success or failure text and the message is the resource text formatted with param.
            Dim s As String
            Dim sr As String
            Dim k As String
            Dim lev As String

            ' The prefix and the level both come from bolSuccess: True gives the success text and
            ' level "I", False gives the failure text and level "E".
            If bolSuccess Then
                sr = m_SuccessMessage
            Else : sr = m_FailureMessage
            End If
            ' Resource lookup happens on each call, unlike the prefixes cached in the constructor.
            k = CResourceUtility.GetResourceMessage(sResourceID)

            ' String.Format is used only when arguments are given. Example: resource
            ' "foo{0},bar{1}" with param 1 and "abc" gives "foo1,barabc". Supplying fewer
            ' arguments than placeholders makes String.Format throw a FormatException.
            If param Is Nothing OrElse param.Length = 0 Then
                s = k
            Else : s = String.Format(k, param)
            End If
            ' Final text is prefix, a colon, then the message, for example the success text
            ' followed by ":foo1,barabc".
            s = sr & ":" & s

            lev = "I"
            If bolSuccess = False Then
                lev = "E"
            End If

            If Not s Is Nothing Then s.Equals("")
            ' Both the host address and the model name come from m_DeviceManagementInfo, so it
            ' must be set before any log call.
            myLogger.UserLog(m_DeviceManagementInfo.HostAddress, m_DeviceManagementInfo.ModelName, s, lev)
        End Sub

        ''' <summary>メッセージをログに書き込む</summary>
        ''' <param name="sMessage">出力するログメッセージ</param>
        ''' <param name="bolSuccess">成功したならTrue,失敗したならFalse</param>
        ''' <remarks></remarks>
        Protected Sub rptlog(ByVal sMessage As String, ByVal bolSuccess As Boolean)

            ' Same output as log, except the message text is written as given rather than looked
            ' up and formatted.
            Dim s As String
            Dim sr As String
            Dim lev As String
            If bolSuccess Then
                sr = m_SuccessMessage
            Else : sr = m_FailureMessage
            End If
            s = sMessage
            ' An empty sMessage still produces a line holding just the prefix and the colon.
            s = sr & ":" & s
            lev = "I"
            If bolSuccess = False Then
                lev = "E"
            End If
            If Not s Is Nothing Then s.Equals("")
            myLogger.UserLog(m_DeviceManagementInfo.HostAddress, m_DeviceManagementInfo.ModelName, s, lev)
        End Sub


#End Region

        ''' <summary>
        ''' The getter returns -1 in every case. The setter stores the number as text in the current
        ''' Fault's faultcode, so a fault object must already exist when it is set.
        ''' </summary>
        Public Property LastSdkError() As Integer
            Get
                If Not m_Fault Is Nothing Then
                    Return -1
                End If
                Return -1
            End Get
            Set(ByVal value As Integer)
                Fault.faultcode = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Appends "\WsdlCache" to the data folder without checking separators, so "C:\Data" gives
        ''' "C:\Data\WsdlCache".
        ''' </summary>
        Public ReadOnly Property WsdlCacheFolderPath() As String
            Get
                Return m_DataFolder & "\WsdlCache"
            End Get
        End Property

        ''' <summary>
        ''' デバイスマネージャーに依存しない、操作中デバイス(Set,Getで参照先が異なります。）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LoadDevice() As CDevice
            Get
                ' Returns the same field as TargetDevice; which device that is depends on whether
                ' the sequence is a Set or a Get.
                Return m_targetDevice
            End Get
        End Property


#Region "プロパティ"

        ''' <summary>
        ''' Plain read and write access to the device that LoadDevice also returns.
        ''' </summary>
        Public Property TargetDevice() As CDevice
            Set(ByVal value As CDevice)
                m_targetDevice = value
            End Set
            Get
                Return m_targetDevice
            End Get
        End Property

        Public Property RegisteredMfpName() As String
            Set(ByVal value As String)
                m_RegisteredMfpName = value
            End Set
            Get
                Return m_RegisteredMfpName
            End Get
        End Property

        Public ReadOnly Property LogFileName() As String
            Get
                Return m_LogFile
            End Get
        End Property

        ''' <summary>
        ''' Reports m_Result, which starts as False.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Return m_Result
            End Get
        End Property

        ''' <summary>
        ''' A non-empty m_LogStatusString is returned as it is. Otherwise the result is "Full" when
        ''' the fault's error details equal OPENAPI_ERROR_OverInspectLogLimit, and "" in every other
        ''' case.
        ''' </summary>
        Public ReadOnly Property LogStatusString() As String
            Get
                If "".Equals(m_LogStatusString) Then
                    If Not m_Fault Is Nothing Then
                        If Not m_Fault.detail Is Nothing Then
                            If Not m_Fault.detail.Result Is Nothing Then
                                ' Each level of the fault is checked for Nothing first, so a
                                ' missing detail or result falls through to "" instead of
                                ' throwing.
                                If OPENAPI_ERROR_OverInspectLogLimit.Equals(m_Fault.detail.Result.ErrorDetails) Then
                                    Dim sBATALIOK As String = "Full"
                                    Return sBATALIOK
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

        ''' <summary>
        ''' Name of the API that last failed, as stored in m_LastErrorApi.
        ''' </summary>
        Public ReadOnly Property LastErrorApi() As String
            Get
                Return m_LastErrorApi
            End Get
        End Property

        ''' <summary>対象デバイスアドレス</summary>
        ''' <remarks></remarks>
        Public Property HostAddress() As String
            Set(ByVal Value As String)
                ' Reads and writes go straight to the device management info, so it must be
                ' assigned before either accessor is used.
                m_DeviceManagementInfo.HostAddress = Value
            End Set
            Get
                Return m_DeviceManagementInfo.HostAddress
            End Get
        End Property

        ''' <summary>
        ''' Stored credentials; InitAppReq does not read them when it builds the request.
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

        'Log odd/even対応
        ''' <summary>
        ''' Log Nearfull時にODD/EVENファイルの処理時に全ログの取得を中止するか(False:中止しない)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AbortWithAuditLogNearFull() As Boolean
            Get
                Return m_AbortWithAuditLogNearFull
            End Get
            Set(ByVal Value As Boolean)
                m_AbortWithAuditLogNearFull = Value
            End Set
        End Property

        ''' <summary>SOAP Fault Data</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Fault() As Data.CFault
            Get
                ' SOAP fault data from the last call, or Nothing when there is none; ErrorDetail,
                ' LogStatusString and the LastSdkError setter all read it.
                Return m_Fault
            End Get
        End Property

        'USP対応
        ''' <summary>
        ''' SSL通信を行ったか？
        ''' </summary>
        ''' <value></value>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property IsCommunicatedBySSL() As Boolean
            Get
                ' Reflects the m_Ssl flag that InitAppReq passes to the request object.
                Return m_Ssl
            End Get
        End Property

        ''' <summary>SOAP Fault情報の文字列表現</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ErrorDetail() As String
            Get
                ' Builds a one-line summary such as "faultcode:X faultstring:Y FaultRequest:Z
                ' ErrorDetails:W ErrorDescription:V". faultstring and ErrorDescription are added
                ' only when they are not Nothing.
                If Not m_Fault Is Nothing Then
                    Dim sb As New System.Text.StringBuilder
                    sb.Append("faultcode:")
                    sb.Append(m_Fault.faultcode)
                    If Not m_Fault.faultstring Is Nothing Then
                        sb.Append(" faultstring:")
                        sb.Append(m_Fault.faultstring)
                    End If
                    sb.Append(" FaultRequest:")
                    ' FaultRequest and ErrorDetails are always appended, so this part of the text
                    ' needs detail and Result to be present.
                    sb.Append(m_Fault.detail.Result.FaultRequest)
                    sb.Append(" ErrorDetails:")
                    sb.Append(m_Fault.detail.Result.ErrorDetails)
                    If Not m_Fault.detail.Result.ErrorDescription Is Nothing Then
                        sb.Append(" ErrorDescription:")
                        sb.Append(m_Fault.detail.Result.ErrorDescription)
                    End If
                    ' The text is rebuilt and cached in m_ErrorDetail on every read; with no fault
                    ' it is reset to "".
                    m_ErrorDetail = sb.ToString()
                Else
                    m_ErrorDetail = ""
                End If
                Return m_ErrorDetail
            End Get
        End Property

#End Region

#Region "InitAppReq"

        ' 通信用クラス初期設定
        Public Function InitAppReq() As Boolean

            ' ホストアドレスの指定がない場合、処理を行わない
            If (m_DeviceManagementInfo.HostAddress Is Nothing OrElse "".Equals(m_DeviceManagementInfo.HostAddress)) Then
                ' Returns False before anything is created when the host address is Nothing or
                ' empty, leaving m_Req as it was. Otherwise it builds the request from the host,
                ' port, SSL flag, OpenApiInfo credentials and m_OapVersion.
                Return False
            End If

            ' 通信用クラス初期設定
            m_Req = New OpenAPISDK.BaseLayer.AppRequest.AppRequest(m_DeviceManagementInfo.HostAddress, m_Port, m_Ssl, m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName, m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword, m_OapVersion)

            ' The timeout must be copied onto the request after it is created; the default
            ' m_TimeOut is 300000.
            m_Req.Timeout = m_TimeOut

            '--------------------------------------
            '①OpenAPIの一度のTransferにダイジェスト
            '  計算させるファイル数
            '--------------------------------------
            m_FileWriteThreshold = GetFileWriteThreshold()
            '--------------------------------------

            '--------------------------------------
            'KeepAlive設定(Defaultで有効)
            'False 　通信を行った後、明示的にCloseが必要 
            'True 　KeepAliveが呼ばれるまで接続は維持される。
            '--------------------------------------
            m_Req.KeepAlive = True

            ' Namespace ends in the major and minor version joined by hyphens; with the 3.2 set in
            ' the constructor that suffix is "3-2".
            m_MessageNamespace = String.Format("http://www.dradevio.com/service/OpenAPI-{0}-{1}", m_OapVersion.Major, m_OapVersion.Minor)

            ' SDK traffic logging is attached only when the debug registry value parses to a
            ' positive integer, and it writes into the same log folder as the user log.
            If IsWriteDebugLog() Then
                m_OpenApiLog = New OpenAPISDK.Common.Logging.LoggingToFile
                m_OpenApiLog.BaseFolder = m_LogFolder

                m_Req.Log = m_OpenApiLog
            End If


            ' True means m_Req is ready; the host check above is the only path that returns False.
            Return True
        End Function

        ''' <summary>
        ''' Returns the retry count from the registry, or -1 when the value is not an integer.
        ''' </summary>
        Private Function GetApiRetryCount() As Integer
            Dim sRegVal As String = ""
            Dim iRegVal As Integer = -1

            'レジストリ取得
            sRegVal = CRegUtil.getApiRetryRegistry()

            ' Integer.TryParse sets its output to 0 on failure, so -1 has to be assigned again to
            ' keep -1 as the not-set value.
            If Not (Integer.TryParse(sRegVal, iRegVal)) Then
                iRegVal = -1
            End If

            Return iRegVal
        End Function

        ''' <summary>
        ''' Returns the file-write threshold from the registry, or 300 when the value does not
        ''' parse. A value that parses, including 0 or a negative number, is used as it is.
        ''' </summary>
        Private Function GetFileWriteThreshold() As Integer
            Dim sRegVal As String = ""
            Dim iRegVal As Integer = -1

            'レジストリ取得
            sRegVal = CRegUtil.getFileWriteThresholdRegistry()

            ' After a failed parse TryParse leaves 0, so the default of 300 must be assigned
            ' explicitly.
            If Not (Integer.TryParse(sRegVal, iRegVal)) Then
                iRegVal = 300
            End If

            Return iRegVal
        End Function

        ''' <summary>
        ''' 対象デバイスが一度のTransferでオープンできるファイル数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property FileWriteCount() As Integer
            Get
                ' With m_Ipv6 True this returns -1; otherwise it returns the threshold set by
                ' InitAppReq, which is 0 until InitAppReq runs.
                If m_Ipv6 Then
                    Return -1
                Else
                    Return m_FileWriteThreshold
                End If
            End Get

        End Property

        ''' <summary>
        ''' Returns the API delay from the registry, or -1 when the value does not parse, for the
        ''' same TryParse reason as GetApiRetryCount.
        ''' </summary>
        Private Function GetApiDelay() As Integer
            Dim sRegVal As String = ""
            Dim iRegVal As Integer = -1

            'レジストリ取得
            sRegVal = CRegUtil.getApiDelayRegistry()

            If Not (Integer.TryParse(sRegVal, iRegVal)) Then
                iRegVal = -1
            End If

            Return iRegVal
        End Function


        ''' <summary>
        ''' Returns True only for a registry value that parses to an integer above zero. Example:
        ''' "1" gives True, while "0", "-3" or "abc" give False.
        ''' </summary>
        Private Function IsWriteDebugLog() As Boolean
            Dim bolRet As Boolean = False
            Dim sRegVal As String = ""
            Dim iRegVal As Integer = -1

            'レジストリ取得
            sRegVal = CRegUtil.getDebugRegistry()

            ' A Nothing value skips parsing and leaves the result False.
            If Not sRegVal Is Nothing Then
                If Integer.TryParse(sRegVal, iRegVal) Then
                    If iRegVal > 0 Then
                        bolRet = True
                    End If
                End If
            End If

            Return bolRet

        End Function
#End Region

    End Class


End Namespace
