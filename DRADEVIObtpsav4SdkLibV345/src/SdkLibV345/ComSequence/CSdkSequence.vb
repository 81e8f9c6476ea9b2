' Holds the per-machine session state for OpenAPI sequences and provides the basic calls that
' every sequence builds on: it keeps the connection settings, the auth and lock keys, the last
' response and fault, logging, and progress reporting. Each request method builds an XML string,
' sends it through m_Req.Request, stores the reply in m_Response, and checks it as an ack against
' m_MessageNamespace. On failure it parses the reply into m_Fault and returns False; exceptions
' are also turned into False. The required order is: GetOpenApiVersionByHttp (optional),
' InitAppReq, Login, GetSupportMessage, GetLogStatus, EnterDeviceLock/ExitDeviceLock, and finally
' Logout. Each step depends on fields that the previous one sets.
Option Explicit On
Option Compare Binary

Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.SdkLibV345.Logger
Imports System.Xml


Imports DRADEVIO.bt.psa.v4.SdkLibV345

Namespace SdkLibV345.ComSequence

    Partial Public MustInherit Class CSdkSequence

        'Callbackポート
        Protected m_CallBackPort As Integer = Utility.CSetting.GetDevReqport
        'Callbackポート SSL
        Protected m_CallBackPortSsl As Integer = Utility.CSetting.GetDevReqPortSsl
        'SDK使用中のCallbackポート
        Protected m_CurrentCallbackPort As Integer
        ''' <summary>
        ''' OapGetLastOpenapiErrorの戻り値. ログ満杯であることを表す
        ''' </summary>
        ''' <remarks></remarks>
        Public Const OPENAPI_ERROR_OverInspectLogLimit As String = "GeneralOverInspectLogLimit"


        'ユーザボックス情報を登録するとき、なければ自動的に生成するか否か
        Protected m_CreateUserBoxAuto As Boolean = False

        ''' <summary>
        ''' 機械から取得した設定を読んだか否か（管理者設定）
        ''' </summary>
        ''' <remarks></remarks>
        Private m_IsReadedAdminSet As Boolean = False


        ''' <summary>
        ''' 機械から取得した設定を読んだか否か（ネットワーク）
        ''' </summary>
        ''' <remarks></remarks>
        Private m_IsReadedNetWorkSet As Boolean = False

        ''' <summary>
        ''' 処理対象の機械のデータ
        ''' </summary>
        Protected m_targetDevice As CDevice


        ''' <summary>
        ''' 機械の基本情報（IPアドレス、OpenAPIのユーザ名、パスワード等）
        ''' </summary>
        Protected m_DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo

        Protected m_BeforeDeviceData As Device.CDeviceData
        Protected m_AfterDeviceData As Device.CDeviceData

        Protected m_RegisteredMfpName As String

        ''' <summary>
        ''' OpenAPI通信を行うクラス
        ''' </summary>
        ''' <remarks></remarks>
        <CLSCompliant(False)> _
        Protected m_Req As OpenAPISDK.BaseLayer.AppRequest.AppRequest

        ''' <summary>
        ''' MFPのポート番号（省略時）
        ''' </summary>
        Protected m_Port As Integer = 50001

        ''' <summary>
        ''' SSLを使うか否か（省略時）
        ''' </summary>
        Protected m_Ssl As Boolean = False

        ''' <summary>
        ''' タイムアウト時間
        ''' </summary>
        Protected m_TimeOut As Integer = 300000

        ''' <summary>
        ''' 機械から受け取ったOpenAPIのメッセージ
        ''' </summary>
        Protected m_Response As String

        ''' <summary>
        ''' Session key taken from a successful Login ack and embedded in the OperatorInfo of every
        ''' later request. Login resets it to empty first, so a failed login never leaves an earlier
        ''' key in place.
        ''' </summary>
        Protected m_AuthKey As String

        ''' <summary>
        ''' Lock key set by EnterDeviceLock and sent back by ExitDeviceLock. EnterDeviceLock clears
        ''' it before each attempt, and ExitDeviceLock does not clear it.
        ''' </summary>
        Protected m_LockKey As String

        ''' <summary>
        ''' OpenAPIのユーザ名（ログインに使うユーザ名）
        ''' </summary>
        ''' <remarks></remarks>
        Protected m_OapUserName As String = ""

        ''' <summary>
        ''' OpenAPIのパスワード（ログインに使うパスワード）
        ''' </summary>
        ''' <remarks></remarks>
        Protected m_OapPassword As String = ""

        ''' <summary>
        ''' OpenAPI通信に使用するVersion情報
        ''' </summary>
        ''' <remarks></remarks>
        <CLSCompliant(False)> _
        Protected m_OapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion

        ''' <summary>
        ''' メッセージ送受信時に使用する名前空間
        ''' </summary>
        Protected m_MessageNamespace As String


        ''' <summary>
        ''' シーケンスプログラムの処理結果
        ''' <p>シーケンスプログラム内で
        ''' 結果の設定は行ないません．呼出し元で定義してプロパティの設定を
        ''' 行ないます．どのシーケンスプログラムでも true / false の
        ''' 結果をセットします．処理に成功すると true , 失敗で end になります</p>
        ''' </summary>
        Protected m_Result As Boolean = False


        ''' <summary>
        ''' Rebuilt every time the ErrorDetail property is read, so it reflects m_Fault at that
        ''' moment.
        ''' </summary>
        Protected m_ErrorDetail As String

        Protected m_LastErrorApi As String


        ''' <summary>
        ''' Fault parsed from the last non-ack response. Successful calls do not reset it, so after
        ''' a later success it can still describe an earlier failure. ErrorDetail, LogStatusString
        ''' and the LastSdkError setter all read it.
        ''' </summary>
        Protected m_Fault As Data.CFault


        ''' <summary>
        ''' ログの出力フォルダ
        ''' </summary>
        Protected m_LogFolder As String

        ''' <summary>
        ''' ログのファイル名
        ''' </summary>
        Protected m_LogFileName As String

        ''' <summary>
        ''' SDKのログ
        ''' </summary>
        Protected myLogger As ILogger

        ''' <summary>
        ''' Root folder for WsdlCacheFolderPath.
        ''' </summary>
        Protected m_DataFolder As String

        ''' <summary>
        ''' メッセージを説明する成功という文字列
        ''' </summary>
        Protected m_SuccessMessage As String

        ''' <summary>
        ''' メッセージを説明する失敗という文字列
        ''' </summary>
        Protected m_FailureMessage As String

        ''' <summary>
        ''' Supportしているメッセージの一覧
        ''' </summary>
        Protected m_SupportApiList As Specialized.StringCollection = New Specialized.StringCollection


        ''' <summary>
        ''' API付属のWSDLダウンロード用 FileID
        ''' </summary>
        Protected m_FileID As Integer

        ''' <summary>
        ''' API付属のWSDLダウンロード用 FileID (末尾)
        ''' </summary>
        Public Const FILEID_LAST As Integer = 9999

        ''' <summary>
        ''' FMSの自分の通信するポート番号
        ''' </summary>
        Protected m_MyAddress As String

        Protected m_ProductName As String


        ''' <summary>
        ''' Seeded once in the constructor from the current tick count.
        ''' </summary>
        Protected m_rnd As Random


        ''' <summary>
        ''' When True, GetLogStatus treats a "NearFull" audit log as a failure, not only "Full".
        ''' </summary>
        Protected m_AbortWithAuditLogNearFull As Boolean = False

        ''' <summary>
        ''' Last status text extracted by GetLogStatus. While it is still empty, LogStatusString
        ''' returns an empty string.
        ''' </summary>
        Protected m_LogStatusString As String = ""

        Public LastOapError_FaultRequest As String = ""
        Public LastOapError_ErrorDetails As String = ""


        Protected m_HddState As Boolean


        ''' <summary>
        ''' OIDのCollection
        ''' </summary>
        Protected m_SysOID_Collection As v2.Plugin.InterfaceDefine.CDeviceKeyCollection


        ''' <summary>
        ''' 進捗状況値
        ''' </summary>
        Protected m_ProgressValue As Double = 0

        ''' <summary>
        ''' 進捗状況表示イベント
        ''' </summary>
        Public Event OnProgressEvent As OnProgressEventEventHandler

        Public AFTER_LOGIN_WAIT As Integer = 0

        Protected Const WORKINGDAY_GET_RANGE As Integer = 3

        ''' <summary>
        ''' Starts as NO_ERROR and is read and written only through the LastError property here.
        ''' </summary>
        Protected m_LastError As ESDKLIBERROR = ESDKLIBERROR.NO_ERROR

        ''' <summary>
        ''' Zeonライセンス必要OIDのCollection（読み込み・書き込み共用）
        ''' </summary>
        Public Property SysOID_Collection() As v2.Plugin.InterfaceDefine.CDeviceKeyCollection
            Get
                Return m_SysOID_Collection
            End Get
            Set(ByVal value As v2.Plugin.InterfaceDefine.CDeviceKeyCollection)
                m_SysOID_Collection = value
            End Set
        End Property

        Public Property LastError() As ESDKLIBERROR
            Get
                Return m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property

        ''' <summary>
        ''' メッセージリソース・テーブル
        ''' （OpenAPIのメッセージID,文字列リスト）
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared MessageResource As Hashtable

        ''' <summary>
        ''' メッセージリソース・テーブルの元となる文字列
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared MessageResourceTable As String() = {
        "Delete", "Update", "Append", "BulkMaintenance", "BulkCopy",
        "Abbr", "GroupAbbr", "ProgramKey", "AbbrSmime", "ProgramKeySmime", "UserAuthData",
        "UserSetting", "TrackSetting", "AddressSetting",
        "Result", "TargetCount", "OKCount", "NGCount",
        "AdminpasswordNotMatch",
        "ChangeBoxTypeToPrivate", "ChangeBoxTypeToPublic",
        "ClearTrackCounter", "ClearUserCounter",
        "Common.Complete.Error", "Common.Complete.Success",
        "Common.Function.BulkCopy", "Common.Function.ChangeAuthMode",
        "Common.Function.ChangeCounter", "Common.Function.SuperRestore",
        "Confirm.NotSSL",
        "ConflictData", "Connect", "CreatePrivateBox", "CreatePublicBox", "DeleteAbbr", "DeleteAbbrSmime",
        "DeleteAbbrAll", "DeleteGroupAbbr", "DeleteGroupAbbrAll",
        "DeleteProgramKey", "DeleteProgramKeyAll",
        "DeleteTrack", "DeleteTrackAll",
        "DeleteUser", "DeleteUserAll", "DeleteUserAuthData", "DisConnect",
        "EnterDeviceLock", "ErrorOpenApiUserOrPassword", "ExitDeviceLock",
        "NotSupportAbbr", "NotSupportGroupAbbr", "NotSupportProgramKey",
        "NotSupportProgramKeySendModeNone", "NotSupportProgramKeySendModeAbbr", "NotSupportProgramKeySendModeGroup",
        "MatchBiometric", "MatchCard",
        "Get_Abbr", "Get_GroupAbbr", "Get_ProgramKey", "GetAbbrSmime", "GetProgramKeySmime", "GetAbbrConfiguration", "GetAdminPermanentSetting",
        "GetAlertSetting", "GetAuthCapability", "GetAuthDeviceSetting", "GetAuthPermanentSetting",
        "GetBoxConfiguration", "GetConsumableList", "GetControllerInf", "GetCopyConfiguration",
        "GetCounterSetting", "GetCounterSize", "GetCounterTotal", "GetDateTimeSetting", "GetDefaultFaxJob",
        "GetDefaultScanJob", "GetDefaultSend", "GetDeviceGeneral", "GetDevicePartsStatus", "GetDeviceStatus",
        "GetDevSSLCertificate", "GetFaxSetting", "GetFileInfStamp", "GetHeaderFooterInf", "GetISOpenApiVersion",
        "GetLastOpenApiError", "GetLastOpenApiErrorWithErrorCode", "GetLoadingOption",
        "GetLogStatus", "GetLogStatusFull", "GetLogStatusNearFull",
        "GetNetworkSetting", "GetOperationLevelSetting", "GetPanelSetting", "GetPowerSetting",
        "GetProgramKeyConfiguration", "GetPublicUserAuthSetting", "GetReferLicenceSetting",
        "GetScanSetting", "GetSecuritySetting", "GetSecuritySettingKM", "GetStorageSetting", "GetSupportFunction",
        "GetSystemSetting", "GetTrackCounter", "GetTrackSetting", "GetTsiSetting", "GetUserAuthData", "GetUserAuthSetting",
        "GetUserBoxList", "GetUserCounter", "GetWeeklyTimerSetting", "GetWorkingDaySetting", "GetWsdlInf",
        "GetNetworkSetting_AppleTalk", "GetNetworkSetting_Bonjour", "GetNetworkSetting_Filtering",
        "GetNetworkSetting_FtpClient",
        "GetNetworkSetting_Ftpd", "GetNetworkSetting_Ipp",
        "GetNetworkSetting_Http", "GetNetworkSetting_Ldap",
        "GetNetworkSetting_Lpr",
        "GetNetworkSetting_MailReceive", "GetNetworkSetting_MailReceiveSmtp", "GetNetworkSetting_MailSend",
        "GetNetworkSetting_NetWare", "GetNetworkSetting_NetworkFax", "GetNetworkSetting_Ntp",
        "GetNetworkSetting_OpenApi", "GetNetworkSetting_RawPort", "GetNetworkSetting_Slp",
        "GetNetworkSetting_Smime", "GetNetworkSetting_Snmp",
        "GetNetworkSetting_TcpipGeneral", "GetNetworkSetting_TcpSocket", "GetNetworkSetting_WebService",
        "GetNetworkSetting_WindowsNetwork",
        "HEADER_PROCESS", "HEADER_USER", "LastSdkErrorCode", "Log.failure", "Log.Success", "Login", "Logout",
        "RegistAbbr", "WriteAbbrSmime", "WriteProgramKeySmime", "RegistGroupAbbr", "RegistProgramKey",
        "RegistPublicUserSetting", "RegistTrackSetting", "RegistUserAuthSetting",
        "SetAuthPermanentSetting",
        "SetScanSetting",
        "SetTrackCounter", "SetUserAuthData", "SetUserCounter",
        "SetPackageData", "SetPackageDataStartWrite", "SetPackageDataResult", "TimeoutError",
        "WriteAdminPermanentSetting",
        "WriteAlertSetting", "WriteAuthDeviceSetting", "WriteDateTimeSetting", "WriteDeviceGeneralSetting",
        "WriteFaxSetting",
        "WriteNetworkAppleTalk",
        "WriteNetworkBonjour", "WriteNetworkFiltering", "WriteNetworkFtpClient", "WriteNetworkFtpd",
        "WriteNetworkHttp", "WriteNetworkIpp", "WriteNetworkLdap", "WriteNetworkLpr",
        "WriteNetworkMailReceive", "WriteNetworkMailReceiveSmtp", "WriteNetworkMailSend", "WriteNetworkNetWare",
        "WriteNetworkNtp",
        "WriteNetworkOpenApi", "WriteNetworkRawPort", "WriteNetworkSlp", "WriteNetworkSmime",
        "WriteNetworkSnmpSetting",
        "WriteNetworkSsl", "WriteNetworkTcpipGeneral", "WriteNetworkTcpSocket", "WriteNetworkWindowsNetwork",
        "WriteOperationLevelSetting", "WritePanelSetting", "WritePowerSetting", "WriteReferLicenceSetting",
        "WriteScanSetting",
        "WriteSystemSetting", "WriteTsiSetting", "WriteWeeklyTimerSetting", "WriteWorkingDaySetting",
        "GetProgramPageName", "WriteProgramPageName"}

        ''' <summary>
        ''' リソースに定義されているメッセージを返す
        ''' </summary>
        ''' <param name="id">リソースID</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetMessageResource(ByVal id As String) As String
            ' The table is Shared and is filled by the constructor, so at least one instance must
            ' exist before calling this. An unknown id yields an empty string rather than Nothing.
            If MessageResource.Contains(id) Then
                Return Convert.ToString(MessageResource(id))
            Else
                Return ""
            End If
        End Function

        ''' <summary>
        ''' Clamps only the upper end: 120 is raised as 100, while negative values pass through
        ''' unchanged.
        ''' </summary>
        Protected Sub RaiseProgressEvent(ByVal progressValue As Double)
            If progressValue > 100 Then
                progressValue = 100
            End If

            ' The event carries the host address, so m_DeviceManagementInfo must be assigned
            ' before any progress is reported.
            RaiseEvent OnProgressEvent(Me.m_DeviceManagementInfo.HostAddress, progressValue)
        End Sub

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String)


            ' The default version is 3.2. It stays in effect until GetOpenApiVersionByHttp
            ' overwrites Major/Minor with the values the machine reports, and it also fixes the
            ' namespace that InitAppReq derives.
            m_OapVersion = New OpenAPISDK.BaseLayer.DataModels.ExVersion
            m_OapVersion.Major = 3
            m_OapVersion.Minor = 2

            m_LogFolder = _LogFolder

            ' Each instance writes to its own file in the log folder, named from a timestamp.
            ' m_LogFileName records the name the logger actually chose.
            Dim cFileLogger As Logger.CFileLogger = _
                        New Logger.CFileLogger(m_LogFolder, Logger.CLogUtility.GetTimeStamp & ".log")
            myLogger = cFileLogger
            m_LogFileName = myLogger.FileName
            m_DataFolder = _DataFolder

            ' These are the localized prefixes that log puts in front of every user-log line,
            ' depending on success or failure.
            m_SuccessMessage = Logger.CResourceUtility.GetResourceMessage("Log.Success")
            m_FailureMessage = Logger.CResourceUtility.GetResourceMessage("Log.failure")


            ''メッセージリソースの読み込み
            ' ''リソースからメッセージを探す
            MessageResource = New Hashtable
            ' Every construction rebuilds the Shared table, replacing it for all instances. Each
            ' id in MessageResourceTable maps to its resource text, and GetMessageResource later
            ' reads from it.
            Dim sID As String
            For Each sID In MessageResourceTable
                MessageResource(sID) = Logger.CResourceUtility.GetResourceMessage(sID)
            Next

            ' Taking Ticks modulo 2147483647 keeps the seed at or below 2147483646, so
            ' Convert.ToInt32 cannot overflow on a large tick count.
            m_rnd = New Random(Convert.ToInt32(DateTime.Now.Ticks() Mod 2147483647))
        End Sub


        ''' <summary>
        ''' Builds one user-log line: it looks up the resource text, formats it with param when any
        ''' are given, and prefixes the success or failure string plus ":". The level is "I" or "E".
        ''' For example, log("EnterDeviceLock", False, "X") writes the failure prefix, ":", and the
        ''' lock text with {0} replaced by X, at level E.
        ''' </summary>
        Protected Sub log(ByVal sResourceID As String, ByVal bolSuccess As Boolean, ByVal ParamArray param() As Object)

            Dim sMessage As String
            Dim sResult As String
            Dim sLogResult As String

            Dim sLogResourceMessage As String

            If bolSuccess Then
                sResult = m_SuccessMessage
            Else
                sResult = m_FailureMessage
            End If
            sLogResourceMessage = Logger.CResourceUtility.GetResourceMessage(sResourceID)
            ' With no arguments the resource text is used verbatim, so braces in it are not
            ' treated as format items and cannot raise a FormatException.
            If param Is Nothing OrElse param.Length = 0 Then
                sMessage = sLogResourceMessage
            Else
                sMessage = String.Format(sLogResourceMessage, param)
            End If
            sMessage = sResult & ":" & sMessage


            sLogResult = "I"
            If bolSuccess = False Then
                sLogResult = "E"
            End If


            If sMessage IsNot Nothing Then
                sMessage.Equals("")
            End If

            ' Host and model come from m_DeviceManagementInfo, so logging requires it to be
            ' assigned.
            myLogger.UserLog(m_DeviceManagementInfo.HostAddress, m_DeviceManagementInfo.ModelName, sMessage, sLogResult)

        End Sub

        ''' <summary>
        ''' The getter yields -1 whether or not a fault is stored. The setter writes faultcode only
        ''' when a fault exists, and otherwise drops the value.
        ''' </summary>
        Public Overloads Property LastSdkError() As Integer
            Get
                If m_Fault IsNot Nothing Then
                    Return -1
                Else
                    Return -1
                End If
            End Get


            Set(ByVal value As Integer)
                If m_Fault IsNot Nothing Then m_Fault.faultcode = value
            End Set
        End Property

        Public ReadOnly Property WsdlCacheFolderPath() As String
            Get
                ' Appends a backslash-separated subfolder to the data folder, for example
                ' "D:\data" becomes "D:\data\WsdlCache".
                Return Me.m_DataFolder & "\WsdlCache"
            End Get
        End Property


        ''' <summary>
        ''' 機械のデータ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LoadDevice() As CDevice
            Get
                ' Shares m_targetDevice with TargetDevice, so both properties always return the
                ' same object.
                Return m_targetDevice
            End Get
        End Property

        ''' <summary>
        ''' 機械のデータ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TargetDevice() As CDevice
            Get
                Return m_targetDevice
            End Get
            Set(ByVal value As CDevice)
                m_targetDevice = value
            End Set
        End Property

        Public Property RegisteredMfpName() As String
            Get
                Return Me.m_RegisteredMfpName
            End Get
            Set(ByVal value As String)
                Me.m_RegisteredMfpName = value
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
        ''' ログの状態を示す文字列
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LogStatusString() As String
            Get
                ' Once GetLogStatus has stored a status, that text is returned. Until then the
                ' getter returns an empty string in every case, including when the stored fault
                ' reports the log-limit error.
                If "".Equals(m_LogStatusString) Then
                    If Me.m_Fault IsNot Nothing AndAlso _
                        Me.m_Fault.detail IsNot Nothing AndAlso _
                        Me.m_Fault.detail.Result IsNot Nothing AndAlso _
                        OPENAPI_ERROR_OverInspectLogLimit.Equals(Me.m_Fault.detail.Result.ErrorDetails) Then


                        '	ログが一杯のため実行できないという返しをFault情報から読み込む
                        Dim sStatus As String = "Full"

                    End If

                    '不明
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

        Public Property HostAddress() As String
            Get
                ' Delegates straight to m_DeviceManagementInfo, which must be assigned before
                ' either accessor is used.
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
            Set(ByVal value As Boolean)
                m_AbortWithAuditLogNearFull = value
            End Set
        End Property

        Public ReadOnly Property Fault() As Data.CFault
            Get
                Return m_Fault
            End Get
        End Property

        ''' <summary>
        ''' Produces a single line such as "faultcode:5 FaultRequest:AppReqLogin ErrorDetails:X".
        ''' The faultstring and ErrorDescription parts are omitted when Nothing. When a fault
        ''' exists, it assumes detail and detail.Result are present. With no fault the result is
        ''' empty.
        ''' </summary>
        Public ReadOnly Property ErrorDetail() As String
            Get
                If m_Fault IsNot Nothing Then
                    Dim buffer As New System.Text.StringBuilder
                    buffer.Append("faultcode:")
                    buffer.Append(m_Fault.faultcode)

                    If m_Fault.faultstring IsNot Nothing Then
                        buffer.Append(" faultstring:")
                        buffer.Append(m_Fault.faultstring)
                    End If

                    buffer.Append(" FaultRequest:")
                    buffer.Append(m_Fault.detail.Result.FaultRequest)

                    buffer.Append(" ErrorDetails:")
                    buffer.Append(m_Fault.detail.Result.ErrorDetails)

                    If m_Fault.detail.Result.ErrorDescription IsNot Nothing Then
                        buffer.Append(" ErrorDescription:")
                        buffer.Append(m_Fault.detail.Result.ErrorDescription)
                    End If

                    Me.m_ErrorDetail = buffer.ToString()

                Else
                    Me.m_ErrorDetail = ""

                End If

                Return Me.m_ErrorDetail
            End Get
        End Property

        ''' <summary>
        ''' OpenAPI通信に必要な処理を行う
        ''' (通信クラスの用意)
        ''' </summary>
        Public Function InitAppReq() As Boolean

            '機械のIPアドレスがなければログインはできない
            If m_DeviceManagementInfo.HostAddress Is Nothing OrElse "".Equals(m_DeviceManagementInfo.HostAddress) Then
                ' A missing or empty host returns False without creating a request object, so any
                ' earlier m_Req stays as it was.
                Return False
            End If

            ' The port, SSL flag and version are read at this moment, so values from
            ' GetOpenApiVersionByHttp only take effect if that call runs first. Credentials come
            ' from OpenApiInfo, not from m_OapUserName/m_OapPassword.
            m_Req = New OpenAPISDK.BaseLayer.AppRequest.AppRequest( _
            m_DeviceManagementInfo.HostAddress, m_Port, m_Ssl, _
            m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName, _
            m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword, _
            m_OapVersion)

            m_Req.Timeout = m_TimeOut
            ' The namespace follows the version; for 3.2 it ends in "OpenAPI-3-2". Every IsAck,
            ' GetFault and key extraction uses it, so a version mismatch makes valid replies look
            ' like failures.
            m_MessageNamespace = String.Format("http://www.dradevio.com/service/OpenAPI-{0}-{1}", _
                                                m_OapVersion.Major, m_OapVersion.Minor)
            Return True
        End Function


        ''' <summary>
        ''' Reads the machine's description XML over HTTP and overwrites version, SSL and port only
        ''' for nodes that are present; absent nodes keep their current values. A conversion error
        ''' is caught and gives False, but fields set before it stay changed. For example, if Major
        ''' parses and Minor is non-numeric, Major is updated and the result is False.
        ''' </summary>
        Public Function GetOpenApiVersionByHttp() As Boolean
            '' 機械の対応するOpenAPIバージョンを取得する
            '' これ以降で、機械の対応するOpenAPIバージョンはm_OapVersionに格納されているものとす。
            '' http://[機械のIPアドレス]/OpenAPI/DeviceDescription//に問い合わせる
            Dim DeviceDescription As New OpenAPISDK.BaseLayer.Discovery.DeviceDescription

            Const sHttpRequestUrl As String = "http://{0}/OpenAPI/DeviceDescription/"
            Const sHttpRequestV6Url As String = "http://[{0}]/OpenAPI/DeviceDescription/"

            Dim doc As XmlDocument
            doc = New XmlDocument
            Try
                ' An IPv6 literal must be wrapped in brackets inside a URL, so a separate template
                ' is used.
                If IsV6Address(HostAddress) Then   'if IPv6 Address
                    doc = OpenAPISDK.BaseLayer.Discovery.DeviceDescription.GetDeviceCapabilityByHttp(String.Format(sHttpRequestV6Url, HostAddress), m_TimeOut)
                Else ' if Ipv4 Address
                    doc = OpenAPISDK.BaseLayer.Discovery.DeviceDescription.GetDeviceCapabilityByHttp(String.Format(sHttpRequestUrl, HostAddress), m_TimeOut)
                End If

                ' No document means the machine could not be queried. The settings are left
                ' untouched and a failure is logged.
                If doc Is Nothing Then
                    log("GetISOpenApiVersion", False)
                    Return False
                End If

                Dim node As XmlNode
                node = doc.SelectSingleNode("/Configuration/Version/Major/text()")
                If node IsNot Nothing Then
                    ' Convert.ToInt16 throws FormatException or OverflowException on bad text,
                    ' which the outer Catch turns into False.
                    m_OapVersion.Major = Convert.ToInt16(node.Value)
                End If

                node = doc.SelectSingleNode("/Configuration/Version/Minor/text()")
                If node IsNot Nothing Then
                    m_OapVersion.Minor = Convert.ToInt16(node.Value)
                End If

                node = doc.SelectSingleNode("/Configuration/OpenApiConfiguration/Ssl/text()")
                If node IsNot Nothing Then
                    ' Convert.ToBoolean accepts "true"/"false" in any case; any other text throws
                    ' and ends the method with False.
                    m_Ssl = Convert.ToBoolean(node.Value)
                End If

                node = doc.SelectSingleNode("/Configuration/OpenApiConfiguration/PortNo/text()")
                If node IsNot Nothing Then
                    m_Port = Convert.ToInt32(node.Value)
                End If

                ' The namespace is recomputed so it matches the version just read. An m_Req
                ' created earlier keeps the port and SSL values it was built with until InitAppReq
                ' runs again.
                m_MessageNamespace = String.Format("http://www.dradevio.com/service/OpenAPI-{0}-{1}", _
                                                  m_OapVersion.Major, m_OapVersion.Minor)
                log("GetISOpenApiVersion", True)
                ' Assigning the function name sets the result. The Catch path never assigns it, so
                ' it returns the default False.
                GetOpenApiVersionByHttp = True

            Catch ex As Exception
                ' Logging in the error path is itself guarded, so a failure while writing the log
                ' cannot escape the method.
                Try
                    If myLogger IsNot Nothing Then
                        log("GetISOpenApiVersion", False)
                    End If
                Catch ex2 As Exception
                End Try
            End Try

        End Function


        ''' <summary>
        ''' Logs in as administrator with a session timeout of 60. The password is XML-escaped so
        ''' characters like "&lt;" or "&amp;" cannot break the request; for example, "a&lt;b" is
        ''' sent as "a&amp;lt;b".
        ''' </summary>
        Public Function Login() As Boolean
            Dim Xml As String
            Dim cookieIndex As Integer = 0
            Dim requestID As Integer = 0

            Xml = String.Format("<AppReqLogin><OperatorInfo>" & _
                        "<UserType>Admin</UserType><Password>{0}</Password></OperatorInfo><TimeOut>{1}</TimeOut></AppReqLogin>", _
                        System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password), 60)
            Try

                ' Cleared first, so a failed attempt never leaves an older key in m_AuthKey.
                m_AuthKey = ""
                Dim response As String = m_Req.Request("AppReqLogin", cookieIndex, requestID, Xml)
                m_Response = response

                ' On an ack the key is extracted. On a non-ack the fault is parsed and passed on
                ' to GetOpenApiError before returning False.
                If Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ''成功したとき
                    m_AuthKey = Utility.CMessageUtility.ExtractAuthKey(m_Response, m_MessageNamespace)
                Else
                    ''失敗したとき
                    log("Login", False)
                    m_Fault = Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                ' An ack that carries no usable key is still treated as a failed login.
                If m_AuthKey Is Nothing OrElse "".Equals(m_AuthKey) Then
                    log("Login", False)
                    Return False
                End If

                log("Login", True)
                Return True

            Catch expt As Exception
                ' Transport errors, or calling this before InitAppReq when m_Req is Nothing, end
                ' here. The method returns False without logging and without setting m_Fault.
                Return False

            End Try
        End Function

        ''' <summary>
        ''' Any reply that arrives without an exception counts as success; the ack is not checked.
        ''' m_AuthKey is not cleared afterwards.
        ''' </summary>
        Public Function Logout() As Boolean
            Dim Xml As String
            Dim CookieIndex As Integer = 0
            Dim RequestID As Integer = 0

            Xml = String.Format("<AppReqLogout><OperatorInfo>" & _
                        "<AuthKey>{0}</AuthKey></OperatorInfo></AppReqLogout>", _
                        m_AuthKey)

            Try
                Dim response As String = m_Req.Request("AppReqLogout", CookieIndex, RequestID, Xml)
                m_Response = response
                log("Logout", True)
                Return True

            Catch expt As Exception
                Return False
            End Try
        End Function


        ''' <summary>
        ''' Asks the machine which messages it supports for the current version. This request needs
        ''' no AuthKey. Request and reply are written to the XML log.
        ''' </summary>
        Public Function GetSupportMessage() As Boolean
            Dim cookieIndex As Integer = 0
            Dim requestID As Integer = 0
            Dim response As String
            Try
                Dim sRequest As String = String.Format("<AppReqGetSupportMessage><Version><Major>{0}</Major><Minor>{1}</Minor></Version></AppReqGetSupportMessage>", _
                                                      m_OapVersion.Major, m_OapVersion.Minor)
                myLogger.XmlLog("GetSupportMessage_In", sRequest)

                response = m_Req.Request("AppReqGetSupportMessage", cookieIndex, requestID, sRequest)
                m_Response = response
                myLogger.XmlLog("GetSupportMessage_Out", response)

                ' On an ack the list is replaced by a fresh collection and refilled. On failure
                ' the previous list is kept unchanged.
                If Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("GetSupportFunction", True)
                    'Supportしているメッセージ及び拡張機能の一覧をとっておく
                    m_SupportApiList = New Specialized.StringCollection
                    Utility.CMessageUtility.SetSupportMessage(m_Response, m_MessageNamespace, m_SupportApiList)
                Else
                    log("GetSupportFunction", False)
                    m_Fault = Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch expt As Exception
                Return False

            End Try
        End Function


        Public Function GetLogStatus() As Boolean
            ' If the machine did not list AppReqGetLogStatus, or GetSupportMessage never succeeded
            ' and the list is empty, the method reports success without contacting the machine and
            ' leaves m_LogStatusString as it was.
            If m_SupportApiList.Contains("AppReqGetLogStatus") = False Then
                Return True
            End If
            Dim cookieIndex As Integer = 0
            Dim requestID As Integer = 0
            Try

                Dim sRequest As String = String.Format("<AppReqGetLogStatus><OperatorInfo>" & _
                                "<AuthKey>{0}</AuthKey></OperatorInfo><Version><Major>{1}</Major><Minor>{2}</Minor></Version></AppReqGetLogStatus>", _
                                m_AuthKey, m_OapVersion.Major, m_OapVersion.Minor)

                myLogger.XmlLog("GetLogStatus_In", sRequest)

                Dim response As String = m_Req.Request("AppReqGetLogStatus", cookieIndex, requestID, sRequest)
                myLogger.XmlLog("GetLogStatus_Out", response)
                m_Response = response

                ' The status is extracted and stored before the ack check, so even a non-ack reply
                ' updates m_LogStatusString.
                Dim sStatus As String = Utility.CMessageUtility.GetLosStatus(m_Response, m_MessageNamespace)
                m_LogStatusString = sStatus
                If Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' "Full" always fails. "NearFull" fails only when m_AbortWithAuditLogNearFull
                    ' is set; otherwise it returns True without writing a log line. Any other
                    ' status logs success and returns True.
                    If "Full".Equals(sStatus) Then
                        log("GetLogStatusFull", False)
                        Return False
                    ElseIf m_AbortWithAuditLogNearFull AndAlso "NearFull".Equals(sStatus) Then
                        log("GetLogStatusNearFull", False)
                        Return False
                    ElseIf "NearFull".Equals(sStatus) Then

                    Else
                        log("GetLogStatus", True)
                    End If


                Else
                    log("GetLogStatus", False)
                    ' The fault is kept and passed on to GetOpenApiError so callers can inspect
                    ' why the status request was refused.
                    m_Fault = Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch expt As Exception
                Return False

            End Try
        End Function

        ''' <summary>
        ''' Requests a DownloadLock with a timeout of 60 using the AuthKey from Login, so Login must
        ''' have succeeded first.
        ''' </summary>
        Public Function EnterDeviceLock() As Boolean
            Dim Xml As String
            Dim cookieIndex As Integer = 0
            Dim requestID As Integer = 0

            Xml = String.Format("<AppReqEnterDeviceLock><OperatorInfo>" & _
                        "<AuthKey>{0}</AuthKey></OperatorInfo><LockType>DownloadLock</LockType><TimeOut>{1}</TimeOut></AppReqEnterDeviceLock>", _
                        m_AuthKey, 60)
            Try
                myLogger.XmlLog("EnterDeviceLock_In", Xml)

                ' Cleared before sending, so after a failure ExitDeviceLock would send an empty
                ' lock key rather than a stale one.
                m_LockKey = ""
                Dim response As String = m_Req.Request("AppReqEnterDeviceLock", cookieIndex, requestID, Xml)
                myLogger.XmlLog("EnterDeviceLock_Out", response)
                m_Response = response

                If Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then

                    ''成功したとき
                    m_LockKey = Utility.CMessageUtility.ExtractLockKey(m_Response, m_MessageNamespace)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                    ' ErrorDetails is passed as a format argument to the log text. This requires
                    ' detail.Result in the parsed fault; if it is missing, the exception is caught
                    ' below and the method returns False.
                    log("EnterDeviceLock", False, m_Fault.detail.Result.ErrorDetails)
                    Return False
                End If

                ' An ack that carries no lock key is treated as a failed lock.
                If m_LockKey Is Nothing OrElse "".Equals(m_LockKey) Then
                    log("EnterDeviceLock", False)
                    Return False
                End If

                log("EnterDeviceLock", True)
                Return True

            Catch expt As Exception
                Return False

            End Try
        End Function

        ''' <summary>
        ''' Releases the lock using the stored AuthKey and LockKey, so it must follow a successful
        ''' EnterDeviceLock. m_LockKey is left as it was afterwards.
        ''' </summary>
        Public Function ExitDeviceLock() As Boolean
            Dim Xml As String
            Dim cookieIndex As Integer = 0
            Dim requestID As Integer = 0

            Xml = String.Format("<AppReqExitDeviceLock><OperatorInfo>" & _
                        "<AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey></AppReqExitDeviceLock>", _
                        m_AuthKey, m_LockKey)
            Try

                Dim response As String = m_Req.Request("AppReqExitDeviceLock", cookieIndex, requestID, Xml)
                m_Response = response

                If Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ''成功したとき
                    log("ExitDeviceLock", True)
                Else
                    ''失敗したとき
                    m_Fault = Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                    ' On a non-ack the fault is stored and logged. Unlike Login and GetLogStatus,
                    ' this method does not call GetOpenApiError.
                    log("ExitDeviceLock", False)
                    Return False
                End If

                Return True

            Catch expt As Exception
                Return False

            End Try
        End Function

    End Class
End Namespace
