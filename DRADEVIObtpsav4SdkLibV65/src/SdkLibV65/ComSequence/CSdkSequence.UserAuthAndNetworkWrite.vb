' Partial members of CSdkSequence that push edited user-authentication entries and network
' settings to a device as XML requests. Each write builds an XML fragment with
' Utility.CMessageUtility, wraps it in a request carrying m_AuthKey and m_LockKey, sends it
' through m_Req.Request, and logs both the request and the response. Every response is kept in
' m_Response. On a non-ack, the fault is parsed into m_Fault and GetOpenApiError is called.
' WriteNetworkSetting runs the per-kind network writers in a fixed order and stops at the first
' failure, so the auth and lock keys must already be set before any of these calls.
Option Strict Off

Imports DRADEVIO.bt.psa.v4.SdkLibV65.Logger
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV65

Namespace SdkLibV65.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "メンバー"
        '基本情報

#End Region

#Region "イベント"
        '実行中ステータスイベントハンドラー
#End Region

#Region "基本認証"
        ''' <summary>
        ''' Sends only the user entries whose EditFlag is Modified, with Auto fixed to false and
        ''' OverWrite fixed to true, so each entry keeps the authentication number it already has.
        ''' Returns True without sending anything when the user service is unsupported. Also returns
        ''' True when there are no entries or when no entry is flagged.
        ''' </summary>
        Public Function WriteUserAuthSettingForUpdate(ByVal _UserInfoCollection As Device.UserAuth.CUserInfoCollection, ByVal _AuthMode As DataObjectV65.Device.UserAuth.Parameter.CAuthMode) As Boolean
            If isSupportUser() = False Then    'Userサービスサポートしていないときは処理抜ける
                Return True
            End If
            ' A Nothing or empty collection counts as success, so callers cannot tell it apart
            ' from a completed write.
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If
            Dim _intSleepTime As Integer = 0 '連続送信時の間隔
            ' Each request gets a 1000 timeout argument and no delay between consecutive sends,
            ' unlike the network writers below, which pass 0 for both.
            Dim _intTimeOut As Integer = 1000
            Dim _authNoAuto As Boolean = False
            Dim _authNoOverWrite As Boolean = True
            Dim _OkCount As Integer = 0
            Try
                For i As Integer = 0 To _UserInfoCollection.Count - 1
                    Dim _UserInfo As DataObjectV65.Device.UserAuth.CUserInfo = _UserInfoCollection.Item(i)
                    ' Both operands test the same value, so only Modified entries reach the
                    ' request. Other flags are skipped silently and do not affect the result.
                    If _UserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified OrElse _
                        _UserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified Then
                        Dim _xmlMessage As String = Utility.CMessageUtility.GetAuthUserSettingMessage(_UserInfo.AuthUserSetting, m_MessageNamespace, isSupportUserAuthAndTrack, IsDeletePassword(_AuthMode))
                        ' The same AppReqSetUserAuthSetting envelope as registration, but Auto and
                        ' OverWrite keep the constant values set above.
                        Dim _reqMsg As String = System.String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>", m_AuthKey, _authNoAuto.ToString.ToLower, _authNoOverWrite.ToString.ToLower, m_LockKey, _xmlMessage) '20120830 lockkey対象
                        Me.myLogger.XmlLog("WriteUserAuthSettingForUpdate_In", _reqMsg)
                        Dim _resMsg As String = m_Req.Request("AppReqSetUserAuthSetting", _intSleepTime, _intTimeOut, _reqMsg)
                        Me.myLogger.XmlLog("WriteUserAuthSettingForUpdate_Out", _resMsg)
                        ' m_Response is overwritten on every send, so after the loop it holds only
                        ' the last device response.
                        Me.m_Response = _resMsg
                        If Utility.CMessageUtility.IsAck(_resMsg, m_MessageNamespace) Then
                            _OkCount = _OkCount + 1
                            ' The log entry uses the RegistUserAuthSetting name for both update
                            ' and registration, so log lines alone do not show which path ran.
                            log("RegistUserAuthSetting", True, _UserInfo.AuthUserSetting.UserName)
                        Else
                            ' Fault parsing errors are swallowed so that a malformed error
                            ' response still leads to the False return below rather than to the
                            ' outer catch.
                            Try
                                m_Fault = Utility.CMessageUtility.GetFault(_resMsg, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                            End Try
                            Dim _faultDetail As String = ""
                            If Not m_Fault Is Nothing Then
                                _faultDetail = m_Fault.detail.Result.ErrorDetails
                            End If
                            log("RegistUserAuthSetting", False, _UserInfo.AuthUserSetting.UserName)
                            ' Stops at the first rejected entry. Entries already acknowledged stay
                            ' written on the device, and later entries are never sent.
                            Return False
                        End If
                    End If
                Next
                Return True
            Catch ex As Exception
                Return False
            Finally
            End Try
        End Function

        ''' <summary>
        ''' Registers every entry in the collection, whatever its edit flag. The Auto and OverWrite
        ''' choice depends on whether the entry's AuthNo passes isGoodId. A progress event is raised
        ''' before each send. The number the device acknowledges is written back into the
        ''' collection. The same early True returns and stop-at-first-failure rule apply as in the
        ''' update method.
        ''' </summary>
        Public Function RegistUserAuthSetting(ByVal _UserInfoCollection As Device.UserAuth.CUserInfoCollection, ByVal _AuthMode As DataObjectV65.Device.UserAuth.Parameter.CAuthMode) As Boolean

            If isSupportUser() = False Then    'Userサービスサポートしていないときは処理抜ける
                Return True
            End If
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If
            Dim _intSleepTime As Integer = 0 '連続送信時の間隔
            Dim _intTimeOut As Integer = 1000
            Dim _authNoAuto As Boolean = False
            Dim _authNoOverWrite As Boolean = True
            Dim _OkCount As Integer = 0
            ' The progress text is this resource message followed by the one-based position and
            ' "/count". For example, with 5 entries, the third send (i = 2) reports the message
            ' followed by "3/5", because i + 1 binds tighter than the & concatenation.
            Dim _resStrNowExcuting As String = Logger.CResourceUtility.GetResourceMessage("RegistUserAuthSettingMsg")
            Dim _resStrSlash As String = "/" & _UserInfoCollection.Count

            Try
                For i As Integer = 0 To _UserInfoCollection.Count - 1

                    Dim _UserInfo As DataObjectV65.Device.UserAuth.CUserInfo = _UserInfoCollection.Item(i)

                    ' An AuthNo that fails isGoodId asks the device to assign a number (Auto true,
                    ' OverWrite false). A valid one is sent as given, with overwriting allowed.
                    ' Both flags are set again on every pass, so one entry's choice never carries
                    ' over to the next.
                    If isGoodId(_UserInfo.AuthUserSetting.AuthNo) = False Then
                        _authNoAuto = True
                        _authNoOverWrite = False
                        ' The caller's entry is changed here before sending, so the "0" stays in
                        ' the collection even if the request later fails.
                        _UserInfo.AuthUserSetting.AuthNo = "0"  '保存データに認証No.がないため"0"のまま
                    Else
                        _authNoAuto = False
                        _authNoOverWrite = True
                    End If

                    ' Raised before the request, so listeners see the position of the entry being
                    ' attempted, not the one just completed.
                    RaiseEvent NowExcutingStatus(_resStrNowExcuting & i + 1 & _resStrSlash)

                    Dim _xmlMessage As String = Utility.CMessageUtility.GetAuthUserSettingMessage(_UserInfo.AuthUserSetting, m_MessageNamespace, isSupportUserAuthAndTrack, IsDeletePassword(_AuthMode))
                    Dim _reqMsg As String = System.String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>", m_AuthKey, _authNoAuto.ToString.ToLower, _authNoOverWrite.ToString.ToLower, m_LockKey, _xmlMessage)
                    Me.myLogger.XmlLog("RegistUserAuthSetting_In", _reqMsg)   'xmlログ出力
                    Dim _resMsg As String = m_Req.Request("AppReqSetUserAuthSetting", _intSleepTime, _intTimeOut, _reqMsg)
                    Me.myLogger.XmlLog("RegistUserAuthSetting_Out", _resMsg)
                    Me.m_Response = _resMsg
                    If Utility.CMessageUtility.IsAck(_resMsg, m_MessageNamespace) Then
                        _OkCount = _OkCount + 1
                        ' The acknowledged response supplies the AuthNo now used on the device,
                        ' replacing the "0" placeholder or the value sent. Entries registered
                        ' before a later failure keep their updated numbers.
                        _UserInfoCollection.Item(i).AuthUserSetting.AuthNo = Utility.CMessageUtility.GetAuthNo(_resMsg, m_MessageNamespace)
                        log("RegistUserAuthSetting", True, _UserInfo.AuthUserSetting.UserName)
                    Else
                        Try
                            m_Fault = Utility.CMessageUtility.GetFault(_resMsg, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try
                        Dim _faultDetail As String = ""
                        If Not m_Fault Is Nothing Then
                            _faultDetail = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("RegistUserAuthSetting", False, _UserInfo.AuthUserSetting.UserName)
                        ' Returns on the first rejected entry. The earlier entries are already
                        ' registered and their AuthNo values updated, so a retry with the same
                        ' collection resends them with the numbers the device assigned.
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                Return False
            Finally
            End Try
        End Function
#End Region

#Region "ネットワーク設定一括登録"
        ''' <summary>
        ''' Writes each network area that isModifiedNetworkSetting reports as changed, in the fixed
        ''' order below. Each writer sends its own request. The first writer that returns False
        ''' makes this return False, and no later area is written, so the areas before it stay
        ''' applied on the device. Unchanged areas are skipped. If nothing changed, the result is
        ''' True.
        ''' </summary>
        Protected Function WriteNetworkSetting() As Boolean
            If isModifiedNetworkSetting(ENetworkKind.Snmp) Then
                If WriteNetworkSnmpSetting() = False Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.TcpipGeneral) Then
                If WriteNetworkTcpipGeneralSequence() = False Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.Lpr) Then
                If WriteNetworkLpr() = False Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.RawPort) Then
                If WriteNetworkRawPort() = False Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.Ipp) Then
                If WriteNetworkIpp() = False Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.Ftpd) Then
                If WriteNetworkFtpd() = False Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.FtpClient) Then
                If WriteNetworkFtpClient() = False Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.Http) Then
                If WriteNetworkHttp() = False Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.MailSend) Then
                If WriteNetworkMailSend() = False Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.MailReceive) Then
                ' When a forced box is enabled by name only (no number), the public box has to
                ' exist before the mail receive settings that refer to it are written.
                If m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.IsEnable = True Then
                    ' And does not short-circuit, so both the number and the name are read here,
                    ' and neither may be Nothing when the box is enabled.
                    If m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber.Length = 0 And m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationName.Length > 0 Then
                        Dim _boxinfo As New DataObjectV65.Device.Box.CBoxInfo
                        Dim _UserBoxList As New DataObjectV65.Device.Box.CUserBoxList
                        _boxinfo.ComInf.BoxName = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationName
                        _boxinfo.IsGenFormatAutoCnv = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.IsGenFormatAutoCnv
                        _UserBoxList.Add(_boxinfo)
                        ' A one-item list holding the named box is passed with the designation
                        ' number exactly as stored, which is empty on this path.
                        If CreatePublicBox(_UserBoxList, m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber) = False Then
                            ' Only this failure sets LastError here. Failures of the individual
                            ' writers leave LastError as they found it.
                            LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                            Return False
                        End If
                    End If
                End If
                ' Runs whether or not a box was created, as long as box creation did not fail.
                If WriteNetworkMailReceive() = False Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.Slp) Then
                If WriteNetworkSlp() = False Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.Ldap) Then
                If WriteNetworkLdap() = False Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.OpenApi) Then
                If WriteNetworkOpenApi() = False Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.Filtering) Then
                If WriteNetworkFiltering() = False Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.Ntp) Then
                If WriteNetworkNtp() = False Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.WindowsNetwork) Then
                If WriteNetworkWindowsNetwork() = False Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.TcpSocket) Then
                If WriteNetworkTcpSocket() = False Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.Bonjour) Then
                If WriteNetworkBonjour() = False Then
                    Return False
                End If
            End If
            'SMTP受信
            If isModifiedNetworkSetting(ENetworkKind.MailReceiveSmtp) Then
                If WriteNetworkMailReceiveSmtp() = False Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.Smime) Then
                If WriteNetworkSmime() = False Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.WebDav) Then
                If WriteNetworkWebDav() = False Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.WebService) Then
                If WriteNetworkWebService() = False Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.SingleSignOn) Then
                If WriteNetworkSingleSignOnService() = False Then
                    Return False
                End If
            End If

            ' Reached only when every modified area was acknowledged, or when no area was
            ' modified.
            Return True

        End Function

        ''' <summary>
        ''' Sends the Bonjour part of the target device's network settings. The generated fragment
        ''' is placed directly after LockKey, without an enclosing element.
        ''' </summary>
        Public Function WriteNetworkBonjour() As Boolean
            Dim _intSleepTime As Integer = 0
            ' Zero is passed for both the delay and the timeout arguments, the same as in every
            ' network writer in this file.
            Dim _intTimeOut As Integer = 0
            Try
                Dim _xmlMessage As String = Utility.CMessageUtility.GetDeviceNetworkSetting_Bonjour(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                Dim _reqMsg As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Bonjour</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, _xmlMessage)
                myLogger.XmlLog("WriteNetworkBonjour_In", _reqMsg)
                Dim _resMsg As String = m_Req.Request("AppReqSetDeviceInfoDetail", _intSleepTime, _intTimeOut, _reqMsg)
                myLogger.XmlLog("WriteNetworkBonjour_Out", _resMsg)
                m_Response = _resMsg
                If Utility.CMessageUtility.IsAck(_resMsg, m_MessageNamespace) Then
                    log("WriteNetworkBonjour", True)
                Else
                    Try
                        ' The fault is parsed from m_Response, which was just set to this
                        ' response. Parse errors are ignored, so m_Fault may keep a value from an
                        ' earlier failure.
                        m_Fault = Utility.CMessageUtility.GetFault(m_Response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkBonjour", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Exceptions are turned into False without a log entry, so WriteNetworkSetting
                ' stops here just as it does on a rejected response.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends the filtering settings. Unlike Bonjour, the fragment is wrapped in a Filtering
        ''' element inside the request.
        ''' </summary>
        Public Function WriteNetworkFiltering() As Boolean
            Dim _intSleepTime As Integer = 0
            Dim _intTimeOut As Integer = 0
            Try
                Dim _xmlMessage As String = Utility.CMessageUtility.GetDeviceNetworkSetting_Filtering(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                Dim _reqMsg As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Filtering</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Filtering>{2}</Filtering></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, _xmlMessage)
                myLogger.XmlLog("WriteNetworkFiltering_In", _reqMsg)
                Dim _resMsg As String = m_Req.Request("AppReqSetDeviceInfoDetail", _intSleepTime, _intTimeOut, _reqMsg)
                myLogger.XmlLog("WriteNetworkFiltering_Out", _resMsg)
                m_Response = _resMsg
                If Utility.CMessageUtility.IsAck(_resMsg, m_MessageNamespace) Then
                    log("WriteNetworkFiltering", True)
                Else
                    Try
                        m_Fault = Utility.CMessageUtility.GetFault(m_Response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkFiltering", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends the FTP client settings, with the fragment inserted directly after LockKey. The
        ''' ack and fault handling follow the same pattern as the other writers.
        ''' </summary>
        Public Function WriteNetworkFtpClient() As Boolean
            Dim _intSleepTime As Integer = 0
            Dim _intTimeOut As Integer = 0
            Try
                Dim _xmlMessage As String = Utility.CMessageUtility.GetDeviceNetworkSetting_FtpClient(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                Dim _reqMsg As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>FtpClient</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, _xmlMessage)
                myLogger.XmlLog("WriteNetworkFtpClient_In", _reqMsg)
                Dim _resMsg As String = m_Req.Request("AppReqSetDeviceInfoDetail", _intSleepTime, _intTimeOut, _reqMsg)
                myLogger.XmlLog("WriteNetworkFtpClient_Out", _resMsg)
                m_Response = _resMsg
                If Utility.CMessageUtility.IsAck(_resMsg, m_MessageNamespace) Then
                    log("WriteNetworkFtpClient", True)
                Else
                    Try
                        m_Fault = Utility.CMessageUtility.GetFault(m_Response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkFtpClient", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends the FTP server settings, unless the device's permanent security setting reports
        ''' the high level. In that case nothing is sent and True is returned, so
        ''' WriteNetworkSetting moves on to the next area.
        ''' </summary>
        Public Function WriteNetworkFtpd() As Boolean
            Dim _intSleepTime As Integer = 0
            Dim _intTimeOut As Integer = 0
            Try

                '高レベルの場合processを抜ける
                If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh Then
                    ' Skipping counts as success. No request is logged, and m_Response and m_Fault
                    ' keep their previous values.
                    Return True
                End If

                ' Reached only below the high security level. The fragment is inserted directly
                ' after LockKey.
                Dim _xmlMessage As String = Utility.CMessageUtility.GetDeviceNetworkSetting_Ftpd(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                Dim _reqMsg As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ftpd</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, _xmlMessage)
                myLogger.XmlLog("WriteNetworkFtpd_In", _reqMsg)
                Dim _resMsg As String = m_Req.Request("AppReqSetDeviceInfoDetail", _intSleepTime, _intTimeOut, _reqMsg)
                myLogger.XmlLog("WriteNetworkFtpd_Out", _resMsg)
                m_Response = _resMsg
                If Utility.CMessageUtility.IsAck(_resMsg, m_MessageNamespace) Then
                    log("WriteNetworkFtpd", True)
                Else
                    Try
                        m_Fault = Utility.CMessageUtility.GetFault(m_Response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkFtpd", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends the IPP settings, with the fragment wrapped in an Ipp element inside the request.
        ''' </summary>
        Public Function WriteNetworkIpp() As Boolean
            Dim _intSleepTime As Integer = 0
            Dim _intTimeOut As Integer = 0
            Try
                Dim _xmlMessage As String = Utility.CMessageUtility.GetDeviceNetworkSetting_Ipp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                Dim _reqMsg As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ipp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Ipp>{2}</Ipp></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, _xmlMessage)
                myLogger.XmlLog("WriteNetworkIpp_In", _reqMsg)
                Dim _resMsg As String = m_Req.Request("AppReqSetDeviceInfoDetail", _intSleepTime, _intTimeOut, _reqMsg)
                myLogger.XmlLog("WriteNetworkIpp_Out", _resMsg)
                m_Response = _resMsg
                If Utility.CMessageUtility.IsAck(_resMsg, m_MessageNamespace) Then
                    log("WriteNetworkIpp", True)
                Else
                    Try
                        m_Fault = Utility.CMessageUtility.GetFault(m_Response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkIpp", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends the HTTP settings, with the fragment wrapped in an Http element inside the
        ''' request.
        ''' </summary>
        Public Function WriteNetworkHttp() As Boolean
            Dim _intSleepTime As Integer = 0
            Dim _intTimeOut As Integer = 0
            Try
                Dim _xmlMessage As String = Utility.CMessageUtility.GetDeviceNetworkSetting_Http(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                Dim _reqMsg As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Http</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Http>{2}</Http></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, _xmlMessage)
                myLogger.XmlLog("WriteNetworkHttp_In", _reqMsg)
                Dim _resMsg As String = m_Req.Request("AppReqSetDeviceInfoDetail", _intSleepTime, _intTimeOut, _reqMsg)
                myLogger.XmlLog("WriteNetworkHttp_Out", _resMsg)
                m_Response = _resMsg
                If Utility.CMessageUtility.IsAck(_resMsg, m_MessageNamespace) Then
                    log("WriteNetworkHttp", True)
                Else
                    Try
                        m_Fault = Utility.CMessageUtility.GetFault(m_Response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkHttp", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends the LDAP settings, with the fragment wrapped in an Ldap element. Unlike most
        ''' writers here, a failure is also logged when an exception is thrown.
        ''' </summary>
        Public Function WriteNetworkLdap() As Boolean
            Dim _intSleepTime As Integer = 0
            Dim _intTimeOut As Integer = 0
            Try
                Dim _xmlMessage As String = Utility.CMessageUtility.GetDeviceNetworkSetting_Ldap(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                Dim _reqMsg As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ldap</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Ldap>{2}</Ldap></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, _xmlMessage)
                myLogger.XmlLog("WriteNetworkLdap_In", _reqMsg)
                Dim _resMsg As String = m_Req.Request("AppReqSetDeviceInfoDetail", _intSleepTime, _intTimeOut, _reqMsg)
                myLogger.XmlLog("WriteNetworkLdap_Out", _resMsg)
                m_Response = _resMsg
                If Utility.CMessageUtility.IsAck(_resMsg, m_MessageNamespace) Then
                    log("WriteNetworkLdap", True)
                Else
                    Try
                        m_Fault = Utility.CMessageUtility.GetFault(m_Response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkLdap", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Logs the failure before returning, so an exception while building or sending
                ' leaves a failure log entry, just as a rejected response does.
                log("WriteNetworkLdap", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends the LPR settings, with the fragment inserted directly after LockKey. As in the
        ''' LDAP writer, both a rejected response and an exception produce a failure log entry.
        ''' </summary>
        Public Function WriteNetworkLpr() As Boolean
            Dim _intSleepTime As Integer = 0
            Dim _intTimeOut As Integer = 0
            Try
                Dim _xmlMessage As String = Utility.CMessageUtility.GetDeviceNetworkSetting_Lpr(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                Dim _reqMsg As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Lpr</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, _xmlMessage)
                myLogger.XmlLog("WriteNetworkLpr_In", _reqMsg)
                Dim _resMsg As String = m_Req.Request("AppReqSetDeviceInfoDetail", _intSleepTime, _intTimeOut, _reqMsg)
                myLogger.XmlLog("WriteNetworkLpr_Out", _resMsg)
                m_Response = _resMsg
                If Utility.CMessageUtility.IsAck(_resMsg, m_MessageNamespace) Then
                    log("WriteNetworkLpr", True)
                Else
                    Try
                        m_Fault = Utility.CMessageUtility.GetFault(m_Response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkLpr", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Same handling as in the LDAP writer: the exception becomes a logged False, and
                ' WriteNetworkSetting stops before writing any later areas.
                log("WriteNetworkLpr", False)
                Return False
            End Try
        End Function
#End Region


    End Class
End Namespace
