' Keeps the state that SDK sequences share: the last SDK code, the last library error kind and the
' last OpenAPI message, plus the log and data folders, a file logger, the device management info,
' the target device and two device data objects. The constructor stores both folders and opens the
' logger, so logging works from the first step. Every other object field stays Nothing until other
' code assigns it. The error fields start in the no-error state, and the enum below lists the
' error kinds.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v3.SdkLibV32.Logger

Namespace ComSequence
    ''' <summary>
    ''' The base of the V3.2 sequences, from SdkLibV31's (105) CSdkSequence: the log, the target
    ''' device and the error state that the auth restore sequences keep.
    ''' </summary>
    Partial Public Class CSdkSequence

        ''' <summary>The SDK reports success as 1.</summary>
        Protected m_LastSdkError As Integer = 1
        ''' <summary>
        ''' This field and the two error fields beside it have the same types as IComExecutable's
        ''' LastErrorInfo, LastSdkErrorInfo and LastOpenAPIErrorDetail.
        ''' </summary>
        Protected m_LastError As ESDKLIBERROR = ESDKLIBERROR.NO_ERROR
        ''' <summary>
        ''' Starts as an empty string rather than Nothing, so it can be read without a null check
        ''' before any error is stored.
        ''' </summary>
        Protected m_LastOpenApiError As String = ""

        Protected m_LogFolder As String
        Protected m_DataFolder As String
        ''' <summary>
        ''' Assigned once in the constructor, before any other member can log.
        ''' </summary>
        Protected myLogger As ILogger
        Protected m_DeviceManagementInfo As CDeviceManagementInfo
        Protected m_targetDevice As DataObjectV32.CDevice
        Protected m_BeforeDeviceData As DataObjectV32.Device.CDeviceData
        Protected m_AfterDeviceData As DataObjectV32.Device.CDeviceData

        ''' <summary>
        ''' Each instance writes to its own log file, named by the time stamp taken here.
        ''' </summary>
        Public Sub New(ByVal _LogFolder As String, _DataFolder As String)
            MyBase.New()
            m_LogFolder = _LogFolder
            ' This line runs after m_LogFolder is set because it reads that field. Two instances
            ' get the same file name only if GetTimeStamp returns the same value for both.
            myLogger = New CFileLogger(m_LogFolder, CLogUtility.GetTimeStamp() + ".log")
            m_DataFolder = _DataFolder
        End Sub

        '-- SDKライブラリエラー種別 
        Public Enum ESDKLIBERROR
            ''' <summary>
            ''' NO_ERROR is 0 and OK shares that value, so CONNECT is 1, LOGIN is 2 and so on in
            ''' declaration order. Inserting a member renumbers every member after it.
            ''' </summary>
            NO_ERROR
            ''' <summary>The name the plugins' panels read for no error.</summary>
            OK = NO_ERROR
            CONNECT
            LOGIN
            BOX_CHANGE_OWNER
            GET_SUPPORTFUNCTION
            GETABBR
            GETGROUP
            GETPROGRAM
            GETSCANSETTING
            GETFILESAMP
            GETHEADERFOTTER
            GETCONFIG
            GETAUTH
            GETAUTH_CAPA
            GETAUTH_USER
            GETAUTH_USERAUTHDATA
            GETAUTH_DEVICESETTING
            GETAUTH_USER_COUNTER
            GETAUTH_TRACK
            GETAUTH_TRACK_COUNTER
            GET_BOX_CONFIG
            GET_DATETIME
            GET_OPTION
            GET_COUNTER_TOTAL
            GET_COUNTER_SIZE
            GET_OPENAPI_VERSION
            GET_OPERATION_LEVEL
            GET_SECURITY
            GET_POWER
            GET_WEEKLYTIMER
            GET_WORKINGDAY
            GET_REFERLICENCESETTING
            GET_NETWORKSETTING
            GET_BOX
            REGIST_ABBR
            REGIST_GROUPABBR
            REGIST_PROGRAMKEY
            REGIST_SCANSETTING
            SET_AUTHSETTING
            SET_AUTHDEVICESETTING
            SET_USERAUTH
            SET_USERAUTH_COUNTER
            SET_USERAUTH_COUNTER_CLEAR
            SET_USERAUTH_DATA
            DELETE_USERAUTH_DATA
            SET_TRACK
            SET_TRACK_COUNTER
            SET_TRACK_COUNTER_CLEAR
            SET_DATETIME
            SET_REFERLICENCESETTING
            DEVICE_CINFIG_CONFLICT
            DELETE_ABBR
            DELETE_GROUP_ABBR
            DELETE_PROGRAMKEY
            DELETE_USER
            DELETE_TRACK
            CONFLICT_AUTHDATA
            CONFLICT_AUTHSERVER
            CONFLICT_AUTHMODE_CHANGE
            CONFLICT_SECURITY_MODE
            CONFLICT_MARKETAREA
            CHANGE_BOX_OWNER
            CREATE_BOX_PUBLIC
            CREATE_BOX_PRIVATE
            SAVE_BACKUP_ERROR
            USER_CANCEL
            DEVICE_LOCK
            NOT_SUPPORT_DEVICE
            UNKNOWN
        End Enum

    End Class
End Namespace
