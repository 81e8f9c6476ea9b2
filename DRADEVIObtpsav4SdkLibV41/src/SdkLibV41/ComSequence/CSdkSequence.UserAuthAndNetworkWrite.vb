' Sends user authentication entries and changed network settings to a device as XML requests. Each
' write builds a request string from the session's m_AuthKey and m_LockKey plus a body produced by
' CMessageUtility. It logs that request masked, sends it through m_Req.Request, logs the raw reply
' and keeps it in m_Response. A reply that is not an Ack is parsed into m_Fault, GetOpenApiError
' is called and the method returns False. WriteNetworkSetting and the two user loops stop at the
' first False. The keys, m_targetDevice and m_MessageNamespace must already be set before any of
' these methods runs.
#Region " Imports "

Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Logger
Imports DRADEVIO.bt.psa.v4.Utility

#End Region

Namespace SdkLibV41.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region " member declare "

#End Region

#Region "Method"

#Region "User"

        ''' <summary>
        ''' 機器へのユーザー設定登録（機器設定登録シーケンスから呼ばれる）
        ''' </summary>
        ''' <param name="_UserInfoCollection">ユーザー情報コレクション</param>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Function WriteUserAuthSettingForUpdate(ByVal _UserInfoCollection As CUserInfoCollection,
                                             ByVal _AuthMode As CAuthMode) As Boolean
            ' Sends one overwrite request per entry that is not marked Deleted, in collection
            ' order, and returns True only when every request sent was acknowledged. A device
            ' without user support makes the whole method a no-op that reports success, so callers
            ' cannot tell "skipped" from "written".
            If Not isSupportUser() Then
                Return True
            End If


            ' NULLは対象にしない
            If _UserInfoCollection Is Nothing _
            OrElse _UserInfoCollection.Count = 0 Then
                ' Nothing and an empty collection are both treated as success with no request
                ' sent.
                Return True
            End If

            Dim message As String
            Dim request As String
            Dim response As String

            ' A timeout of 0 is passed to m_Req.Request together with a 1000 polling interval; the
            ' network writers below pass 0 for both values instead.
            Const IMMEDIATE_TIMEOUT As Integer = 0         ' Apprequest利用 タイムアウト時間(無制限)
            Const IMMEDIATE_LOOPINTERVAL As Integer = 1000 ' Apprequest利用 監視間隔

            ' Both flags stay fixed for every entry here, so each request asks the device to
            ' overwrite the entry with the AuthNo already in the data and never to allocate a new
            ' one. Entries without a valid AuthNo are handled only by RegistUserAuthSetting.
            Dim Auto As Boolean = False
            Dim OverWrite As Boolean = True

            Dim RegistUserAuthCount As Integer = 0         ' 登録成功カウント初期化
            ' Any exception inside the loop, for example a null AuthUserSetting or a failure in
            ' m_Req.Request, is caught below and turned into False without a log entry.
            Try
                ' Entries are sent one at a time and the loop ends at the first rejection. Entries
                ' already acknowledged stay written on the device, because nothing here undoes
                ' them.
                For i As Integer = 0 To _UserInfoCollection.Count - 1
                    Dim _UserInfo As CUserInfo = _UserInfoCollection.Item(i)
                    'EditFlag Delete の場合は飛ばす
                    If CInt(_UserInfo.EditFlag) = CInt(CEnumDefine.EEditFlag.Deleted) Then
                        ' Entries flagged Deleted are skipped without any request. The flag is
                        ' compared as an Integer, so any enum value that converts to the Deleted
                        ' number counts.
                        Continue For
                    End If

                    ' The body comes from the entry's AuthUserSetting. One flag tells whether the
                    ' device also supports user auth with tracking, and the other is derived from
                    ' the auth mode and decides whether the password is dropped from the body.
                    message = CMessageUtility.GetAuthUserSettingMessage(_UserInfo.AuthUserSetting, m_MessageNamespace, isSupportUserAuthAndTrack(), IsDeletePassword(_AuthMode))


                    ' Boolean.ToString gives "False" or "True", and ToLower turns these into the
                    ' lowercase "false"/"true" written into Auto and OverWrite. With the fixed
                    ' values above, every request here carries Auto false and OverWrite true.
                    Dim template As String = "<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>"
                    request = String.Format(template, Me.m_AuthKey, Auto.ToString.ToLower, OverWrite.ToString.ToLower, Me.m_LockKey, message)


                    ' Only the outgoing request passes through MaskKeysForLog, so the auth and
                    ' lock keys are hidden. The reply is logged as received.
                    myLogger.XmlLog("WriteUserAuthSettingForUpdate_In", MaskKeysForLog(request))

                    ' The reply is kept in m_Response before it is checked, so after a failure a
                    ' caller can still read the device's last answer.
                    response = m_Req.Request("AppReqSetUserAuthSetting", IMMEDIATE_TIMEOUT, IMMEDIATE_LOOPINTERVAL, request)
                    myLogger.XmlLog("WriteUserAuthSettingForUpdate_Out", response)
                    ' 応答電文を保持しておく（チェックは積極的には行わない）
                    m_Response = response

                    ' Ack?
                    If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                        ' The success count grows only on an Ack, and a per-user success entry is
                        ' logged with the user name.
                        RegistUserAuthCount = RegistUserAuthCount + 1

                        Call log("RegistUserAuthSetting", True, _UserInfo.AuthUserSetting.UserName)
                    Else

                        ' Fault parsing and error translation are wrapped so that an unparseable
                        ' reply still leads to the False below. If GetFault throws, m_Fault keeps
                        ' whatever an earlier call left in it.
                        Try
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            Call GetOpenApiError()
                        Catch ex As Exception
                            '無視
                        End Try

                        Dim ErrorDetails As String = ""
                        If Not m_Fault Is Nothing Then
                            ErrorDetails = m_Fault.detail.Result.ErrorDetails
                        End If

                        'ログ対応
                        Call log("RegistUserAuthSetting", False, _UserInfo.AuthUserSetting.UserName)
                        ' The first rejected entry ends the whole method with False, so later
                        ' entries are never sent.
                        Return False
                    End If
                Next


                ' This is reached when every non-deleted entry was acknowledged, and also when
                ' every entry was marked Deleted.
                Return True


            Catch ex As Exception
                '得に何もしない
                Return False
            End Try
        End Function


        ''' <summary>
        ''' 機器へのユーザー設定登録（機器設定登録シーケンスから呼ばれる）
        ''' </summary>
        ''' <param name="_UserInfoCollection">ユーザー情報コレクション</param>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Function RegistUserAuthSetting(ByVal _UserInfoCollection As CUserInfoCollection,
                                             ByVal _AuthMode As CAuthMode) As Boolean
            ' Registers each entry in order, without checking any Deleted flag. An entry with a
            ' usable AuthNo overwrites the matching device entry. Any other entry is sent as a new
            ' one, and the device's reply supplies its number. Progress is raised as an event
            ' before each send, and the method returns False at the first rejected entry.
            If Not isSupportUser() Then
                Return True
            End If


            ' NULLは対象にしない
            If _UserInfoCollection Is Nothing _
            OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim message As String
            Dim request As String
            Dim response As String

            Const IMMEDIATE_TIMEOUT As Integer = 0         ' Apprequest利用 タイムアウト時間(無制限)
            Const IMMEDIATE_LOOPINTERVAL As Integer = 1000 ' Apprequest利用 監視間隔

            Dim Auto As Boolean = False
            Dim OverWrite As Boolean = True

            Dim RegistUserAuthCount As Integer = 0         ' 登録成功カウント初期化
            ' Together with NowStatus this forms progress text such as NowStatus & "2/5" for the
            ' second of five entries. Count is read once here, before the loop.
            Dim itemcount As String = "/" & _UserInfoCollection.Count
            Dim NowStatus As String = CResourceUtility.GetResourceMessage("RegistUserAuthSettingMsg")
            Try
                For i As Integer = 0 To _UserInfoCollection.Count - 1
                    Dim _UserInfo As CUserInfo = _UserInfoCollection.Item(i)

                    ' Whether a number counts as good is decided by isGoodId. A failing AuthNo
                    ' switches the request to auto-numbering without overwrite, and "0" is written
                    ' into the entry as a placeholder so the body still carries a number.
                    If Not isGoodId(_UserInfo.AuthUserSetting.AuthNo) Then
                        ' もしも認証NoがNullや空文字ならば
                        ' Add認証
                        Auto = True
                        ' The two flags are reassigned on every pass, so one entry's mode never
                        ' carries over to the next.
                        OverWrite = False
                        ' ダミーにNO0
                        _UserInfo.AuthUserSetting.AuthNo = "0"
                    Else
                        ' UPDATE認証
                        Auto = False
                        ' A valid AuthNo means an update of that existing device entry, with the
                        ' number taken from the data as-is.
                        OverWrite = True
                    End If

                    ' With i starting at 0 the shown position is i + 1. For example, i = 2 with
                    ' three entries gives NowStatus & "3/3".
                    RaiseEvent NowExcutingStatus(NowStatus & (i + 1) & itemcount)

                    ' For a new entry the body is built after the AuthNo has been replaced with
                    ' the "0" placeholder, so the placeholder is what the device receives.
                    message = CMessageUtility.GetAuthUserSettingMessage(_UserInfo.AuthUserSetting, m_MessageNamespace, isSupportUserAuthAndTrack(), IsDeletePassword(_AuthMode))


                    Dim template As String = "<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>"
                    request = String.Format(template, Me.m_AuthKey, Auto.ToString.ToLower, OverWrite.ToString.ToLower, Me.m_LockKey, message)


                    myLogger.XmlLog("RegistUserAuthSetting_In", MaskKeysForLog(request))

                    ' Same request shape as the update method, except that Auto and OverWrite vary
                    ' per entry as set above.
                    response = m_Req.Request("AppReqSetUserAuthSetting", IMMEDIATE_TIMEOUT, IMMEDIATE_LOOPINTERVAL, request)
                    myLogger.XmlLog("RegistUserAuthSetting_Out", response)
                    ' 応答電文を保持しておく（チェックは積極的には行わない）
                    m_Response = response

                    ' Ack?
                    If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                        '' デバイスのユーザ設定no.を保持するためのコレクションはデバイスからのレスポンス電文以外で更新してはいけない

                        RegistUserAuthCount = RegistUserAuthCount + 1
                        ' After an Ack the entry's AuthNo is replaced with the number read from
                        ' the reply, so the caller's collection is changed in place. A new entry
                        ' loses its "0" placeholder here, and an updated entry takes whatever
                        ' number the device reports.
                        _UserInfoCollection.Item(i).AuthUserSetting.AuthNo = CMessageUtility.GetAuthNo(response, m_MessageNamespace)

                        Call log("RegistUserAuthSetting", True, _UserInfo.AuthUserSetting.UserName)
                    Else

                        Try
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            Call GetOpenApiError()
                        Catch ex As Exception
                            '無視
                        End Try

                        Dim ErrorDetails As String = ""
                        If Not m_Fault Is Nothing Then
                            ErrorDetails = m_Fault.detail.Result.ErrorDetails
                        End If

                        'ログ対応
                        Call log("RegistUserAuthSetting", False, _UserInfo.AuthUserSetting.UserName)
                        ' The first rejection returns False. Entries before it have already been
                        ' written, and any new ones among them already carry their device-assigned
                        ' numbers.
                        Return False
                    End If
                Next


                ' True is returned only after every entry in the collection has been acknowledged.
                Return True


            Catch ex As Exception
                '得に何もしない
                Return False
            End Try
        End Function

#End Region

        ''' <summary>
        ''' ネットワーク設定IF
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Protected Function WriteNetworkSetting() As Boolean

            ' Writes each network area that isModifiedNetworkSetting reports as changed, in the
            ' fixed order listed, and returns False at the first writer that fails. Unchanged
            ' areas get no request. Areas written before a failure remain applied on the device,
            ' since nothing here undoes them.
            If isModifiedNetworkSetting(ENetworkKind.Snmp) Then
                If Not WriteNetworkSnmpSetting() Then
                    ' Returning here skips every later area, even ones that are also marked as
                    ' changed.
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.TcpipGeneral) Then
                If Not WriteNetworkTcpipGeneral() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.Lpr) Then
                If Not WriteNetworkLpr() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.RawPort) Then

                If Not WriteNetworkRawPort() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.Ipp) Then

                If Not WriteNetworkIpp() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.Ftpd) Then

                If Not WriteNetworkFtpd() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.FtpClient) Then
                If Not WriteNetworkFtpClient() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.Http) Then

                If Not WriteNetworkHttp() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.MailSend) Then
                If Not WriteNetworkMailSend() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.MailReceive) Then

                If Not WriteNetworkMailReceive() Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.Slp) Then
                If Not WriteNetworkSlp() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.Ldap) Then
                If Not WriteNetworkLdap() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.OpenApi) Then

                If Not WriteNetworkOpenApi() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.Filtering) Then

                If Not WriteNetworkFiltering() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.Ntp) Then

                If Not WriteNetworkNtp() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.NetWare) Then

                If Not WriteNetworkNetWare() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.AppleTalk) Then

                If Not WriteNetworkAppleTalk() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.WindowsNetwork) Then
                If Not WriteNetworkWindowsNetwork() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.TcpSocket) Then
                If Not WriteNetworkTcpSocket() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.Bonjour) Then

                If Not WriteNetworkBonjour() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.MailReceiveSmtp) Then

                If Not WriteNetworkMailReceiveSmtp() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.Smime) Then

                If Not WriteNetworkSmime() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.WebDav) Then

                If Not WriteNetworkWebDav() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(ENetworkKind.WebService) Then

                If Not WriteNetworkWebService() Then
                    Return False
                End If
            End If
            ' True is returned when no area was changed or when every changed area was written
            ' successfully.
            Return True
        End Function

#Region "Network Settings"
        ' 各設定のSetterは独立しており、他の設定値には関知していない

        Public Function WriteNetworkAppleTalk() As Boolean
            ' Each network writer follows the same pattern. It builds the body from
            ' NetworkSetting, wraps it in an AppReqSetDeviceInfoDetail command whose RequestItem
            ' names the area, sends it, stores the reply and returns whether the device
            ' acknowledged it. Timeout and interval are both 0 here.
            Dim connectionTimeout As Integer = 0
            Dim loopIntervalTime As Integer = 0
            Dim command As String
            Dim message As String
            Dim response As String
            ' For this area the body is inserted straight after LockKey with no extra element
            ' around it. Filtering, Ipp, Http and Ldap wrap their bodies in an element named after
            ' the area.
            Try

                ' AppleTalk
                message = CMessageUtility.GetDeviceNetworkSetting_Appletalk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' AppReqSetDevice
                command = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>AppleTalk</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, message)

                ' Keys are masked in the logged command, and the reply below is logged unmasked.
                myLogger.XmlLog("WriteNetworkAppleTalk_In", MaskKeysForLog(command))
                ' The reply replaces m_Response whatever its content, so a later caller sees the
                ' last area's answer.
                response = m_Req.Request("AppReqSetDeviceInfoDetail", connectionTimeout, loopIntervalTime, command)
                myLogger.XmlLog("WriteNetworkAppleTalk_Out", response)

                ' 応答電文を保持しておく（チェックは積極的には行わない）
                m_Response = response

                ' チェック失敗ならば終了
                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    Call log("WriteNetworkAppleTalk", True)
                Else

                    ' Errors while reading the fault are swallowed, so the failure log and the
                    ' False return below always follow a non-Ack reply.
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        Call GetOpenApiError()
                    Catch ex As Exception
                        '無視
                    End Try
                    ' A failure is logged only under the method name, with no detail from the
                    ' fault.
                    Call log("WriteNetworkAppleTalk", False)

                    Return False
                End If

                ' An acknowledged write returns True, and WriteNetworkSetting then moves on to the
                ' next changed area.
                Return True
            Catch ex As Exception
                '所定の要素が見当たらない場合、却下する
                Call log("WriteNetworkAppleTalk", False)
                ' Unlike most writers here, this one also logs a failure when an exception
                ' escapes, for example a missing NetworkSetting. Lpr and Ldap do the same.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Sends only the Bonjour part of the network settings. The body is inserted without a
        ''' wrapping element, and any exception returns False without a log entry.
        ''' </summary>
        Public Function WriteNetworkBonjour() As Boolean
            Dim connectionTimeout As Integer = 0
            Dim loopIntervalTime As Integer = 0
            Dim command As String
            Dim message As String
            Dim response As String
            Try

                ' Bonjour
                message = CMessageUtility.GetDeviceNetworkSetting_Bonjour(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' AppReqSetDevice
                command = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Bonjour</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, message)

                myLogger.XmlLog("WriteNetworkBonjour_In", MaskKeysForLog(command))

                response = m_Req.Request("AppReqSetDeviceInfoDetail", connectionTimeout, loopIntervalTime, command)
                myLogger.XmlLog("WriteNetworkBonjour_Out", response)

                ' 応答電文を保持しておく（チェックは積極的には行わない）
                m_Response = response

                ' チェック失敗ならば終了
                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    Call log("WriteNetworkBonjour", True)
                Else

                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        Call GetOpenApiError()
                    Catch ex As Exception
                        '無視
                    End Try
                    Call log("WriteNetworkBonjour", False)

                    Return False
                End If
                Return True

            Catch ex As Exception
                '得に何もしない
                Return False
            End Try

        End Function


        ''' <summary>
        ''' Sends the Filtering part of the network settings. Unlike Bonjour or AppleTalk, the body
        ''' is enclosed in its own Filtering element inside the command.
        ''' </summary>
        Public Function WriteNetworkFiltering() As Boolean
            Dim connectionTimeout As Integer = 0
            Dim loopIntervalTime As Integer = 0
            Dim command As String
            Dim message As String
            Dim response As String
            Try

                ' Filtering
                message = CMessageUtility.GetDeviceNetworkSetting_Filtering(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' AppReqSetDevice
                command = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Filtering</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Filtering>{2}</Filtering></AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, message)
                ' The command is complete at this point, including the Filtering wrapper around
                ' the body, and only its masked form is logged.
                myLogger.XmlLog("WriteNetworkFiltering_In", MaskKeysForLog(command))

                response = m_Req.Request("AppReqSetDeviceInfoDetail", connectionTimeout, loopIntervalTime, command)
                myLogger.XmlLog("WriteNetworkFiltering_Out", response)

                ' 応答電文を保持しておく（チェックは積極的には行わない）
                m_Response = response

                ' チェック失敗ならば終了
                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    Call log("WriteNetworkFiltering", True)
                Else

                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        Call GetOpenApiError()
                    Catch ex As Exception
                        '無視
                    End Try
                    Call log("WriteNetworkFiltering", False)

                    Return False
                End If
                Return True
            Catch ex As Exception
                '得に何もしない
                Return False
            End Try

        End Function


        ''' <summary>
        ''' Sends the FTP client part of the network settings. The body is inserted bare after
        ''' LockKey, and an exception returns False without a log entry.
        ''' </summary>
        Public Function WriteNetworkFtpClient() As Boolean
            Dim connectionTimeout As Integer = 0
            Dim loopIntervalTime As Integer = 0
            Dim command As String
            Dim message As String
            Dim response As String
            Try

                ' FtpClient
                message = CMessageUtility.GetDeviceNetworkSetting_FtpClient(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' AppReqSetDevice
                command = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>FtpClient</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, message)
                myLogger.XmlLog("WriteNetworkFtpClient_In", MaskKeysForLog(command))

                response = m_Req.Request("AppReqSetDeviceInfoDetail", connectionTimeout, loopIntervalTime, command)
                myLogger.XmlLog("WriteNetworkFtpClient_Out", response)

                ' 応答電文を保持しておく（チェックは積極的には行わない）
                m_Response = response

                ' チェック失敗ならば終了
                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    Call log("WriteNetworkFtpClient", True)
                Else

                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        Call GetOpenApiError()
                    Catch ex As Exception
                        '無視
                    End Try
                    Call log("WriteNetworkFtpClient", False)

                    Return False
                End If
                Return True
            Catch ex As Exception
                '得に何もしない
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Sends the Ftpd part of the network settings, unless the device's permanent security
        ''' level is high.
        ''' </summary>
        Public Function WriteNetworkFtpd() As Boolean
            Dim connectionTimeout As Integer = 0
            Dim loopIntervalTime As Integer = 0
            Dim command As String
            Dim message As String
            Dim response As String
            Try

                ' セキュリティレベルがHighならば実行しない
                If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh Then
                    ' At high security no request is sent and True is returned, so
                    ' WriteNetworkSetting treats the area as written and carries on. m_Response
                    ' and m_Fault are left untouched.
                    Return True
                End If

                ' Ftpd
                message = CMessageUtility.GetDeviceNetworkSetting_Ftpd(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' AppReqSetDevice
                command = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ftpd</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, message)
                myLogger.XmlLog("WriteNetworkFtpd_In", MaskKeysForLog(command))

                response = m_Req.Request("AppReqSetDeviceInfoDetail", connectionTimeout, loopIntervalTime, command)
                myLogger.XmlLog("WriteNetworkFtpd_Out", response)

                ' 応答電文を保持しておく（チェックは積極的には行わない）
                m_Response = response

                ' チェック失敗ならば終了
                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    Call log("WriteNetworkFtpd", True)
                Else

                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        Call GetOpenApiError()
                    Catch ex As Exception
                        '無視
                    End Try
                    Call log("WriteNetworkFtpd", False)

                    Return False
                End If
                Return True
            Catch ex As Exception
                '得に何もしない
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Sends the IPP part of the network settings, with the body enclosed in an Ipp element.
        ''' </summary>
        Public Function WriteNetworkIpp() As Boolean
            Dim connectionTimeout As Integer = 0
            Dim loopIntervalTime As Integer = 0
            Dim command As String
            Dim message As String
            Dim response As String
            Try

                ' Ipp
                message = CMessageUtility.GetDeviceNetworkSetting_Ipp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' AppReqSetDevice
                command = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ipp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Ipp>{2}</Ipp></AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, message)
                myLogger.XmlLog("WriteNetworkIpp_In", MaskKeysForLog(command))

                response = m_Req.Request("AppReqSetDeviceInfoDetail", connectionTimeout, loopIntervalTime, command)
                myLogger.XmlLog("WriteNetworkIpp_Out", response)

                ' 応答電文を保持しておく（チェックは積極的には行わない）
                m_Response = response

                ' チェック失敗ならば終了
                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    Call log("WriteNetworkIpp", True)
                Else

                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        Call GetOpenApiError()
                    Catch ex As Exception
                        '無視
                    End Try
                    Call log("WriteNetworkIpp", False)

                    Return False
                End If
                Return True
            Catch ex As Exception
                '得に何もしない
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Sends the HTTP part of the network settings, with the body enclosed in an Http element.
        ''' </summary>
        Public Function WriteNetworkHttp() As Boolean
            Dim connectionTimeout As Integer = 0
            Dim loopIntervalTime As Integer = 0
            Dim command As String
            Dim message As String
            Dim response As String
            Try

                ' Http
                message = CMessageUtility.GetDeviceNetworkSetting_Http(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' AppReqSetDevice
                command = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Http</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Http>{2}</Http></AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, message)
                myLogger.XmlLog("WriteNetworkHttp_In", MaskKeysForLog(command))

                response = m_Req.Request("AppReqSetDeviceInfoDetail", connectionTimeout, loopIntervalTime, command)
                myLogger.XmlLog("WriteNetworkHttp_Out", response)

                ' 応答電文を保持しておく（チェックは積極的には行わない）
                m_Response = response

                ' チェック失敗ならば終了
                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    Call log("WriteNetworkHttp", True)
                Else

                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        Call GetOpenApiError()
                    Catch ex As Exception
                        '無視
                    End Try
                    Call log("WriteNetworkHttp", False)

                    Return False
                End If
                Return True
            Catch ex As Exception
                '得に何もしない
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Sends the LDAP part of the network settings, with the body enclosed in an Ldap element.
        ''' A failure is logged both on a non-Ack reply and on an exception.
        ''' </summary>
        Public Function WriteNetworkLdap() As Boolean
            Dim connectionTimeout As Integer = 0
            Dim loopIntervalTime As Integer = 0
            Dim command As String
            Dim message As String
            Dim response As String
            Try

                ' LDAP
                message = CMessageUtility.GetDeviceNetworkSetting_Ldap(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' AppReqSetDevice
                command = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ldap</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Ldap>{2}</Ldap></AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, message)

                myLogger.XmlLog("WriteNetworkLdap_In", MaskKeysForLog(command))

                response = m_Req.Request("AppReqSetDeviceInfoDetail", connectionTimeout, loopIntervalTime, command)
                myLogger.XmlLog("WriteNetworkLdap_Out", response)

                ' 応答電文を保持しておく（チェックは積極的には行わない）
                m_Response = response

                ' チェック失敗ならば終了
                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    Call log("WriteNetworkLdap", True)
                Else

                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        Call GetOpenApiError()
                    Catch ex As Exception
                        '無視
                    End Try
                    Call log("WriteNetworkLdap", False)

                    Return False
                End If

                Return True
            Catch ex As Exception
                '得に何もしない
                Call log("WriteNetworkLdap", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Sends the LPR part of the network settings, with the body inserted bare after LockKey. A
        ''' failure is logged on both a rejected reply and an exception.
        ''' </summary>
        Public Function WriteNetworkLpr() As Boolean

            Dim connectionTimeout As Integer = 0
            Dim loopIntervalTime As Integer = 0
            Dim command As String
            Dim message As String
            Dim response As String

            Try
                ' Lpr
                message = CMessageUtility.GetDeviceNetworkSetting_Lpr(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

                ' AppReqSetDevice
                command = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Lpr</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, message)
                myLogger.XmlLog("WriteNetworkLpr_In", MaskKeysForLog(command))


                ' Like the other writers, this one passes 0 for both timeout and polling interval
                ' to m_Req.Request.
                response = m_Req.Request("AppReqSetDeviceInfoDetail", connectionTimeout, loopIntervalTime, command)
                myLogger.XmlLog("WriteNetworkLpr_Out", response)

                ' 応答電文を保持しておく（チェックは積極的には行わない）
                m_Response = response

                ' チェック失敗ならば終了
                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    Call log("WriteNetworkLpr", True)
                Else

                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        Call GetOpenApiError()
                    Catch ex As Exception
                        '無視
                    End Try
                    Call log("WriteNetworkLpr", False)

                    Return False
                End If
                Return True
            Catch ex As Exception
                '得に何もしない
                Call log("WriteNetworkLpr", False)
                ' An exception from building the body or from sending it ends here as a logged
                ' False, and WriteNetworkSetting then stops before the areas that follow Lpr.
                Return False
            End Try
        End Function

#End Region

#Region "Polymsgコマンド"

#End Region

#End Region


    End Class

End Namespace
