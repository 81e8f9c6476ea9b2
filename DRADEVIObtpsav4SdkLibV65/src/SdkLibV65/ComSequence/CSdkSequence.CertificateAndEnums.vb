' Part of the device communication sequence class, covering writes, reads and config download.
' Each request method builds an XML request with m_AuthKey (plus m_LockKey for writes), logs it
' with keys hidden by MaskKeysForLog, sends it through m_Req.Request and keeps the raw reply in
' m_Response. On a non-ACK reply it copies the fault into m_Fault and calls GetOpenApiError.
' Parsed results go into m_targetDevice, which later calls read; GetExternalCertificateDetails,
' for example, walks the list that GetExternalCertificateInfo rebuilds. GetConfigFile downloads a
' card-auth configuration, decrypts it with the admin password and copies its values into the
' card-auth settings. Alongside these sit the library's error codes, network kinds, audit-log and
' box-delete enums, and two delegate types.
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v2.DataObject.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV65.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV65.Notification


Namespace SdkLibV65.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Field"

#End Region

#Region "LogMask"
        ''' <summary>
        ''' Returns the message with every occurrence of m_AuthKey and then m_LockKey replaced by
        ''' eight asterisks, so request XML can go to the XML log. Null or empty input comes back
        ''' unchanged. Example: with m_AuthKey "abc", "&lt;AuthKey&gt;abc&lt;/AuthKey&gt;" becomes
        ''' "&lt;AuthKey&gt;********&lt;/AuthKey&gt;".
        ''' </summary>
        Private Function MaskKeysForLog(ByVal message As String) As String
            If String.IsNullOrEmpty(message) Then
                Return message
            End If
            Dim masked As String = message
            ' Each key is checked for empty first because String.Replace throws ArgumentException
            ' when the search string is empty; an unset key simply leaves the text as it is.
            If Not String.IsNullOrEmpty(m_AuthKey) Then
                masked = masked.Replace(m_AuthKey, "********")
            End If
            If Not String.IsNullOrEmpty(m_LockKey) Then
                masked = masked.Replace(m_LockKey, "********")
            End If
            Return masked
        End Function
#End Region

#Region "GetConfigFile"
        ''' <summary>
        ''' Returns True when the device auth method is not "CardAuth". It also returns True on each
        ''' handled path after the request: ACK, NAK, failed decryption, no matching plugin, or an
        ''' exception while reading the file. A NAK is reported only through m_Fault and
        ''' GetOpenApiError. An exception in the outer block is caught, the function runs off its
        ''' end and returns the Boolean default, False.
        ''' </summary>
        Public Function GetConfigFile() As Boolean
            Dim tmpFilePath As String = ""

            Dim filepath As String
            ' Builds <LocalApplicationData>\DRADEVIO\PSDA with the platform separator; the
            ' temporary file is placed under its Systemdata\data subfolder.
            Dim fileSep As String = System.IO.Path.DirectorySeparatorChar
            filepath = fileSep + "DRADEVIO" + fileSep + "PSDA"
            Dim AppDataPath As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData)
            AppDataPath = AppDataPath + filepath

            Dim requestResult As Integer = 0
            Dim tryAgainTime As Integer = 0
            Dim requestParameter As String
            Dim requestResults As String
            Dim encrypt As Boolean = False
            Dim getFileTransfer As Boolean = False
            Dim configVecion As String = "0"
            Try

                ' Only CardAuth devices have a config file to fetch; any other method returns True
                ' before a temp path is chosen, which is why the Finally checks for an empty path.
                If (m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod <> "CardAuth") Then
                    Return True
                End If



                Dim tmpIndex As Integer = 0
                ' m_rnd.Next() gives a non-negative random suffix, e.g. configtemp_12345.bin, so
                ' each call names its own file; a leftover file with the same name is deleted
                ' first so the download starts from nothing.
                tmpFilePath = String.Format(AppDataPath + "\Systemdata\data\configtemp_{0}.bin", m_rnd.Next())
                If System.IO.File.Exists(tmpFilePath) Then
                    System.IO.File.Delete(tmpFilePath)
                End If

                ' The request carries only the AuthKey, no LockKey.
                requestParameter = String.Format("<AppReqGetConfigFile><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetConfigFile>", m_AuthKey)
                myLogger.XmlLog("GetConfigFile_In", MaskKeysForLog(requestParameter))

                ' tmpFilePath is handed to m_Req.Request together with getFileTransfer; on ACK the
                ' code reads the attachment bytes from that same path.
                requestResults = m_Req.Request("AppReqGetConfigFile", requestResult, tryAgainTime, requestParameter, tmpFilePath, getFileTransfer)

                m_Response = requestResults
                myLogger.XmlLog("GetConfigFile_Out", requestResults)

                ' Logs the attachment path, not its contents.
                myLogger.log(tmpFilePath, "GetConfigFile_AttachmentFile", "")

                If Utility.CMessageUtility.IsAck(requestResults, m_MessageNamespace) Then
                    log("GetConfigFile", True)

                    Try
                        ' A missing or unreadable file throws here and lands in the empty Catch,
                        ' which ends in Return True.
                        Dim ConfigData() As Byte = IO.File.ReadAllBytes(tmpFilePath)

                        Dim mfpConfigData() As Byte = Nothing

                        Dim cCrypto As New bt.Library.UserAuth.CardPluginLibrary.CryptoController.CCryptoController
                        ' Decrypts and checks the downloaded bytes with the administrator password
                        ' from m_DeviceManagementInfo, writing the plain config to mfpConfigData;
                        ' a False result leaves the settings untouched and still returns True.
                        If Not cCrypto.DecryptoAndCheckMfpConfigFile(ConfigData, m_DeviceManagementInfo.AdminInfo.Password, mfpConfigData) Then
                            Return True

                        Else
                            ' The plain config is first stored as a string in
                            ' CardAuthAttributeSetting. The plugin chosen from the same bytes then
                            ' parses it into key/value pairs, which are copied into that same
                            ' setting object.
                            Utility.CMessageUtility.SetConfigString(mfpConfigData, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting)
                            ' GetAuthDevicePlugin picks a plugin from the config bytes; Nothing
                            ' means none matched, and the method returns True with only the config
                            ' string stored.
                            Dim authDevicePlugin As bt.Library.UserAuth.CardPluginLibrary.AuthDeviceControl.CAuthDevicePlugin = bt.Library.UserAuth.CardPluginLibrary.AuthDeviceControl.CAuthDeviceController.GetAuthDevicePlugin(False, mfpConfigData)

                            If authDevicePlugin IsNot Nothing Then
                                Dim devData As Dictionary(Of String, String) = authDevicePlugin.AnalyzeConfigData(mfpConfigData)
                                Utility.CMessageUtility.SetConfigToCardAuthAttributeSetting(devData, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting)
                                ' Exit Try leaves the inner block and falls to the Return True
                                ' below, the same end the empty Catch reaches.
                                Exit Try
                            Else
                                Return True
                            End If
                        End If

                    Catch ex As Exception

                    End Try
                    Return True
                Else
                    log("GetConfigFile", False)

                    ' On NAK the fault is parsed and handed to GetOpenApiError, and the method
                    ' still returns True, so callers that need the outcome read m_Fault.
                    m_Fault = Utility.CMessageUtility.GetFault(requestResults, m_MessageNamespace)

                    Me.GetOpenApiError()
                    Return True
                End If
            Catch ex As Exception
            Finally
                ' Runs on every exit, including the early returns; the IsNullOrEmpty check covers
                ' the non-CardAuth return, where no path was built.
                If Not String.IsNullOrEmpty(tmpFilePath) AndAlso IO.File.Exists(tmpFilePath) Then
                    System.IO.File.Delete(tmpFilePath)
                End If
            End Try
        End Function
#End Region

#Region "Network"

        ''' <summary>
        ''' Writes the TCP/IP general settings and the IPsec policy in an order set by the target's
        ''' Ipsec.IsEnable flag. The first failing write returns False and the second is never sent.
        ''' Returns True only when both writes succeed.
        ''' </summary>
        Private Function WriteNetworkTcpipGeneralSequence() As Boolean

            If m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipsec.IsEnable Then
                'if ipsec enable
                'write TcpipGeneral then write ipsec policy
                If Not (Me.WriteNetworkTcpipGeneral()) Then
                    Return False
                End If
                If Not (Me.WriteNetworkTcpipGeneral_IPSecPolicy()) Then
                    Return False
                End If
            Else
                'if ipsec disable
                'write ipsec policy then write TcpipGeneral
                If Not (Me.WriteNetworkTcpipGeneral_IPSecPolicy()) Then
                    Return False
                End If
                If Not (Me.WriteNetworkTcpipGeneral()) Then
                    Return False
                End If
            End If

            Return True

        End Function

#End Region

#Region "AndroidPanel"
        ''' <summary>
        ''' Sends the Android panel part of the network settings as a permanent-setting write.
        ''' Returns True without any request when the target has no AndroidPanel data. A NAK sets
        ''' m_Fault, calls GetOpenApiError and returns False; an exception logs failure and returns
        ''' False.
        ''' </summary>
        Public Function WriteAndroidPanelPermanentSetting() As Boolean

            Dim increase As Integer = 0 ' not increase if application is success.
            Dim retry As Integer = 0    ' not retry if application is failure. 

            If m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel Is Nothing Then
                Return True
            End If

            Try

                Dim postData As String
                ' The message body is built from both the AndroidPanel object and the PswcEnable
                ' flag of the same network setting, and is inserted as {2} after the AuthKey and
                ' LockKey.
                postData = Utility.CMessageUtility.GetPermanentSettingAndroidPanelMessage(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel,
                                                                m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.PswcEnable,
                                                                m_MessageNamespace)
                ' A permanent-setting write carries m_LockKey as well as m_AuthKey; both are
                ' masked before logging.
                Dim requestParameter As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Network</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, postData)
                myLogger.XmlLog("WriteAndroidPanelPermanentSetting_In", MaskKeysForLog(requestParameter))
                Dim requestResults As String = m_Req.Request("AppReqSetDevicePermanentSetting", increase, retry, requestParameter)

                myLogger.XmlLog("WriteAndroidPanelPermanentSetting_Out", requestResults)
                m_Response = requestResults

                If Utility.CMessageUtility.IsAck(requestResults, m_MessageNamespace) Then
                    log("WriteAndroidPanelPermanentSetting", True)
                Else

                    m_Fault = Utility.CMessageUtility.GetFault(requestResults, m_MessageNamespace)

                    Me.GetOpenApiError()
                    log("WriteAndroidPanelPermanentSetting", False)

                    Return False
                End If
                Return True
            Catch ex As Exception
                log("WriteAndroidPanelPermanentSetting", False)
                Return False
            End Try
        End Function
#End Region


        ''' <summary>
        ''' Asks for toner parts status. On ACK it returns True without parsing, so the reply is
        ''' only available in m_Response afterwards. On NAK it fills m_Fault, calls GetOpenApiError
        ''' and returns False. No entry is written through log().
        ''' </summary>
        Protected Function GetDevicePartsStatusTonor() As Boolean
            Dim requestParameter As String = String.Format("<AppReqGetDevicePartsStatus><RequestItem>Toner</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDevicePartsStatus>", m_AuthKey)
            Dim increase As Integer = 0 ' not increase if application is success.
            Dim retry As Integer = 0    ' not retry if application is failure. 
            Try

                myLogger.XmlLog("GetDevicePartsStatusTonor_In", MaskKeysForLog(requestParameter))
                Dim requestResults As String = m_Req.Request("AppReqGetDevicePartsStatus", increase, retry, requestParameter)

                myLogger.XmlLog("GetDevicePartsStatusTonor_Out", requestResults)

                m_Response = requestResults

                ' The empty Then branch is the success path; only the Else does work.
                If Utility.CMessageUtility.IsAck(requestResults, m_MessageNamespace) Then
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(requestResults, m_MessageNamespace)
                    Me.GetOpenApiError()

                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

#Region "getExternalCertificateInfo"
        ''' <summary>
        ''' Rebuilds AdminDeviceInfo.ExternalCertificateInfoList from the device's Device-type
        ''' external certificates. Devices that do not list the API in m_SupportApiList return True
        ''' with the list untouched. This must run before GetExternalCertificateDetails, which walks
        ''' this list.
        ''' </summary>
        Public Function GetExternalCertificateInfo() As Boolean

            If Not m_SupportApiList.Contains("AppReqGetExternalCertificateInfo") Then
                Return True
            End If

            Dim increase As Integer = 0
            Dim retry As Integer = 0

            Try
                ' The list is created or emptied before the request, so after a later failure it
                ' holds no entries left from an earlier run.
                If m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList Is Nothing Then
                    m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList = New DataObjectV65.Device.AdminInfo.CExternalCertificateInfoList()
                Else
                    m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Clear()
                End If

                ' Asks for the Device cert type as an offset list starting at entry 1 with length
                ' 300; the version fields come from m_OapVersion.
                Dim requestParametertmp = "<AppReqGetExternalCertificateInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><Version><Major>{1}</Major><Minor>{2}</Minor></Version><CertType>{3}</CertType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>1</Start><Length>300</Length></OffsetRange></ObtainCondition></AppReqGetExternalCertificateInfo>"
                Dim requestParameter As String = String.Format(requestParametertmp, m_AuthKey, m_OapVersion.Major, m_OapVersion.Minor, "Device")
                myLogger.XmlLog("GetExternalCertificateInfo_Device_In", MaskKeysForLog(requestParameter))

                Dim requestResults As String = m_Req.Request("AppReqGetExternalCertificateInfo", increase, retry, requestParameter)
                myLogger.XmlLog("GetExternalCertificateInfo_Device_Out", requestResults)
                m_Response = requestResults

                If Utility.CMessageUtility.IsAck(requestResults, m_MessageNamespace) Then
                    ' Parsing fills the list and also receives the device DateTimeSetting; a parse
                    ' failure returns False even though the reply was an ACK.
                    If Not Utility.CMessageUtility.SetExternalCertificateInfo(requestResults, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList, "Device", m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting) Then
                        Return False
                    End If
                Else

                    m_Fault = Utility.CMessageUtility.GetFault(requestResults, m_MessageNamespace)

                    Me.GetOpenApiError()

                    Return False
                End If


                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function


        ''' <summary>
        ''' Sends one details request per entry in ExternalCertificateInfoList, keyed by CertId, and
        ''' writes each answer back into that entry. Returns True when the API is unsupported or the
        ''' list is empty. The first NAK or parse failure returns False, leaving earlier entries
        ''' filled and later ones not.
        ''' </summary>
        Public Function GetExternalCertificateDetails() As Boolean

            If Not m_SupportApiList.Contains("AppReqGetExternalCertificateDetails") Then
                Return True
            End If

            Dim increase As Integer = 0
            Dim retry As Integer = 0
            Dim requestResults As String
            Dim requestParameter As String

            Try

                ' The list is expected to exist already, as GetExternalCertificateInfo creates it;
                ' if it is Nothing this access throws and the Catch returns False.
                If m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Count = 0 Then
                    Return True
                End If

                ' Example: three certificates give three requests, for indexes 0, 1 and 2, in list
                ' order.
                For idx As Integer = 0 To m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Count - 1

                    With m_targetDevice.AdminDeviceInfo
                        Dim requestParametertmp = "<AppReqGetExternalCertificateDetails><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><Version><Major>{1}</Major><Minor>{2}</Minor></Version><CertId>{3}</CertId></AppReqGetExternalCertificateDetails>"
                        requestParameter = String.Format(requestParametertmp, m_AuthKey, m_OapVersion.Major, m_OapVersion.Minor, .ExternalCertificateInfoList(idx).CertId)
                        myLogger.XmlLog("GetExternalCertificateDetails_In", MaskKeysForLog(requestParameter))

                        requestResults = m_Req.Request("AppReqGetExternalCertificateDetails", increase, retry, requestParameter)
                        m_Response = requestResults
                        myLogger.XmlLog("GetExternalCertificateDetails_Out", requestResults)

                        If Utility.CMessageUtility.IsAck(requestResults, m_MessageNamespace) Then
                            If Not Utility.CMessageUtility.SetExternalCertificateDetails(requestResults, m_MessageNamespace, .ExternalCertificateInfoList(idx)) Then
                                Return False
                            End If
                        Else

                            m_Fault = Utility.CMessageUtility.GetFault(requestResults, m_MessageNamespace)

                            Me.GetOpenApiError()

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

#Region "IsPKIMode"
        ''' <summary>
        ''' Reports the IsPkiMode flag of the target's security setting as stored in m_targetDevice;
        ''' no request is sent.
        ''' </summary>
        Protected Function IsPKIModeDev() As Boolean

            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode Then
                Return True
            Else
                Return False
            End If
        End Function

#End Region


#Region "Update UserAuth card type for Mannaka device, after update binary security plugin"
        ''' <summary>
        ''' Rewrites the card type "ExtraCardType_143" to "Multiple" in the device card-auth
        ''' setting, then in each user's UserAuthData. Each part has its own Try with an empty
        ''' Catch, so a failure in the device setting does not stop the user loop. Users without
        ''' UserAuthData are skipped, and other card types are left as they are.
        ''' </summary>
        Private Function UpdateCardTypeForMnvZeus5th() As Boolean
            Try
                If (m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType = "ExtraCardType_143") Then
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType = "Multiple"
                End If
            Catch ex As Exception

            End Try

            Try

                For Each deviceUser As DataObjectV65.Device.UserAuth.CUserInfo In m_targetDevice.DeviceDataB02.Authentication.UserCollection

                    If deviceUser.UserAuthData Is Nothing Then
                        Continue For
                    End If

                    If (deviceUser.UserAuthData.CardType = "ExtraCardType_143") Then
                        deviceUser.UserAuthData.CardType = "Multiple"
                    End If
                Next

            Catch ex As Exception

            End Try


        End Function
#End Region

#Region "Enum"
        ''' <summary>
        ''' Members take implicit values from 0 in declaration order, so the trailing numbers match
        ''' their values; UNKNOWN is 72 and the auth panel members run 73 to 77. Inserting a member
        ''' shifts every later value.
        ''' </summary>
        Public Enum ESDKLIBERROR
            NO_ERROR                                    '00
            CONNECT                                     '1
            LOGIN                                       '2
            BOX_CHANGE_OWNER                            '3
            GET_SUPPORTFUNCTION                         '4
            GETABBR                                     '5
            GETGROUP                                    '6
            GETPROGRAM                                  '7
            GETSCANSETTING                              '8
            GETFILESAMP                                 '9
            GETHEADERFOTTER                             '10
            GETCONFIG                                   '11
            GETAUTH                                     '12
            GETAUTH_CAPA                                '13
            GETAUTH_USER                                '14
            GETAUTH_USERAUTHDATA                        '15
            GETAUTH_DEVICESETTING                       '16
            GETAUTH_USER_COUNTER                        '17
            GETAUTH_TRACK                               '18
            GETAUTH_TRACK_COUNTER                       '19
            GET_BOX_CONFIG                              '20
            GET_DATETIME                                '21
            GET_OPTION                                  '22
            GET_COUNTER_TOTAL                           '23
            GET_COUNTER_SIZE                            '24
            GET_OPENAPI_VERSION                         '25
            GET_OPERATION_LEVEL                         '26
            GET_SECURITY                                '27
            GET_POWER                                   '28
            GET_WEEKLYTIMER                             '29
            GET_WORKINGDAY                              '30
            GET_REFERLICENCESETTING                     '31
            GET_NETWORKSETTING                          '32
            GET_BOX                                     '33
            GET_ANDROIDPANEL                            '34
            GET_COMMONPAPERHANDLING                     '35
            REGIST_ABBR                                 '36
            REGIST_GROUPABBR                            '37
            REGIST_PROGRAMKEY                           '38
            REGIST_SCANSETTING                          '39
            SET_AUTHSETTING                             '40
            SET_AUTHDEVICESETTING                       '41
            SET_USERAUTH                                '42
            SET_USERAUTH_COUNTER                        '43
            SET_USERAUTH_COUNTER_CLEAR                  '44
            SET_USERAUTH_DATA                           '45
            DELETE_USERAUTH_DATA                        '46
            SET_TRACK                                   '47
            SET_TRACK_COUNTER                           '48
            SET_TRACK_COUNTER_CLEAR                     '49
            SET_DATETIME                                '50
            SET_PERMANENTFAX                            '51
            SET_REFERLICENCESETTING                     '52
            DEVICE_CINFIG_CONFLICT                      '53
            DELETE_ABBR                                 '54
            DELETE_GROUP_ABBR                           '55
            DELETE_PROGRAMKEY                           '56
            DELETE_USER                                 '57
            DELETE_TRACK                                '58
            CONFLICT_AUTHDATA                           '59
            CONFLICT_AUTHSERVER                         '60
            CONFLICT_AUTHMODE_CHANGE                    '61
            CONFLICT_SECURITY_MODE                      '62
            CONFLICT_MARKETAREA                         '63
            CHANGE_BOX_OWNER                            '64
            CREATE_BOX_PUBLIC                           '65
            CREATE_BOX_PRIVATE                          '66
            SAVE_BACKUP_ERROR                           '67
            USER_CANCEL                                 '68
            DEVICE_LOCK                                 '69
            NOT_SUPPORT_DEVICE                          '70
            GET_UBIQUITOUSPRINTSETTING                  '71
            UNKNOWN
            ''' <summary>The auth panel's errors, which 171's auth restore result page tells apart.</summary>
            ERROR_AUTHPANEL_KEY_SCREENTYPE
            ERROR_AUTHPANEL_SAVEDATA_STRUCTUREDUP
            ERROR_AUTHPANEL_SAVEDATA_DBERROR
            ERROR_AUTHPANEL_DB_CONNECT
            ERROR_AUTHPANEL_REBOOT
        End Enum

#Region "Network"

        ''' <summary>
        ''' ネットワーク設定の書き込みシーケンス区分
        ''' </summary>
        Protected Enum ENetworkKind
            ''' <summary>SNMP</summary>
            Snmp
            ''' <summary>TCP/IP General設定</summary>
            TcpipGeneral
            ''' <summary>LPR設定</summary>
            Lpr
            ''' <summary>RawPort設定</summary>
            RawPort
            ''' <summary>IPP設定</summary>
            Ipp
            ''' <summary>FtpServer設定</summary>
            Ftpd
            ''' <summary>FtpClient設定</summary>
            FtpClient
            ''' <summary>Http設定</summary>
            Http
            ''' <summary>Smtp設定</summary>
            MailSend
            ''' <summary>Pop3設定</summary>
            MailReceive
            ''' <summary>Slp設定</summary>
            Slp
            ''' <summary>Ldap設定</summary>
            Ldap
            ''' <summary>CertConfig設定</summary>
            Ssl
            ''' <summary>OpenAPI設定</summary>
            OpenApi
            ''' <summary>Filtering設定</summary>
            Filtering
            ''' <summary>Ntp設定</summary>
            Ntp
            ''' <summary>Window設定</summary>
            WindowsNetwork
            ''' <summary>TcpSocket設定</summary>
            TcpSocket
            ''' <summary>Bonjour設定</summary>
            Bonjour
            ''' <summary>MailReceiveSmtp設定</summary>
            MailReceiveSmtp
            ''' <summary>SMime設定</summary>
            Smime
            ''' <summary>WebDav設定</summary>
            WebDav
            ''' <summary>WebService設定</summary>
            WebService
            ''' <summary>SingleSignOn設定</summary>
            SingleSignOn
        End Enum


        ''' <summary>
        ''' Set by GetAuditLogStatus from the status word "Full", "Nearfull", "Normal" or "Unknown"
        ''' in the device reply.
        ''' </summary>
        Protected Enum EAuditLogStatus
            ''' <summary>Audit logのstatus Full</summary>
            Full
            ''' <summary>Audit logのstatus NearFull</summary>
            NearFull
            ''' <summary>Audit logのstatus Normal or Pause</summary>
            Normal
            ''' <summary>Audit logのstatus Unknown</summary>
            Unknown
        End Enum

#End Region

        Public Enum EUserBoxDeleteOption
            E_Public
            E_Delete
        End Enum

#End Region

        ''' <summary>
        ''' Handler signature for a status string; ChangeBoxTypeGroupToPublic raises
        ''' NowExcutingStatus with a resource message followed by a position such as "3/5".
        ''' </summary>
        Public Delegate Sub NowExcutingStatusEventHandler(ByVal sStatus As String)
        Public Delegate Sub OnProgressEventEventHandler(ByVal hostAddress As String, ByVal progressValue As Double)

    End Class


End Namespace
