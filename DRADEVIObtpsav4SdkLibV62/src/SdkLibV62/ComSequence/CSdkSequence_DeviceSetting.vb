' Reads device configuration over the device's XML request interface into the in-memory device
' model held by m_targetDevice. Connect confirms the admin password and keeps the returned key in
' m_AuthKey. Every later request embeds that key, and DisConnect sends it back to end the session.
' Each data group can be read in two ways: the overload taking a StringCollection only appends
' fetch-method names for a caller to run later, while the parameterless overload calls those
' methods directly and stops at the first failure. Every single-item fetch builds a request, logs
' it, sends it through m_Req, keeps the raw reply in m_Response and, on acknowledgement, parses it
' into the device model.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports System.Threading

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Logger
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV62.ComSequence
    Partial Public MustInherit Class CSdkSequence

        ''' <summary>
        ''' Marks modified address entries that the Tsi setting or the fax forwarding setting refers
        ''' to, matched by abbreviation number. Flags are only ever set to True here, never cleared,
        ''' so an entry keeps any True value it already had. If anything throws, the method returns
        ''' False, and entries visited before the exception keep the flags set so far.
        ''' </summary>
        Public Function UpdateAbbrTsiForwardLinkInfo() As Boolean
            Try
                ' Both settings objects are read once before the loop; inside the loop they are
                ' only queried through IsLinkedToAbbr.
                Dim tsiParam As DataObjectV62.Device.AdminSetting.Permanent.CTsi = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi
                Dim forwardParam As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CForwarding = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.Forwarding
                Dim abbr As DataObjectV62.Device.Address.CAbbr
                For Each abbr In m_targetDevice.DeviceDataB02.Address.AbbrCollection
                    ' Only entries flagged Modified are checked; entries with any other edit flag
                    ' keep their current link flags untouched.
                    If abbr.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified Then
                        If tsiParam.IsLinkedToAbbr(abbr.AbbrNo) Then
                            abbr.IsLinkedToTsi = True
                        End If
                        ' Tested independently of the Tsi check, so one entry can end up linked to
                        ' both.
                        If forwardParam.IsLinkedToAbbr(abbr.AbbrNo) Then
                            abbr.IsLinkedToForward = True
                        End If
                    End If
                Next
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Returns True only when all four conditions hold: simple authentication is in
        ''' TrackAccount mode, that track mode is not combined with user authentication,
        ''' isSupportAuthDevice reports support, and printer job store mode is on. Each check
        ''' returns False as soon as it fails, so later settings are not consulted.
        ''' </summary>
        Protected Function IsConflictPrinterJobModeAndTrackMode() As Boolean
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount Then Return False
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.IsWithUserAuthentication = True Then Return False

            ' Reached only after both authentication checks pass, so this support query is skipped
            ' for devices in any other mode.
            If isSupportAuthDevice() = False Then Return False

            ' Printer Job Mode
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode = True Then
                Return True
            End If

            Return False
        End Function

#Region "Support for log"
        ''' <summary>
        ''' Builds a text file path under m_DataFolder from the core name, the host address with
        ''' every dot turned into an underscore, and a number from m_rnd. For example, core name
        ''' Abbr with host hostA.lan gives m_DataFolder followed by \Abbr_hostA_lan_, the random
        ''' number and .txt.
        ''' </summary>
        Private Function getAttachFileName(ByVal coreName As String) As String
            Dim ret As String = m_DataFolder + String.Format("\{0}_{1}_{2}.txt", coreName, m_DeviceManagementInfo.HostAddress.Replace(".", "_"), m_rnd.Next())
            Return ret
        End Function
#End Region

#Region "CSdkSequence_Logon.vb"
        ''' <summary>
        ''' Opens the session in a fixed order: interface version check over HTTP, request object
        ''' set-up, recording of the connection port, then the admin password request whose reply
        ''' supplies the key. The first two steps record which step failed in m_LastErrorApi. A
        ''' rejected password instead fills m_Fault and goes through GetOpenApiError.
        ''' </summary>
        Protected Function Connect(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean

            ' Runs first; when it fails, neither InitAppReq nor the password request is attempted.
            If Not GetOpenApiVersionByHttp() Then
                m_LastErrorApi = "GetOpenApiVersionByHttp"
                Return False
            End If

            If Not InitAppReq() Then
                m_LastErrorApi = "InitAppReq"
                Return False
            End If

            ' Only one of SslPort or Port is written, so the other keeps its previous value; SSLOn
            ' records which of the two holds m_Port.
            If m_Ssl Then
                m_DeviceManagementInfo.OpenApiInfo.SSLOn = True
                m_DeviceManagementInfo.OpenApiInfo.SslPort = m_Port
            Else
                m_DeviceManagementInfo.OpenApiInfo.SSLOn = False
                m_DeviceManagementInfo.OpenApiInfo.Port = m_Port
            End If

            ' The password is escaped with SecurityElement.Escape so characters such as < and &
            ' become entities and keep the XML well formed; for example a<b is sent as a&lt;b.
            Dim reqXml As String = String.Format( _
        "<AppReqConfirmConnect>" & _
            "<OperatorInfo>" & _
              "<UserType>Admin</UserType>" & _
              "<Password>{0}</Password>" & _
            "</OperatorInfo>" & _
        "</AppReqConfirmConnect>", _
        System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password), _
        60)

            Dim serviceType As Integer = 0
            Dim timeOut As Integer = 0
            Try
                ' The logged copy has the password content replaced by asterisks, while the
                ' request actually sent keeps the real value; Singleline lets the lazy pattern
                ' also match a password that contains line breaks.
                myLogger.XmlLog("Connect_In", Regex.Replace(reqXml, "<Password>.*?</Password>", "<Password>********</Password>", RegexOptions.Singleline))
                ' Cleared before sending, so a rejected or failed request leaves no key from an
                ' earlier session for later requests to use.
                m_AuthKey = ""
                Dim retXml As String
                retXml = m_Req.Request("AppReqConfirmConnect", serviceType, timeOut, reqXml)
                ' m_Response keeps the raw reply on both outcomes, so callers can inspect a
                ' rejection as well as a success.
                m_Response = retXml
                myLogger.XmlLog("Connect_Out", m_Response)

                Dim rc As Boolean = CMessageUtility.IsAck(retXml, m_MessageNamespace)
                If (rc = True) Then
                    ' The extracted key becomes the AuthKey element of every later request in this
                    ' class, including DisConnect.
                    m_AuthKey = CMessageUtility.ExtractAuthKey(retXml, m_MessageNamespace)
                Else
                    ' A non-acknowledged reply stores the parsed fault and lets GetOpenApiError
                    ' handle it; an exception instead returns False without touching m_Fault.
                    m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Ends the session by sending the current key together with the admin password. The key is
        ''' copied into reqXml before m_AuthKey is cleared, so the request still carries it while
        ''' the field is already empty for any later call. Unlike Connect, neither request nor reply
        ''' is logged.
        ''' </summary>
        Protected Function DisConnect() As Boolean
            Dim reqXml As String = String.Format( _
        "<AppReqDisconnect>" & _
            "<OperatorInfo>" & _
              "<AuthKey>{0}</AuthKey>" & _
              "<UserType>Admin</UserType>" & _
              "<Password>{1}</Password>" & _
            "</OperatorInfo>" & _
        "</AppReqDisconnect>", _
        m_AuthKey, _
        System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password))

            Dim serviceType As Integer = 0
            Dim timeOut As Integer = 0

            Try
                ' Cleared before the request is sent, so even a rejected or failed disconnect
                ' leaves no stale key behind.
                m_AuthKey = ""
                Dim retXml As String = m_Req.Request("AppReqDisconnect", serviceType, timeOut, reqXml)
                m_Response = retXml

                Dim rc As Boolean = CMessageUtility.IsAck(retXml, m_MessageNamespace)
                ' An acknowledgement needs no further handling; only a rejection records a fault.
                If (rc = True) Then
                Else
                    m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

#End Region

        ''' <summary>
        ''' Queues the names of the authentication fetch methods in the order they should run, for a
        ''' caller that executes them later by name. The user and track collections are cleared now,
        ''' at queueing time, not when the queued fetches run, so those fetches start from empty
        ''' collections.
        ''' </summary>
        Protected Function GetAuthData(ByRef appNameList As Collections.Specialized.StringCollection) As Boolean
            appNameList.Add("GetAuthCapability")
            appNameList.Add("GetDevicePermanentSetting_Authentication")
            appNameList.Add("GetDevicePermanentSetting_AuthDevice")
            appNameList.Add("GetConfigFile")
            appNameList.Add("GetPublicUserAuthSetting")
            ' Queued here, although the parameterless overload does not call
            ' GetPanelPatternSetting.
            appNameList.Add("GetPanelPatternSetting")

            ' Cleared before the user fetch names are queued, so the later fetches refill the
            ' collection instead of adding to old contents.
            m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
            appNameList.Add("GetUserAuthSetting")
            appNameList.Add("GetUserCounter")
            appNameList.Add("GetUserAuthDataSelect")
            appNameList.Add("GetUserAuthDataSelectForCardType2")

            ' Same reasoning as for the user collection: the queued track fetches start from an
            ' empty collection.
            m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
            appNameList.Add("GetTrackSetting")
            appNameList.Add("GetTrackCounter")
            appNameList.Add("GetOperationLevelSetting")

            Return True
        End Function

        ''' <summary>
        ''' Runs the same authentication fetches directly, stopping at the first failure. Only the
        ''' two counter failures set LastError here; any other failure leaves LastError as the
        ''' failing method left it. The card type update runs only after every fetch before it has
        ''' succeeded.
        ''' </summary>
        Protected Function GetAuthData() As Boolean
            If GetAuthCapability() = False Then Return False
            If GetDevicePermanentSetting_Authentication() = False Then Return False
            If GetDevicePermanentSetting_AuthDevice() = False Then Return False
            If GetConfigFile() = False Then Return False
            If GetPublicUserAuthSetting() = False Then Return False

            ' Emptied right before the user fetches, so a failure part way through leaves only the
            ' users read so far.
            m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
            If GetUserAuthSetting() = False Then Return False
            If GetUserCounter() = False Then
                LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
                Return False
            End If
            If GetUserAuthDataSelect() = False Then Return False
            If GetUserAuthDataSelectForCardType2() = False Then Return False

            ' Emptied only after all user fetches succeed; an earlier failure returns before this
            ' and leaves the previous track entries in place.
            m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
            If GetTrackSetting() = False Then Return False
            If GetTrackCounter() = False Then
                LastError = ESDKLIBERROR.GETAUTH_TRACK_COUNTER
                Return False
            End If
            If GetOperationLevelSetting() = False Then Return False

            '-> 2018/09/11 #91 #127 [ES][FTS] Concurrent Login does not work appropriately. (No.46)
            UpdateCardTypeForMnvZeus5th()
            '<- 2018/09/11 #91 #127 [ES][FTS] Concurrent Login does not work appropriately. (No.46)

            Return True
        End Function

#Region "Address Book"
        ''' <summary>
        ''' Queues the address book fetch names, but handles the settings they depend on
        ''' differently. Unread admin settings are fetched right away with GetAdminPermanentSetting.
        ''' Unread network settings are added to this same queue through the list overload of
        ''' GetNetworkSetting. m_IsReadedAdminSet and m_IsReadedNetWorkSet skip either step when
        ''' that data is already present.
        ''' </summary>
        Protected Function GetAddressData(ByRef appNameList As Collections.Specialized.StringCollection) As Boolean
            '-> 2018/01/23 #70 #34 [ES]Address book Import.
            appNameList.Add("GetAbbrConfiguration")
            ' AndAlso short-circuits: when the admin settings were already read no request is
            ' sent; otherwise a failed read sets GET_OPTION and stops queueing.
            If Not m_IsReadedAdminSet AndAlso Not GetAdminPermanentSetting() Then
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            ' Appends the network fetch names to this list, ahead of the address book names added
            ' below.
            If Not m_IsReadedNetWorkSet AndAlso Not GetNetworkSetting(appNameList) Then
                LastError = ESDKLIBERROR.GET_NETWORKSETTING
                Return False
            End If
            appNameList.Add("GetProgramPageName")
            appNameList.Add("GetProgramKeyConfiguration")
            appNameList.Add("GetDefault_Send")
            appNameList.Add("GetAbbr")
            appNameList.Add("GetGroupAbbr")
            appNameList.Add("GetProgramKey")
            appNameList.Add("GetAbbrSmime")
            appNameList.Add("GetProgramKeySmime")
            ' Queued right after the S/MIME program keys here, whereas the parameterless overload
            ' reads photos after the header and footer setting.
            appNameList.Add("GetAbbrPhoto")
            appNameList.Add("GetDevicePermanentSetting_Scan")
            appNameList.Add("GetDevicePermanentSetting_FileListStamp")
            appNameList.Add("GetDevicePermanentSetting_HeaderFooterInf")
            ' The two certificate names at the end of the queue have no counterpart call in the
            ' parameterless overload.
            appNameList.Add("GetExternalCertificateInfo")
            appNameList.Add("GetExternalCertificateDetails")
            '<- 2018/01/23 #70 #34 [ES]Address book Import.
            Return True
        End Function

        ''' <summary>
        ''' Reads the address book and the settings it relies on directly, in order, stopping at the
        ''' first failure. The admin setting is read conditionally before the address data and again
        ''' unconditionally at the end. When m_IsReadedAdminSet is False, it is therefore fetched
        ''' twice.
        ''' </summary>
        Protected Function GetAddressData() As Boolean
            ' Configuration is read first, before any address entries.
            If Not GetAbbrConfiguration() Then Return False
            If Not m_IsReadedAdminSet AndAlso Not GetAdminPermanentSetting() Then
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            ' Only the two conditional setting reads set LastError; the address book reads after
            ' them return False and leave LastError as they found it.
            If Not m_IsReadedNetWorkSet AndAlso Not GetNetworkSetting() Then
                LastError = ESDKLIBERROR.GET_NETWORKSETTING
                Return False
            End If
            If Not GetProgramPageName() Then Return False
            If Not GetProgramKeyConfiguration() Then Return False
            If Not GetDefault_Send() Then Return False
            If Not GetAbbr() Then Return False
            If Not GetGroupAbbr() Then Return False
            If Not GetProgramKey() Then Return False
            If Not GetAbbrSmime() Then Return False
            If Not GetProgramKeySmime() Then Return False
            If Not GetDevicePermanentSetting_Scan() Then Return False
            If Not GetDevicePermanentSetting_FileListStamp() Then Return False
            If Not GetDevicePermanentSetting_HeaderFooterInf() Then Return False
            If Not GetAbbrPhoto() Then Return False
            ' Runs regardless of m_IsReadedAdminSet, so the admin settings are refreshed after all
            ' address data has been read.
            If Not GetAdminPermanentSetting() Then Return False
            Return True
        End Function
#End Region

#Region "Network Setting"
        ''' <summary>
        ''' Appends the network fetch names in exactly the order the parameterless overload calls
        ''' them; when adding or removing an item, keep both lists in step. Nothing is sent here,
        ''' and the result is always True.
        ''' </summary>
        Protected Function GetNetworkSetting(ByRef appNameList As Collections.Specialized.StringCollection) As Boolean
            appNameList.Add("GetNetworkSetting_AppleTalk")
            appNameList.Add("GetNetworkSetting_Bonjour")
            appNameList.Add("GetNetworkSetting_Filtering")
            appNameList.Add("GetNetworkSetting_FtpClient")
            appNameList.Add("GetNetworkSetting_Ftpd")
            appNameList.Add("GetNetworkSetting_Ipp")
            appNameList.Add("GetNetworkSetting_Http")
            appNameList.Add("GetNetworkSetting_Ldap")
            appNameList.Add("GetNetworkSetting_Lpr")
            appNameList.Add("GetNetworkSetting_MailReceive")
            appNameList.Add("GetNetworkSetting_MailReceiveSmtp")
            appNameList.Add("GetNetworkSetting_MailSend")
            appNameList.Add("GetNetworkSetting_NetWare")
            appNameList.Add("GetNetworkSetting_NetworkFax")
            appNameList.Add("GetNetworkSetting_Ntp")
            appNameList.Add("GetNetworkSetting_OpenApi")
            appNameList.Add("GetNetworkSetting_RawPort")
            appNameList.Add("GetNetworkSetting_Slp")
            appNameList.Add("GetNetworkSetting_Smime")
            appNameList.Add("GetNetworkSetting_Snmp")
            appNameList.Add("GetNetworkSetting_TcpipGeneral")
            appNameList.Add("GetNetworkSetting_TcpSocket")
            appNameList.Add("GetNetworkSetting_WebService")
            appNameList.Add("GetNetworkSetting_WindowsNetwork")
            appNameList.Add("GetDeviceInfoDetail_WebDav")                '2013/03/05 Sort CF LDH SDK
            appNameList.Add("GetDeviceInfoDetail_FaxSetting")
            '2013/06/18 SSOPlugin Sort Cf LDH SDK
            appNameList.Add("GetNetworkSetting_SingleSignOnService")
            '2013/06/18 SSO-Plugin Sort End
            appNameList.Add("GetNetworkSetting_AndroidPanel")            '2013/06/18 Support LDH SDK
            Return True
        End Function

        ''' <summary>
        ''' Calls each network fetch in turn and returns at the first failure, logging one failure
        ''' entry under GetNetworkSetting that does not name the failing item. When the device
        ''' rejected the request, the failing item's fault is left in m_Fault. Settings parsed
        ''' before the failure stay in the NetworkSetting object.
        ''' </summary>
        Protected Function GetNetworkSetting() As Boolean
            If Not GetNetworkSetting_AppleTalk() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_Bonjour() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_Filtering() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_FtpClient() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_Ftpd() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_Ipp() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_Http() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_Ldap() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_Lpr() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_MailReceive() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_MailReceiveSmtp() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_MailSend() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_NetWare() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_NetworkFax() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_Ntp() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_OpenApi() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_RawPort() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_Slp() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_Smime() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_Snmp() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_TcpipGeneral() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_TcpSocket() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_WebService() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_WindowsNetwork() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            ' The WebDav and fax setting items carry GetDeviceInfoDetail names but belong to the
            ' same fail-fast chain as the network items.
            If Not GetDeviceInfoDetail_WebDav() Then     '2013/03/05 Sort CF LDH SDK
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetDeviceInfoDetail_FaxSetting() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            '2013/06/18 SSOPlugin Sort Cf LDH SDK
            If Not GetNetworkSetting_SingleSignOnService() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            '2013/06/18 SSO-Plugin Sort End
            '2013/06/18 Support LDH SDK
            If Not GetNetworkSetting_AndroidPanel() Then
                log("GetNetworkSetting", False)
                Return False
            End If

            ' The only success log entry for the whole chain, written after every item has
            ' succeeded.
            log("GetNetworkSetting", True)
            Return True
        End Function

        ''' <summary>
        ''' Requests the AppleTalk detail item with the key obtained by Connect, so Connect must
        ''' have succeeded first. On acknowledgement, the reply is parsed into the shared
        ''' NetworkSetting object. serviceType and timeOut are passed as zero.
        ''' </summary>
        Public Function GetNetworkSetting_AppleTalk() As Boolean
            Dim reqXml As String = String.Format( _
        "<AppReqGetDeviceInfoDetail>" & _
            "<RequestItem>AppleTalk</RequestItem>" & _
            "<OperatorInfo>" & _
              "<AuthKey>{0}</AuthKey>" & _
            "</OperatorInfo>" & _
        "</AppReqGetDeviceInfoDetail>", _
        m_AuthKey)

            Dim serviceType As Integer = 0
            Dim timeOut As Integer = 0

            Try
                ' Request and reply are logged under item-specific names, so log entries can be
                ' matched to the item that produced them.
                myLogger.XmlLog("GetNetworkSetting_AppleTalk_In", reqXml)
                Dim retXml As String = m_Req.Request("AppReqGetDeviceInfoDetail", serviceType, timeOut, reqXml)
                myLogger.XmlLog("GetNetworkSetting_AppleTalk_Out", retXml)

                ' Stored before the acknowledgement check, so the raw reply is available after a
                ' failure too.
                m_Response = retXml

                Dim rc As Boolean = CMessageUtility.IsAck(retXml, m_MessageNamespace)
                If (rc = True) Then
                    ' Parsing writes into the object held by m_targetDevice; callers find the
                    ' result there, not in the return value.
                    CMessageUtility.SetDeviceNetworkSetting_Appletalk(retXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    ' The fault is recorded only for a reply the device rejected; an exception
                    ' from the request, logging or parsing returns False with m_Fault unchanged.
                    m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Same request, logging and reply handling as the AppleTalk fetch, with Bonjour as the
        ''' requested item and its own parser writing into NetworkSetting.
        ''' </summary>
        Public Function GetNetworkSetting_Bonjour() As Boolean
            Dim reqXml As String = String.Format( _
        "<AppReqGetDeviceInfoDetail>" & _
            "<RequestItem>Bonjour</RequestItem>" & _
            "<OperatorInfo>" & _
              "<AuthKey>{0}</AuthKey>" & _
            "</OperatorInfo>" & _
        "</AppReqGetDeviceInfoDetail>", _
        m_AuthKey)

            Dim serviceType As Integer = 0
            Dim timeOut As Integer = 0
            Try
                myLogger.XmlLog("GetNetworkSetting_Bonjour_In", reqXml)
                Dim retXml As String = m_Req.Request("AppReqGetDeviceInfoDetail", serviceType, timeOut, reqXml)
                myLogger.XmlLog("GetNetworkSetting_Bonjour_Out", retXml)
                m_Response = retXml

                Dim rc As Boolean = CMessageUtility.IsAck(retXml, m_MessageNamespace)
                If (rc = True) Then
                    ' On acknowledgement the Bonjour part of NetworkSetting is updated; a
                    ' rejection leaves it as it was.
                    CMessageUtility.SetDeviceNetworkSetting_Bonjour(retXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Same pattern as the other detail fetches, requesting the Filtering item; failures return
        ''' False and stop the GetNetworkSetting chain.
        ''' </summary>
        Public Function GetNetworkSetting_Filtering() As Boolean
            Dim reqXml As String = String.Format( _
        "<AppReqGetDeviceInfoDetail>" & _
            "<RequestItem>Filtering</RequestItem>" & _
            "<OperatorInfo>" & _
              "<AuthKey>{0}</AuthKey>" & _
            "</OperatorInfo>" & _
        "</AppReqGetDeviceInfoDetail>", _
        m_AuthKey)

            Dim serviceType As Integer = 0
            Dim timeOut As Integer = 0
            Try
                myLogger.XmlLog("GetNetworkSetting_Filtering_In", reqXml)
                Dim retXml As String = m_Req.Request("AppReqGetDeviceInfoDetail", serviceType, timeOut, reqXml)
                myLogger.XmlLog("GetNetworkSetting_Filtering_Out", retXml)
                m_Response = retXml

                Dim rc As Boolean = CMessageUtility.IsAck(retXml, m_MessageNamespace)
                If (rc = True) Then
                    ' Only an acknowledged reply reaches the Filtering parser, so rejected replies
                    ' never overwrite the stored settings.
                    CMessageUtility.SetDeviceNetworkSetting_Filtering(retXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Same pattern as the other detail fetches, requesting the FtpClient item and parsing it
        ''' into NetworkSetting on acknowledgement.
        ''' </summary>
        Public Function GetNetworkSetting_FtpClient() As Boolean
            Dim reqXml As String = String.Format( _
        "<AppReqGetDeviceInfoDetail>" & _
            "<RequestItem>FtpClient</RequestItem>" & _
            "<OperatorInfo>" & _
              "<AuthKey>{0}</AuthKey>" & _
            "</OperatorInfo>" & _
        "</AppReqGetDeviceInfoDetail>", _
        m_AuthKey)

            Dim serviceType As Integer = 0
            Dim timeOut As Integer = 0
            Try
                myLogger.XmlLog("GetNetworkSetting_FtpClient_In", reqXml)
                Dim retXml As String = m_Req.Request("AppReqGetDeviceInfoDetail", serviceType, timeOut, reqXml)
                myLogger.XmlLog("GetNetworkSetting_FtpClient_Out", retXml)
                m_Response = retXml

                Dim rc As Boolean = CMessageUtility.IsAck(retXml, m_MessageNamespace)
                If (rc = True) Then
                    CMessageUtility.SetDeviceNetworkSetting_FtpClient(retXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Same pattern as the other detail fetches, requesting the Ftpd item; the reply is kept in
        ''' m_Response whatever the outcome.
        ''' </summary>
        Public Function GetNetworkSetting_Ftpd() As Boolean
            Dim reqXml As String = String.Format( _
        "<AppReqGetDeviceInfoDetail>" & _
            "<RequestItem>Ftpd</RequestItem>" & _
            "<OperatorInfo>" & _
              "<AuthKey>{0}</AuthKey>" & _
            "</OperatorInfo>" & _
        "</AppReqGetDeviceInfoDetail>", _
        m_AuthKey)
            Dim serviceType As Integer = 0
            Dim timeOut As Integer = 0
            Try
                myLogger.XmlLog("GetNetworkSetting_Ftpd_In", reqXml)
                Dim retXml As String = m_Req.Request("AppReqGetDeviceInfoDetail", serviceType, timeOut, reqXml)
                myLogger.XmlLog("GetNetworkSetting_Ftpd_Out", retXml)
                m_Response = retXml

                Dim rc As Boolean = CMessageUtility.IsAck(retXml, m_MessageNamespace)
                If (rc = True) Then
                    CMessageUtility.SetDeviceNetworkSetting_Ftpd(retXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Same pattern as the other detail fetches, requesting the Ipp item with the session key
        ''' from Connect.
        ''' </summary>
        Public Function GetNetworkSetting_Ipp() As Boolean
            Dim reqXml As String = String.Format( _
        "<AppReqGetDeviceInfoDetail>" & _
            "<RequestItem>Ipp</RequestItem>" & _
            "<OperatorInfo>" & _
              "<AuthKey>{0}</AuthKey>" & _
            "</OperatorInfo>" & _
        "</AppReqGetDeviceInfoDetail>", _
        m_AuthKey)
            Dim serviceType As Integer = 0
            Dim timeOut As Integer = 0
            Try
                myLogger.XmlLog("GetNetworkSetting_Ipp_In", reqXml)
                Dim retXml As String = m_Req.Request("AppReqGetDeviceInfoDetail", serviceType, timeOut, reqXml)
                myLogger.XmlLog("GetNetworkSetting_Ipp_Out", retXml)
                m_Response = retXml

                Dim rc As Boolean = CMessageUtility.IsAck(retXml, m_MessageNamespace)
                If (rc = True) Then
                    CMessageUtility.SetDeviceNetworkSetting_Ipp(retXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Same pattern as the other detail fetches, requesting the Http item; on rejection,
        ''' m_Fault and GetOpenApiError report the cause.
        ''' </summary>
        Public Function GetNetworkSetting_Http() As Boolean
            Dim reqXml As String = String.Format( _
        "<AppReqGetDeviceInfoDetail>" & _
            "<RequestItem>Http</RequestItem>" & _
            "<OperatorInfo>" & _
              "<AuthKey>{0}</AuthKey>" & _
            "</OperatorInfo>" & _
        "</AppReqGetDeviceInfoDetail>", _
        m_AuthKey)
            Dim serviceType As Integer = 0
            Dim timeOut As Integer = 0
            Try
                myLogger.XmlLog("GetNetworkSetting_Http_In", reqXml)
                Dim retXml As String = m_Req.Request("AppReqGetDeviceInfoDetail", serviceType, timeOut, reqXml)
                myLogger.XmlLog("GetNetworkSetting_Http_Out", retXml)
                m_Response = retXml

                Dim rc As Boolean = CMessageUtility.IsAck(retXml, m_MessageNamespace)
                If (rc = True) Then
                    ' The Http part of NetworkSetting changes only when the device acknowledged
                    ' the request.
                    CMessageUtility.SetDeviceNetworkSetting_Http(retXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

#End Region
    End Class


End Namespace
