' Drives a device through XML request and reply messages. Each request method builds a request
' string carrying m_AuthKey, logs it, sends it through m_Req.Request, logs the reply and keeps it
' in m_Response. On a reply that is not an Ack, it stores the parsed fault in m_Fault and calls
' GetOpenApiError. Parsed results go into the shared m_targetDevice object, so later methods read
' what earlier ones filled in; GetExternalCertificateDetails, for example, walks the list that
' GetExternalCertificateInfo builds. Some methods return True without sending anything when their
' API is missing from m_SupportApiList or their input data is absent. The enums and delegate types
' used by the class are declared here too.
Imports System.IO
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminInfo
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.SdkLibV55.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Logger
Imports DRADEVIO.OpenAPISDK.PluginLayer.Model
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Exceptions
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.CryptoController
Imports DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.AuthDeviceControl
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DataConvertV23.CDataConvertCollection
Imports DRADEVIO.bt.psa.v4.DataObjectV55.HTTP

Namespace SdkLibV55.ComSequence
    Partial Public MustInherit Class CSdkSequence
#Region "Parameter"

        'Define for add New, Edit, Delete

#End Region

        ''' <summary>
        ''' Every member has an explicit value from 0 to 25, so reordering the members keeps each
        ''' name's number. A new kind needs its own unused number.
        ''' </summary>
        Protected Enum ENetworkKind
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
            SingleSignOn = 25
        End Enum


        ''' <summary>
        ''' Values are implicit: Full is 0, NearFull 1, Normal 2 and Unknown 3. Inserting a member
        ''' shifts every later number.
        ''' </summary>
        Protected Enum EAuditLogStatus
            Full
            NearFull
            Normal
            Unknown
        End Enum

        Public Delegate Sub NowExcutingStatusEventHandler(ByVal sStatus As String)

        Public Delegate Sub OnProgressEventEventHandler(hostAddress As String, progressValue As Double)

        ''' <summary>
        ''' The format of a custom user box
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EUserBoxDeleteOption
            ''' <summary>
            ''' Values are implicit, so E_Public is 0 and E_Delete is 1.
            ''' </summary>
            E_Public
            E_Delete
        End Enum

#Region "Log Message"
        ''' <summary>
        ''' Only NO_ERROR has an explicit value, and each later member counts up by one, so CONNECT
        ''' is 1 and LOGIN is 2. Inserting or removing a member in the middle shifts every number
        ''' after it, which matters wherever these values are stored or compared as integers.
        ''' </summary>
        Enum ESDKLIBERROR
            NO_ERROR = 0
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
            GET_ANDROIDPANEL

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
            SET_PERMANENTFAX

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

            GET_UBIQUITOUSPRINTSETTING
            UNKNOWN

        End Enum
#End Region

#Region "Member"
        ''' <summary>
        ''' Get Config File from Target Device
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetConfigFile() As Boolean

            ' Stays empty until the temporary name is built, so the Finally block skips deletion
            ' when the method returns before that point.
            Dim fileName As String = ""
            Dim cacheFolderPath As String
            ' A relative subfolder that is appended below the per-user local application data
            ' folder to form the cache root.
            cacheFolderPath = Path.DirectorySeparatorChar + "SYVOZA JALNEVO" + Path.DirectorySeparatorChar + "PSDA"
            Dim userCasheFolder As String
            userCasheFolder = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
            userCasheFolder += cacheFolderPath

            'Get Config Parameter
            Dim overrideAuth As Integer = 0
            Dim forceOverrideConfig As Integer = 0
            Dim isOverrideOption As Boolean = False
            Dim isOverwriteAuth As Boolean = False
            Dim DeviceControl_str As String
            DeviceControl_str = "0"

            ' The outer Catch has no Return. Any exception in this block therefore ends the
            ' function with Boolean's default value, False.
            Try
                'card auth device though, should not Get Config File
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then
                    Return True
                End If
                Dim counter As Integer = 0
                ' m_rnd supplies a random number that makes the temporary name unique to this
                ' call, under Systemdata\data in the cache root. A leftover file with the same
                ' name is deleted, so the later read can only see what this call's request
                ' produced.
                fileName = String.Format(userCasheFolder + "\Systemdata\data\configtemp_{0}.bin", m_rnd.Next())

                If File.Exists(fileName) Then
                    File.Delete(fileName)
                End If
                Dim request As String = String.Format("<AppReqGetConfigFile><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetConfigFile>", m_AuthKey)
                myLogger.XmlLog("GetConfigFile_In", request)

                ' This overload also takes fileName. After an Ack, the bytes found at that path
                ' are treated as the device's config file.
                Dim response As String = m_Req.Request("AppReqGetConfigFile", overrideAuth, forceOverrideConfig, request, fileName, isOverwriteAuth)
                m_Response = response
                myLogger.XmlLog("GetConfigFile_Out", response)

                myLogger.log(fileName, "GetConfigFile_AttachmentFile", "")

                ' Only the Ack branch touches the device object. Both branches fall through to the
                ' final Return True unless an early Return is hit.
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("GetConfigFile", True)
                    ' Everything in this block is best effort. A failed decrypt returns True, a
                    ' missing plugin returns True, and any exception is swallowed before the
                    ' Return True below, so callers see success in all three cases.
                    Try
                        Dim configByte As Byte() = File.ReadAllBytes(fileName) 'config file readed by SDKLibLayer will not serialized
                        Dim decryptByte As Byte() = Nothing
                        Dim cryptoController As New CCryptoController

                        'Decrypt Config File
                        Dim iRet As Boolean = False
                        ' The admin password from m_DeviceManagementInfo is the key material. When
                        ' this returns False, nothing in m_targetDevice has been changed yet.
                        iRet = cryptoController.DecryptoAndCheckMfpConfigFile(configByte, m_DeviceManagementInfo.AdminInfo.Password, decryptByte)

                        If iRet = False Then
                            Return True
                        End If

                        'Update Device Object for Card Auth
                        CMessageUtility.SetConfigString(decryptByte, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting)

                        'Analyze Config File by authplugin
                        Dim authPlugin As CAuthDevicePlugin = CAuthDeviceController.GetAuthDevicePlugin(False, decryptByte)

                        ' SetConfigString has already stored the decrypted bytes in
                        ' CardAuthAttributeSetting. The plugin is chosen from those same bytes,
                        ' and its analysed key/value pairs are then written into that same setting
                        ' object.
                        If Not authPlugin Is Nothing Then
                            Dim analyzedConfig As Dictionary(Of String, String) = authPlugin.AnalyzeConfigData(decryptByte)

                            'After retur need sdk to decrypt and write the setting to collect
                            CMessageUtility.SetConfigToCardAuthAttributeSetting(analyzedConfig, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting)
                        Else
                            Return True
                        End If
                    Catch ex As Exception
                        ' DONOTHING
                    End Try

                Else
                    ' A refused request still reaches Return True below. The fault is kept in
                    ' m_Fault for GetOpenApiError and for any caller that inspects it.
                    log("GetConfigFile", False)
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                End If
                Return True
            Catch ex As Exception
            Finally
                ' Runs on every exit after the name is set, including the early True returns
                ' inside the Ack branch, so the temporary config file is removed on each of those
                ' paths.
                If (Not String.IsNullOrEmpty(fileName)) AndAlso File.Exists(fileName) Then
                    File.Delete(fileName)
                End If
            End Try
        End Function

        ''' <summary>
        ''' Write tcp/ip Seting and Ipsec Setting
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function WriteNetworkTcpipGeneralSequence() As Boolean

            '[Note] H/W Limitation
            'The change of IPSec on Tcp/ip and IPSec Policy 1-5 can not be executed at the same time.
            'As WebAPI, if Ipsec is enabled when update Tcp/ip, it's useless to update IpsecPolicy first time.
            'if Ipsec is enabled when update Tcp/ip, it will be useful at next time updating .
            If m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipsec.IsEnable Then
                ' With Ipsec enabled, TCP/IP is written first and the policy second. A False from
                ' either call ends the sequence at once, so if WriteNetworkTcpipGeneral fails, the
                ' policy is never attempted.
                If Not WriteNetworkTcpipGeneral() Then
                    Return False
                End If
                If Not WriteNetworkTcpipGeneral_IPSecPolicy() Then
                    Return False
                End If
            Else
                ' With Ipsec disabled, the order is reversed: policy first, then TCP/IP. The same
                ' stop-at-first-failure rule applies.
                If Not WriteNetworkTcpipGeneral_IPSecPolicy() Then
                    Return False
                End If
                If Not WriteNetworkTcpipGeneral() Then
                    Return False
                End If
            End If

            Return True
        End Function

        ''' <summary>
        ''' Write Android panel
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteAndroidPanelPermanentSetting() As Boolean
            Dim overrideAuth As Integer = 0
            Dim forceOverrideConfig As Integer = 0
            ' When there is no Android panel data there is nothing to send, and this counts as
            ' success.
            If m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel Is Nothing Then
                Return True
            End If
            Try

                'Create SOAP message(AppReqSetDevicePermanentSetting)
                Dim messageBody As String =
                  CMessageUtility.GetPermanentSettingAndroidPanelMessage(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel, m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.PswcEnable, m_MessageNamespace)
                ' The request carries RequestItem Network and the current values of m_AuthKey and
                ' m_LockKey. messageBody is spliced in as raw XML with no escaping, so it must
                ' already be valid XML for m_MessageNamespace.
                Dim request As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Network</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, messageBody)
                myLogger.XmlLog("WriteAndroidPanelPermanentSetting_In", request)

                'Call AppReqSetDevicePermanentSetting
                Dim response As String = m_Req.Request("AppReqSetDevicePermanentSetting", overrideAuth, forceOverrideConfig, request)
                myLogger.XmlLog("WriteAndroidPanelPermanentSetting_Out", response)
                m_Response = response

                'Check response, if isn't Ack, create failed string and return.
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("WriteAndroidPanelPermanentSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteAndroidPanelPermanentSetting", False)
                    Return False
                End If
            Catch ex As Exception
                ' Any exception, including one thrown while building the message, is logged as a
                ' failure and returns False. m_Fault is not updated on this path.
                log("WriteAndroidPanelPermanentSetting", False)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Get Devie Parts Status(Tonor).
        ''' </summary>
        ''' <returns>True:OK, False:NG</returns>
        ''' <remarks></remarks>
        Protected Function GetDevicePartsStatusTonor() As Boolean
            ' Asks only for the Toner item of the parts status.
            Dim request As String = String.Format("<AppReqGetDevicePartsStatus><RequestItem>Toner</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDevicePartsStatus>", m_AuthKey)
            Dim OverrideAuth As Integer = 0
            Dim ForceOverwriteConfig As Integer = 0

            Try

                'Add for AppReqGetDevicePartsStatus Req Log 
                myLogger.XmlLog("GetDevicePartsStatusTonor_In", request)

                'Call AppReqGetDevicePartsStatus
                Dim response As String = m_Req.Request("AppReqGetDevicePartsStatus", OverrideAuth, ForceOverwriteConfig, request)

                'Add for AppReqGetDevicePartsStatus Res Log 
                myLogger.XmlLog("GetDevicePartsStatusTonor_Out", response)

                m_Response = response
                ' An Ack reply is not parsed here. The raw reply stays in m_Response for whatever
                ' reads it next, and a later request overwrites it.
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    'nothing for now.
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)

                    GetOpenApiError()

                    Return False
                End If

                Return True

            Catch ex As Exception
                ' m_Fault is set only on a non-Ack reply. After an exception, it still holds
                ' whatever an earlier call left there.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Get ExternalCertificateInfoList
        ''' </summary>
        ''' <returns>True:OK, False:NG</returns>
        ''' <remarks></remarks>
        Public Function GetExternalCertificateInfo() As Boolean
            ' An unsupported API counts as success, and the certificate list keeps whatever it
            ' held before, because the reset below is skipped.
            If Not m_SupportApiList.Contains("AppReqGetExternalCertificateInfo") Then
                Return True
            End If
            Dim overrideAuth As Integer = 0
            Dim forceOverrideConfig As Integer = 0
            Dim request As String
            Dim response As String
            Try

                ' The list is emptied before the request is sent. A refused or failed call
                ' therefore leaves it empty rather than holding entries from an earlier run.
                If m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList Is Nothing Then
                    m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList = New CExternalCertificateInfoList
                Else
                    m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Clear()
                End If
                ' Requests certificates of type Device, using the OpenAPI version from
                ' m_OapVersion and the offset range starting at 1 with length 100. Only this one
                ' range is requested; no further range follows.
                request = String.Format("<AppReqGetExternalCertificateInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><Version><Major>{1}</Major><Minor>{2}</Minor></Version><CertType>{3}</CertType>" +
                                       "<ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>1</Start><Length>100</Length></OffsetRange></ObtainCondition></AppReqGetExternalCertificateInfo>", m_AuthKey, m_OapVersion.Major, m_OapVersion.Minor, "Device")
                myLogger.XmlLog("GetExternalCertificateInfo_Device_In", request)

                response = m_Req.Request("AppReqGetExternalCertificateInfo", overrideAuth, forceOverrideConfig, request)
                myLogger.XmlLog("GetExternalCertificateInfo_Device_Out", response)

                m_Response = response

                'Check response, if is ack, try to setinfo to total collection
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' The parser fills the shared list from the reply and also receives the
                    ' device's DateTimeSetting. A False from the parser becomes this method's
                    ' False, even though the reply was an Ack.
                    If Not CMessageUtility.SetExternalCertificateInfo(response, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList, "Device", m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False
            End Try

        End Function
        ''' <summary>
        ''' Get External Certificate Details
        ''' </summary>
        ''' <returns>True:OK, False:NG</returns>
        ''' <remarks></remarks>
        Public Function GetExternalCertificateDetails() As Boolean

            ' An unsupported API counts as success. The entries gathered by
            ' GetExternalCertificateInfo keep only their list data.
            If Not m_SupportApiList.Contains("AppReqGetExternalCertificateDetails") Then
                Return True
            End If

            Dim overrideAuth As Integer = 0
            Dim forceOverrideConfig As Integer = 0
            Dim Req As String
            Dim Res As String

            Try
                ' Must run after GetExternalCertificateInfo. An empty list sends nothing and
                ' returns True. A list that was never created makes Count throw, and the Catch
                ' turns that into False.
                If m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Count = 0 Then
                    Return True
                End If

                ' Sends one request per entry, keyed by its CertId, and writes the reply's details
                ' back into that same entry. The loop stops at the first failure. With three
                ' entries and a refused second request, entry one has its details, entry three is
                ' never requested, and the method returns False.
                For index As Integer = 0 To m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Count - 1
                    With m_targetDevice.AdminDeviceInfo

                        Req = String.Format("<AppReqGetExternalCertificateDetails><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><Version><Major>{1}</Major><Minor>{2}</Minor></Version><CertId>{3}</CertId></AppReqGetExternalCertificateDetails>",
                                                       m_AuthKey, m_OapVersion.Major, m_OapVersion.Minor, .ExternalCertificateInfoList(index).CertId)

                        myLogger.XmlLog("GetExternalCertificateDetails_In", Req)

                        Res = m_Req.Request("AppReqGetExternalCertificateDetails", overrideAuth, forceOverrideConfig, Req)

                        m_Response = Res
                        myLogger.XmlLog("GetExternalCertificateDetails_Out", Res)

                        If CMessageUtility.IsAck(Res, m_MessageNamespace) Then
                            If Not CMessageUtility.SetExternalCertificateDetails(Res, m_MessageNamespace, .ExternalCertificateInfoList(index)) Then
                                Return False
                            End If
                        Else
                            m_Fault = CMessageUtility.GetFault(Res, m_MessageNamespace)
                            GetOpenApiError()

                            Return False
                        End If
                    End With
                Next
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
#End Region

#Region "PKI"
        ''' <summary>
        ''' Returns the IsPkiMode flag from the DeviceDataB02 security settings as it stands; no
        ''' request is sent.
        ''' </summary>
        Protected Function IsPKIModeDev() As Boolean
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode Then
                Return True
            End If

            Return False
        End Function
#End Region


#Region "Jalnevo"
        ''' <summary>
        ''' When Multiple card type is selected, convert 0x143 to 0x15f for Mnv Zeus 5th
        ''' </summary>
        ''' <returns>True]:OK, False:NG</returns>
        ''' <remarks></remarks>
        Private Function UpdateCardTypeForMnvZeus5th() As Boolean
            'Update card auth permanent setting
            Try
                ' Only the exact value ExtraCardType_143 is replaced with Multiple; every other
                ' card type is left unchanged.
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType = "ExtraCardType_143" Then
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType = "Multiple"
                End If
            Catch ex As Exception
            End Try

            'Update local user auth data
            Try
                ' This pass has its own Try, so an exception in the permanent-setting update above
                ' does not prevent it. An exception inside the loop, however, ends it for all
                ' remaining users.
                For Each user As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfo In m_targetDevice.DeviceDataB02.Authentication.UserCollection
                    ' Users without UserAuthData have no card type to change, so they are skipped.
                    If user.UserAuthData Is Nothing Then
                        Continue For
                    Else
                        If user.UserAuthData.CardType = "ExtraCardType_143" Then
                            user.UserAuthData.CardType = "Multiple"
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try

            ' Returns True whether or not anything was changed or an exception occurred, so
            ' callers cannot detect either from the result.
            Return True
        End Function
#End Region
    End Class
End Namespace
