' Holds the shared state and helpers of the abstract, partial CSdkSequence class: connection
' settings, credentials, fault and result fields, folders, the logger and the progress event that
' other parts of the class read and write. The constructor must run first, because it creates the
' file logger, resolves the success and failure prefixes and fills the shared message-resource
' table that GetMessageResource reads. The logging and progress helpers take the host address and
' model name from m_DeviceManagementInfo, so that object has to be assigned before log, rptlog,
' RaiseProgressEvent or HostAddress are used. Fault details are exposed through Fault and through
' ErrorDetail, which formats the held fault into one line.
Imports System
Imports System.Text
Imports System.Collections.Specialized
Imports DRADEVIO.OpenAPISDK.BaseLayer

Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV69.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV69.DeviceKey
Imports DRADEVIO.bt.psa.v4.DataObjectV69.ScanProfile
Imports DRADEVIO.bt.psa.v4.DataObjectV69.AddressBook
Imports DRADEVIO.bt.psa.v4.DataObjectV69.CommonSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV69.CustomApp
Imports DRADEVIO.bt.psa.v4.DataObjectV69.CounterManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV69.AuditLog
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Profile
Imports DRADEVIO.bt.psa.v4.Utility.NetworkUtil
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Common

Namespace SdkLibV69.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "SDK Member"
        ''' <summary>
        ''' Both callback ports are read from settings by field initializers, so each instance reads
        ''' them once, before the constructor body runs.
        ''' </summary>
        Protected m_CallBackPort As Integer = Utility.CSetting.GetDevReqPort()
        Protected m_CallBackPortSsl As Integer = Utility.CSetting.GetDevReqPortSSL()
        Protected m_CurrentCallbackPort As Integer
        Public Const OPENAPI_ERROR_OverInspectLogLimit As String = "GeneralOverInspectLogLimit"

        Protected m_CreateUserBoxAuto As Boolean = False ' <-- default value
        Protected m_BoxNameToUserName As Boolean = False
        Private m_IsReadedAdminSet As Boolean = False
        Private m_IsReadedNetWorkSet As Boolean = False

        ' Target Device
        Protected m_targetDevice As DRADEVIO.bt.psa.v4.DataObjectV69.CDevice
        ''' <summary>
        ''' Supplies HostAddress and ModelName to log, rptlog, RaiseProgressEvent and the
        ''' HostAddress property; all of them dereference it without a check, so it must be set
        ''' before any of them run.
        ''' </summary>
        Protected m_DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
        Protected m_BeforeDeviceData As DRADEVIO.bt.psa.v4.DataObjectV69.Device.CDeviceData
        Protected m_AfterDeviceData As DRADEVIO.bt.psa.v4.DataObjectV69.Device.CDeviceData
        Protected m_RegisteredMfpName As String

        ''' <summary>
        ''' Backed by m_SysOID_Collection, which is declared further down with the MFP state flags;
        ''' the getter hands back the same collection object it was given.
        ''' </summary>
        Public Property SysOID_Collection() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKeyCollection
            Get
                Return m_SysOID_Collection
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKeyCollection)
                m_SysOID_Collection = value
            End Set
        End Property

        ' OpenAPI
        <CLSCompliant(False)> _
        Protected m_Req As AppRequest.AppRequest
        ''' <summary>
        ''' Port and SSL flag start at 50001 and False, so IsCommunicatedBySSL reports False until
        ''' m_Ssl is changed.
        ''' </summary>
        Protected m_Port As Integer = 50001
        Protected m_Ssl As Boolean = False
        ''' <summary>
        ''' Despite the upper-case name this is an instance field, not a constant, so each sequence
        ''' can change it.
        ''' </summary>
        Protected REBOOT_TIMEOUT As Integer = 5000
        ''' <summary>
        ''' 5 * 60 * 1000 evaluates to 300000 milliseconds.
        ''' </summary>
        Protected m_TimeOut As Integer = 5 * 60 * 1000 ' 5min      ' msec
        Protected m_Response As String
        Protected m_AuthKey As String
        Protected m_LockKey As String
        ''' <summary>
        ''' Credentials start as empty strings rather than Nothing, so reading OapUserName or
        ''' OapPassword before assignment yields "".
        ''' </summary>
        Protected m_OapUserName As String = ""
        Protected m_OapPassword As String = ""
        <CLSCompliant(False)> _
        Protected m_OapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion
        Protected m_MessageNamespace As String
        ''' <summary>
        ''' Starts False and is what the read-only Result property returns.
        ''' </summary>
        Protected m_Result As Boolean = False
        ''' <summary>
        ''' Overwritten every time ErrorDetail is read.
        ''' </summary>
        Protected m_ErrorDetail As String
        Protected m_LastErrorApi As String
        ''' <summary>
        ''' When this is Nothing, ErrorDetail returns an empty string; the LastSdkError setter
        ''' writes into it and needs it to be set.
        ''' </summary>
        Protected m_Fault As DRADEVIO.bt.psa.v4.Data.CFault

        ' Folder
        Protected m_LogFolder As String
        Protected m_LogFileName As String
        Protected m_DataFolder As String

        ' Logger
        Protected myLogger As Logger.ILogger

        'for log
        Protected m_SuccessMessage As String
        Protected m_FailureMessage As String

        ' FileID
        Protected m_SupportApiList As New StringCollection

        Public Const FILEID_LAST As Integer = 9999
        Protected m_FileID As Integer

        Protected m_MyAddress As String
        Protected m_ProductName As String
        ''' <summary>
        ''' Seeded in the constructor from the clock ticks.
        ''' </summary>
        Protected m_rnd As Random

        ' Auto-read Log.
        Protected m_AbortWithAuditLogNearFull As Boolean = False

        Protected m_LogStatusString As String = ""

        ' -----------------------------------
        Public LastOapError_FaultRequest As String = ""
        Public LastOapError_ErrorDetails As String = ""
        ' -----------------------------------

        ' write threshold
        Protected m_FileWriteThreshold As Integer = 0

        ' IPv6
        Protected m_Ipv6 As Boolean = False
        Protected m_DeviceSerialNumber As String

        ' File IDHash Table
        Protected m_HashTableFileID As Hashtable

        ' Openapi Log
        <CLSCompliant(False)> _
        Protected m_OpenApiLog As OpenAPISDK.Common.Logging.LoggingToFile

#Region "Additional Feature Flags."

        Public Const E_GENERALBREACHPASSWORDRULES As String = "GeneralBreachPasswordRules"

#End Region

        'MFP State Flags.
        Protected m_HddState As Boolean

        'System Object ID
        Protected m_SysOID_Collection As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CDeviceKeyCollection

        'Progress. all classes can access and trigger progress event
        Protected m_ProgressValue As Double = 0
        ''' <summary>
        ''' RaiseProgressEvent raises this with the device host address and the clamped progress
        ''' value.
        ''' </summary>
        Public Event OnProgressEvent As OnProgressEventEventHandler

        ''' <summary>
        ''' Public and writable, unlike WORKINGDAY_GET_RANGE on the next line; it starts at 0.
        ''' </summary>
        Public AFTER_LOGIN_WAIT As Integer = 0
        Protected Const WORKINGDAY_GET_RANGE As Integer = 3
#End Region

#Region "Progress management"
        ''' <summary>
        ''' Clamps only the upper bound: 120.5 is sent as 100.0, while a negative value passes
        ''' through unchanged.
        ''' </summary>
        Protected Sub RaiseProgressEvent(ByVal progressValue As Double)
            If progressValue > 100.0 Then
                progressValue = 100.0
            End If
            RaiseEvent OnProgressEvent(m_DeviceManagementInfo.HostAddress, progressValue)
        End Sub


#End Region

#Region "Construct"
        ''' <summary>
        ''' Keys of the message resources that the constructor loads; each key is looked up once and
        ''' its resolved text is stored in MessageResource. Some keys repeat, such as
        ''' WritePanelSetting and SetPackageDataResult; a repeated key just overwrites the same
        ''' Hashtable entry, so duplicates do not change the result.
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
            "DeleteUserStatusMsg" _
            , "SetUserStatusMsg" _
        , "CreateUserBoxStatusMsg" _
        , "SetUserAuthDataStatusMsg" _
        , "DeleteUserAuthDataStatusMsg" _
        , "SetSMimeStatusMsg" _
        , "DeleteSMimeStatusMsg" _
        , "SetPhotoDataStatusMsg" _
        , "SetAbbrStatusMsg" _
        , "DeleteAbbrStatusMsg" _
        , "SetGroupAbbrStatusMsg" _
        , "DeleteGroupAbbrStatusMsg" _
        , "DeleteProgramKeyStatusMsg" _
        , "SetProgramKeyStatusMsg" _
        , "SetPackageDataResult" _
        , "UserBox" _
        , "Photo" _
        , "GetExternalCertificateInfo" _
        , "GetConfigFile" _
        , "CheckPacketFilterError" _
        }

        ''' <summary>
        ''' Shared by all instances and replaced with a new table by every constructor call; it
        ''' stays Nothing until the first instance is built.
        ''' </summary>
        Private Shared MessageResource As Hashtable
        ''' <summary>
        ''' Returns the resolved text for a key from MessageResourceTable, or "" for a key that is
        ''' not in the table. Called before any instance exists, it dereferences a Nothing table and
        ''' throws.
        ''' </summary>
        Public Shared Function GetMessageResource(ByVal id As String) As String
            If (MessageResource.Contains(id)) Then
                Return Convert.ToString(MessageResource(id))
            Else
                Return ""
            End If
        End Function

        ''' <summary>
        ''' Resolves sResourceID to text, fills its placeholders from param when any are given, then
        ''' prefixes the success or failure text and a colon. For example, a resource "Saved {0}"
        ''' with param "abbr" and bolSuccess True gives m_SuccessMessage &amp; ":Saved abbr",
        ''' written in mode "I". If the text has a placeholder with no matching argument,
        ''' String.Format throws.
        ''' </summary>
        Protected Sub log(ByVal sResourceID As String, ByVal bolSuccess As Boolean, ByVal ParamArray param() As Object)
            Dim logMessage As String
            Dim separation As String
            If bolSuccess Then
                separation = m_SuccessMessage
            Else
                separation = m_FailureMessage
            End If
            ' The resolved resource text becomes the format string for the arguments.
            Dim msg As String = Logger.CResourceUtility.GetResourceMessage(sResourceID)
            ' ParamArray yields an empty array when no extra arguments are passed; Nothing arrives
            ' only when a caller passes Nothing explicitly. Both cases skip formatting, so a
            ' resource containing braces is logged as it is.
            If param Is Nothing = True OrElse param.Length = 0 Then
                logMessage = msg
            Else
                logMessage = String.Format(msg, param)
            End If
            logMessage = separation + ":" + logMessage
            ' Mode is "I" for success and "E" for failure; it is passed to UserLog together with
            ' the device host and model.
            Dim mode As String = "I"
            If bolSuccess = False Then
                mode = "E"
            End If

            If logMessage IsNot Nothing Then
                logMessage.Equals("")
            End If

            myLogger.UserLog(m_DeviceManagementInfo.HostAddress, m_DeviceManagementInfo.ModelName, logMessage, mode)
        End Sub

        ''' <summary>
        ''' Uses the same output format as log but takes ready text: there is no resource lookup and
        ''' no String.Format, so braces in sMessage are written literally.
        ''' </summary>
        Protected Sub rptlog(ByVal sMessage As String, ByVal bolSuccess As Boolean)
            Dim logMessage As String
            Dim separation As String
            If bolSuccess Then
                separation = m_SuccessMessage
            Else
                separation = m_FailureMessage
            End If
            Dim msg As String = sMessage
            logMessage = msg
            logMessage = separation + ":" + logMessage
            Dim mode As String = "I"
            If bolSuccess = False Then
                mode = "E"
            End If

            If logMessage IsNot Nothing Then
                logMessage.Equals("")
            End If

            myLogger.UserLog(m_DeviceManagementInfo.HostAddress, m_DeviceManagementInfo.ModelName, logMessage, mode)
        End Sub

        ''' <summary>
        ''' Starts at NO_ERROR.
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

        Private Const OPENAPI_MAJOR_VERSION As String = "6"
        Private Const OPENAPI_MINOR_VERSION As String = "9"

        ''' <summary>
        ''' Fixed private lists of dotted system object identifiers, grouped by name; being Shared,
        ''' each list exists once per process.
        ''' </summary>
        Private Shared MinervaDRAVATRO1stSysOIDTable As String() = New String() { _
            "1.3.6.1.4.1.18334.1.1.1.2.1.139.2", _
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
            "1.3.6.1.4.1.18334.1.2.1.2.1.141.3" _
        }

        Private Shared ZeusSZX01stSysOIDTable As String() = New String() { _
            "1.3.6.1.4.1.18334.1.1.1.2.1.142.2", _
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
            "1.3.6.1.4.1.18334.1.2.1.2.1.144.3" _
        }

        ''' <summary>
        ''' Unlike the other identifier tables this one is not Shared, so every instance builds its
        ''' own copy.
        ''' </summary>
        Private ZeusDRAVATRO1stSysOIDTable As String() = New String() { _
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
            "1.3.6.1.4.1.18334.1.2.1.2.1.159.3" _
        }

        Private Shared LorrelorRENNEVO1stSysOIDTable As String() = New String() { _
            "1.3.6.1.4.1.18334.1.1.1.2.1.150.2", _
            "1.3.6.1.4.1.18334.1.2.1.2.1.150.2", _
            "1.3.6.1.4.1.18334.1.1.1.2.1.151.2", _
            "1.3.6.1.4.1.18334.1.2.1.2.1.151.2", _
            "1.3.6.1.4.1.18334.1.1.1.2.1.149.2", _
            "1.3.6.1.4.1.18334.1.2.1.2.1.149.2" _
        }

        Private Shared HeliosL1stSysOIDTable As String() = New String() { _
            "1.3.6.1.4.1.18334.1.1.1.2.1.132.2", _
            "1.3.6.1.4.1.18334.1.1.1.2.1.132.3", _
            "1.3.6.1.4.1.18334.1.2.1.2.1.132.2", _
            "1.3.6.1.4.1.18334.1.2.1.2.1.132.3", _
            "1.3.6.1.4.1.18334.1.1.1.2.1.133.2", _
            "1.3.6.1.4.1.18334.1.1.1.2.1.133.3", _
            "1.3.6.1.4.1.18334.1.2.1.2.1.133.2", _
            "1.3.6.1.4.1.18334.1.2.1.2.1.133.3" _
        }

        Private Shared ZuesS1stSysOIDTable As String() = New String() { _
            "1.3.6.1.4.1.18334.1.1.1.2.1.129.2", _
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
            "1.3.6.1.4.1.18334.1.2.1.2.1.131.3" _
        }

        Private Shared Welsadex2ndSysOIDTable As String() = New String() { _
            "1.3.6.1.4.1.18334.1.1.1.2.1.122.2", _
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
            "1.3.6.1.4.1.18334.1.2.1.2.1.124.3" _
        }

        ''' <summary>
        ''' Order matters here. m_LogFolder is set before the CFileLogger is created in it with a
        ''' timestamped ".log" name, and that logger's FileName is then copied into m_LogFileName.
        ''' The success and failure prefixes used by log and rptlog are resolved next, and the
        ''' shared message table is rebuilt last.
        ''' </summary>
        Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String)
            ' Every new instance starts with OpenAPI version 3.2.
            m_OapVersion = New OpenAPISDK.BaseLayer.DataModels.ExVersion()
            m_OapVersion.Major = 3
            m_OapVersion.Minor = 2
            m_LogFolder = _LogFolder
            myLogger = New Logger.CFileLogger(m_LogFolder, Logger.CLogUtility.GetTimeStamp & ".log")
            m_LogFileName = myLogger.FileName
            m_DataFolder = _DataFolder
            m_SuccessMessage = Logger.CResourceUtility.GetResourceMessage("Log.Success")
            m_FailureMessage = Logger.CResourceUtility.GetResourceMessage("Log.failure")

            ' The table is shared, so building another instance replaces it for all existing
            ' instances as well; its contents come from the same resource lookups each time.
            MessageResource = New Hashtable()
            For Each key As String In MessageResourceTable
                MessageResource(key) = Logger.CResourceUtility.GetResourceMessage(key)
            Next

            ' m_MyAddress is read from CTcpUtil only after GetLocalGatewayAndSubnet has run.
            Dim tcpUtil As New Utility.NetworkUtil.CTcpUtil()
            tcpUtil.GetLocalGatewayAndSubnet()
            m_MyAddress = tcpUtil.IPAddress
            ' Ticks Mod 2147483647 keeps the seed between 0 and 2147483646, which fits Int32, so
            ' Convert.ToInt32 cannot overflow. Two instances built within the same tick get the
            ' same seed and therefore the same random sequence.
            m_rnd = New Random(Convert.ToInt32(Date.Now.Ticks Mod 2147483647L))
        End Sub

        ''' <summary>
        ''' The getter returns -1 in both branches, whether or not a fault is held. The setter
        ''' writes the number as text into Fault.faultcode, so m_Fault must be set first; with no
        ''' fault it throws.
        ''' </summary>
        Public Property LastSdkError() As Integer
            Get
                If Not m_Fault Is Nothing Then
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
        ''' Plain concatenation with a backslash: "C:\data" gives "C:\data\WsdlCache", and a folder
        ''' that already ends in a backslash yields a doubled separator.
        ''' </summary>
        Public ReadOnly Property WsdlCacheFolderPath() As String
            Get
                Return m_DataFolder & "\WsdlCache"
            End Get
        End Property

        ''' <summary>
        ''' Returns the same field as TargetDevice, but without a setter.
        ''' </summary>
        Public ReadOnly Property LoadDevice() As DRADEVIO.bt.psa.v4.DataObjectV69.CDevice
            Get
                Return m_targetDevice
            End Get
        End Property

        Public Property TargetDevice() As DRADEVIO.bt.psa.v4.DataObjectV69.CDevice
            Get
                Return m_targetDevice
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV69.CDevice)
                m_targetDevice = Value
            End Set
        End Property

        Public Property RegisteredMfpName() As String
            Get
                Return m_RegisteredMfpName
            End Get
            Set(ByVal Value As String)
                m_RegisteredMfpName = Value
            End Set
        End Property

        ''' <summary>
        ''' Fixed at construction from the logger's file name.
        ''' </summary>
        Public ReadOnly Property LogFileName As String
            Get
                Return m_LogFileName
            End Get
        End Property

        Public ReadOnly Property Result As Boolean
            Get
                Return m_Result
            End Get
        End Property

        ''' <summary>
        ''' Empty text returns ""; Nothing fails the "".Equals check and is returned as Nothing.
        ''' </summary>
        Public ReadOnly Property LogStatusString As String
            Get
                If "".Equals(m_LogStatusString) Then
                    Return ""
                Else
                    Return m_LogStatusString
                End If

            End Get
        End Property

        Public ReadOnly Property LastErrorApi As String
            Get
                Return m_LastErrorApi
            End Get
        End Property

        ''' <summary>
        ''' Reads and writes through m_DeviceManagementInfo, so that object must be assigned first.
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

        ''' <summary>
        ''' Read-only; ErrorDetail formats this object and the LastSdkError setter writes into it.
        ''' </summary>
        Public ReadOnly Property Fault() As DRADEVIO.bt.psa.v4.Data.CFault
            Get
                Return m_Fault
            End Get
        End Property

        Public ReadOnly Property IsCommunicatedBySSL() As Boolean
            Get
                Return Me.m_Ssl
            End Get
        End Property

        ''' <summary>
        ''' Builds one line from the held fault, such as "faultcode:X faultstring:Y FaultRequest:R
        ''' ErrorDetails:D ErrorDescription:E", leaving out faultstring and ErrorDescription when
        ''' they are Nothing. FaultRequest and ErrorDetails are appended without a check, so a fault
        ''' whose detail or detail.Result is Nothing throws here. The text is also stored in
        ''' m_ErrorDetail.
        ''' </summary>
        Public ReadOnly Property ErrorDetail() As String
            Get
                If Not (m_Fault Is Nothing) Then
                    Dim logmsg = New StringBuilder()
                    logmsg.Append("faultcode:")
                    logmsg.Append(Me.m_Fault.faultcode)
                    If Not (Me.m_Fault.faultstring Is Nothing) Then
                        logmsg.Append(" faultstring:")
                        logmsg.Append(Me.m_Fault.faultstring)
                    End If
                    logmsg.Append(" FaultRequest:")
                    logmsg.Append(Me.m_Fault.detail.Result.FaultRequest)
                    logmsg.Append(" ErrorDetails:")
                    logmsg.Append(Me.m_Fault.detail.Result.ErrorDetails)
                    If Not (Me.m_Fault.detail.Result.ErrorDescription Is Nothing) Then
                        logmsg.Append(" ErrorDescription:")
                        logmsg.Append(Me.m_Fault.detail.Result.ErrorDescription)
                    End If
                    m_ErrorDetail = logmsg.ToString()
                Else
                    m_ErrorDetail = ""
                End If
                Return m_ErrorDetail
            End Get
        End Property


#End Region
    End Class
End Namespace
