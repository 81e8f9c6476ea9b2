Imports System.Runtime.InteropServices.Marshal

Imports DRADEVIO.bt.psa.v4.SdkBaseLibrary
Imports DRADEVIO.bt.psa.v4.Data

#If SDKLIBV401 Then
Imports DRADEVIO.bt.psa.v4.SdkLibV401.ComSequence
Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV401
Namespace SdkLibV401.ComSequence
#Else
Imports DRADEVIO.bt.psa.v4.SdkLibV40.ComSequence
Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV40
Namespace SdkLibV40.ComSequence
#End If
Partial Public MustInherit Class CSdkSequence

#Region "Constant and Type"

    ''' <summary>
    ''' Values are fixed integers, so adding a member does not shift existing ones.
    ''' </summary>
    Protected Enum EAuditLogStatus As Integer
        Full = 0
        NearFull = 1
        Normal = 2
        Unknown = 3
    End Enum

    ''' <summary>
    ''' Each member needs a matching Case in isModifiedNetworkSetting(kind); a member without one is
    ''' reported as unchanged.
    ''' </summary>
    Protected Enum ENetworkKind As Integer
        Snmp = 0
        TcpipGeneral = 1
        Lpr = 2
        RawPort = 3
        Ipp = 4
        Ftpd = 5
        FtpClient = 6
        Http = 7
        MailSend = 8
        MailReceive = 9
        Slp = 10
        Ldap = 11
        Ssl = 12
        OpenApi = 13
        Filtering = 14
        Ntp = 15
        NetWare = 16
        AppleTalk = 17
        WindowsNetwork = 18
        TcpSocket = 19
        Bonjour = 20
        MailReceiveSmtp = 21
        Smime = 22
        WebDav = 23
        WebService = 24
    End Enum

    ''' <summary>
    ''' Every code carries an explicit integer, so inserting a member does not renumber the others.
    ''' NO_ERROR is 0, which is also the default of an unset variable of this type.
    ''' </summary>
    Public Enum ESDKLIBERROR As Integer
        NO_ERROR = 0
        CONNECT = 1
        LOGIN = 2
        BOX_CHANGE_OWNER = 3
        GET_SUPPORTFUNCTION = 4
        GETABBR = 5
        GETGROUP = 6
        GETPROGRAM = 7
        GETSCANSETTING = 8
        GETFILESAMP = 9
        GETHEADERFOTTER = 10
        GETCONFIG = 11
        GETAUTH = 12
        GETAUTH_CAPA = 13
        GETAUTH_USER = 14
        GETAUTH_USERAUTHDATA = 15
        GETAUTH_DEVICESETTING = 16
        GETAUTH_USER_COUNTER = 17
        GETAUTH_TRACK = 18
        GETAUTH_TRACK_COUNTER = 19
        GET_BOX_CONFIG = 20
        GET_DATETIME = 21
        GET_OPTION = 22
        GET_COUNTER_TOTAL = 23
        GET_COUNTER_SIZE = 24
        GET_OPENAPI_VERSION = 25
        GET_OPERATION_LEVEL = 26
        GET_SECURITY = 27
        GET_POWER = 28
        GET_WEEKLYTIMER = 29
        GET_WORKINGDAY = 30
        GET_REFERLICENCESETTING = 31
        GET_NETWORKSETTING = 32
        GET_BOX = 33
        REGIST_ABBR = 34
        REGIST_GROUPABBR = 35
        REGIST_PROGRAMKEY = 36
        REGIST_SCANSETTING = 37
        SET_AUTHSETTING = 38
        SET_AUTHDEVICESETTING = 39
        SET_USERAUTH = 40
        SET_USERAUTH_COUNTER = 41
        SET_USERAUTH_COUNTER_CLEAR = 42
        SET_USERAUTH_DATA = 43
        DELETE_USERAUTH_DATA = 44
        SET_TRACK = 45
        SET_TRACK_COUNTER = 46
        SET_TRACK_COUNTER_CLEAR = 47
        SET_DATETIME = 48
        SET_PERMANENTFAX = 49
        SET_REFERLICENCESETTING = 50
        DEVICE_CINFIG_CONFLICT = 51
        DELETE_ABBR = 52
        DELETE_GROUP_ABBR = 53
        DELETE_PROGRAMKEY = 54
        DELETE_USER = 55
        DELETE_TRACK = 56
        CONFLICT_AUTHDATA = 57
        CONFLICT_AUTHSERVER = 58
        CONFLICT_AUTHMODE_CHANGE = 59
        CONFLICT_SECURITY_MODE = 60
        CONFLICT_MARKETAREA = 61
        CHANGE_BOX_OWNER = 62
        CREATE_BOX_PUBLIC = 63
        CREATE_BOX_PRIVATE = 64
        SAVE_BACKUP_ERROR = 65
        USER_CANCEL = 66
        DEVICE_LOCK = 67
        NOT_SUPPORT_DEVICE = 68
        UNKNOWN = 69
#If SDKLIBV401 Then
        ' The device's inspect log is full (open API error GeneralOverInspectLogLimit); plug-in 037 shows no dialog for it.
        OverInspectLogLimit = 70
#End If
    End Enum

    Public Delegate Sub OnProgressEventEventHandler(ByVal hostAddress As String, ByVal progressValue As Double)

#End Region

#Region "Shared"


#End Region

#Region "Private member"
#End Region

#Region "Protect member"


    ''' <summary>
    ''' 変更前後のデータから変更判定を行う（PowerSetting）
    ''' </summary>
    ''' <returns>true:変更有り / false:変更無し</returns>
    Protected Function isModifiedPowerSetting() As Boolean

        ' m_BeforeDeviceData and m_AfterDeviceData must both be populated first, or this throws
        ' NullReferenceException. The same holds for every isModified function below.
        Dim _before As MFP.Device.AdminSetting.Permanent.CPower = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Power
        Dim _after As MFP.Device.AdminSetting.Permanent.CPower = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Power

        ' The result depends entirely on the Equals of CPower. Without a value-based override, two
        ' distinct instances always count as modified.
        Return Not _before.Equals(_after)

    End Function

    ''' <summary>
    ''' 変更前後のデータから変更判定を行う(ScanSetting)
    ''' </summary>
    ''' <returns>true:変更有り / false:変更無し</returns>
    Protected Function isModifiedScanSetting() As Boolean

        Dim _before As MFP.Device.AdminSetting.Permanent.CScan = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Scan
        Dim _after As MFP.Device.AdminSetting.Permanent.CScan = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Scan

        Return Not _before.Equals(_after)

    End Function

    ''' <summary>
    ''' 変更前後のデータから変更判定を行う（WeeklyTimerSetting）
    ''' </summary>
    ''' <returns>true:変更有り / false:変更無し</returns>
    Protected Function isModifiedWeeklyTimerSetting() As Boolean

        Dim _before As MFP.Device.AdminSetting.Permanent.CWeeklyTimer = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
        Dim _after As MFP.Device.AdminSetting.Permanent.CWeeklyTimer = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
        Return Not _before.Equals(_after)

    End Function

    ''' <summary>
    ''' 変更前後のデータから変更判定を行う（WorkingDaySetting）
    ''' </summary>
    ''' <returns>true:変更有り / false:変更無し</returns>
    Protected Function isModifiedWorkingDaySetting() As Boolean

        Dim _before As MFP.Device.AdminSetting.Permanent.CWorkingDaySetting = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
        Dim _after As MFP.Device.AdminSetting.Permanent.CWorkingDaySetting = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
        Return Not _before.Equals(_after)

    End Function

    ''' <summary>
    ''' 変更前後のデータから変更判定を行う（ReferLicenceSetting）
    ''' </summary>
    ''' <returns>true:変更有り / false:変更無し</returns>
    Protected Function isModifiedReferLicenceSetting() As Boolean

        Dim _before As MFP.Device.AdminSetting.Permanent.CReferLicenceSetting = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting
        Dim _after As MFP.Device.AdminSetting.Permanent.CReferLicenceSetting = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting
        Return Not _before.Equals(_after)

    End Function

    ''' <summary>
    ''' 変更前後のデータから変更判定を行う（DeviceNetworkSetting）
    ''' </summary>
    ''' <returns>true:変更有り / false:変更無し</returns>
    Protected Function isModifiedNetworkSetting() As Boolean

        ' Whole-section comparison: a change in any single protocol makes this True. Use the
        ' overload taking ENetworkKind to test one protocol only.
        Dim _before As MFP.Device.AdminSetting.CDeviceNetworkSetting = m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting
        Dim _after As MFP.Device.AdminSetting.CDeviceNetworkSetting = m_AfterDeviceData.DeviceAdminSetting.NetworkSetting
        Return Not _before.Equals(_after)

    End Function

    ''' <summary>
    ''' 変更前後のデータから変更判定を行う（DeviceNetworkSetting）
    ''' </summary>
    ''' <returns>true:変更有り / false:変更無し</returns>
    Protected Function isModifiedNetworkSetting(kind As ENetworkKind) As Boolean

        Dim _before As MFP.Device.AdminSetting.CDeviceNetworkSetting = m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting
        Dim _after As MFP.Device.AdminSetting.CDeviceNetworkSetting = m_AfterDeviceData.DeviceAdminSetting.NetworkSetting
        ' Stays False when kind matches no Case, so an unhandled kind reads as "not modified"
        ' rather than raising an error.
        Dim ret As Boolean
        Select Case kind
            Case ENetworkKind.Snmp
                ret = Not _before.Snmp.Equals(_after.Snmp)
            Case ENetworkKind.TcpipGeneral
                ret = Not _before.TcpipGeneral.Equals(_after.TcpipGeneral)
            Case ENetworkKind.Lpr
                ret = Not _before.Lpr.Equals(_after.Lpr)
            Case ENetworkKind.RawPort
                ret = Not _before.RawPort.Equals(_after.RawPort)
            Case ENetworkKind.Ipp
                ret = Not _before.Ipp.Equals(_after.Ipp)
            Case ENetworkKind.Ftpd
                ret = Not _before.Ftpd.Equals(_after.Ftpd)
            Case ENetworkKind.FtpClient
                ret = Not _before.FtpClient.Equals(_after.FtpClient)
            Case ENetworkKind.Http
                ret = Not _before.Http.Equals(_after.Http)
            Case ENetworkKind.MailSend
                ret = Not _before.MailSend.Equals(_after.MailSend)
            Case ENetworkKind.MailReceive
                ret = Not _before.MailReceive.Equals(_after.MailReceive)
            Case ENetworkKind.Slp
                ret = Not _before.Slp.Equals(_after.Slp)
            Case ENetworkKind.Ldap
                ret = Not _before.Ldap.Equals(_after.Ldap)
            Case ENetworkKind.Ssl
                ret = Not _before.Ssl.Equals(_after.Ssl)
            ' The OpenApi kind maps to the OpenApiSetting member, not a member named OpenApi.
            Case ENetworkKind.OpenApi
                ret = Not _before.OpenApiSetting.Equals(_after.OpenApiSetting)
            ' The Filtering kind maps to the IPFiltering member.
            Case ENetworkKind.Filtering
                ret = Not _before.IPFiltering.Equals(_after.IPFiltering)
            Case ENetworkKind.Ntp
                ret = Not _before.Ntp.Equals(_after.Ntp)
            Case ENetworkKind.NetWare
                ret = Not _before.NetWare.Equals(_after.NetWare)
            Case ENetworkKind.AppleTalk
                ret = Not _before.AppleTalk.Equals(_after.AppleTalk)
            Case ENetworkKind.WindowsNetwork
                ret = Not _before.WindowsNetwork.Equals(_after.WindowsNetwork)
            Case ENetworkKind.TcpSocket
                ret = Not _before.TcpSocket.Equals(_after.TcpSocket)
            Case ENetworkKind.Bonjour
                ret = Not _before.Bonjour.Equals(_after.Bonjour)
            Case ENetworkKind.MailReceiveSmtp
                ret = Not _before.MailReceiveSmtp.Equals(_after.MailReceiveSmtp)
            Case ENetworkKind.Smime
                ret = Not _before.Smime.Equals(_after.Smime)
            Case ENetworkKind.WebDav
                ret = Not _before.WebDav.Equals(_after.WebDav)
            Case ENetworkKind.WebService
                ret = Not _before.WebService.Equals(_after.WebService)

        End Select
        Return ret

    End Function

    ''' <summary>
    ''' 変更前後のデータから変更判定を行う（TSIリスト）
    ''' </summary>
    ''' <returns>true:変更有り / false:変更無し</returns>
    Protected Function isModifiedTsiSetting() As Boolean

        Dim _before As MFP.Device.AdminSetting.Permanent.CTsi = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Tsi
        Dim _after As MFP.Device.AdminSetting.Permanent.CTsi = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Tsi

        Return Not _before.Equals(_after)


    End Function


    ''' <summary>
    ''' IpAddressのバージョンチェック
    ''' </summary>
    ''' <param name="source">ホスト名またはIPアドレス文字列</param>
    ''' <returns><para>True:IPv6</para><para>False:IPv4, 変換失敗, 例外</para></returns>
    Private Shared Function IsV6Address(ByVal source As String) As Boolean
        ' Any exception returns False, including a Nothing or empty source or a failed lookup, so
        ' a False result does not prove the host is IPv4.
        Try
            ' Performs a DNS lookup and can block for the resolver timeout when given a host name.
            Dim ips() As System.Net.IPAddress = System.Net.Dns.GetHostAddresses(source)
            If ips Is Nothing OrElse ips.Length = 0 Then
                Return False
            End If

            ' Only the first resolved address decides the result. A host with both IPv4 and IPv6
            ' addresses is classed by whichever the resolver returns first.
            If ips(0).AddressFamily.Equals(Net.Sockets.AddressFamily.InterNetworkV6) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' OpenAPI結果がエラーだった場合に呼び出せばロガーにエラー情報を出力します。
    ''' </summary>
    ''' <remarks> エラーがない場合は情報を何も出力しません。 </remarks>
    Protected Function GetOpenApiError() As Boolean
        ' m_Fault.detail.Result is dereferenced without checks. This relies on detail and Result
        ' being non-Nothing, as the CFault and CDetail constructors leave them.
        If m_Fault IsNot Nothing Then
            ' Stored in public fields before logging so callers can read them afterwards. When
            ' m_Fault is Nothing these fields are not cleared and keep the previous fault's
            ' values.
            LastOapError_FaultRequest = m_Fault.detail.Result.FaultRequest
            LastOapError_ErrorDetails = m_Fault.detail.Result.ErrorDetails

            ' A Nothing description is logged as an empty string.
            Dim errorDescription As String = ""
            If (m_Fault.detail.Result.ErrorDescription IsNot Nothing) Then
                errorDescription = m_Fault.detail.Result.ErrorDescription
            End If

            ' Logs the fault code, the details and the description. GetLastOpenApiError logs only
            ' the details.
            Me.log("GetOpenApiErrorWithErrorDetails", True, m_Fault.faultcode, LastOapError_ErrorDetails, errorDescription)
        Else
            ' With no fault a log entry is still written, flagged False.
            Me.log("GetLastOpenApiError", False)
            Return False
        End If
        ' True means a fault was present and logged, not that the call succeeded.
        Return True
    End Function

    ''' <summary>
    ''' OpenAPI結果がエラーだった場合に呼び出せばロガーにエラー情報を出力します。
    ''' </summary>
    ''' <remarks> エラーがない場合は情報を何も出力しません。 </remarks>
    Protected Function GetLastOpenApiError() As Boolean
        ' Same preconditions as GetOpenApiError: detail and Result must be non-Nothing when
        ' m_Fault is set.
        If m_Fault IsNot Nothing Then
            LastOapError_FaultRequest = m_Fault.detail.Result.FaultRequest
            LastOapError_ErrorDetails = m_Fault.detail.Result.ErrorDetails
            ' Logs ErrorDetails only. The fault code and description are not written; use
            ' GetOpenApiError when they are needed.
            log("GetLastOpenApiErrorWithErrorCode", True, LastOapError_ErrorDetails)
        Else
            Me.log("GetLastOpenApiError", False)
            Return False
        End If
        Return True
    End Function

#End Region

End Class
End Namespace
