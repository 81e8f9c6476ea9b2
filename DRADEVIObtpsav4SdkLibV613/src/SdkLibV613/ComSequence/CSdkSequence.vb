' Holds the shared state and helpers for an abstract, partial sequence class that drives a device
' through an OpenAPI request object. That state covers ports, credentials, timeouts, error and
' fault values, log folders and the target device. The constructor must run first: it creates the
' file logger, loads the localized success and failure prefixes, fills the shared message-resource
' table, seeds the random generator and records the local IP address. The log and rptlog writers,
' RaiseProgressEvent and HostAddress all read or write m_DeviceManagementInfo, so that object must
' be assigned before any of them is used. A closing region keeps fixed SysOID string tables in
' named arrays.
Imports DRADEVIO.OpenAPISDK.BaseLayer

Namespace SdkLibV613.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Member"

        ''' <summary>
        ''' Field initializers run before the constructor body, so both callback ports are read from
        ''' settings once for each new instance; m_CurrentCallbackPort next to them starts at 0.
        ''' </summary>
        Protected m_CallBackPort As Integer = Utility.CSetting.GetDevReqPort()
        Protected m_CallBackPortSsl As Integer = Utility.CSetting.GetDevReqPortSSL()
        Protected m_CurrentCallbackPort As Integer
        Public Const OPENAPI_ERROR_OverInspectLogLimit As String = "GeneralOverInspectLogLimit"
        Protected m_CreateUserBoxAuto As Boolean = False
        Protected m_BoxNameToUserName As Boolean = False

        Private m_IsReadedAdminSet As Boolean = False
        Private m_IsReadedNetWorkSet As Boolean = False

        ''' <summary>
        ''' This one field backs both LoadDevice and TargetDevice, so a device assigned through
        ''' TargetDevice is exactly what LoadDevice returns.
        ''' </summary>
        Protected m_targetDevice As DataObjectV613.CDevice
        ''' <summary>
        ''' HostAddress, log, rptlog and RaiseProgressEvent all dereference this object, and no
        ''' member here assigns it. It must be set before any of them is used, or they throw
        ''' NullReferenceException.
        ''' </summary>
        Protected m_DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
        '2011/08/22 add Start for findBug260
        Protected m_BeforeDeviceData As DataObjectV613.Device.CDeviceData
        Protected m_AfterDeviceData As DataObjectV613.Device.CDeviceData
        '2011/08/22 add End

        Protected m_RegisteredMfpName As String
        <CLSCompliant(False)> _
        Protected m_Req As OpenAPISDK.BaseLayer.AppRequest.AppRequest
        ''' <summary>
        ''' The default port is 50001 with m_Ssl False; IsCommunicatedBySSL simply reports m_Ssl, so
        ''' it reads False until m_Ssl is changed.
        ''' </summary>
        Protected m_Port As Integer = 50001
        Protected m_Ssl As Boolean = False
        ''' <summary>
        ''' 5 * 1000 evaluates to 5000, and m_TimeOut below to 5 * 60 * 1000 = 300000. Both are
        ''' ordinary instance fields rather than constants, so each sequence can change them.
        ''' </summary>
        Protected REBOOT_TIMEOUT As Integer = 5 * 1000
        Protected m_TimeOut As Integer = 5 * 60 * 1000
        Protected m_Response As String
        Protected m_AuthKey As String
        Protected m_LockKey As String
        ''' <summary>
        ''' The credentials start as empty strings rather than Nothing, so OapUserName and
        ''' OapPassword return "" until a caller assigns them.
        ''' </summary>
        Protected m_OapUserName As String = ""
        Protected m_OapPassword As String = ""
        <CLSCompliant(False)> _
        Protected m_OapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion
        Protected m_MessageNamespace As String
        ''' <summary>
        ''' This starts as False and is exposed read-only through the Result property.
        ''' </summary>
        Protected m_Result As Boolean = False
        Protected m_ErrorDetail As String
        Protected m_LastErrorApi As String
        ''' <summary>
        ''' The read-only Fault property returns this object, and the LastSdkError setter writes
        ''' into it, so it must hold an instance before that setter runs.
        ''' </summary>
        Protected m_Fault As Data.CFault

        Protected m_LogFolder As String
        Protected m_LogFileName As String
        Protected m_DataFolder As String
        ''' <summary>
        ''' The constructor creates this logger; log and rptlog both write through its UserLog
        ''' method.
        ''' </summary>
        Protected myLogger As Logger.ILogger
        ''' <summary>
        ''' Localized prefixes loaded once in the constructor from the resources "Log.Success" and
        ''' "Log.failure". Every log and rptlog line starts with one of them.
        ''' </summary>
        Protected m_SuccessMessage As String
        Protected m_FailureMessage As String
        Protected m_SupportApiList As New Specialized.StringCollection

        Protected m_FileID As Integer

        Public Const FILEID_LAST As Integer = 9999

        ''' <summary>
        ''' The constructor fills this with the IPAddress that CTcpUtil reports after
        ''' GetLocalGatewayAndSubnet has run.
        ''' </summary>
        Protected m_MyAddress As String

        Protected m_ProductName As String
        ''' <summary>
        ''' The constructor seeds this once per instance from the clock, so two instances created
        ''' within the same tick get the same sequence.
        ''' </summary>
        Protected m_rnd As Random

        Protected m_AbortWithAuditLogNearFull As Boolean = False
        ''' <summary>
        ''' This starts as "", and the LogStatusString property returns it unchanged.
        ''' </summary>
        Protected m_LogStatusString As String = ""

        ''' <summary>
        ''' These are public fields rather than properties, both initialized to "", so callers can
        ''' read and overwrite them directly.
        ''' </summary>
        Public LastOapError_FaultRequest As String = ""
        Public LastOapError_ErrorDetails As String = ""

        Protected m_FileWriteThreshold As Integer = 0
        Protected m_Ipv6 As Boolean = False

        Protected m_DeviceSerialNumber As String

        Protected m_HashTableFileID As Hashtable

        <CLSCompliant(False)> _
        Protected m_OpenApiLog As OpenAPISDK.Common.Logging.LoggingToFile

        Public Const E_GENERALBREACHPASSWORDRULES As String = "GeneralBreachPasswordRules"

        Protected m_HddState As Boolean


        '2013/05/30 add start
        Protected m_SysOID_Collection As v2.Plugin.InterfaceDefine.CDeviceKeyCollection

        ''' <summary>
        ''' Plain pass-through property with no validation; Nothing is accepted and returned as is.
        ''' </summary>
        Property SysOID_Collection() As v2.Plugin.InterfaceDefine.CDeviceKeyCollection
            Get
                Return m_SysOID_Collection
            End Get
            Set(value As v2.Plugin.InterfaceDefine.CDeviceKeyCollection)
                m_SysOID_Collection = value
            End Set
        End Property
        '2013/05/30 add end

        Public Event OnProgressEvent As OnProgressEventEventHandler

        ''' <summary>
        ''' This starts at 0. RaiseProgressEvent takes its value from its parameter, not from this
        ''' field.
        ''' </summary>
        Protected m_ProgressValue As Double = 0
#End Region

#Region "Error Define"

        ''' <summary>
        ''' A public mutable field defaulting to 0, so each instance can be given its own value by
        ''' the caller.
        ''' </summary>
        Public AFTER_LOGIN_WAIT As Integer = 0

        Protected Const WORKINGDAY_GET_RANGE As Integer = 3

#End Region

        '=======================================================================
        '   エラー処理用
        '   2010/07/13
        '=======================================================================
        Protected m_LastError As ESDKLIBERROR = ESDKLIBERROR.NO_ERROR
        ''' <summary>
        ''' 戻り値が失敗の時に、結果を保持
        ''' </summary>
        Public Property LastError() As ESDKLIBERROR
            Get
                ' m_LastError starts as NO_ERROR. The setter stores any value without checks, so
                ' the last failure stays until something assigns a new value.
                Return m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property

        ''' <summary>
        ''' These are kept as strings and are separate from the numeric m_OapVersion that the
        ''' constructor sets.
        ''' </summary>
        Private Const OPENAPI_MAJOR_VERSION As String = "6"
        Private Const OPENAPI_MINOR_VERSION As String = "13"

#Region "Error Message Resource"

        '=======================================================================
        '   OpenAPIダイアログへのメッセージリソース
        '   2010/06/26
        '=======================================================================
        ''' <summary>
        ''' OpenAPIダイアログへのメッセージリソース
        ''' </summary>
        Private Shared MessageResourceTable() As String = New String() _
            {"Delete", _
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
            "GetCommonPaperHandlingSetting", _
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
            "WriteCommonPaperHandlingSetting", _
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
            "GetConfigFile", _
            "CheckPacketFilterError"}

        ''' <summary>
        ''' Shared across all instances and rebuilt by every constructor call from
        ''' MessageResourceTable, mapping each id to its localized text. Some ids appear twice in
        ''' that table, for example WritePanelSetting and SetPackageDataResult. The Hashtable
        ''' indexer then overwrites the earlier entry with the same text instead of throwing, as Add
        ''' would.
        ''' </summary>
        Private Shared MessageResource As Hashtable

        ''' <summary>
        ''' Shared lookup that returns the localized text for id, or "" when the id is not a key.
        ''' MessageResource is created only in the constructor, so calling this before any instance
        ''' has been built throws NullReferenceException. For example, "Login" returns the text
        ''' loaded for that resource, and an id missing from MessageResourceTable returns "".
        ''' </summary>
        Public Shared Function GetMessageResource(ByVal id As String) As String
            If MessageResource.Contains(id) Then
                ' Convert.ToString maps a stored Nothing to "", so a resource that resolved to
                ' Nothing also comes back as an empty string.
                Return Convert.ToString(MessageResource(id))
            End If
            Return ""
        End Function

        ''' <summary>
        ''' Only the upper end is clamped: 150 is raised as 100, while a negative value passes
        ''' through unchanged. The host address goes first so handlers can tell which device the
        ''' progress belongs to.
        ''' </summary>
        Protected Sub RaiseProgressEvent(ByVal progressValue As Double)
            If progressValue > 100 Then
                progressValue = 100
            End If
            ' This reads HostAddress from m_DeviceManagementInfo, which must be assigned before
            ' progress is reported.
            RaiseEvent OnProgressEvent(m_DeviceManagementInfo.HostAddress, progressValue)
        End Sub

#End Region

#Region "Initialize"

        '=======================================================================
        '   コンストラクタ
        '   2010/06/26
        '=======================================================================
        Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String)

            ' The OpenAPI version is fixed at 3.2 first, before the logger or any resources are
            ' touched.
            m_OapVersion = New OpenAPISDK.BaseLayer.DataModels.ExVersion()
            m_OapVersion.Major = 3
            m_OapVersion.Minor = 2

            m_LogFolder = _LogFolder

            ' The log file is named with the CLogUtility timestamp plus ".log" inside the given
            ' log folder. The name is then read back from the logger, so LogFileName reports
            ' whatever name the logger actually chose.
            myLogger = New Logger.CFileLogger(m_LogFolder, Logger.CLogUtility.GetTimeStamp & ".log")
            m_LogFileName = myLogger.FileName
            m_DataFolder = _DataFolder

            ' The prefixes are loaded before the message table is built, and log and rptlog reuse
            ' them without further resource lookups.
            m_SuccessMessage = DRADEVIO.bt.psa.v4.SdkLibV613.Logger.CResourceUtility.GetResourceMessage("Log.Success")
            m_FailureMessage = DRADEVIO.bt.psa.v4.SdkLibV613.Logger.CResourceUtility.GetResourceMessage("Log.failure")

            ' Each construction replaces the shared table with a new one, so every existing
            ' instance sees the table filled by the most recent constructor. Every id is resolved
            ' through CResourceUtility.GetResourceMessage.
            MessageResource = New Hashtable()
            For Each id As String In MessageResourceTable
                MessageResource(id) = Logger.CResourceUtility.GetResourceMessage(id)
            Next

            '2009/10/13 GetMyAddressDefault()より代入
            Dim n As Utility.NetworkUtil.CTcpUtil = New Utility.NetworkUtil.CTcpUtil()
            ' GetLocalGatewayAndSubnet must run before IPAddress is read, because it is the call
            ' that determines the local address.
            n.GetLocalGatewayAndSubnet()
            m_MyAddress = n.IPAddress

            ' Ticks Mod Integer.MaxValue always lies between 0 and 2147483646, so Convert.ToInt32
            ' cannot overflow. For example, ticks of 2147483650 give a seed of 3.
            m_rnd = New Random(Convert.ToInt32(DateTime.Now.Ticks Mod Integer.MaxValue))

        End Sub
        '=======================================================================

        '=======================================================================
        '   ログを書き込む
        '   2010/06/26
        '=======================================================================
        Protected Sub log(ByVal sResourceID As String, ByVal bolSuccess As Boolean, ByVal ParamArray param() As Object)

            ' The line is built as prefix + ":" + text. The prefix is the localized success or
            ' failure text, and the text is the resource for sResourceID, formatted with param
            ' when any are given. Example: if the "Login" resource were "Login {0}", log("Login",
            ' False, "x") would write failureText + ":Login x" at level "E".
            Dim sLog As String
            Dim sMessage As String
            Dim sSuccess As String
            Dim sBuffer As String

            sSuccess = If(bolSuccess, m_SuccessMessage, m_FailureMessage)

            sMessage = Logger.CResourceUtility.GetResourceMessage(sResourceID)

            ' With no arguments, the resource text is used as is, so literal braces survive. With
            ' arguments, String.Format applies and throws FormatException if the text references
            ' more placeholders than were supplied.
            If param Is Nothing OrElse param.Length = 0 Then
                sBuffer = sMessage
            Else
                sBuffer = String.Format(sMessage, param)
            End If
            sBuffer = sSuccess + ":" + sBuffer

            ' The level is "I" for success and "E" for failure; it is passed as the last argument
            ' to UserLog.
            Dim i As String = "I"
            If bolSuccess = False Then
                i = "E"
            End If

            sLog = sBuffer

            ' Host address and model name come from m_DeviceManagementInfo, so logging before it
            ' is assigned throws NullReferenceException.
            myLogger.UserLog(m_DeviceManagementInfo.HostAddress, _
                             m_DeviceManagementInfo.ModelName, _
                             sLog, _
                             i)


        End Sub

        ''' <summary>
        ''' Produces the same prefix + ":" + text shape and the same "I"/"E" level as log. The
        ''' difference is that sMessage is written verbatim, with no resource lookup and no
        ''' String.Format, so braces in it are not interpreted.
        ''' </summary>
        Protected Sub rptlog(ByVal sMessage As String, ByVal bolSuccess As Boolean)
            Dim sLog As String
            Dim sSuccess As String
            Dim sBuffer As String

            sSuccess = If(bolSuccess, m_SuccessMessage, m_FailureMessage)

            sBuffer = sMessage
            sBuffer = sSuccess + ":" + sBuffer

            Dim i As String = "I"
            If bolSuccess = False Then
                i = "E"
            End If

            sLog = sBuffer

            ' Like log, this needs m_DeviceManagementInfo for the host address and model name.
            myLogger.UserLog(m_DeviceManagementInfo.HostAddress, _
                             m_DeviceManagementInfo.ModelName, _
                             sLog, _
                             i)

        End Sub

        ''' <summary>
        ''' The setter stores the value as text in Fault.faultcode, so 5 becomes "5". It goes
        ''' through the Fault property, so m_Fault must already hold an object.
        ''' </summary>
        Public Property LastSdkError() As Integer
            Get
                If Not m_Fault Is Nothing Then
                    Return -1
                End If
                Return -1
            End Get
            Set(ByVal value As Integer)
                'エラーコードをセット
                Me.Fault.faultcode = CStr(value)
            End Set
        End Property

#End Region
#Region "Device"
        '=======================================================================
        '   WSDLフォルダ
        '   2010/06/26
        '=======================================================================
        Public ReadOnly Property WsdlCacheFolderPath() As String
            Get
                ' The path is built by plain concatenation: a data folder of "D:\data" gives
                ' "D:\data\WsdlCache", and a folder ending in a backslash would give a doubled
                ' separator.
                Return m_DataFolder & "\WsdlCache"
            End Get
        End Property
        '''
        ''' Property LoadDevice
        ''' 
        Public ReadOnly Property LoadDevice() As DataObjectV613.CDevice
            Get
                ' Returns the same field as TargetDevice, but without a setter.
                Return m_targetDevice
            End Get
        End Property
        '''
        ''' Property TargetDevice
        ''' 
        Property TargetDevice() As DataObjectV613.CDevice
            Get
                Return m_targetDevice
            End Get
            Set(ByVal Value As DataObjectV613.CDevice)
                m_targetDevice = Value
            End Set
        End Property

        Property RegisteredMfpName() As String
            Get
                Return m_RegisteredMfpName
            End Get
            Set(ByVal Value As String)
                m_RegisteredMfpName = Value
            End Set
        End Property
#End Region
#Region "Misc Properties"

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

        Public ReadOnly Property LogStatusString() As String
            Get
                ' A value of "" is returned as "". A Nothing value fails the Equals test and is
                ' returned as Nothing, not converted to "".
                If "".Equals(m_LogStatusString) Then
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

        Property HostAddress() As String
            Get
                ' Reads and writes straight through to m_DeviceManagementInfo, so setting it
                ' changes the host that log, rptlog and RaiseProgressEvent report. It throws if
                ' that object is not assigned.
                Return m_DeviceManagementInfo.HostAddress
            End Get
            Set(ByVal Value As String)
                m_DeviceManagementInfo.HostAddress = Value
            End Set
        End Property

        Property OapUserName() As String
            Get
                Return m_OapUserName
            End Get
            Set(ByVal Value As String)
                m_OapUserName = Value
            End Set
        End Property

        Property OapPassword() As String
            Get
                Return m_OapPassword
            End Get
            Set(ByVal Value As String)
                m_OapPassword = Value
            End Set
        End Property

        Public Property AbortWithAuditLogNearFull() As Boolean
            Get
                ' The flag defaults to False and is stored without validation.
                Return m_AbortWithAuditLogNearFull
            End Get
            Set(ByVal Value As Boolean)
                m_AbortWithAuditLogNearFull = Value
            End Set
        End Property

        Public ReadOnly Property Fault() As Data.CFault
            Get
                ' Returns the same object that the LastSdkError setter writes its code into.
                Return m_Fault
            End Get
        End Property

        Public ReadOnly Property IsCommunicatedBySSL() As Boolean
            Get
                Return m_Ssl
            End Get
        End Property

#End Region

#Region "WSDL"
        ' 
        ' 最初のプロトコル(SysOID)定義 ミノルバSBK
        ' 
        '2007/11/01 Add Start
        Private Shared MinervaDRAVATRO1stSysOIDTable() As String = New String() _
            {"1.3.6.1.4.1.18334.1.1.1.2.1.139.2", _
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
        '2007/11/01 Add End
        ' 
        ' 最初のプロトコル(SysOID)定義 ゼウスSZX
        ' 
        '2008/07/10 Add Start
        Private Shared ZeusSZX01stSysOIDTable() As String = New String() _
          {"1.3.6.1.4.1.18334.1.1.1.2.1.142.2", _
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


        '2008/07/10 Add End

        ' 
        ' 最初のプロトコル(SysOID)定義 ゼウスSBK
        ' 
        '2010/09/15 add start
        Private ZeusDRAVATRO1stSysOIDTable() As String = New String() _
            {
   "1.3.6.1.4.1.18334.1.1.1.2.1.156.2", _
    "1.3.6.1.4.1.18334.1.1.1.2.1.156.3", _
    "1.3.6.1.4.1.18334.1.2.1.2.1.156.2", _
    "1.3.6.1.4.1.18334.1.2.1.2.1.156.3", _
    "1.3.6.1.4.1.18334.1.1.1.2.1.157.2", _
    "1.3.6.1.4.1.18334.1.1.1.2.1.157.3", _
    "1.3.6.1.4.1.18334.1.2.1.2.1.157.2", _
    "1.3.6.1.4.1.18334.1.2.1.2.1.157.3", _
    "1.3.6.1.4.1.18334.1.1.1.2.1.158.2", _
    "1.3.6.1.4.1.18334.1.1.1.2.1.158.3", _
    "1.3.6.1.4.1.18334.1.2.1.2.1.158.2", _
    "1.3.6.1.4.1.18334.1.2.1.2.1.158.3", _
    "1.3.6.1.4.1.18334.1.1.1.2.1.159.2", _
    "1.3.6.1.4.1.18334.1.1.1.2.1.159.3", _
    "1.3.6.1.4.1.18334.1.2.1.2.1.159.2", _
    "1.3.6.1.4.1.18334.1.2.1.2.1.159.3"}

        '2010/09/15 add end

#Region "LORRELOR"
        ' 
        ' 最初のプロトコル(SysOID)定義 LORRELOR/ML
        ' 
        '2009/10/13 Add Start
        Private Shared LorrelorRENNEVO1stSysOIDTable() As String = New String() _
                {"1.3.6.1.4.1.18334.1.1.1.2.1.150.2", _
                "1.3.6.1.4.1.18334.1.2.1.2.1.150.2", _
                "1.3.6.1.4.1.18334.1.1.1.2.1.151.2", _
                "1.3.6.1.4.1.18334.1.2.1.2.1.151.2", _
                "1.3.6.1.4.1.18334.1.1.1.2.1.149.2", _
                "1.3.6.1.4.1.18334.1.2.1.2.1.149.2"}
        '2009/10/13 Add End

        Private Shared SolrovikSSysOIDTable() As String = New String() _
                {"1.3.6.1.4.1.18334.1.1.1.2.1.10017.2", _
                 "1.3.6.1.4.1.18334.1.2.1.2.1.10017.2", _
                 "1.3.6.1.4.1.18334.1.1.1.2.1.10018.2", _
                 "1.3.6.1.4.1.18334.1.2.1.2.1.10018.2"}
        ' 
        ' 最初のプロトコル(SysOID)定義 ヘリオスL
        ' 
        '2010/02/08 Add Start
        Private Shared HeliosL1stSysOIDTable() As String = New String() _
            {"1.3.6.1.4.1.18334.1.1.1.2.1.132.2", _
             "1.3.6.1.4.1.18334.1.1.1.2.1.132.3", _
             "1.3.6.1.4.1.18334.1.2.1.2.1.132.2", _
             "1.3.6.1.4.1.18334.1.2.1.2.1.132.3", _
             "1.3.6.1.4.1.18334.1.1.1.2.1.133.2", _
             "1.3.6.1.4.1.18334.1.1.1.2.1.133.3", _
             "1.3.6.1.4.1.18334.1.2.1.2.1.133.2", _
             "1.3.6.1.4.1.18334.1.2.1.2.1.133.3"}
        ' 
        ' 最初のプロトコル(SysOID)定義 ゼウスS
        ' 
        '2010/02/23 Add Start
        Private Shared ZuesS1stSysOIDTable() As String = New String() _
            {"1.3.6.1.4.1.18334.1.1.1.2.1.129.2", _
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

        '2011/09/23 add start
        Private Shared Welsadex2ndSysOIDTable() As String = New String() _
            {"1.3.6.1.4.1.18334.1.1.1.2.1.122.2", _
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
#End Region
#End Region

    End Class
End Namespace
