' Holds part of CSdkSequence: change checks that compare matching sections of m_BeforeDeviceData
' and m_AfterDeviceData, and device calls that share one pattern. Each call builds an XML request
' around m_AuthKey, sends it through m_Req.Request and logs it under paired _In and _Out tags. It
' then stores the reply in m_Response and either parses an acknowledged reply into m_targetDevice
' or stores the fault in m_Fault before calling GetOpenApiError. GetExternalCertificateDetails
' reads the list that GetExternalCertificateInfo fills, so the Info call must come first. The Data
' namespace defines the fault and set-result classes with copy and equality helpers.
Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports System.Security.Cryptography
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminInfo
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace SdkLibV69.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region "メンバー定義"

        ''' <summary> Whether PrintEasyAuthentication is modified or not is returned. </summary>
        Protected Function isModifiedPrintEasyAuthentication() As Boolean
            ' Both snapshots are read through the same property path. The result rests entirely on
            ' CPrintEasyAuthentication.Equals, so a field that Equals does not compare never
            ' counts as a change. The before-value must not be Nothing, or the call raises
            ' NullReferenceException.
            Dim beforePrintEasyAuth As CPrintEasyAuthentication = Me.m_BeforeDeviceData.Authentication.AuthSetting.PrintEasyAuthentication
            Dim afterPrintEasyAuth As CPrintEasyAuthentication = Me.m_AfterDeviceData.Authentication.AuthSetting.PrintEasyAuthentication
            Return (Not beforePrintEasyAuth.Equals(afterPrintEasyAuth))
        End Function

        ''' <summary> Whether CAuthDataSearch is modified or not is returned. </summary>
        Protected Function isModifiedAuthDataSearch() As Boolean
            ' Uses the same before/after pattern as the PrintEasyAuthentication check. The outcome
            ' depends on CAuthDataSearch.Equals, and the before-value must not be Nothing.
            Dim beforeAuthDataSearch As CAuthDataSearch = Me.m_BeforeDeviceData.Authentication.AuthSetting.AuthDataSearch
            Dim afterAuthDataSearch As CAuthDataSearch = Me.m_AfterDeviceData.Authentication.AuthSetting.AuthDataSearch
            Return (Not beforeAuthDataSearch.Equals(afterAuthDataSearch))
        End Function

        ''' <summary>
        ''' Reports whether the AndroidPanel network section differs between the before and after
        ''' snapshots. It relies on CAndroidPanel.Equals and reads DeviceAdminSetting rather than
        ''' the Authentication branch.
        ''' </summary>
        Protected Function isModifiedAndroidPanel() As Boolean
            Dim beforeAndroidPanel As DataObjectV69.Device.AdminSetting.Network.CAndroidPanel
            beforeAndroidPanel = Me.m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel

            Dim afterAndroidPanel As DataObjectV69.Device.AdminSetting.Network.CAndroidPanel
            afterAndroidPanel = Me.m_AfterDeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel

            ' True means Equals found the two panel objects different. A Nothing before-panel
            ' raises an exception here instead of returning a value.
            Return (Not beforeAndroidPanel.Equals(afterAndroidPanel))
        End Function

#End Region

#Region "Panel Pattern Setting"
        ''' <summary>
        ''' [機能]   Get Device Pattern Setting List
        ''' </summary>
        ''' <returns>
        ''' True : Success  False : Failure</returns>
        ''' <remarks></remarks>
        Public Function GetPanelPatternSetting() As Boolean
            ' The request carries only the operator's auth key, which is placed into the AuthKey
            ' element as it stands.
            Dim request As String = String.Format("<AppReqGetPanelPatternSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetPanelPatternSetting>", Me.m_AuthKey)
            ' offset and length both start at zero and are handed to m_Req.Request without further
            ' use in this method.
            Dim offset As Integer = 0
            Dim length As Integer = 0
            Try
                myLogger.XmlLog("GetPanelPatternSetting_In", request)
                Dim response As String = Me.m_Req.Request("AppReqGetPanelPatternSetting", offset, length, request)
                myLogger.XmlLog("GetPanelPatternSetting_Out", response)
                ' Keeping the raw reply in m_Response lets code after this call inspect the last
                ' device answer, whether or not it was acknowledged.
                Me.m_Response = response
                '正常ケース
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    ' On acknowledgement, the parsed patterns are written into
                    ' AuthCustomPatternSetting of DeviceDataB02 on the target device. The return
                    ' value only signals success, and the data lives in that object.
                    CMessageUtility.SetPanelPatternSetting(response, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Authentication.AuthCustomPatternSetting)
                Else '異常ケース
                    ' m_Fault is filled from this reply before GetOpenApiError runs, so that call
                    ' sees the current fault rather than an older one.
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' An exception, including one raised while parsing, returns False without touching
                ' m_Fault. m_Fault can therefore still hold a fault from an earlier call.
                Return False
            End Try
        End Function
#End Region

        ''' <summary>
        ''' [機能]   ICカード認証機能の設定を取得する
        '''          取得失敗した場合は中断するが、取得失敗を示すフラグは返さない
        '''          つまり見た目上GetAuth()が成功し、カード認証未設定の情報が入っている状態になる
        ''' </summary>
        ''' <returns>
        ''' </returns>
        ''' <remarks></remarks>
        Public Function GetConfigFile() As Boolean

            Dim tempDir As String = ""
            ' The read/write folder is built with the platform separator and then appended to the
            ' local application data folder. The temp file path below adds further segments with
            ' literal backslashes.
            Dim ReadWriteDirectory As String = System.IO.Path.DirectorySeparatorChar & "SYVOZA JALNEVO" & System.IO.Path.DirectorySeparatorChar & "PSDA"
            Dim appDataFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
            appDataFolder = appDataFolder & ReadWriteDirectory
            Dim offset As Integer = 0
            Dim length As Integer = 0
            Dim bIncomplete As Boolean = False
            Dim bExist As Boolean = False

            Dim sProgress As String = "0"

            Try

                ' Only card authentication uses the config file. For any other DeviceAuthMethod
                ' the method returns True without a request, and Finally skips deletion because
                ' tempDir is still empty.
                If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod <> "CardAuth" Then
                    Return True
                End If

                Dim n As Integer = 0
                ' The file name gets a number from m_rnd, for example configtemp_12345.bin.
                ' Separate calls then write to distinct files as long as the drawn numbers differ.
                tempDir = String.Format(appDataFolder & "\Systemdata\data\configtemp_{0}.bin", Me.m_rnd.Next())
                ' An old file at the same path is removed first, so the read below only sees bytes
                ' produced by this request.
                If System.IO.File.Exists(tempDir) Then
                    System.IO.File.Delete(tempDir)
                End If
                Dim request As String = String.Format("<AppReqGetConfigFile><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetConfigFile>", Me.m_AuthKey)
                myLogger.XmlLog("GetConfigFile_In", request)
                ' This overload of Request also receives tempDir and bIncomplete. The attachment
                ' is read back from tempDir after the call, so the parsing below depends on the
                ' file written at that path.
                Dim response As String = Me.m_Req.Request("AppReqGetConfigFile", offset, length, request, tempDir, bIncomplete)
                Me.m_Response = response
                myLogger.XmlLog("GetConfigFile_Out", response)
                ' Logs the temp attachment path under its own tag, next to the request and
                ' response XML.
                myLogger.log(tempDir, "GetConfigFile_AttachmentFile", "") 'TEMPファイルをログ出力

                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then    '正常ケース
                    log("GetConfigFile", True)

                    Dim data As Byte()

                    Try

                        ' ReadAllBytes throws if no attachment was written. The inner Catch
                        ' swallows that exception, and the method still returns True.
                        Dim readBuffer As Byte() = File.ReadAllBytes(tempDir)
                        data = Nothing

                        Dim cryptoController As New Library.UserAuth.CardPluginLibrary.CryptoController.CCryptoController
                        ' The raw bytes and the admin password from m_DeviceManagementInfo go in,
                        ' and the decrypted bytes come back through data. A False result ends the
                        ' method with True and leaves CardAuthAttributeSetting unchanged.
                        If cryptoController.DecryptoAndCheckMfpConfigFile(readBuffer, Me.m_DeviceManagementInfo.AdminInfo.Password, data) = False Then
                            Return True
                        End If

                        '暗号解除、改竄確認OKの場合、BinaryをStringに変換
                        CMessageUtility.SetConfigString(data, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting)

                        Dim authDevicePlugin As Library.UserAuth.CardPluginLibrary.AuthDeviceControl.CAuthDevicePlugin = Nothing
                        ' The plugin is chosen from the decrypted bytes, with False as the first
                        ' argument. Nothing means no plugin matched, so only the string form
                        ' stored by SetConfigString remains.
                        authDevicePlugin = Library.UserAuth.CardPluginLibrary.AuthDeviceControl.CAuthDeviceController.GetAuthDevicePlugin(False, data)

                        If authDevicePlugin Is Nothing Then
                            Return True
                        End If

                        ' The plugin turns the same decrypted bytes into key/value pairs. These
                        ' pairs are then copied into the CardAuthAttributeSetting that
                        ' SetConfigString filled just before.
                        Dim cardAuthSettingDic As Dictionary(Of String, String) = authDevicePlugin.AnalyzeConfigData(data)
                        CMessageUtility.SetConfigToCardAuthAttributeSetting(cardAuthSettingDic, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting)

                    Catch ex As Exception
                    End Try
                    ' Every path through the acknowledged branch ends here with True, including
                    ' errors the inner Catch swallowed. A caller cannot tell a failed decode from
                    ' a device that has no card settings.
                    Return True
                Else    '異常ケース
                    ' On a fault reply, m_Fault and the OpenAPI error are recorded, but the method
                    ' still returns True. Only an exception that escapes the outer Try yields
                    ' False.
                    log("GetConfigFile", False)
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace) 'Fault発生
                    Me.GetOpenApiError()
                    Return True
                End If

            Catch ex As Exception
                ' Reached for failures outside the inner Try, such as the request itself throwing.
                ' Finally still runs before False is returned.
                Return False
            Finally
                ' Finally runs after every return, including the early True paths, so the
                ' downloaded attachment does not stay on disk. The empty check covers the non-card
                ' path, where no file name was ever built.
                If ((Not String.IsNullOrEmpty(tempDir)) AndAlso (System.IO.File.Exists(tempDir))) Then
                    System.IO.File.Delete(tempDir)
                End If
            End Try
        End Function

#Region "Write Sequence"
        ''' <summary>
        ''' [機能]   Networkの変更があるかどうか
        ''' tcpIpGeneralのsetter、Ipsec-setterの一連シーケンスを開始する処理（共通）
        ''' </summary>
        ''' <returns>
        ''' True : Success  False : Failure</returns>
        ''' <remarks></remarks>
        Private Function WriteNetworkTcpipGeneralSequence() As Boolean
            ' 既存情報の更新
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipsec.IsEnable Then
                ' With IPsec enabled in the target data, the general TCP/IP settings are written
                ' first and the IPsec policy second. The first failure returns False and skips the
                ' other write.
                If WriteNetworkTcpipGeneral() = False Then
                    Return False
                End If
                If WriteNetworkTcpipGeneral_IPSecPolicy() = False Then
                    Return False
                End If
            Else
                ' With IPsec disabled, the order is reversed: the policy is written first, then
                ' the general TCP/IP settings. A failure still stops the sequence at once.
                If WriteNetworkTcpipGeneral_IPSecPolicy() = False Then
                    Return False
                End If
                If WriteNetworkTcpipGeneral() = False Then
                    Return False
                End If
            End If
            Return True
        End Function

        ''' <summary>
        ''' Writes the target's AndroidPanel settings, together with PswcEnable, as a Network
        ''' permanent setting under the current lock key. A target without AndroidPanel data counts
        ''' as success with no request sent.
        ''' </summary>
        Public Function WriteAndroidPanelPermanentSetting() As Boolean
            Dim offset As Integer = 0
            Dim length As Integer = 0

            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel Is Nothing Then
                Return True
            End If

            Try
                ' CMessageUtility builds the permanent-setting XML fragment, which is inserted as
                ' it stands into the third placeholder of the request.
                Dim permanentSetting As String = CMessageUtility.GetPermanentSettingAndroidPanelMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel, Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.PswcEnable, Me.m_MessageNamespace)
                ' Unlike the read requests in this file, this write sends m_LockKey next to the
                ' auth key and names Network as the RequestItem.
                Dim request As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Network</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", Me.m_AuthKey, Me.m_LockKey, permanentSetting)
                myLogger.XmlLog("WriteAndroidPanelPermanentSetting_In", request)

                Dim response As String = Me.m_Req.Request("AppReqSetDevicePermanentSetting", offset, length, request)
                myLogger.XmlLog("WriteAndroidPanelPermanentSetting_Out", response)
                Me.m_Response = response
                '正常ケース
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    log("WriteAndroidPanelPermanentSetting", True)
                Else '異常ケース
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    ' The failure is logged after GetOpenApiError, so the log entry follows the
                    ' error bookkeeping for this reply.
                    log("WriteAndroidPanelPermanentSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Exceptions are logged as failures, but m_Fault is not updated because no fault
                ' reply was parsed.
                log("WriteAndroidPanelPermanentSetting", False)
                Return False
            End Try
        End Function
#End Region

#Region "GetPartsInfo"
        ''' <summary>
        ''' デバイスのパーツ情報を取得する
        ''' </summary>
        ''' <returns>True: 成功、False: 失敗</returns>
        ''' <remarks></remarks>
        Protected Function GetDevicePartsStatusTonor() As Boolean
            Dim offset As Integer = 0
            Dim length As Integer = 0

            ' リクエストメッセージの生成
            Dim request As String = String.Format("<AppReqGetDevicePartsStatus><RequestItem>Toner</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDevicePartsStatus>", Me.m_AuthKey)

            Try
                myLogger.XmlLog("GetDevicePartsStatusTonor_In", request)

                Dim response As String = Me.m_Req.Request("AppReqGetDevicePartsStatus", offset, length, request)
                myLogger.XmlLog("GetDevicePartsStatusTonor_Out", response)
                Me.m_Response = response
                ' 正常ケース
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    'nop
                Else
                    ' 異常ケース
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    ' A fault reply stores m_Fault, updates the OpenAPI error and reports failure.
                    ' An exception returns False without either step.
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function


#End Region

#Region "証明書情報取得関連"
        ''' <summary>
        ''' [機能]  証明書情報取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetExternalCertificateInfo() As Boolean
            ' If the device does not list this API in m_SupportApiList, the method returns True
            ' and leaves ExternalCertificateInfoList exactly as it was.
            If Not (Me.m_SupportApiList.Contains("AppReqGetExternalCertificateInfo")) Then
                'サポートAPIでない場合、JOBの成功を返す
                Return True
            End If

            Dim offset As Integer = 0
            Dim length As Integer = 0

            Try
                ' The list is created when missing and cleared otherwise, so each call starts
                ' empty. A failed call leaves the list empty or partly filled, not holding older
                ' entries.
                If (Me.m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList Is Nothing) Then
                    Me.m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList = New DataObjectV69.Device.AdminInfo.CExternalCertificateInfoList()
                Else
                    Me.m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Clear()
                End If
                'certType:CAグループ証明書 Device(主にSSL通信で使われる証明書)
                '   または、Deviceかどうか

                Dim request As String = String.Format("<AppReqGetExternalCertificateInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><Version>" _
                                                      & "<Major>{1}</Major><Minor>{2}</Minor></Version><CertType>{3}</CertType><ObtainCondition><Type>OffsetList</Type>" _
                                                      & "<OffsetRange><Start>1</Start><Length>300</Length></OffsetRange></ObtainCondition></AppReqGetExternalCertificateInfo>", _
                                                      Me.m_AuthKey, CType(Me.m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Major, CType(Me.m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Minor, "Device")

                ' The request asks for Device certificates only, offsets Start 1 with Length 300,
                ' using the OAP version from m_OapVersion cast to Version. Certificates beyond
                ' those 300 positions are not requested.
                myLogger.XmlLog("GetExternalCertificateInfo_Device_In", request)

                Dim response As String = Me.m_Req.Request("AppReqGetExternalCertificateInfo", offset, length, request)
                myLogger.XmlLog("GetExternalCertificateInfo_Device_Out", response)
                Me.m_Response = response

                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) = True Then
                    ' SetExternalCertificateInfo parses the reply into the list for type Device,
                    ' using the target's DateTimeSetting. A False parse result makes the whole
                    ' call return False.
                    If CMessageUtility.SetExternalCertificateInfo(response, Me.m_MessageNamespace, Me.m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList, "Device", Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting) = False Then
                        Return False
                    End If
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
            ' Reached only after an acknowledged reply that parsed without error.
            Return True
        End Function

        ''' <summary>
        ''' Fetches details for each certificate that GetExternalCertificateInfo put in the list. It
        ''' must run after that method, because it works from the list's entries.
        ''' </summary>
        Public Function GetExternalCertificateDetails() As Boolean
            If Not (Me.m_SupportApiList.Contains("AppReqGetExternalCertificateDetails")) Then
                'サポートAPIでない場合、JOBの成功を返す
                Return True
            End If

            Dim offset As Integer = 0
            Dim length As Integer = 0

            Try
                ' If the list is still Nothing, reading Count throws and the Catch returns False.
                ' An empty list returns True without sending any request.
                If (Me.m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Count = 0) Then
                    Return True
                End If

                ' Sends one request per list entry, in list order, using the entry's CertId. For
                ' example, with three entries and a fault on the second, only the first entry gets
                ' details and the loop ends with False.
                For n As Integer = 0 To Me.m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Count - 1
                    Dim request As String = String.Format("<AppReqGetExternalCertificateDetails><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><Version><Major>{1}</Major>" _
                                                          & "<Minor>{2}</Minor></Version><CertId>{3}</CertId></AppReqGetExternalCertificateDetails>", _
                                                          Me.m_AuthKey, CType(Me.m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Major, CType(Me.m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Minor, Me.m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList(n).CertId)

                    myLogger.XmlLog("GetExternalCertificateDetails_In", request)

                    Dim response As String = Me.m_Req.Request("AppReqGetExternalCertificateDetails", offset, length, request)
                    Me.m_Response = response
                    myLogger.XmlLog("GetExternalCertificateDetails_Out", response)
                    If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                        ' Details are written into the same list entry whose CertId was sent, so
                        ' entries stay paired with their replies.
                        If CMessageUtility.SetExternalCertificateDetails(response, Me.m_MessageNamespace, Me.m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList(n)) = False Then
                            Return False
                        End If
                    Else
                        Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                        Me.GetOpenApiError()
                        Return False
                    End If
                Next
            Catch ex As Exception
                ' An exception part-way through the loop returns False, and earlier entries keep
                ' the details already set.
                Return False
            End Try
            Return True
        End Function
#End Region

        ''' <summary>
        ''' Returns the IsPkiMode flag of the target's security setting in DeviceDataB02, with no
        ''' device request.
        ''' </summary>
        Protected Function IsPKIModeDev() As Boolean
            If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Replaces card type ExtraCardType_143 with Multiple, first in the device card setting and
        ''' then in each user's auth data. Separate Try blocks mean an exception in the device part
        ''' does not skip the users.
        ''' </summary>
        Private Function UpdateCardTypeForMnvZeus5th() As Boolean
            Try
                If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType = "ExtraCardType_143" Then
                    Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType = "Multiple"
                End If
            Catch ex As Exception
            End Try

            Try
                ' Users without UserAuthData are skipped. An exception inside the loop stops
                ' processing the remaining users silently.
                For Each userinfo As DataObjectV69.Device.UserAuth.CUserInfo In Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection
                    If userinfo.UserAuthData Is Nothing Then
                        Continue For
                    End If
                    If userinfo.UserAuthData.CardType = "ExtraCardType_143" Then
                        userinfo.UserAuthData.CardType = "Multiple"
                    End If
                Next
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>
        ''' Handler signatures for per-host progress, passing the host address and a numeric
        ''' progress value, and for plain-text status updates.
        ''' </summary>
        Public Delegate Sub OnProgressEventEventHandler(ByVal hostAddress As String, ByVal progressValue As Double)
        Public Delegate Sub NowExcutingStatusEventHandler(ByVal sStatus As String)

        ''' <summary>
        ''' Members are numbered from zero: Full 0, NearFull 1, Normal 2, Unknown 3.
        ''' </summary>
        Protected Enum EAuditLogStatus
            Full = 0
            NearFull
            Normal
            Unknown
        End Enum

        ''' <summary>
        ''' Values run from Snmp 0 to SingleSignOn 23 in declaration order. Inserting a member
        ''' shifts every later value, which matters wherever the numbers are stored or compared.
        ''' </summary>
        Protected Enum ENetworkKind
            Snmp = 0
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
            WindowsNetwork
            TcpSocket
            Bonjour
            MailReceiveSmtp
            Smime
            WebDav
            WebService
            SingleSignOn
        End Enum

#Region "enum"
        ''' <summary> ユーザーボックス削除オプション </summary>
        Public Enum EUserBoxDeleteOption
            ''' <summary> パブリック </summary>
            E_Public
            ''' <summary> 削除 </summary>
            E_Delete
        End Enum

        ''' <summary> エラーコード </summary>
        Public Enum ESDKLIBERROR
            ''' <summary> エラーなし </summary>
            NO_ERROR = 0
            ''' <summary> セッション接続時エラー </summary>
            CONNECT = 1
            ''' <summary> ログイン時エラー </summary>
            LOGIN = 2
            ''' <summary> ボックスオーナー機能を使用する際エラー </summary>
            BOX_CHANGE_OWNER = 3
            ''' <summary> サポート機能取得時エラー </summary>
            GET_SUPPORTFUNCTION = 4
            ''' <summary> 短縮取得時エラー </summary>
            GETABBR = 5
            ''' <summary> グループ短縮取得時エラー </summary>
            GETGROUP = 6
            ''' <summary> プログラムキー取得時エラー </summary>
            GETPROGRAM = 7
            ''' <summary> スキャン/ファックス設定取得時エラー </summary>
            GETSCANSETTING = 8
            ''' <summary> ファイル化サンプル取得時エラー </summary>
            GETFILESAMP = 9
            ''' <summary> ヘッダーフッター取得時エラー </summary>
            GETHEADERFOTTER = 10
            ''' <summary> デバイスコンフィグ取得時エラー </summary>
            GETCONFIG = 11
            ''' <summary> 認証情報取得時エラー </summary>
            GETAUTH = 12
            ''' <summary> 認証情報機能一覧取得時エラー </summary>
            GETAUTH_CAPA = 13
            ''' <summary> 認証情報ユーザー一覧取得時エラー </summary>
            GETAUTH_USER = 14
            ''' <summary> 認証情報認証データ取得時エラー </summary>
            GETAUTH_USERAUTHDATA = 15
            ''' <summary> 認証情報機器設定取得時エラー </summary>
            GETAUTH_DEVICESETTING = 16
            ''' <summary> カウンター情報ユーザーカウント取得時エラー </summary>
            GETAUTH_USER_COUNTER = 17
            ''' <summary> カウンター情報部門管理カウント取得時エラー </summary>
            GETAUTH_TRACK = 18
            ''' <summary> カウンター情報部門管理トータルカウント取得時エラー </summary>
            GETAUTH_TRACK_COUNTER = 19
            ''' <summary> ボックスコンフィグ取得時エラー </summary>
            GET_BOX_CONFIG = 20
            ''' <summary> 日時設定取得時エラー </summary>
            GET_DATETIME = 21
            ''' <summary> 拡張情報取得時エラー </summary>
            GET_OPTION = 22
            ''' <summary> カウンタートータル情報取得時エラー </summary>
            GET_COUNTER_TOTAL = 23
            ''' <summary> カウンターサイズ情報取得時エラー </summary>
            GET_COUNTER_SIZE = 24
            ''' <summary> OpenAPIバージョン情報取得時エラー </summary>
            GET_OPENAPI_VERSION = 25
            ''' <summary> 機能レベル取得時エラー </summary>
            GET_OPERATION_LEVEL = 26
            ''' <summary> セキュリティー設定情報取得時エラー </summary>
            GET_SECURITY = 27
            ''' <summary> パワー設定情報取得時エラー </summary>
            GET_POWER = 28
            ''' <summary> 週間タイマー情報取得時エラー </summary>
            GET_WEEKLYTIMER = 29
            ''' <summary> 業務外時間設定情報取得時エラー </summary>
            GET_WORKINGDAY = 30
            ''' <summary> 参照ライセンス情報取得時エラー </summary>
            GET_REFERLICENCESETTING = 31
            ''' <summary> ネットワーク設定情報取得時エラー </summary>
            GET_NETWORKSETTING = 32
            ''' <summary> ボックス情報取得時エラー </summary>
            GET_BOX = 33
            ''' <summary> アンドロイドパネルパネル設定情報取得時エラー </summary>
            GET_ANDROIDPANEL = 34
            ''' <summary> 共通用紙設定情報取得時エラー </summary>
            GET_COMMONPAPERHANDLING = 35
            ''' <summary> 短縮登録時エラー </summary>
            REGIST_ABBR = 36
            ''' <summary> グループ短縮登録時エラー </summary>
            REGIST_GROUPABBR = 37
            ''' <summary> プログラムキー登録時エラー </summary>
            REGIST_PROGRAMKEY = 38
            ''' <summary> スキャン/ファックス設定登録時エラー </summary>
            REGIST_SCANSETTING = 39
            ''' <summary> 認証設定情報登録時エラー </summary>
            SET_AUTHSETTING = 40
            ''' <summary> 認証機器設定情報登録時エラー </summary>
            SET_AUTHDEVICESETTING = 41
            ''' <summary> 認証情報登録時エラー </summary>
            SET_USERAUTH = 42
            ''' <summary> カウンター情報ユーザーカウント登録時エラー </summary>
            SET_USERAUTH_COUNTER = 43
            ''' <summary> カウンター情報ユーザーカウントクリア時エラー </summary>
            SET_USERAUTH_COUNTER_CLEAR = 44
            ''' <summary> 認証データ登録時エラー </summary>
            SET_USERAUTH_DATA = 45
            ''' <summary> 認証データ削除時エラー </summary>
            DELETE_USERAUTH_DATA = 46
            ''' <summary> カウンター情報部門管理カウント登録時エラー </summary>
            SET_TRACK = 47
            ''' <summary> カウンター情報部門管理トータルカウント登録時エラー </summary>
            SET_TRACK_COUNTER = 48
            ''' <summary> カウンター情報部門管理トータルカウントクリア時エラー </summary>
            SET_TRACK_COUNTER_CLEAR = 49
            ''' <summary> 日時設定登録時エラー </summary>
            SET_DATETIME = 50
            ''' <summary> 固定的パーソナルファックス番号設定登録時エラー </summary>
            SET_PERMANENTFAX = 51
            ''' <summary> 参照ライセンス情報設定登録時エラー </summary>
            SET_REFERLICENCESETTING = 52
            ''' <summary> デバイス側のコンフィグが古い場合に発生する </summary>
            DEVICE_CINFIG_CONFLICT = 53
            ''' <summary> 短縮削除時エラー </summary>
            DELETE_ABBR = 54
            ''' <summary> グループ短縮登録削除時エラー </summary>
            DELETE_GROUP_ABBR = 55
            ''' <summary> プログラムキー削除時エラー </summary>
            DELETE_PROGRAMKEY = 56
            ''' <summary> 認証ユーザー削除時エラー </summary>
            DELETE_USER = 57
            ''' <summary> 部門管理削除時エラー </summary>
            DELETE_TRACK = 58
            ''' <summary> 認証データ競合エラー </summary>
            CONFLICT_AUTHDATA = 59
            ''' <summary> 認証サーバー競合エラー </summary>
            CONFLICT_AUTHSERVER = 60
            ''' <summary> 認証モード切り替えエラー </summary>
            CONFLICT_AUTHMODE_CHANGE = 61
            ''' <summary> 高セキュリティーモード設定競合エラー </summary>
            CONFLICT_SECURITY_MODE = 62
            ''' <summary> 市場のためのOGデータが取得できませんでした </summary>
            CONFLICT_MARKETAREA = 63

            ''' <summary> ボックスオーナー変更エラー </summary>
            CHANGE_BOX_OWNER = 64
            ''' <summary> パブリックユーザーボックス作成エラー </summary>
            CREATE_BOX_PUBLIC = 65
            ''' <summary> プライベートユーザーボックス作成エラー </summary>
            CREATE_BOX_PRIVATE = 66

            ''' <summary> バックアップファイル作成失敗 </summary>
            SAVE_BACKUP_ERROR = 67
            ''' <summary> ユーザーキャンセル </summary>
            USER_CANCEL = 68
            ''' <summary> デバイスロック </summary>
            DEVICE_LOCK = 69
            ''' <summary> デバイス非対応 </summary>
            NOT_SUPPORT_DEVICE = 70

            ''' <summary> ユビキタスプリントサーバー設定 </summary>
            GET_UBIQUITOUSPRINTSETTING = 71
            ''' <summary> その他のエラー </summary>
            UNKNOWN = 72

        End Enum

#End Region

    End Class

End Namespace


Namespace Data
#Region "Fault、Errorコード用定義クラス"
    ''' <summary>
    ''' The constructor creates Result, so a new CDetail never has Result as Nothing.
    ''' </summary>
    Public Class CDetail
        Public Result As CResult
        Public Sub New()
            Me.Result = New CResult
        End Sub
    End Class

    ''' <summary>
    ''' XmlRoot maps an XML root element named Fault onto CFault for XmlSerializer. The public
    ''' fields are matched by their names, such as faultcode and faultstring.
    ''' </summary>
    <System.Xml.Serialization.XmlRoot("Fault")> _
    Public Class CFault
        Public faultcode As String
        Public faultstring As String
        Public detail As CDetail
        Public ErrorList As CSetErrorList

        ''' <summary>
        ''' After New, detail and ErrorList are both present, so code reading an unfilled fault
        ''' finds empty objects rather than Nothing.
        ''' </summary>
        Public Sub New()
            Me.detail = New CDetail
            Me.ErrorList = New CSetErrorList
        End Sub
    End Class

    ''' <summary>
    ''' All four strings stay Nothing until assigned, because the constructor sets nothing.
    ''' </summary>
    Public Class CResult
        Public ResultInfo As String     '処理後の成功または失敗状態を表すの情報
        Public FaultRequest As String   'エラーの原因となったクライアントからのリクエスト
        Public ErrorDetails As String   'トラブルシューティングの手がかりとなる情報
        Public ErrorDescription As String   '"エラーの原因に関する補足的な情報","" が設定されます。
        Public Sub New()
        End Sub
    End Class

#End Region

#Region "一括設定／CSetResultMessage用定義クラス群"
    ''' <summary>
    ''' SetResult結果コードを保持するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSetErrorInfo
        ''' <summary>
        ''' Both fields start as String.Empty, so Equals on new instances compares empty strings
        ''' unless a setter stored Nothing.
        ''' </summary>
        Private myID As String = String.Empty
        Private mySetErrorCode As String = String.Empty

        ''' <summary>
        ''' The code value that marks a successful set result.
        ''' </summary>
        Public Const ErrorCode_Success As String = "Success"

        ''' <summary>エラー情報を特定するためのID</summary>
        Public Property ID() As String
            Get
                Return Me.myID
            End Get
            Set(ByVal value As String)
                Me.myID = value
            End Set
        End Property

        ''' <summary>エラーコード</summary>
        Public Property SetErrorCode() As String
            Get
                Return Me.mySetErrorCode
            End Get
            Set(ByVal value As String)
                Me.mySetErrorCode = value
            End Set
        End Property

        ''' <summary>
        ''' Builds a new instance with the same ID and code. Because strings are immutable, the copy
        ''' and the original cannot affect each other.
        ''' </summary>
        Public Function Copy() As CSetErrorInfo
            Dim newSetErrorInfo As New CSetErrorInfo
            With newSetErrorInfo
                .ID = Me.ID
                .SetErrorCode = Me.SetErrorCode
            End With
            Return newSetErrorInfo
        End Function

        ''' <summary>
        ''' Compares ID and SetErrorCode using exact, case-sensitive string equality. The argument
        ''' must not be Nothing. This is an overload and not an override of Object.Equals.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSetErrorInfo) As Boolean
            With objInfo
                If Me.ID.Equals(.ID) = False Then
                    Return False
                End If
                If Me.SetErrorCode.Equals(.SetErrorCode) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' SetErrorInfoのコレクションクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSetErrorList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' A typed view over CollectionBase.List. Reading casts each element to CSetErrorInfo, and
        ''' an index outside the list raises ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CSetErrorInfo
            Get
                Return CType(List(index), CSetErrorInfo)
            End Get
            Set(ByVal value As CSetErrorInfo)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the index at which the item was appended, for example 0 for the first item.
        ''' </summary>
        Public Function Add(ByVal value As CSetErrorInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' List.IndexOf uses Object.Equals, not the typed Equals overload, so it finds an item by
        ''' reference unless Object.Equals is overridden.
        ''' </summary>
        Public Function IndexOf(ByVal value As CSetErrorInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CSetErrorInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CSetErrorInfo)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Like IndexOf, this matches by Object.Equals, so an equal-valued copy made by
        ''' CSetErrorInfo.Copy is not found.
        ''' </summary>
        Public Function Contains(ByVal value As CSetErrorInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Each item is copied through CSetErrorInfo.Copy, so the new list holds separate objects
        ''' in the same order.
        ''' </summary>
        Public Function Copy() As CSetErrorList
            Dim newSetErrorList As New CSetErrorList
            For cnt As Integer = 0 To Me.Count - 1
                newSetErrorList.Add(Me.Item(cnt).Copy())
            Next
            Return newSetErrorList
        End Function

        ''' <summary>
        ''' Nothing or a different count gives False. Otherwise items are compared pairwise by
        ''' position, so the same items in another order, such as [A, B] against [B, A], are not
        ''' equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSetErrorList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For cnt As Integer = 0 To Me.Count - 1
                ' Calls the argument's item Equals with this list's item, so a Nothing item on
                ' either side raises instead of returning False.
                If objInfo.Item(cnt).Equals(Me.Item(cnt)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

    End Class
#End Region

End Namespace
