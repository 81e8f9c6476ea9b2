' Defines the fault model read from device replies and the base sequence class that sends OpenAPI
' requests for one target device. Each request method formats an XML request with m_AuthKey,
' adding m_LockKey or m_OapVersion where needed. It logs the request, sends it through
' m_Req.Request, logs the reply and stores it in m_Response. An acknowledged reply is either left
' in m_Response or parsed into m_targetDevice. Any other reply is parsed into m_Fault,
' GetOpenApiError is called, and the method returns False. Exceptions also become False, and
' because m_Fault is written only for non-acknowledged replies, it still holds an earlier value
' after an exception.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV54.Logger
Imports DRADEVIO.bt.psa.v4.Utility

Namespace Data

    ''' <summary>
    ''' XmlRoot names the root element Fault for XmlSerializer, and the public fields bind by
    ''' default to child elements with the same names.
    ''' </summary>
    <XmlRoot("Fault")>
    Public Class CFault
        Public faultcode As String
        Public faultstring As String
        ''' <summary>
        ''' The field initializers mean that a new CFault starts with a non-Nothing detail and
        ''' detail.Result.
        ''' </summary>
        Public detail As New CDetail
    End Class
    Public Class CDetail
        Public Result As New CResult
    End Class
    ''' <summary>
    ''' These are the innermost fault payload fields, four plain strings that stay Nothing until
    ''' they are filled.
    ''' </summary>
    Public Class CResult
        Public ResultInfo As String
        Public FaultRequest As String
        Public ErrorDetails As String
        Public ErrorDescription As String
    End Class

End Namespace

Namespace SdkLibV54.ComSequence
    ''' <summary>
    ''' SDK用シーケンス　マスタークラス
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public MustInherit Class CSdkSequence

#Region "ENUM"

        ''' <summary>
        ''' Error stages are numbered explicitly with no gaps, from NO_ERROR = 0 to UNKNOWN = 70, in
        ''' declaration order. Inserting a member in the middle means renumbering every member after
        ''' it, or two members end up with the same value.
        ''' </summary>
        Public Enum ESDKLIBERROR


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
            GET_ANDROIDPANEL = 34

            ' SET
            REGIST_ABBR = 35
            REGIST_GROUPABBR = 36
            REGIST_PROGRAMKEY = 37


            REGIST_SCANSETTING = 38

            SET_AUTHSETTING = 39
            SET_AUTHDEVICESETTING = 40
            SET_USERAUTH = 41
            SET_USERAUTH_COUNTER = 42
            SET_USERAUTH_COUNTER_CLEAR = 43
            SET_USERAUTH_DATA = 44
            DELETE_USERAUTH_DATA = 45

            SET_TRACK = 46
            SET_TRACK_COUNTER = 47
            SET_TRACK_COUNTER_CLEAR = 48

            SET_DATETIME = 49

            SET_PERMANENTFAX = 50
            SET_REFERLICENCESETTING = 51

            DEVICE_CINFIG_CONFLICT = 52

            DELETE_ABBR = 53
            DELETE_GROUP_ABBR = 54
            DELETE_PROGRAMKEY = 55
            DELETE_USER = 56
            DELETE_TRACK = 57

            CONFLICT_AUTHDATA = 58
            CONFLICT_AUTHSERVER = 59
            CONFLICT_AUTHMODE_CHANGE = 60
            CONFLICT_SECURITY_MODE = 61
            CONFLICT_MARKETAREA = 62

            CHANGE_BOX_OWNER = 63
            CREATE_BOX_PUBLIC = 64
            CREATE_BOX_PRIVATE = 65

            SAVE_BACKUP_ERROR = 66

            USER_CANCEL = 67
            DEVICE_LOCK = 68
            NOT_SUPPORT_DEVICE = 69

            UNKNOWN = 70

        End Enum

        Public Enum EUserBoxDeleteOption
            E_Public = 0
            E_Delete = 1
        End Enum

#End Region

#Region "Delegate"

        ''' <summary>
        ''' Progress callbacks pair a host address with a Double value, and status callbacks carry
        ''' one string.
        ''' </summary>
        Public Delegate Sub OnProgressEventEventHandler(ByVal hostAddress As String, ByVal progressValue As Double)
        Public Delegate Sub NowExcutingStatusEventHandler(ByVal sStatus As String)

#End Region

#Region "Variable"


        ''' <summary>
        ''' デバイス情報
        ''' </summary>
        ''' <remarks></remarks>
        Protected m_targetDevice As DataObjectV54.CDevice


        ''' <summary>
        ''' Requestクラス
        ''' </summary>
        ''' <remarks></remarks>
        <CLSCompliant(False)> Protected m_Req As OpenAPISDK.BaseLayer.AppRequest.AppRequest

        ''' <summary>
        ''' Responseメッセージ
        ''' </summary>
        ''' <remarks></remarks>
        Protected m_Response As String

        ''' <summary>
        ''' 認証キー
        ''' </summary>
        ''' <remarks></remarks>
        Protected m_AuthKey As String

        ''' <summary>
        ''' ロックキー
        ''' </summary>
        ''' <remarks></remarks>
        Protected m_LockKey As String

        ''' <summary>
        ''' OpenAPIのVersion
        ''' </summary>
        ''' <remarks></remarks>
        <CLSCompliant(False)> Protected m_OapVersion As OpenAPISDK.BaseLayer.DataModels.ExVersion

        ''' <summary>
        ''' MessageのNamespace
        ''' </summary>
        ''' <remarks></remarks>
        Protected m_MessageNamespace As String

        ''' <summary>
        ''' フォルト
        ''' </summary>
        ''' <remarks></remarks>
        Protected m_Fault As CFault

        ''' <summary>
        ''' Receives the XML of every request (suffix _In) and reply (suffix _Out) sent by the
        ''' methods below, tagged with the method name.
        ''' </summary>
        Protected myLogger As ILogger

#End Region

#Region "Sub"
#End Region

#Region "Function"


#End Region

#Region "IConnect"

#Region "AppSet"

        ''' <summary>
        ''' Android Panel永続設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Function WriteAndroidPanelPermanentSetting() As Boolean
            ' Both kinds are passed unchanged as 0 to m_Req.Request, and every request method here
            ' uses the same pair.
            Dim nStrtStopKind As Integer = 0
            Dim nOpenApiKind As Integer = 0

            ' With no AndroidPanel object there is nothing to write, and that counts as success.
            ' This check sits outside the Try, so Nothing earlier in the property chain raises to
            ' the caller instead of returning False.
            If m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel Is Nothing Then
                Return True
            End If

            Try
                ' The body comes from the panel settings plus the PswcEnable flag and is inserted
                ' as-is at {2}, after the AuthKey and LockKey.
                Dim sBody As String = CMessageUtility.GetPermanentSettingAndroidPanelMessage(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel, m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.PswcEnable, m_MessageNamespace)

                Dim sReqMsg As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Network</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, sBody)
                myLogger.XmlLog("WriteAndroidPanelPermanentSetting_In", sReqMsg)
                Dim sResMsg As String = m_Req.Request("AppReqSetDevicePermanentSetting", nStrtStopKind, nOpenApiKind, sReqMsg)
                myLogger.XmlLog("WriteAndroidPanelPermanentSetting_Out", sResMsg)
                m_Response = sResMsg
                ' On an Ack the success is logged and the method falls through to return True.
                ' Otherwise m_Fault is replaced before GetOpenApiError is called.
                If (CMessageUtility.IsAck(sResMsg, m_MessageNamespace)) Then
                    log("WriteAndroidPanelPermanentSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(sResMsg, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteAndroidPanelPermanentSetting", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' The exception path logs a failure but leaves m_Fault unchanged.
                log("WriteAndroidPanelPermanentSetting", False)
                Return False
            End Try

        End Function
#End Region

        ''' <summary>
        ''' 部品状態（トナー）取得シーケンス
        ''' </summary>
        ''' <remarks></remarks>
        Protected Function GetDevicePartsStatusTonor() As Boolean

            ' Only toner status is requested, and unlike the write above no lock key is sent.
            Dim sReqMsg As String = String.Format("<AppReqGetDevicePartsStatus><RequestItem>Toner</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDevicePartsStatus>", m_AuthKey)
            Dim nStrtStopKind As Integer = 0
            Dim nOpenApiKind As Integer = 0
            Dim sResMsg As String
            Try
                myLogger.XmlLog("GetDevicePartsStatusTonor_In", sReqMsg)
                sResMsg = m_Req.Request("AppReqGetDevicePartsStatus", nStrtStopKind, nOpenApiKind, sReqMsg)
                myLogger.XmlLog("GetDevicePartsStatusTonor_Out", sResMsg)
                m_Response = sResMsg
                ' An Ack needs no parsing here: the reply stays in m_Response and the method falls
                ' through to True. No log() entry is made on either path.
                If (CMessageUtility.IsAck(sResMsg, m_MessageNamespace)) Then
                Else
                    m_Fault = CMessageUtility.GetFault(sResMsg, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

#Region "Common"

        ''' <summary>
        ''' トラストマネージメント_外部証明書情報一覧取得
        ''' </summary>
        ''' <remarks>
        ''' Getシーケンス
        ''' </remarks>
        ''' 
        Public Function GetExternalCertificateInfo() As Boolean
            ' When the device's supported-API list lacks this request, the step is skipped and
            ' reported as success.
            If m_SupportApiList.Contains("AppReqGetExternalCertificateInfo") = False Then
                Return True
            End If

            Dim sReqMsg As String
            Dim sResMsg As String
            Dim nStrtStopKind As Integer = 0
            Dim nOpenApiKind As Integer = 0
            Try
                ' The list is created if missing and emptied otherwise before the request, so it
                ' never keeps entries from an earlier run. GetExternalCertificateDetails reads
                ' this same list.
                If (Nothing Is m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList) Then
                    m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList = New DataObjectV54.Device.AdminInfo.CExternalCertificateInfoList
                Else
                    m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Clear()
                End If

                ' Asks only for Device certificates, in one page starting at offset 1 with length
                ' 100. No further pages are requested, so entries past that range are not read
                ' here.
                sReqMsg = String.Format("<AppReqGetExternalCertificateInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><Version><Major>{1}</Major><Minor>{2}</Minor></Version><CertType>{3}</CertType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>1</Start><Length>100</Length></OffsetRange></ObtainCondition></AppReqGetExternalCertificateInfo>", m_AuthKey, m_OapVersion.Major, m_OapVersion.Minor, "Device")
                myLogger.XmlLog("GetExternalCertificateInfo_Device_In", sReqMsg)
                sResMsg = m_Req.Request("AppReqGetExternalCertificateInfo", nStrtStopKind, nOpenApiKind, sReqMsg)
                myLogger.XmlLog("GetExternalCertificateInfo_Device_Out", sResMsg)
                m_Response = sResMsg
                If (CMessageUtility.IsAck(sResMsg, m_MessageNamespace)) Then
                    ' SetExternalCertificateInfo fills the list from the reply and also receives
                    ' the device DateTimeSetting from DeviceDataB02. Its Boolean becomes the
                    ' result.
                    If CMessageUtility.SetExternalCertificateInfo(sResMsg, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList, "Device", m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting) Then
                        Return True
                    End If
                    Return False
                Else
                    m_Fault = CMessageUtility.GetFault(sResMsg, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' トラストマネージメント_外部証明書情報詳細取得
        ''' </summary>
        ''' <remarks>
        ''' Getシーケンス
        ''' </remarks>
        ''' 
        Public Function GetExternalCertificateDetails() As Boolean
            ' If the API is unsupported, the step is skipped as a success, the same as in the list
            ' method above.
            If m_SupportApiList.Contains("AppReqGetExternalCertificateDetails") = False Then
                Return True
            End If

            Dim sReqMsg As String
            Dim sResMsg As String
            Dim nStrtStopKind As Integer = 0
            Dim nOpenApiKind As Integer = 0
            Try
                ' Must run after GetExternalCertificateInfo. An empty list means there is nothing
                ' to fetch and returns True, while a list that was never created makes Count
                ' throw, which the Catch turns into False.
                If m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Count = 0 Then
                    Return True
                End If

                ' Sends one request per certificate, keyed by its CertId, and writes the details
                ' into that same list entry. The loop stops at the first failure: with three
                ' entries and a fault on the second, the first keeps its details, the third is
                ' never requested, and the method returns False.
                For i As Integer = 0 To m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Count - 1
                    sReqMsg = String.Format("<AppReqGetExternalCertificateDetails><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><Version><Major>{1}</Major><Minor>{2}</Minor></Version><CertId>{3}</CertId></AppReqGetExternalCertificateDetails>", m_AuthKey, m_OapVersion.Major, m_OapVersion.Minor, m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Item(i).CertId)
                    myLogger.XmlLog("GetExternalCertificateDetails_In", sReqMsg)
                    sResMsg = m_Req.Request("AppReqGetExternalCertificateDetails", nStrtStopKind, nOpenApiKind, sReqMsg)
                    m_Response = sResMsg
                    myLogger.XmlLog("GetExternalCertificateDetails_Out", sResMsg)
                    If (CMessageUtility.IsAck(sResMsg, m_MessageNamespace)) Then
                        If CMessageUtility.SetExternalCertificateDetails(sResMsg, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Item(i)) Then
                            Continue For
                        End If
                        Return False
                    Else
                        m_Fault = CMessageUtility.GetFault(sResMsg, m_MessageNamespace)
                        GetOpenApiError()
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function


        ''' <summary>
        ''' Reads the PKI-mode flag from the DeviceDataB02 security settings already held in
        ''' m_targetDevice. No request is sent.
        ''' </summary>
        Protected Function IsPKIModeDev() As Boolean
            Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode
        End Function

#End Region

#Region " not seq "

        ''' <summary>
        ''' The values are implicit: Full = 0, NearFull = 1, Normal = 2, Unknown = 3.
        ''' </summary>
        Protected Enum EAuditLogStatus
            Full
            NearFull
            Normal
            Unknown
        End Enum


        ''' <summary>
        ''' Members take implicit Integer values in declaration order, from Snmp = 0 to SingleSignOn
        ''' = 25, so reordering them changes their numbers.
        ''' </summary>
        Protected Enum ENetworkKind As Integer

            Snmp
            TcpipGeneral
            Lpr
            RawPort
            Ipp
            Ftpd
            FtpClient
            Http
            MailSend
            MailReceive
            Slp
            Ldap
            Ssl
            OpenApi
            Filtering
            Ntp
            NetWare
            AppleTalk
            WindowsNetwork
            TcpSocket
            Bonjour
            MailReceiveSmtp
            Smime
            WebDav
            WebService
            SingleSignOn
        End Enum

#End Region          'end not seq

#End Region          'end IConnect

    End Class

End Namespace
