' Runs request sequences against a device over an XML request channel. Each request method builds
' an AppReq message carrying m_AuthKey (and m_LockKey for writes), logs it, sends it through
' m_Req.Request, then logs the reply and keeps it in m_Response; on a non-ACK it stores the parsed
' fault in m_Fault and calls GetOpenApiError. CMessageUtility parses replies into the shared
' m_targetDevice tree: reads fill DeviceDataB02 and DeviceDataB02VLAN, while writes serialize
' DeviceData and DeviceDataVLAN. The VLAN variants reuse the ordinary message shapes but add a
' NetworkType of NW2, and GetExternalCertificateDetails walks the list that
' GetExternalCertificateInfo rebuilds, so the latter must run first.
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.Device
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.Library.UserAuth.CardPluginLibrary

Namespace SdkLibV71.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region "Fields"
#End Region

#Region "Method"

    ''' <summary>
    ''' Fetches the device configuration file as an attachment, decrypts it with the admin password
    ''' and copies its card-authentication values into CardAuthAttributeSetting. Only a non-ACK
    ''' reply or a failed decrypt or plugin lookup skips that update, and all of these still return
    ''' True. An exception escaping to the outer Catch reaches End Function with no Return, so the
    ''' call yields the Boolean default False.
    ''' </summary>
    Public Function GetConfigFile() As Boolean

        Dim src_dir As String = ""

        Dim dest_dir As String = System.IO.Path.DirectorySeparatorChar & "SYVOZA JALNEVO" & System.IO.Path.DirectorySeparatorChar & "PSDA"

        ' The working path is the local application data folder followed by the sub-path built
        ' from dest_dir above.
        src_dir = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)

        src_dir = src_dir & dest_dir

        Try

            ' Only the CardAuth method has a configuration file to fetch, so every other method
            ' succeeds at once. src_dir is still a directory path here, and File.Exists returns
            ' False for directories, so the Finally block deletes nothing on this early exit.
            If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod <> "CardAuth" Then
                Return True
            End If


            ' A random suffix gives each call its own temporary file name; for example, if
            ' m_rnd.Next returns 12345, the file is configtemp_12345.bin under Systemdata\data in
            ' the working folder.
            src_dir = String.Format(src_dir & "\Systemdata\data\configtemp_{0}.bin", m_rnd.Next)

            ' Removes any leftover file of the same name, so the file read later can only be the
            ' one written by this request.
            If System.IO.File.Exists(src_dir) Then
                System.IO.File.Delete(src_dir)
            End If

            Dim reqxml As String = _
                String.Format("<AppReqGetConfigFile><OperatorInfo>" _
                                  & "<AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetConfigFile>", _
                                  Me.m_AuthKey)

            myLogger.XmlLog("GetConfigFile_In", reqxml)

            Dim i_timeout As Integer = 0
            Dim j_timeout As Integer = 0
            Dim b_currentProcess As Boolean = False
            ' The temporary path goes to the request as its attachment target, and the file is
            ' read back from that path after an ACK. The request is therefore relied on to store
            ' the attachment there.
            Dim response As String = Me.m_Req.Request("AppReqGetConfigFile", i_timeout, j_timeout, reqxml, src_dir, b_currentProcess)

            Me.m_Response = response

            myLogger.XmlLog("GetConfigFile_Out", response)
            myLogger.log(src_dir, "GetConfigFile_AttachmentFile", "")

            If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                Me.log("GetConfigFile", True)

                Try
                    ' A missing or unreadable attachment throws here. The inner Catch absorbs the
                    ' exception, and the method still reaches Return True, leaving the card
                    ' attribute settings unchanged.
                    Dim configFileData As Byte() = System.IO.File.ReadAllBytes(src_dir)
                    Dim parsedConfigFileData As Byte() = Nothing

                    ' Decrypts and checks the raw bytes with the device admin password. The plain
                    ' data comes back through parsedConfigFileData and is used only when the call
                    ' returns True.
                    If Not New CryptoController.CCryptoController().DecryptoAndCheckMfpConfigFile(configFileData, _
                        Me.m_DeviceManagementInfo.AdminInfo.Password, parsedConfigFileData) Then

                        Return True
                    End If

                    ' configファイルの中身を解析する
                    CMessageUtility.SetConfigString(parsedConfigFileData, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting)

                    ' Picks an authentication device plugin from the decrypted data. When no
                    ' plugin matches, the general values set on the previous line stay, but the
                    ' plugin-specific analysis is skipped.
                    Dim CardPlugin As AuthDeviceControl.CAuthDevicePlugin = AuthDeviceControl.CAuthDeviceController.GetAuthDevicePlugin(False, parsedConfigFileData)
                    If CardPlugin IsNot Nothing Then
                        ' The plugin's parsed view of the same bytes is merged into the same
                        ' CardAuthAttributeSetting object that SetConfigString filled just before.
                        CMessageUtility.SetConfigToCardAuthAttributeSetting(CardPlugin.AnalyzeConfigData(parsedConfigFileData), Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting)
                    Else
                        Return True
                    End If

                Catch ex As Exception

                End Try

                Return True

            Else
                Me.log("GetConfigFile", False)
                ' A rejected request is recorded in m_Fault and through GetOpenApiError. The
                ' method still returns True, so the caller's sequence carries on.
                Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                Me.GetOpenApiError()
                Return True
            End If

        Catch ex As Exception

        Finally
            ' Runs on every exit after the path is built and removes the decrypted-source
            ' attachment, so no temporary file is left behind whether the call succeeded or not.
            If Not String.IsNullOrEmpty(src_dir) Then
                If System.IO.File.Exists(src_dir) Then
                    System.IO.File.Delete(src_dir)
                End If
            End If
        End Try
    End Function

    ''' <summary>
    ''' Writes the TCP/IP general settings and the IPsec policy in an order chosen by whether IPsec
    ''' is enabled. Each step returns False on failure and stops the sequence before the next step
    ''' runs.
    ''' </summary>
    Private Function WriteNetworkTcpipGeneralSequence() As Boolean

        ' TCP/IP General設定書き込み中にIPsec Policyも書き込まれるため、まず、TCP/IP General設定を書き込む
        ' ※Execute(CSdkInvoke)内に"WriteNetworkTcpipGeneral()"の呼び出しがあるので、重複してしまうが、
        ' IPsec Policyの書き込みも再度行うことで、IPsec Policyの書き込みも保証する

        If Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipsec.IsEnable = True Then
            ' With IPsec enabled, the general settings go first and the policy is rewritten after
            ' them. Because the general write also carries the policy, this order ensures the
            ' policy written last is the intended one.
            If Me.WriteNetworkTcpipGeneral() = False Then Return False
            If Me.WriteNetworkTcpipGeneral_IPSecPolicy() = False Then Return False
        Else
            ' With IPsec disabled, the policy is written before the general settings, so the
            ' general write is the last to touch IPsec.
            If Me.WriteNetworkTcpipGeneral_IPSecPolicy() = False Then Return False
            If Me.WriteNetworkTcpipGeneral() = False Then Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Writes the Android panel part of the network permanent settings. There is nothing to send
    ''' when the panel object is Nothing, and that case counts as success.
    ''' </summary>
    Public Function WriteAndroidPanelPermanentSetting() As Boolean
        If Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel Is Nothing Then
            Return True
        Else
            Dim i_timeout As Integer = 0
            Dim j_timeout As Integer = 0

            Dim Response As String

            Try

                ' The panel message is built from both the AndroidPanel settings and the
                ' PswcEnable flag, and the result is placed inside the Network request body.
                Dim permanentSettingMsg As String = CMessageUtility.GetPermanentSettingAndroidPanelMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel, Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.PswcEnable, Me.m_MessageNamespace)

                Dim reqXml As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Network</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", _
                                                     Me.m_AuthKey, _
                                                     Me.m_LockKey, _
                                                     permanentSettingMsg)

                myLogger.XmlLog("WriteAndroidPanelPermanentSetting_In", reqXml)

                Response = Me.m_Req.Request("AppReqSetDevicePermanentSetting", i_timeout, j_timeout, reqXml)

                myLogger.XmlLog("WriteAndroidPanelPermanentSetting_Out", Response)
                Me.m_Response = Response

                If CMessageUtility.IsAck(Response, Me.m_MessageNamespace) Then
                    Me.log("WriteAndroidPanelPermanentSetting", True)
                Else
                    ' The fault is captured before logging, so m_Fault already holds the device's
                    ' reason when the failure entry is written.
                    Me.m_Fault = CMessageUtility.GetFault(Response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("WriteAndroidPanelPermanentSetting", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                Me.log("WriteAndroidPanelPermanentSetting", False)
                Return False
            End Try
        End If

    End Function

    ''' <summary>
    ''' Asks the device for its toner part status. The ACK branch parses nothing, so the raw reply
    ''' left in m_Response is the only result of a successful call.
    ''' </summary>
    Protected Function GetDevicePartsStatusTonor() As Boolean
        Dim reqXml As String = String.Format("<AppReqGetDevicePartsStatus><RequestItem>Toner</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDevicePartsStatus>", Me.m_AuthKey)

        Dim i_timeout As Integer = 0
        Dim j_timeout As Integer = 0

        Try

            myLogger.XmlLog("GetDevicePartsStatusTonor_In", reqXml)
            Dim response As String = Me.m_Req.Request("AppReqGetDevicePartsStatus", i_timeout, j_timeout, reqXml)

            myLogger.XmlLog("GetDevicePartsStatusTonor_Out", response)
            Me.m_Response = response

            If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
            Else
                Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                Me.GetOpenApiError()
                Return False
            End If

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Rebuilds AdminDeviceInfo.ExternalCertificateInfoList from the device's certificates of type
    ''' Device. A device whose supported API list lacks this request is treated as success and the
    ''' list is left as it was.
    ''' </summary>
    Public Function GetExternalCertificateInfo() As Boolean

        If Not Me.m_SupportApiList.Contains("AppReqGetExternalCertificateInfo") Then
            Return True
        End If

        Dim i_timeout As Integer = 0
        Dim j_timeout As Integer = 0

        Dim reqxml As String
        Dim response As String

        Try
            ' The list is created or emptied before the request is sent, so a failed request
            ' leaves it empty rather than holding stale entries.
            If Me.m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList Is Nothing Then
                Me.m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList = New DataObjectV71.Device.AdminInfo.CExternalCertificateInfoList
            Else
                Me.m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Clear()
            End If

            'Cert in Device.
            reqxml = _
                 String.Format("<AppReqGetExternalCertificateInfo>" _
                                    & "<OperatorInfo>" _
                                    & "<AuthKey>{0}</AuthKey>" _
                                    & "</OperatorInfo>" _
                                    & "<Version>" _
                                    & "<Major>{1}</Major>" _
                                    & "<Minor>{2}</Minor>" _
                                    & "</Version>" _
                                    & "<CertType>{3}</CertType>" _
                                    & "<ObtainCondition>" _
                                    & "<Type>OffsetList</Type>" _
                                    & "<OffsetRange>" _
                                    & "<Start>1</Start>" _
                                    & "<Length>300</Length>" _
                                    & "</OffsetRange>" _
                                    & "</ObtainCondition>" _
                            & "</AppReqGetExternalCertificateInfo>", _
                        Me.m_AuthKey, _
                        Me.m_OapVersion.Major, _
                        Me.m_OapVersion.Minor, _
                        "Device")


            myLogger.XmlLog("GetExternalCertificateInfo_Device_In", reqxml)

            response = Me.m_Req.Request("AppReqGetExternalCertificateInfo", i_timeout, j_timeout, reqxml)

            myLogger.XmlLog("GetExternalCertificateInfo_Device_Out", response)

            Me.m_Response = response
            If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                ' Fills the list from the reply. The device DateTimeSetting is passed along with
                ' it, and a parse failure returns False even though the device answered with an
                ' ACK.
                If CMessageUtility.SetExternalCertificateInfo(response, _
                                                  Me.m_MessageNamespace, _
                                                  Me.m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList, _
                                                  "Device", _
                                                  Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting) = False Then
                    Return False
                End If
            Else
                Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                Me.GetOpenApiError()
                Return False
            End If

            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fetches the details of each certificate in ExternalCertificateInfoList, one request per
    ''' CertId, and writes them into the matching list entry. It needs the list that
    ''' GetExternalCertificateInfo creates; if the list is Nothing, reading Count throws and the
    ''' Catch returns False.
    ''' </summary>
    Public Function GetExternalCertificateDetails() As Boolean

        If Not Me.m_SupportApiList.Contains("AppReqGetExternalCertificateDetails") Then
            Return True
        End If

        Dim i_timeout As Integer = 0
        Dim j_timeout As Integer = 0

        Dim reqxml As String
        Dim response As String

        Try

            ' An empty list means there is nothing to look up, which counts as success without any
            ' request.
            If Me.m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Count = 0 Then
                Return True
            End If

            ' The loop stops at the first rejected or unparsable reply. Entries already processed
            ' keep their details and later entries stay unfilled.
            For i As Integer = 0 To Me.m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Count - 1

                With Me.m_targetDevice.AdminDeviceInfo
                    reqxml = _
                         String.Format("<AppReqGetExternalCertificateDetails>" _
                                            & "<OperatorInfo>" _
                                            & "<AuthKey>{0}</AuthKey>" _
                                            & "</OperatorInfo>" _
                                            & "<Version>" _
                                            & "<Major>{1}</Major>" _
                                            & "<Minor>{2}</Minor>" _
                                            & "</Version>" _
                                            & "<CertId>{3}</CertId>" _
                            & "</AppReqGetExternalCertificateDetails>", _
                                Me.m_AuthKey, _
                                Me.m_OapVersion.Major, _
                                Me.m_OapVersion.Minor, _
                                .ExternalCertificateInfoList(i).CertId)

                    myLogger.XmlLog("GetExternalCertificateDetails_In", reqxml)

                    response = Me.m_Req.Request("AppReqGetExternalCertificateDetails", i_timeout, j_timeout, reqxml)

                    Me.m_Response = response

                    myLogger.XmlLog("GetExternalCertificateDetails_Out", response)

                    If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                        ' The detail values are written into the same list entry whose CertId was
                        ' sent, so list order and request order stay matched.
                        If CMessageUtility.SetExternalCertificateDetails(response, _
                                                                   Me.m_MessageNamespace, _
                                                                   .ExternalCertificateInfoList(i)) = False Then
                            Return False
                        End If

                    Else
                        Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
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


    ''' <summary>
    ''' Reports whether the read permanent security setting has PKI mode switched on.
    ''' </summary>
    Protected Function IsPKIModeDev() As Boolean
        If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode = True Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Replaces the card type ExtraCardType_143 with Multiple in the device card-auth setting and
    ''' in every user's auth data, and also in the VLAN user collection when isVLAN is True.
    ''' </summary>
    Private Function UpdateCardTypeForMnvZeus5th(Optional ByVal isVLAN As Boolean = False) As Boolean

        ' The device-level rewrite has its own Try, so a failure there does not stop the per-user
        ' rewrite below.
        Try
            If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType = "ExtraCardType_143" Then
                Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType = "Multiple"
            End If
        Catch ex As Exception
        End Try

        Try
            For Each userinfo As DataObjectV71.Device.UserAuth.CUserInfo In Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection
                ' Users with no UserAuthData are skipped rather than given a card type.
                If userinfo.UserAuthData IsNot Nothing Then
                    If userinfo.UserAuthData.CardType = "ExtraCardType_143" Then
                        userinfo.UserAuthData.CardType = "Multiple"
                    End If
                End If
            Next

            ' The VLAN users share the second Try with the main users. An exception in the main
            ' loop therefore also skips the VLAN rewrite.
            If isVLAN = True Then
                For Each userinfo As DataObjectV71.Device.UserAuth.CUserInfo In Me.m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection
                    If userinfo.UserAuthData IsNot Nothing Then
                        If userinfo.UserAuthData.CardType = "ExtraCardType_143" Then
                            userinfo.UserAuthData.CardType = "Multiple"
                        End If
                    End If
                Next
            End If

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Only the UserAuth simple authentication mode of the VLAN side supports per-user VLAN
    ''' settings. TrackAccount, TrackPasswordOnly, None and any other value all give False.
    ''' </summary>
    Protected Function isSupportUserVLAN() As Boolean
        Select Case Me.m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting.SimpleAuthenticateMode
            Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount _
                , DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly _
                , DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                Return False
            Case DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Decides whether an authentication device applies on the VLAN side. A DeviceAndExtServer auth
    ''' type rules it out before the method is even checked; otherwise only BiometricAuth and
    ''' CardAuth give True, so an empty or Nothing method gives False.
    ''' </summary>
    Protected Function isSupportAuthDeviceVLAN() As Boolean
        Dim strAuthDeviceMethod As String = Me.m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod

        If Me.m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer" Then
            Return False
        ElseIf strAuthDeviceMethod Is Nothing OrElse "".Equals(strAuthDeviceMethod) Then
            Return False
        ElseIf strAuthDeviceMethod.Equals("BiometricAuth") Then  ' 生体認証機器
            Return True
        ElseIf strAuthDeviceMethod.Equals("CardAuth") Then      ' 認証デバイス
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Returns the VLAN CardType2 only when the device auth method is CardAuth. Biometric, empty
    ''' and unknown methods all give an empty string, so callers get "" rather than Nothing in those
    ''' cases.
    ''' </summary>
    Protected Function getCardType2VLAN() As String
        Dim strAuthDeviceMethod As String = Me.m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
        If strAuthDeviceMethod Is Nothing OrElse "".Equals(strAuthDeviceMethod) Then
            Return ""
        ElseIf strAuthDeviceMethod.Equals("BiometricAuth") Then  ' 生体認証機器
            Return ""
        ElseIf strAuthDeviceMethod.Equals("CardAuth") Then      ' 認証デバイス
            Return Me.m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType2
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Asks for the VLAN detail item and lets SetVLANEnable record on m_targetDevice whether VLAN
    ''' is available. SetVLANEnable's own result is not checked, so an ACK always returns True.
    ''' </summary>
    Public Function GetDeviceInfoDetail_SupportVLAN() As Boolean
        Dim reqxml As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>VLAN</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", Me.m_AuthKey)
        Dim i_timeout As Integer = 0
        Dim j_timeout As Integer = 0

        Try

            myLogger.XmlLog("GetDeviceInfoDetail_SupportVLAN_In", reqxml)

            Dim response As String = Me.m_Req.Request("AppReqGetDeviceInfoDetail", i_timeout, j_timeout, reqxml)

            myLogger.XmlLog("GetDeviceInfoDetail_SupportVLAN_Out", response)
            Me.m_Response = response

            If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                CMessageUtility.SetVLANEnable(response, Me.m_MessageNamespace, Me.m_targetDevice)

            Else
                Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                Me.GetOpenApiError()
                Return False
            End If

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function
    Public Function GetAuthCapabilityVLAN() As Boolean

        ' This request carries only the NW2 network type and no OperatorInfo or AuthKey block,
        ' unlike the other requests here.
        Dim reqXml As String = String.Format("<AppReqGetAuthCapability><NetworkType>{0}</NetworkType></AppReqGetAuthCapability>", _
                                             "NW2")

        Dim i_timeout As Integer = 0
        Dim j_timeout As Integer = 0

        Try

            Me.myLogger.XmlLog("GetAuthCapabilityVLAN_In", reqXml)
            Dim response As String = Me.m_Req.Request("AppReqGetAuthCapability", i_timeout, j_timeout, reqXml)

            Me.myLogger.XmlLog("GetAuthCapabilityVLAN_Out", response)
            Me.m_Response = response

            If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then

                ' The parsed capabilities go into the VLAN tree's AuthCapability, so they stay
                ' separate from the main network's capabilities.
                If CMessageUtility.SetAuthCapabilityVLAN(response, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02VLAN.Authentication.AuthCapability) = False Then
                    Return False
                End If
            Else
                Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                Me.GetOpenApiError()
                Return False
            End If

            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Reads the Authentication permanent settings for network NW2 into
    ''' DeviceDataB02VLAN.Authentication.AuthSetting.
    ''' </summary>
    Public Function GetDevicePermanentSetting_AuthenticationVLAN() As Boolean

        Dim reqXml As String = String.Format("<AppReqGetDevicePermanentSetting>" + _
                                                "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                                "<RequestItem>Authentication</RequestItem>" + _
                                                "<NetworkType>{1}</NetworkType>" + _
                                             "</AppReqGetDevicePermanentSetting>", _
                                             Me.m_AuthKey, _
                                             "NW2")

        Dim i_timeout As Integer = 0
        Dim j_timeout As Integer = 0

        Try

            Me.myLogger.XmlLog("GetDevicePermanentSetting_AuthenticationVLAN_In", reqXml)
            Dim response As String = Me.m_Req.Request("AppReqGetDevicePermanentSetting", i_timeout, j_timeout, reqXml)

            Me.myLogger.XmlLog("GetDevicePermanentSetting_AuthenticationVLAN_Out", response)
            Me.m_Response = response

            If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                ' Success is logged on the ACK before parsing, so a later parse failure still
                ' returns False after a success entry.
                Me.log("GetAuthPermanentSetting", True)
                If CMessageUtility.SetAuthentication(response, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting) = False Then
                    Return False
                End If
            Else
                Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                Me.GetOpenApiError()
                Me.log("GetAuthPermanentSetting", False)
                Return False
            End If

            'VLANだとISSフラグが取得不能であり、Nothingになるので、後の処理に合わせて取得できる値を適用する
            Me.m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting.TrackMode.TrackType = "None"
            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Writes the VLAN authentication settings taken from m_targetDevice.DeviceDataVLAN. The IP
    ''' filter permission comes from the main device's supported functions.
    ''' </summary>
    Public Function WriteAuthenticationVLAN() As Boolean
        Dim i_timeout As Integer = 0
        ' This write passes 1000 as the second timeout value, where the read requests pass 0.
        Dim j_timeout As Integer = 1000


        Dim response As String
        Try
            Dim permanentSettingMsg As String

            ' The third argument is the device's IsAllowIPFilterSetting flag. The overload below
            ' passes its CanNoAuthPrintFilter parameter in this position instead.
            permanentSettingMsg = CMessageUtility.GetAuthSettingMessage(Me.m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting, _
                                                                        Me.m_MessageNamespace, _
                                                                        Me.m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsAllowIPFilterSetting)


            Dim reqXml As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Authentication</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", _
                                             Me.m_AuthKey, _
                                             Me.m_LockKey, _
                                             permanentSettingMsg)

            ' Adds the NW2 network type by text replacement, so it lands just before every closing
            ' AuthSetting tag. For example, "...</AuthSetting>" becomes
            ' "...<NetworkType>NW2</NetworkType></AuthSetting>", and a message with no such tag is
            ' sent unchanged.
            reqXml = reqXml.Replace("</AuthSetting>", "<NetworkType>NW2</NetworkType></AuthSetting>")

            myLogger.XmlLog("WriteAuthenticationVLAN_In", reqXml)

            response = Me.m_Req.Request("AppReqSetDevicePermanentSetting", i_timeout, j_timeout, reqXml)
            myLogger.XmlLog("WriteAuthenticationVLAN_Out", response)
            Me.m_Response = response

            If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                Me.log("SetAuthPermanentSetting", True)
            Else
                Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                Me.GetOpenApiError()
                Me.log("SetAuthPermanentSetting", False)
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Status認証設定の書込み
    ''' </summary>
    ''' <param name="_Device">複写機情報</param>
    ''' <param name="CanNoAuthPrintFilter">ユーザー認証印刷の差出人情報一致時は印刷するの設定</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteAuthenticationVLAN(ByVal _Device As CDevice, ByVal CanNoAuthPrintFilter As Boolean) As Boolean
        ' This overload serializes the settings of the given device rather than m_targetDevice.
        ' The auth key, lock key and request channel still come from this sequence object.
        Dim i_timeout As Integer = 0
        Dim j_timeout As Integer = 1000

        Dim response As String
        Try
            Dim permanentSettingMsg As String

            '認証設定の書込み
            permanentSettingMsg = CMessageUtility.GetAuthSettingMessage(_Device.DeviceDataVLAN.Authentication.AuthSetting, Me.m_MessageNamespace, CanNoAuthPrintFilter)

            Dim reqXml As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Authentication</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", _
                                             Me.m_AuthKey, _
                                             Me.m_LockKey, _
                                             permanentSettingMsg)

            ' Adds the same NW2 network type before each closing AuthSetting tag, as the
            ' parameterless overload does.
            reqXml = reqXml.Replace("</AuthSetting>", "<NetworkType>NW2</NetworkType></AuthSetting>")

            myLogger.XmlLog("WriteAuthentication_with_AuthSettingVLAN_In", reqXml)

            response = Me.m_Req.Request("AppReqSetDevicePermanentSetting", i_timeout, j_timeout, reqXml)
            myLogger.XmlLog("WriteAuthentication_with_AuthSettingVLAN_Out", response)
            Me.m_Response = response

            If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                Me.log("SetAuthPermanentSetting", True)
            Else
                Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                Me.GetOpenApiError()
                Me.log("SetAuthPermanentSetting", False)
                Return False
            End If

            Return True

        Catch ex As Exception
            ' Unlike the parameterless overload, an exception here is also logged as a failed set
            ' before returning False.
            Me.log("SetAuthPermanentSetting", False)
            Return False
        End Try
    End Function


#End Region

End Class
End Namespace
