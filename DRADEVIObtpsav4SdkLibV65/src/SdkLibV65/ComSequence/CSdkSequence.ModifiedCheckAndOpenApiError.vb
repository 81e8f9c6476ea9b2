' Compares the device data captured before and after editing to find which settings changed. It
' also turns a stored fault reply into the last-error fields and a log entry, and it adds more
' device requests built the same way as the login and device-info calls. Each isModified function
' reads one branch of m_BeforeDeviceData and m_AfterDeviceData and returns True when that branch's
' Equals reports a difference. Failing requests store the reply's fault in m_Fault and most then
' call GetOpenApiError, which copies FaultRequest and ErrorDetails into LastOapError_FaultRequest
' and LastOapError_ErrorDetails for callers to inspect. Write requests need m_AuthKey and
' m_LockKey, and reads gated on m_SupportApiList need GetSupportMessage first.
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter
Imports System.Text

Namespace SdkLibV65.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region "メンバ宣言"

#End Region
#Region "変更チェック"
        ''' <summary>
        ''' Reports a change in the OpenAPI application list. As in every isModified check here,
        ''' both snapshots must be present, because a Nothing before value makes the Equals call
        ''' throw. How deep the comparison goes depends on the list type's Equals.
        ''' </summary>
        Protected Function isModifiedOpenapiAppList() As Boolean

            Dim before As COpenapiAppList = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList
            Dim after As COpenapiAppList = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList
            Return Not before.Equals(after)

        End Function

        ''' <summary>
        ''' Same before-and-after test for the OpenAPI application group list, under the same
        ''' Panel.OpenapiAppSetting branch.
        ''' </summary>
        Protected Function isModifiedOpenapiAppGroupList() As Boolean

            Dim before As COpenapiAppGroupList = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
            Dim after As COpenapiAppGroupList = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
            Return Not before.Equals(after)

        End Function

        ''' <summary>
        ''' Group affiliation is compared separately from the group list itself, so a change to one
        ''' does not mark the other as modified.
        ''' </summary>
        Protected Function isModifiedGroupAffiliationAppList() As Boolean

            Dim before As CGroupAffiliationAppList = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList
            Dim after As CGroupAffiliationAppList = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList
            Return Not before.Equals(after)

        End Function

        ''' <summary>
        ''' Compares the panel top menu list between the two snapshots.
        ''' </summary>
        Protected Function isModifiedPanelTopMenuList() As Boolean

            Dim before As CPanelTopMenuList = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList
            Dim after As CPanelTopMenuList = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList
            Return Not before.Equals(after)

        End Function

        ''' <summary>
        ''' Picks one network sub-setting by kind and compares its before and after values. A kind
        ''' with no Case leaves Result at its default False, so it is reported as unchanged.
        ''' Example: ENetworkKind.OpenApi compares OpenApiSetting, Filtering compares IPFiltering,
        ''' and SingleSignOn compares SingleSignOnService, whose property names differ from the enum
        ''' names.
        ''' </summary>
        Protected Function isModifiedNetworkSetting(ByVal kind As ENetworkKind) As Boolean

            Dim Result As Boolean
            Dim before As CDeviceNetworkSetting = m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting
            Dim after As CDeviceNetworkSetting = m_AfterDeviceData.DeviceAdminSetting.NetworkSetting

            Select Case kind

                Case ENetworkKind.Snmp
                    Result = Not before.Snmp.Equals(after.Snmp)
                Case ENetworkKind.TcpipGeneral
                    Result = Not before.TcpipGeneral.Equals(after.TcpipGeneral)
                Case ENetworkKind.Lpr
                    Result = Not before.Lpr.Equals(after.Lpr)
                Case ENetworkKind.RawPort
                    Result = Not before.RawPort.Equals(after.RawPort)
                Case ENetworkKind.Ipp
                    Result = Not before.Ipp.Equals(after.Ipp)
                Case ENetworkKind.Ftpd
                    Result = Not before.Ftpd.Equals(after.Ftpd)
                Case ENetworkKind.FtpClient
                    Result = Not before.FtpClient.Equals(after.FtpClient)
                Case ENetworkKind.Http
                    Result = Not before.Http.Equals(after.Http)
                Case ENetworkKind.MailSend
                    Result = Not before.MailSend.Equals(after.MailSend)
                Case ENetworkKind.MailReceive
                    Result = Not before.MailReceive.Equals(after.MailReceive)
                Case ENetworkKind.Slp
                    Result = Not before.Slp.Equals(after.Slp)
                Case ENetworkKind.Ldap
                    Result = Not before.Ldap.Equals(after.Ldap)
                Case ENetworkKind.Ssl
                    Result = Not before.Ssl.Equals(after.Ssl)
                Case ENetworkKind.OpenApi
                    Result = Not before.OpenApiSetting.Equals(after.OpenApiSetting)

                Case ENetworkKind.Filtering
                    Result = Not before.IPFiltering.Equals(after.IPFiltering)

                Case ENetworkKind.Ntp
                    Result = Not before.Ntp.Equals(after.Ntp)

                Case ENetworkKind.WindowsNetwork
                    Result = Not before.WindowsNetwork.Equals(after.WindowsNetwork)

                Case ENetworkKind.TcpSocket
                    Result = Not before.TcpSocket.Equals(after.TcpSocket)
                Case ENetworkKind.Bonjour
                    Result = Not before.Bonjour.Equals(after.Bonjour)

                Case ENetworkKind.MailReceiveSmtp
                    Result = Not before.MailReceiveSmtp.Equals(after.MailReceiveSmtp)

                Case ENetworkKind.Smime
                    Result = Not before.Smime.Equals(after.Smime)

                Case ENetworkKind.WebDav
                    Result = Not before.WebDav.Equals(after.WebDav)

                Case ENetworkKind.WebService
                    Result = Not before.WebService.Equals(after.WebService)

                Case ENetworkKind.SingleSignOn
                    Result = Not before.SingleSignOnService.Equals(after.SingleSignOnService)

            End Select

            Return Result

        End Function

        Protected Function isModifiedTsiSetting() As Boolean

            Dim before As CTsi = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Tsi
            Dim after As CTsi = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Tsi
            Return Not before.Equals(after)

        End Function

        ''' <summary>
        ''' Program page names live under Address rather than DeviceAdminSetting, unlike the other
        ''' compared branches.
        ''' </summary>
        Protected Function isModifiedProgramPageName() As Boolean

            Dim before As CProgramPageNameInf = m_BeforeDeviceData.Address.ProgramPageNameInf
            Dim after As CProgramPageNameInf = m_AfterDeviceData.Address.ProgramPageNameInf
            Return Not before.Equals(after)

        End Function

        ''' <summary>
        ''' Compares the common paper handling block under PermanentSetting.
        ''' </summary>
        Protected Function isModifiedCommonPaperHandlingSetting() As Boolean

            Dim before As CCommonPaperHandling = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.CommonPaperHandling
            Dim after As CCommonPaperHandling = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.CommonPaperHandling
            Return Not before.Equals(after)

        End Function

#End Region

#Region "ロフォーム先頭デバイスエラーコード取得・判断"
        ''' <summary>
        ''' Copies the stored fault's request and error details into the last-error fields and logs
        ''' them with the details attached. Returns True only when m_Fault is present. The detail
        ''' and Result levels are not null-checked, so a fault without them throws to the caller.
        ''' </summary>
        Protected Function GetLastOpenApiError() As Boolean
            '結果がある場合は判定する
            If Not m_Fault Is Nothing Then

                LastOapError_FaultRequest = m_Fault.detail.Result.FaultRequest
                LastOapError_ErrorDetails = m_Fault.detail.Result.ErrorDetails

                Log("GetLastOpenApiErrorWithErrorCode", True, LastOapError_ErrorDetails)
            Else
                Log("GetLastOpenApiError", False)
                Return False
            End If

            '※エラーコードは呼び元で判断(Return)する
            Return True

        End Function

#End Region

        ''' <summary>
        ''' True only when the text parses as an IP address in the IPv6 family. An IPv4 literal
        ''' gives False, and a host name or Nothing fails TryParse and also gives False. It is
        ''' Shared because it uses no instance state, and any exception becomes False.
        ''' </summary>
        Private Shared Function IsV6Address(ByVal source As String) As Boolean

            Try
                Dim targetIP As System.Net.IPAddress = System.Net.IPAddress.None

                If System.Net.IPAddress.TryParse(source, targetIP) Then
                    Return targetIP.AddressFamily = Net.Sockets.AddressFamily.InterNetworkV6
                End If

                Return False

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Called on most failure paths right after m_Fault is set. Besides filling the last-error
        ''' fields, it logs the fault code, the error details and the description, using an empty
        ''' string when the description is Nothing. When no fault is stored, for example because
        ''' GetFault found none in the reply, it logs GetLastOpenApiError and returns False.
        ''' </summary>
        Protected Function GetOpenApiError() As Boolean
            '結果がある場合は判定する
            If Not m_Fault Is Nothing Then
                '-------------------------------------------------
                ' エラーがあった場合、
                '-------------------------------------------------
                LastOapError_FaultRequest = m_Fault.detail.Result.FaultRequest
                LastOapError_ErrorDetails = m_Fault.detail.Result.ErrorDetails  'UT用に追記

                Dim ErrorDescription As String = ""
                If Not m_Fault.detail.Result.ErrorDescription Is Nothing Then
                    ErrorDescription = m_Fault.detail.Result.ErrorDescription
                End If
                Log("GetOpenApiErrorWithErrorDetails", True, New Object() {m_Fault.faultcode, LastOapError_ErrorDetails, ErrorDescription})
            Else
                Log("GetLastOpenApiError", False)
                Return False
            End If

            Return True
        End Function

#Region "操作レベルを変更"
        ''' <summary>
        ''' Reports whether the operation level block differs between the snapshots.
        ''' </summary>
        Protected Function isModifiedOperationLevel() As Boolean

            Dim before As COperationLevel = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel
            Dim after As COperationLevel = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel
            Return Not before.Equals(after)

        End Function

        ''' <summary>
        ''' Writes the operation level from m_targetDevice.DeviceData while the device lock is held.
        ''' The builder also receives whether the security level is high, so the same operation
        ''' level can produce different XML. A Nothing block returns True without sending a request.
        ''' </summary>
        Public Function WriteOperationLevelSetting() As Boolean

            Dim lNetworkType As Integer = 0
            Dim lNetworkSettings As Integer = 0

            '操作レベル変更なしの場合は終了
            If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel Is Nothing) Then Return True

            Try
                Dim OperationLevelMessage As String = CMessageUtility.GetPermanentSettingOperationLevelMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel _
                                                                                                         , m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh() _
                                                                                                         )
                Dim Data As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>OperationLevel</RequestItem>" _
                                            & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>",
                                            m_AuthKey, m_LockKey, OperationLevelMessage)

                myLogger.XmlLog("WriteOperationLevelSetting_In", Data)
                ' lNetworkType and lNetworkSettings are both zero here. They go into the same two
                ' integer arguments that the other requests fill with sessionId and requestId.
                Dim Ret As String = m_Req.Request("AppReqSetDevicePermanentSetting", lNetworkType, lNetworkSettings, Data)
                myLogger.XmlLog("WriteOperationLevelSetting_Out", Ret)
                m_Response = Ret
                If CMessageUtility.IsAck(Ret, m_MessageNamespace) Then
                    Log("WriteOperationLevelSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(Ret, m_MessageNamespace)
                    GetOpenApiError()
                    Log("WriteOperationLevelSetting", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                Log("WriteSystemSetting", False)
                Return False
            End Try

        End Function

#End Region

        ''' <summary>
        ''' Skipped with True unless the device lists AppReqGetEnableFunctionInfo2. The request
        ''' carries the serial number already held in DeviceGeneralInfo, sent exactly as stored. The
        ''' parsed result goes into AdminDeviceInfo.EnableFunctionInfo2, and a False from
        ''' SetEnableFunctionInfo2 fails the call without setting m_Fault.
        ''' </summary>
        Public Function GetEnableFunctionInfo2() As Boolean

            If Not m_SupportApiList.Contains("AppReqGetEnableFunctionInfo2") Then Return True

            'PostData設定
            Dim SerialNumber As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.SerialNumber
            Dim Data As String = String.Format("<AppReqGetEnableFunctionInfo2><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><DeviceSerialNumber>{1}</DeviceSerialNumber></AppReqGetEnableFunctionInfo2>", m_AuthKey, SerialNumber)
            Dim lNetworkType As Integer = 0
            Dim lNetworkSettings As Integer = 0

            Try
                '電文LOG開始
                myLogger.XmlLog("AppReqGetEnableFunctionInfo2_In", Data)

                'Post送信
                Dim Ret As String = m_Req.Request("AppReqGetEnableFunctionInfo2", lNetworkType, lNetworkSettings, Data)

                '電文LOG終了
                myLogger.XmlLog("AppReqGetEnableFunctionInfo2_Out", Ret)
                m_Response = Ret
                If CMessageUtility.IsAck(Ret, m_MessageNamespace) Then
                    'EnableFunctionInfo2設定反映
                    If Not CMessageUtility.SetEnableFunctionInfo2(Ret, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.EnableFunctionInfo2) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(Ret, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

#Region "LANの項目（現US機およびBT機ON/OFF状況）取得"
        ''' <summary>
        ''' Reads the IEEE 802.1X block into the network setting of DeviceDataB02. Any result from
        ''' SetIeee8021xSettingEnable is not used, so an acknowledged reply always gives True.
        ''' </summary>
        Public Function GetDeviceInfoDetail_Ieee8021x() As Boolean
            'PostData設定
            Dim Data As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ieee8021x</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim lNetworkType As Integer = 0
            Dim lNetworkSettings As Integer = 0

            Try
                '電文LOG開始
                myLogger.XmlLog("GetDeviceInfoDetail_Ieee8021x_In", Data)

                'Post送信
                Dim Ret As String = m_Req.Request("AppReqGetDeviceInfoDetail", lNetworkType, lNetworkSettings, Data)

                '電文LOG終了
                myLogger.XmlLog("GetDeviceInfoDetail_Ieee8021x_Out", Ret)
                m_Response = Ret
                If CMessageUtility.IsAck(Ret, m_MessageNamespace) Then
                    'Ieee8021x設定反映
                    CMessageUtility.SetIeee8021xSettingEnable(Ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(Ret, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads the certificate verification block into the same network setting object as the
        ''' 802.1X read. Here too an acknowledged reply gives True whatever the parser does.
        ''' </summary>
        Public Function GetDeviceInfoDetail_CertificateVerification() As Boolean
            'PostData設定
            Dim Data As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>CertificateVerification</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim lNetworkType As Integer = 0
            Dim lNetworkSettings As Integer = 0

            Try
                '電文LOG開始
                myLogger.XmlLog("GetDeviceInfoDetail_CertificateVerificationSetting_In", Data)

                'Post送信
                Dim Ret As String = m_Req.Request("AppReqGetDeviceInfoDetail", lNetworkType, lNetworkSettings, Data)

                '電文LOG終了
                myLogger.XmlLog("GetDeviceInfoDetail_CertificateVerificationSetting_Out", Ret)
                m_Response = Ret
                If CMessageUtility.IsAck(Ret, m_MessageNamespace) Then
                    'CertificateVerification設定反映
                    CMessageUtility.SetCertificateVerificationSettingEnable(Ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(Ret, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends the IEEE 802.1X setting built from DeviceData through AppReqSetDeviceInfoDetail,
        ''' together with m_AuthKey and m_LockKey, so EnterDeviceLock must have succeeded first.
        ''' </summary>
        Public Function WriteNetworkIeee8021x() As Boolean

            Dim lNetworkType As Integer = 0
            Dim lNetworkSettings As Integer = 0

            Try
                Dim ModifiedIeee8021xCommand As String = _
                    CMessageUtility.GetDeviceNetworkSetting_Ieee8021x(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

                Dim Data As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ieee8021x</RequestItem>" _
                    & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                                                    m_AuthKey, m_LockKey, ModifiedIeee8021xCommand)

                myLogger.XmlLog("WriteNetworkIeee8021x_In", Data)
                Dim Ret As String = m_Req.Request("AppReqSetDeviceInfoDetail", lNetworkType, lNetworkSettings, Data)
                myLogger.XmlLog("WriteNetworkIeee8021x_Out", Ret)
                m_Response = Ret
                If CMessageUtility.IsAck(Ret, m_MessageNamespace) Then
                    Log("WriteNetworkWindowsNetwork", True)
                Else
                    ' Reading the fault is wrapped on its own, so a reply whose fault cannot be
                    ' parsed still reaches the failure log entry below and returns False.
                    Try
                        m_Fault = CMessageUtility.GetFault(Ret, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    Log("WriteNetworkWindowsNetwork", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                Log("WriteNetworkWindowsNetwork", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends the certificate verification setting built from DeviceData, with the same lock
        ''' requirement and the same failure handling as the 802.1X write.
        ''' </summary>
        Public Function WriteNetworkCertificateVerification() As Boolean

            Dim lNetworkType As Integer = 0
            Dim lNetworkSettings As Integer = 0

            Try
                Dim ModifiedCrtificateVerificationCommand As String = _
                  CMessageUtility.GetDeviceNetworkSetting_CertificateVerification(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

                Dim Data As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>CertificateVerification</RequestItem>" _
                    & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                                                    m_AuthKey, m_LockKey, ModifiedCrtificateVerificationCommand)

                myLogger.XmlLog("WriteNetworkCertificateVerification_In", Data)
                Dim Ret As String = m_Req.Request("AppReqSetDeviceInfoDetail", lNetworkType, lNetworkSettings, Data)
                myLogger.XmlLog("WriteNetworkCertificateVerification_Out", Ret)
                m_Response = Ret
                If CMessageUtility.IsAck(Ret, m_MessageNamespace) Then
                    Log("WriteNetworkWindowsNetwork", True)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(Ret, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    Log("WriteNetworkWindowsNetwork", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                Log("WriteNetworkWindowsNetwork", False)
                Return False
            End Try
        End Function


#End Region

        ''' <summary>
        ''' Returns the biometric device type and passes its size back through nSize. Au101 gives
        ''' 376 and Au102 gives 536. Any other value, including Nothing, which = compares as an
        ''' empty string, becomes Au101 with 376, so callers always get one of the two known types.
        ''' </summary>
        Protected Function GetBioAuthType(ByRef nSize As Integer) As String
            Dim ret As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
            If (ret = "Au101") Then
                nSize = 376
            ElseIf (ret = "Au102") Then
                nSize = 536
            Else
                ret = "Au101"
                nSize = 376
            End If
            Return ret
        End Function

        ''' <summary>
        ''' True only when the stored fault's ErrorDetails equals E_GENERALBREACHPASSWORDRULES. Each
        ''' level of m_Fault is null-checked first and any exception is swallowed, so no fault, or a
        ''' different fault, gives False.
        ''' </summary>
        Public ReadOnly Property CanContinueBoxChange() As Boolean
            Get

                Try
                    If (Not m_Fault Is Nothing) AndAlso (Not m_Fault.detail Is Nothing) AndAlso (Not m_Fault.detail.Result Is Nothing) AndAlso (E_GENERALBREACHPASSWORDRULES.Equals(m_Fault.detail.Result.ErrorDetails)) Then
                        Return True
                    End If
                Catch ex As Exception

                End Try

                Return False
            End Get
        End Property

        ''' <summary>
        ''' Returns the name cut to at most 20 Shift-JIS bytes without splitting a character.
        ''' Nothing or an empty string gives an empty string.
        ''' </summary>
        Private Function GetBoxNameToUserName(ByVal BoxNameToUserName As String) As String
            'パスワードルールに違反した場合はｐｇ名をユーザ名とする
            If (BoxNameToUserName IsNot Nothing) AndAlso (BoxNameToUserName.Length > 0) Then
                ' Names that are already short enough come back unchanged; for example, 20
                ' single-byte characters count as exactly 20 bytes.
                If (System.Text.Encoding.GetEncoding("SHIFT-JIS").GetByteCount(BoxNameToUserName) <= 20) Then                 'UT追加用に条件文の否定(<=)以外を(>)に変更
                    Return BoxNameToUserName

                Else
                    Dim PreBoxNameToUserName As String = ""                 'UT追加用に追記 
                    Dim PostBoxNameToUserName As String = ""                'UT追加用に追記   
                    Dim memorizeByteSum As Integer = 0 'UT追加用に追記
                    ' Characters are added one at a time, with memorizeByteSum as the index of the
                    ' next one. Because the input is over 20 bytes, the count reaches 20 before
                    ' the characters run out. Example: 19 single-byte characters followed by one
                    ' double-byte character count 19, then 21, so the 19-character prefix is
                    ' returned.
                    While (System.Text.Encoding.GetEncoding("SHIFT-JIS").GetByteCount(PostBoxNameToUserName) < 20)     'UT追加用に条件文変更(<=→<)
                        PreBoxNameToUserName = PostBoxNameToUserName                'UT追加用に追記
                        PostBoxNameToUserName &= BoxNameToUserName.Substring(memorizeByteSum, 1)
                        ' The count can exceed 20 only when the last character added took two
                        ' bytes, because the loop runs only while the count is below 20.
                        If (System.Text.Encoding.GetEncoding("SHIFT-JIS").GetByteCount(PostBoxNameToUserName) > 20) Then     'UT追加用に条件文追加
                            Return PreBoxNameToUserName                 'UT追加用に追記
                        End If
                        memorizeByteSum += 1                       'UT追加用に追記
                    End While

                    ' Reached when the prefix lands on exactly 20 bytes.
                    Return PostBoxNameToUserName                                                                'UT追加用に追記
                End If
            End If

            Return ""
        End Function

        ''' <summary>
        ''' Reads the system connection details into DeviceDetailInfo.SystemConnection. As with the
        ''' 802.1X read, an acknowledged reply gives True whatever the parser does.
        ''' </summary>
        Public Function GetDeviceInfoDetail_SystemConnection() As Boolean
            'PostData設定
            Dim Data As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>SystemConnection</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim lNetworkType As Integer = 0
            Dim lNetworkSettings As Integer = 0

            Try
                '電文LOG開始
                myLogger.XmlLog("GetDeviceInfoDetail_SystemConnectionSetting_In", Data)

                'Post送信
                Dim Ret As String = m_Req.Request("AppReqGetDeviceInfoDetail", lNetworkType, lNetworkSettings, Data)

                '電文LOG終了
                myLogger.XmlLog("GetDeviceInfoDetail_SystemConnectionSetting_Out", Ret)
                m_Response = Ret
                If CMessageUtility.IsAck(Ret, m_MessageNamespace) Then
                    'SystemConnection設定反映
                    CMessageUtility.SetSystemConnectionSetting(Ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SystemConnection)
                Else
                    m_Fault = CMessageUtility.GetFault(Ret, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' This test is the reverse of the other support checks: a device that lists AppReqGetWsdl
        ''' skips this read and returns True, and only other devices are asked for Bmlinks.
        ''' m_SupportApiList must already be filled, and the check runs outside the Try.
        ''' </summary>
        Public Function GetDeviceInfoDetail_Bmlinks() As Boolean

            If m_SupportApiList.Contains("AppReqGetWsdl") Then Return True

            'PostData設定
            Dim Data As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Bmlinks</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim lNetworkType As Integer = 0
            Dim lNetworkSettings As Integer = 0

            Try
                '電文LOG開始
                myLogger.XmlLog("GetDeviceInfoDetail_BmlinksSetting_In", Data)

                'Post送信
                Dim Ret As String = m_Req.Request("AppReqGetDeviceInfoDetail", lNetworkType, lNetworkSettings, Data)

                '電文LOG終了
                myLogger.XmlLog("GetDeviceInfoDetail_BmlinksSetting_Out", Ret)
                m_Response = Ret
                If CMessageUtility.IsAck(Ret, m_MessageNamespace) Then
                    'Bmlinks設定反映
                    CMessageUtility.SetBmlinksSetting(Ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.BmlinksSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(Ret, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Follows the same AppReqGetWsdl rule as the Bmlinks read, and stores the result in the
        ''' network setting's SsdpSetting.
        ''' </summary>
        Public Function GetDeviceInfoDetail_Ssdp() As Boolean

            If m_SupportApiList.Contains("AppReqGetWsdl") Then Return True

            'PostData設定
            Dim Data As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ssdp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim lNetworkType As Integer = 0
            Dim lNetworkSettings As Integer = 0

            Try
                '電文LOG開始
                myLogger.XmlLog("GetDeviceInfoDetail_Ssdp_In", Data)

                'Post送信
                Dim Ret As String = m_Req.Request("AppReqGetDeviceInfoDetail", lNetworkType, lNetworkSettings, Data)

                '電文LOG終了
                myLogger.XmlLog("GetDeviceInfoDetail_Ssdp_Out", Ret)
                m_Response = Ret
                If CMessageUtility.IsAck(Ret, m_MessageNamespace) Then
                    'Ssdp設定反映
                    CMessageUtility.SetSsdpSetting(Ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.SsdpSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(Ret, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

    End Class

End Namespace
