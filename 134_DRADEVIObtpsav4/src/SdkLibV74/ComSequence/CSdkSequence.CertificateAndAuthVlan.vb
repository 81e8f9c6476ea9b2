' Builds XML requests for the device's authenticated API, sends them through m_Req.Request and
' copies acknowledged replies into the m_targetDevice data model. It covers the card-auth config
' file, TCP/IP and Android panel network settings, toner status, external certificates and the
' VLAN (NetworkType NW2) authentication settings. Each request method follows the same path:
' format XML with m_AuthKey (plus m_LockKey for writes), log it with myLogger.XmlLog, send it,
' keep the reply in m_Response, then test CMessageUtility.IsAck. On a non-ack reply it fills
' m_Fault and calls GetOpenApiError. GetExternalCertificateDetails reads the list that
' GetExternalCertificateInfo fills, so the info call must come first.
Imports System.Collections.Specialized
Imports System.IO

Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Logger
Imports DRADEVIO.bt.psa.v4.Utility

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.AuthDeviceControl
Imports DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.CryptoController

Namespace SdkLibV74.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region "Member variable"
#End Region

#Region "Get config from SCV"
    ''' <summary>
    ''' Returns True when the device is not set to CardAuth, when any step after an acknowledged
    ''' reply fails, and also when the device refuses the request after recording the fault; only an
    ''' exception outside the inner Try returns False.
    ''' </summary>
    Public Function GetConfigFile() As Boolean
        Dim tmpMfpConfigFilename As String = ""

        ' The folder is built with the platform separator and appended to the LocalApplicationData
        ' folder, giving <LocalApplicationData>\DRADEVIO\PSDA on Windows.
        Dim TenantFile As String = Path.DirectorySeparatorChar + "DRADEVIO" + Path.DirectorySeparatorChar + "PSDA"
        Dim CommonPathAppData As String = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        CommonPathAppData += TenantFile
        Dim Response As String
        Dim strCrt As String

        Const timeout As Integer = 0
        Const intRetryCnt As Integer = 0
        Const inheritTimeout As Boolean = False
        Try
            ' Only card authentication needs the config file, so every other DeviceAuthMethod
            ' returns before any request is sent or temp file is named.
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod <> "CardAuth" Then
                GetConfigFile = True
                Exit Function
            End If
            ' The random suffix from m_rnd keeps this name apart from other runs' files, and a
            ' leftover file with the same name is deleted so the attachment is not read from stale
            ' data.
            tmpMfpConfigFilename = String.Format(CommonPathAppData + "\Systemdata\data\configtemp_{0}.bin", m_rnd.Next)
            If File.Exists(tmpMfpConfigFilename) Then
                File.Delete(tmpMfpConfigFilename)
            End If
            strCrt = String.Format("<AppReqGetConfigFile>" +
             "<OperatorInfo>" +
              "<AuthKey>{0}</AuthKey>" +
             "</OperatorInfo>" +
              "</AppReqGetConfigFile>",
             m_AuthKey)

            myLogger.XmlLog("GetConfigFile_In", strCrt)

            ' The temp file name is passed to Request and read back below as the attachment, which
            ' is why this call has two more arguments than the other requests in this class.
            Response = Me.m_Req.Request("AppReqGetConfigFile", timeout, intRetryCnt, strCrt, tmpMfpConfigFilename, inheritTimeout)

            m_Response = Response

            myLogger.XmlLog("GetConfigFile_Out", Response)
            ' Logs the attachment file under its own label so it can be matched with the XML logs
            ' before and after it.
            myLogger.log(tmpMfpConfigFilename, "GetConfigFile_AttachmentFile", "")
            If CMessageUtility.IsAck(Response, m_MessageNamespace) Then

                log("GetConfigFile", True)

                Try
                    ' Reads the whole attachment; a missing or unreadable file throws into the
                    ' inner Catch, so the method still returns True.
                    Dim data() As Byte = File.ReadAllBytes(tmpMfpConfigFilename)
                    Dim base64Data() As Byte = Nothing

                    ' Decrypts and checks the file with the admin password and fills base64Data by
                    ' reference; if the check fails, the method returns True and leaves the card
                    ' settings as they were, and the Finally still deletes the temp file.
                    If Not (New CCryptoController()).DecryptoAndCheckMfpConfigFile(data, m_DeviceManagementInfo.AdminInfo.Password, base64Data) Then
                        Return True
                    End If
                    ' The decoded config is first stored as a string in CardAuthAttributeSetting,
                    ' before any plugin is chosen, so it is kept even when no plugin is found.
                    Call CMessageUtility.SetConfigString(base64Data, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting)

                    ' The plugin is picked from the decoded config itself; when none matches, the
                    ' attribute settings get no analysed values and the method returns True.
                    Dim ctrl As CAuthDevicePlugin = CAuthDeviceController.GetAuthDevicePlugin(False, base64Data)
                    If ctrl IsNot Nothing Then
                        Call CMessageUtility.SetConfigToCardAuthAttributeSetting(ctrl.AnalyzeConfigData(base64Data), m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting)
                    Else
                        Return True
                    End If
                Catch ex As Exception

                End Try
                ' Reached after the inner Catch swallows any error in reading, decrypting or
                ' analysing, so the outcome of those steps does not change the result.
                GetConfigFile = True
                Exit Function
            Else
                log("GetConfigFile", False)
                m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                GetOpenApiError()
                ' A refused request still returns True; callers must inspect m_Fault or the error
                ' set by GetOpenApiError to detect it.
                GetConfigFile = True
                Exit Function
            End If
        Catch ex As Exception
            ' Only exceptions from the request, logging or the ack check land here, because the
            ' inner block traps its own errors.
            GetConfigFile = False
        Finally
            'delete temp file
            If Not String.IsNullOrEmpty(tmpMfpConfigFilename) AndAlso File.Exists(tmpMfpConfigFilename) Then
                File.Delete(tmpMfpConfigFilename)
            End If
        End Try

    End Function
#End Region


#Region "Set Sequence"

    ''' <summary>
    ''' Set Network TCPIP General Setup
    ''' sequence process
    ''' </summary>
    ''' <returns>true :Success , false :Error</returns>
    ''' <remarks></remarks>
    Private Function WriteNetworkTcpipGeneralSequence() As Boolean
        'setting ipsecpolicy after tcpip general when enable ipsec
        If Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipsec.IsEnable Then
            ' Each step stops the sequence on failure, so when the general write fails the IPsec
            ' policy is never sent in this branch.
            If Not WriteNetworkTcpipGeneral() Then
                Return False
            End If
            If Not WriteNetworkTcpipGeneral_IPSecPolicy() Then
                Return False
            End If
        Else
            '-ipsecdisable, setting ipsecpolicy first 
            If Not WriteNetworkTcpipGeneral_IPSecPolicy() Then
                Return False
            End If
            ' With IPsec disabled, a failed policy write means the general TCP/IP settings are
            ' never sent.
            If Not WriteNetworkTcpipGeneral() Then
                Return False
            End If
        End If
        Return True
    End Function
#End Region
#Region "AndroidPanel permanent Setting"
    ''' <summary>
    ''' Returns True and sends nothing when the device data has no AndroidPanel section; otherwise
    ''' True only on an acknowledged write.
    ''' </summary>
    Public Function WriteAndroidPanelPermanentSetting() As Boolean
        Dim Response As String
        Dim strCrt As String
        Const timeout As Integer = 0
        Const intRetryCnt As Integer = 0

        If Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel Is Nothing Then
            Return True
        End If
        Try
            Dim permSettingAndroid As String
            ' The message combines the Android panel settings with the PswcEnable flag, so both
            ' travel in one Network request.
            permSettingAndroid = CMessageUtility.GetPermanentSettingAndroidPanelMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel, _
                                                                              Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.PswcEnable, _
                                                                              m_MessageNamespace)

            ' Writes carry m_LockKey as well as m_AuthKey; the built Android panel block is placed
            ' after LockKey inside the request.
            strCrt = String.Format("<AppReqSetDevicePermanentSetting>" +
                "<RequestItem>Network</RequestItem>" +
                 "<OperatorInfo>" +
                  "<AuthKey>{0}</AuthKey>" +
                 "</OperatorInfo>" +
                 "<LockKey>{1}</LockKey>" +
                 "{2}" +
                 "</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, permSettingAndroid)

            Me.myLogger.XmlLog("WriteAndroidPanelPermanentSetting_In", strCrt)

            Response = m_Req.Request("AppReqSetDevicePermanentSetting", timeout, intRetryCnt, strCrt)

            Me.myLogger.XmlLog("WriteAndroidPanelPermanentSetting_Out", Response)
            m_Response = Response
            If CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                log("WriteAndroidPanelPermanentSetting", True)
            Else
                m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                GetOpenApiError()
                log("WriteAndroidPanelPermanentSetting", False)
                ' A refused write records the fault, logs failure and returns False, unlike
                ' GetConfigFile which returns True in that case.
                Return False
            End If
            Return True
        Catch ex As Exception
            log("WriteAndroidPanelPermanentSetting", False)
            Return False
        End Try

    End Function
#End Region

#Region "Check Device Status For Retry Sequence"

    ''' <summary>
    ''' Only checks that the toner status request is acknowledged; the reply is kept in m_Response
    ''' but not parsed here, so True means the device answered with an ack.
    ''' </summary>
    Protected Function GetDevicePartsStatusTonor() As Boolean
        Dim strCrt As String
        Dim Response As String

        strCrt = String.Format("<AppReqGetDevicePartsStatus>" +
                               "<RequestItem>Toner</RequestItem>" +
                               "<OperatorInfo>" +
                                "<AuthKey>{0}</AuthKey>" +
                               "</OperatorInfo>" +
                               "</AppReqGetDevicePartsStatus>",
                               m_AuthKey)

        Const timeout As Integer = 0
        Const intRetryCnt As Integer = 0

        Try
            myLogger.XmlLog("GetDevicePartsStatusTonor_In", strCrt)
            ' Timeout and retry count are both 0 here, the same values most requests in this class
            ' pass.
            Response = Me.m_Req.Request("AppReqGetDevicePartsStatus", timeout, intRetryCnt, strCrt)
            myLogger.XmlLog("GetDevicePartsStatusTonor_Out", Response)
            m_Response = Response
            If Not CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "Certificate"


    ''' <summary>
    ''' Returns True without touching the certificate list when the device does not list this API in
    ''' m_SupportApiList, so a caller cannot tell this case from a successful read.
    ''' </summary>
    Public Function GetExternalCertificateInfo() As Boolean

        If Not m_SupportApiList.Contains("AppReqGetExternalCertificateInfo") Then
            Return True
        End If
        Dim strCrt As String
        Dim Response As String
        Const timeout As Integer = 0
        Const intRetryCnt As Integer = 0
        Try
            ' The list is created on first use and cleared on later calls, so entries from a
            ' previous read are not mixed with the new ones.
            If m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList Is Nothing Then
                m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList = New CExternalCertificateInfoList
            Else
                m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Clear()
            End If
            ' Asks only for certificates of type Device, starting at offset 1 with length 300 as
            ' written in the request, and sends the OAP version from m_OapVersion.
            strCrt = String.Format("<AppReqGetExternalCertificateInfo>" +
                            "<OperatorInfo>" +
                             "<AuthKey>{0}</AuthKey>" +
                            "</OperatorInfo>" +
                            "<Version>" +
                             "<Major>{1}</Major>" +
                             "<Minor>{2}</Minor>" +
                            "</Version>" +
                            "<CertType>{3}</CertType>" +
                             "<ObtainCondition>" +
                             "<Type>OffsetList</Type>" +
                             "<OffsetRange>" +
                             "<Start>1</Start>" +
                             "<Length>300</Length>" +
                             "</OffsetRange>" +
                             "</ObtainCondition>" +
                            "</AppReqGetExternalCertificateInfo>",
                                 m_AuthKey,
                                 m_OapVersion.Major,
                                 m_OapVersion.Minor,
                                 "Device"
                                 )

            myLogger.XmlLog("GetExternalCertificateInfo_Device_In", strCrt)
            Response = m_Req.Request("AppReqGetExternalCertificateInfo", timeout, intRetryCnt, strCrt)

            myLogger.XmlLog("GetExternalCertificateInfo_Device_Out", Response)
            m_Response = Response
            If CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                ' Parsing fills ExternalCertificateInfoList and is given the device
                ' DateTimeSetting; a parse failure returns False even though the device
                ' acknowledged.
                If Not CMessageUtility.SetExternalCertificateInfo(Response, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList, "Device", m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting) Then
                    Return False
                End If
            Else
                m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Sends one detail request per entry of ExternalCertificateInfoList and writes each reply back
    ''' into that same entry; the API-support check mirrors GetExternalCertificateInfo.
    ''' </summary>
    Public Function GetExternalCertificateDetails() As Boolean
        If Not m_SupportApiList.Contains("AppReqGetExternalCertificateDetails") Then
            Return True
        End If
        Dim strCrt As String
        Dim Response As String
        Const timeout As Integer = 0
        Const intRetryCnt As Integer = 0
        Try
            ' An empty list returns True with no requests; a list never created by
            ' GetExternalCertificateInfo throws here and the Catch returns False.
            If m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Count = 0 Then
                Return True
            End If

            For i As Integer = 0 To m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Count - 1
                With m_targetDevice.AdminDeviceInfo
                    strCrt = String.Format("<AppReqGetExternalCertificateDetails>" +
                                "<OperatorInfo>" +
                                 "<AuthKey>{0}</AuthKey>" +
                                "</OperatorInfo>" +
                                "<Version>" +
                                "<Major>{1}</Major>" +
                                "<Minor>{2}</Minor>" +
                                "</Version>" +
                                "<CertId>{3}</CertId>" +
                                "</AppReqGetExternalCertificateDetails>",
                                m_AuthKey,
                                m_OapVersion.Major,
                                m_OapVersion.Minor,
                                .ExternalCertificateInfoList(i).CertId)
                    myLogger.XmlLog("GetExternalCertificateDetails_In", strCrt)
                    Response = m_Req.Request("AppReqGetExternalCertificateDetails", timeout, intRetryCnt, strCrt)
                    m_Response = Response
                    myLogger.XmlLog("GetExternalCertificateDetails_Out", Response)
                    If CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                        ' The first refused or unparsable reply stops the loop, so later entries
                        ' keep only their summary info.
                        If Not CMessageUtility.SetExternalCertificateDetails(Response, m_MessageNamespace, .ExternalCertificateInfoList(i)) Then
                            Return False
                        End If
                    Else
                        m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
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

    ''' <summary>
    ''' Reports the IsPkiMode flag from the B02 security settings.
    ''' </summary>
    Protected Function IsPKIModeDev() As Boolean
        If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode Then
            Return True
        Else
            Return False
        End If

    End Function


#End Region


    ''' <summary>
    ''' Replaces card type "ExtraCardType_143" with "Multiple" in the card auth setting, in each
    ''' user's auth data and, when isVLAN is True, in each VLAN user's auth data; other card types
    ''' are left unchanged.
    ''' </summary>
    Private Function UpdateCardTypeForMnvZeus5th(Optional ByVal isVLAN As Boolean = False) As Boolean

        ' The card setting and the user pass have separate Try blocks, so an exception while
        ' reading the card setting does not stop the users from being updated.
        Try
            If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType = "ExtraCardType_143" Then
                Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType = "Multiple"
            End If
        Catch ex As Exception

        End Try


        Dim userInfo As CUserInfo

        Try
            For Each userInfo In Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection
                ' Users without UserAuthData are skipped; any other exception in either user loop
                ' ends the rest of the pass silently.
                If userInfo.UserAuthData IsNot Nothing Then
                    If userInfo.UserAuthData.CardType = "ExtraCardType_143" Then
                        userInfo.UserAuthData.CardType = "Multiple"
                    End If
                End If

            Next
            ' VLAN users are only changed on request, so callers working without VLAN data can
            ' call this without touching DeviceDataB02VLAN.
            If isVLAN = True Then
                For Each userInfo In Me.m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection
                    If userInfo.UserAuthData IsNot Nothing Then
                        If userInfo.UserAuthData.CardType = "ExtraCardType_143" Then
                            userInfo.UserAuthData.CardType = "Multiple"
                        End If
                    End If

                Next
            End If

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Decides from the simple authentication mode in DeviceDataB02VLAN; Select Case takes the
    ''' first Case that lists the mode, and any mode not listed falls to Case Else and gives False.
    ''' </summary>
    Protected Function isSupportUserVLAN() As Boolean
        Select Case Me.m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting.SimpleAuthenticateMode
            Case CAuthSetting.EAuthModeSimple.MiddleServer, CAuthSetting.EAuthModeSimple.UserAuth, CAuthSetting.EAuthModeSimple.None
                Return False
            Case CAuthSetting.EAuthModeSimple.UserAuth
                Return True
            Case Else
                Return False
        End Select
    End Function


    ''' <summary>
    ''' An auth type of DeviceAndExtServer gives False before the method is checked; otherwise
    ''' BiometricAuth or CardAuth gives True and Nothing, empty or any other method gives False.
    ''' </summary>
    Protected Function isSupportAuthDeviceVLAN() As Boolean
        Dim DeviceAuthMethod As String = Me.m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
        If Me.m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer" Then
            Return False
        ElseIf DeviceAuthMethod Is Nothing OrElse "".Equals(DeviceAuthMethod) Then
            Return False
        ElseIf DeviceAuthMethod.Equals("BiometricAuth") Then
            Return True
        ElseIf DeviceAuthMethod.Equals("CardAuth") Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Returns CardType2 only when the VLAN device auth method is CardAuth; Nothing, empty,
    ''' BiometricAuth and other methods all give an empty string.
    ''' </summary>
    Protected Function getCardType2VLAN() As String
        Dim DeviceAuthMethod As String = Me.m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod

        If DeviceAuthMethod Is Nothing OrElse "".Equals(DeviceAuthMethod) Then
            Return ""
        ElseIf DeviceAuthMethod.Equals("BiometricAuth") Then
            Return ""
        ElseIf DeviceAuthMethod.Equals("CardAuth") Then
            Return Me.m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType2
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Get device support VLAN or not
    ''' </summary>
    ''' <returns>true :Success , false :Error</returns>
    ''' <remarks></remarks>
    Public Function GetDeviceInfoDetail_SupportVLAN() As Boolean
        Dim Response As String
        Dim strCrt As String
        Dim timeout As Integer = 0
        Dim intRetryCnt As Integer = 0
        Try
            strCrt = String.Format("<AppReqGetDeviceInfoDetail>" +
                          "<RequestItem>VLAN</RequestItem>" +
                          "<OperatorInfo>" +
                           "<AuthKey>{0}</AuthKey>" +
                          "</OperatorInfo>" +
                         "</AppReqGetDeviceInfoDetail>", m_AuthKey)

            myLogger.XmlLog("GetDeviceInfoDetail_SupportVLAN_In", strCrt)
            ' Asks only for the VLAN item of the device detail info.
            Response = m_Req.Request("AppReqGetDeviceInfoDetail", timeout, intRetryCnt, strCrt)
            myLogger.XmlLog("GetDeviceInfoDetail_SupportVLAN_Out", Response)
            m_Response = Response
            If CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                ' Writes the VLAN support result into m_targetDevice; success is judged by the ack
                ' alone.
                CMessageUtility.SetVLANEnable(Response, m_MessageNamespace, Me.m_targetDevice)
            Else
                m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function GetAuthCapabilityVLAN() As Boolean
        Dim Response As String
        Dim strCrt As String
        Dim timeout As Integer = 0
        Dim intRetryCnt As Integer = 0

        Try
            ' This request carries only the NetworkType NW2, with no OperatorInfo or AuthKey
            ' block.
            strCrt = String.Format("<AppReqGetAuthCapability>" +
                                "<NetworkType>{0}</NetworkType>" +
                                "</AppReqGetAuthCapability>", "NW2")

            myLogger.XmlLog("GetAuthCapabilityVLAN_In", strCrt)

            Response = m_Req.Request("AppReqGetAuthCapability", timeout, intRetryCnt, strCrt)

            myLogger.XmlLog("GetAuthCapabilityVLAN_Out", Response)
            m_Response = Response
            If CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                ' Capabilities are written into the VLAN-side data (DeviceDataB02VLAN); a parse
                ' failure returns False even after an ack.
                If Not CMessageUtility.SetAuthCapabilityVLAN(Response, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02VLAN.Authentication.AuthCapability) Then
                    Return False
                End If
            Else
                m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Function GetDevicePermanentSetting_AuthenticationVLAN() As Boolean
        Dim Response As String
        Dim strCrt As String
        Dim timeout As Integer = 0
        Dim intRetryCnt As Integer = 0

        Try
            ' Same read as the main authentication permanent setting, but tagged NetworkType NW2
            ' so the reply fills the VLAN AuthSetting.
            strCrt = String.Format("<AppReqGetDevicePermanentSetting>" +
                                   "<OperatorInfo>" +
                                    "<AuthKey>{0}</AuthKey>" +
                                   "</OperatorInfo>" +
                                   "<RequestItem>Authentication</RequestItem>" +
                                   "<NetworkType>{1}</NetworkType>" +
                                   "</AppReqGetDevicePermanentSetting>",
                                   m_AuthKey, "NW2")

            myLogger.XmlLog("GetDevicePermanentSetting_AuthenticationVLAN_In", strCrt)
            Response = Me.m_Req.Request("AppReqGetDevicePermanentSetting", timeout, intRetryCnt, strCrt)

            myLogger.XmlLog("GetDevicePermanentSetting_AuthenticationVLAN_Out", Response)
            m_Response = Response
            If CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                ' Logs under the same GetAuthPermanentSetting label as the main read, so log
                ' entries do not tell the two apart.
                log("GetAuthPermanentSetting", True)
                If Not CMessageUtility.SetAuthentication(Response, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting) Then
                    Return False
                End If
            Else
                m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                GetOpenApiError()
                log("GetAuthPermanentSetting", False)
                Return False
            End If
            ' TrackType is overwritten with "None" after every successful parse, whatever the
            ' device returned.
            Me.m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting.TrackMode.TrackType = "None"
            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds the write from DeviceDataVLAN rather than the DeviceDataB02VLAN read by
    ''' GetDevicePermanentSetting_AuthenticationVLAN, so callers must place the settings to send
    ''' there.
    ''' </summary>
    Public Function WriteAuthenticationVLAN() As Boolean
        Dim Response As String
        Dim strCrt As String
        Dim timeout As Integer = 0
        ' Retry count is 1000 for both VLAN authentication writes, while the other requests here
        ' pass 0.
        Dim intRetryCnt As Integer = 1000

        Try
            Dim permSetting As CAuthSetting
            permSetting = Me.m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting
            Dim strAuthSeting As String

            ' The IP filter flag comes from the main DeviceData support functions, not the VLAN
            ' data.
            Dim CanNoAuthPrintFilter As Boolean = Me.m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsAllowIPFilterSetting
            strAuthSeting = CMessageUtility.GetAuthSettingMessage(permSetting, m_MessageNamespace, CanNoAuthPrintFilter)

            strCrt = String.Format("<AppReqSetDevicePermanentSetting>" +
                 "<RequestItem>Authentication</RequestItem>" +
                 "<OperatorInfo>" +
                  "<AuthKey>{0}</AuthKey>" +
                 "</OperatorInfo>" +
                 "<LockKey>{1}</LockKey>" +
                  "{2}" +
                 "</AppReqSetDevicePermanentSetting>",
                 m_AuthKey, m_LockKey, strAuthSeting)
            ' String.Replace inserts NetworkType NW2 before every closing AuthSetting tag; if the
            ' built message has no such tag, the request goes out without it.
            strCrt = strCrt.Replace("</AuthSetting>", "<NetworkType>NW2</NetworkType></AuthSetting>")

            myLogger.XmlLog("WriteAuthenticationVLAN_In", strCrt)

            Response = m_Req.Request("AppReqSetDevicePermanentSetting", timeout, intRetryCnt, strCrt)

            myLogger.XmlLog("WriteAuthenticationVLAN_Out", Response)
            m_Response = Response
            If CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                log("SetAuthPermanentSetting", True)
            Else
                m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                GetOpenApiError()
                log("SetAuthPermanentSetting", False)
                Return False
            End If
            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same write as the overload above, but the caller supplies the device and the filter flag
    ''' instead of m_targetDevice and its support setting.
    ''' </summary>
    Public Function WriteAuthenticationVLAN(_Device As CDevice, CanNoAuthPrintFilter As Boolean) As Boolean
        Dim Response As String
        Dim strCrt As String
        Dim timeout As Integer = 0
        Dim intRetryCnt As Integer = 1000

        Try
            Dim strAuthSeting As String

            strAuthSeting = CMessageUtility.GetAuthSettingMessage(_Device.DeviceDataVLAN.Authentication.AuthSetting, m_MessageNamespace, CanNoAuthPrintFilter)

            strCrt = String.Format("<AppReqSetDevicePermanentSetting>" +
                 "<RequestItem>Authentication</RequestItem>" +
                 "<OperatorInfo>" +
                  "<AuthKey>{0}</AuthKey>" +
                 "</OperatorInfo>" +
                 "<LockKey>{1}</LockKey>" +
                  "{2}" +
                 "</AppReqSetDevicePermanentSetting>",
                 m_AuthKey, m_LockKey, strAuthSeting)
            ' Tags the setting as NW2 the same way as the other overload, so both send identical
            ' XML for identical input.
            strCrt = strCrt.Replace("</AuthSetting>", "<NetworkType>NW2</NetworkType></AuthSetting>")

            myLogger.XmlLog("WriteAuthentication_with_AuthSettingVLAN_In", strCrt)

            Response = m_Req.Request("AppReqSetDevicePermanentSetting", timeout, intRetryCnt, strCrt)

            myLogger.XmlLog("WriteAuthentication_with_AuthSettingVLAN_Out", Response)
            m_Response = Response
            If CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                log("SetAuthPermanentSetting", True)
            Else
                m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                GetOpenApiError()
                log("SetAuthPermanentSetting", False)
                Return False
            End If
            Return True

        Catch ex As Exception
            ' Unlike the parameterless overload, this one logs the failure when an exception is
            ' caught.
            log("SetAuthPermanentSetting", False)

            Return False
        End Try
    End Function

End Class
End Namespace
