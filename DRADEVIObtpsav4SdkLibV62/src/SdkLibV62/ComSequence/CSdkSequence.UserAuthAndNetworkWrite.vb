' Writes user-authentication entries and device network settings to the target device. Each write
' builds an XML request string, sends it through m_Req.Request and checks the reply with
' CMessageUtility.IsAck. All writers read m_AuthKey, m_LockKey, m_MessageNamespace and
' m_targetDevice, and each request overwrites m_Response with the raw reply. On a nack, m_Fault is
' filled and GetOpenApiError is called. Failures come back as False instead of exceptions.
' WriteNetworkSetting calls the per-kind network writers in a fixed order and stops at the first
' one that fails.
Imports DRADEVIO.bt.psa.v4.Utility


Namespace SdkLibV62.ComSequence

    ''' <summary>SDKシーケンス抽象クラス</summary>
    Partial Public MustInherit Class CSdkSequence

#Region "変数"

#End Region

#Region "定数・列挙子"


#End Region

#Region "シーケンス単位処理関数"

        ''' <summary>ユーザー認証設定書き込みシーケンス</summary>
        ''' <param name="_UserInfoCollection">ユーザー認証情報コレクション</param>
        ''' <returns>True：成功/False：失敗</returns>
        ''' <remarks></remarks>
        Public Function WriteUserAuthSettingForUpdate(ByVal _UserInfoCollection As DataObjectV62.Device.UserAuth.CUserInfoCollection, ByVal _AuthMode As DataObjectV62.Device.UserAuth.Parameter.CAuthMode) As Boolean

            ' When the device has no user support, nothing is sent and the call still counts as
            ' success, so callers can call it without checking support first.
            If Not isSupportUser() Then
                Return True
            End If

            ' Nothing and an empty collection both return True before any request is built, so
            ' m_Response and m_Fault keep their earlier values.
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            ' The retry count 0 and wait 1000 are passed to m_Req.Request in that order as its
            ' second and third arguments.
            Dim nReTry As Integer = 0
            Dim nWaitTime As Integer = 1000
            ' These fixed flags go into every request from this method as "false" and "true",
            ' because Boolean.ToString gives "False"/"True" and is lower-cased before formatting.
            Dim autoCreate As Boolean = False
            Dim overWrite As Boolean = True
            Dim numOfWrite As Integer = 0
            Dim sMessage As String
            Dim sRes As String

            Dim wUserInfo As DataObjectV62.Device.UserAuth.CUserInfo 'Void 2007 02 14
            Dim strAuthUserSetting As String 'Void 2007 02 15

            Dim i As Integer
            Try
                ' Entries are sent one request each, in collection order. Only entries whose
                ' EditFlag is Registered are sent; any other flag is skipped without logging.
                For i = 0 To _UserInfoCollection.Count - 1
                    wUserInfo = _UserInfoCollection.Item(i)
                    If wUserInfo.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered Then
                        '----------UserInfo Setting----------
                        'get AuthMode info from parameter

                        strAuthUserSetting = CMessageUtility.GetAuthUserSettingMessage(wUserInfo.AuthUserSetting, m_MessageNamespace, isSupportUserAuthAndTrack(), IsDeletePassword(_AuthMode))

                        ' The user fragment from GetAuthUserSettingMessage is placed straight
                        ' after LockKey. The password-delete choice comes from
                        ' IsDeletePassword(_AuthMode) and the tracking choice from
                        ' isSupportUserAuthAndTrack. m_AuthKey and m_LockKey are formatted in
                        ' unescaped, so they must already be valid XML text.
                        sMessage = _
                        String.Format("<AppReqSetUserAuthSetting>" _
                        & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                        & "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" _
                        & "<LockKey>{3}</LockKey>{4}" _
                        & "</AppReqSetUserAuthSetting>", _
                        m_AuthKey, autoCreate.ToString.ToLower, overWrite.ToString.ToLower, m_LockKey, strAuthUserSetting)

                        ' The request and the reply are logged as raw XML under the _In and _Out
                        ' names, before and after the send.
                        myLogger.XmlLog("WriteUserAuthSettingForUpdate_In", sMessage)
                        sRes = m_Req.Request("AppReqSetUserAuthSetting", nReTry, nWaitTime, sMessage)
                        myLogger.XmlLog("WriteUserAuthSettingForUpdate_Out", sRes)
                        ' m_Response is overwritten by every reply. After the method returns it
                        ' holds the last reply received, which on failure is the rejecting one.
                        m_Response = sRes
                        ' An acknowledged entry is counted and logged by user name, and the loop
                        ' moves on to the next entry.
                        If CMessageUtility.IsAck(sRes, m_MessageNamespace) Then
                            numOfWrite += 1
                            '######################################################
                            log("RegistUserAuthSetting", True, wUserInfo.AuthUserSetting.UserName)
                        Else
                            Dim ex As Exception
                            ' Fault parsing and GetOpenApiError are wrapped so that a malformed
                            ' nack cannot reach the outer catch. If GetFault throws, m_Fault keeps
                            ' whatever value it held before this call.
                            Try
                                m_Fault = CMessageUtility.GetFault(sRes, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex
                            End Try

                            Dim strMsg As String = ""
                            If m_Fault IsNot Nothing Then
                                strMsg = m_Fault.detail.Result.ErrorDetails
                            End If

                            log("RegistUserAuthSetting", False, wUserInfo.AuthUserSetting.UserName)
                            ' The first rejected entry ends the method. Entries already
                            ' acknowledged stay written on the device, and later entries are never
                            ' sent.
                            Return False
                        End If
                    End If
                Next

                ' True means every Registered entry was acknowledged. This includes the case where
                ' no entry was Registered and nothing was sent.
                Return True
            Catch ex As Exception
                ' Any exception from building, sending or parsing returns False without a log
                ' entry, and m_Fault is not updated.
                Return False
            Finally
            End Try

        End Function

        ''Return True: Success
        ''Return False: Failure
        ''error inforamtion is set by LastError Property
        Public Function RegistUserAuthSetting(ByVal _UserInfoCollection As DataObjectV62.Device.UserAuth.CUserInfoCollection, ByVal _AuthMode As DataObjectV62.Device.UserAuth.Parameter.CAuthMode) As Boolean

            ' Same early exit as the update method: without user support, True is returned and
            ' nothing is sent.
            If Not isSupportUser() Then
                Return True
            End If

            ' A Nothing or empty collection returns True before any status event is raised.
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            ' The retry count and wait are the same values the update method passes to
            ' m_Req.Request.
            Dim nReTry As Integer = 0
            Dim nWaitTime As Integer = 1000
            Dim autoCreate As Boolean = False
            Dim overWrite As Boolean = True
            Dim numOfWrite As Integer = 0

            Dim sMessage As String
            Dim sRes As String

            Dim wBeforeInfo As DataObjectV62.Device.UserAuth.CUserInfo 'Void 2007 02 14
            Dim strAuthUserSetting As String 'Void 2007 02 15
            '----------------------
            '追加：AuthNoの扱い　2008/01/16
            Dim bCreate As Boolean
            Dim bOverWrite As Boolean

            Dim sNowExcutingStatus As String
            Dim sNowExcutingStatusTotal As String

            ' The status text is read once from the resource "RegistUserAuthSettingMsg". The total
            ' suffix is built from the count, for example "/10" for ten entries.
            sNowExcutingStatus = Logger.CResourceUtility.GetResourceMessage("RegistUserAuthSettingMsg")
            sNowExcutingStatusTotal = "/" & _UserInfoCollection.Count
            Dim i As Integer
            Try
                ' Unlike the update method, every entry is sent whatever its EditFlag is. Each
                ' step raises NowExcutingStatus with a 1-based position, so the third of ten
                ' entries gives the resource text followed by "3/10".
                For i = 0 To _UserInfoCollection.Count - 1
                    wBeforeInfo = _UserInfoCollection.Item(i)
                    '追加：2008/01/16
                    If Not isGoodId(wBeforeInfo.AuthUserSetting.AuthNo) Then
                        ' When isGoodId rejects the current AuthNo, the entry is sent as a create
                        ' (Auto=true, OverWrite=false) with its AuthNo reset to "0" before the
                        ' message is built.
                        bCreate = True
                        bOverWrite = False
                        wBeforeInfo.AuthUserSetting.AuthNo = "0"
                    Else
                        ' A valid AuthNo makes the entry an overwrite of an existing user
                        ' (Auto=false, OverWrite=true).
                        bCreate = False
                        bOverWrite = True
                    End If

                    '''' NowExcutingStatusイベント発生処理
                    RaiseEvent NowExcutingStatus(sNowExcutingStatus & (i + 1) & sNowExcutingStatusTotal)

                    ' The fragment is built after the AuthNo reset above, so a new entry carries
                    ' "0" in its request.
                    strAuthUserSetting = CMessageUtility.GetAuthUserSettingMessage(wBeforeInfo.AuthUserSetting, m_MessageNamespace, isSupportUserAuthAndTrack(), IsDeletePassword(_AuthMode))

                    ' The layout matches the update request; only the CreateCondition values are
                    ' chosen per entry.
                    sMessage = _
                    String.Format("<AppReqSetUserAuthSetting>" _
                    & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                    & "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" _
                    & "<LockKey>{3}</LockKey>{4}" _
                    & "</AppReqSetUserAuthSetting>", _
                    m_AuthKey, bCreate.ToString.ToLower, bOverWrite.ToString.ToLower, m_LockKey, strAuthUserSetting)

                    myLogger.XmlLog("RegistUserAuthSetting_In", sMessage)
                    ' Each entry is one request with the same retry count and wait. Replies are
                    ' logged under the RegistUserAuthSetting names.
                    sRes = m_Req.Request("AppReqSetUserAuthSetting", nReTry, nWaitTime, sMessage)
                    myLogger.XmlLog("RegistUserAuthSetting_Out", sRes)
                    ' m_Response holds the latest reply, as in the update method.
                    m_Response = sRes

                    If CMessageUtility.IsAck(sRes, m_MessageNamespace) Then

                        ' On ack, the AuthNo of the collection's item is replaced by the value
                        ' GetAuthNo parses from the reply. After a partial failure, earlier
                        ' entries already carry their returned numbers and later ones are
                        ' unchanged.
                        numOfWrite += 1
                        'AuthNoのGet　2008/01/16
                        _UserInfoCollection.Item(i).AuthUserSetting.AuthNo = CMessageUtility.GetAuthNo(sRes, m_MessageNamespace)

                        '######################################################
                        log("RegistUserAuthSetting", True, wBeforeInfo.AuthUserSetting.UserName)
                    Else
                        Dim ex As Exception
                        Try
                            ' Fault handling matches the update method: parse errors are
                            ' swallowed, and m_Fault may keep an older value.
                            m_Fault = CMessageUtility.GetFault(sRes, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex
                        End Try

                        Dim strMsg As String = ""
                        If m_Fault IsNot Nothing Then
                            strMsg = m_Fault.detail.Result.ErrorDetails
                        End If

                        log("RegistUserAuthSetting", False, wBeforeInfo.AuthUserSetting.UserName)
                        ' The first nack ends the loop without undoing entries already written;
                        ' the caller learns only False.
                        Return False
                    End If
                Next

                ' True only when every entry in the collection was acknowledged.
                Return True
            Catch ex As Exception
                ' Exceptions return False without logging, after any entries already written have
                ' been sent.
                Return False
            Finally
            End Try

        End Function

        ''' <summary>ネットワーク設定全体の書き込み。</summary>
        ''' <remarks>すべて正常終了でTrueを返す。それ以外の場合Falseを返す。</remarks>
        Protected Function WriteNetworkSetting() As Boolean

            ' Kinds are written in this fixed order, each only when isModifiedNetworkSetting
            ' reports it changed. The first writer that returns False ends the method, so later
            ' kinds are not sent and earlier ones stay written. Reordering these blocks changes
            ' which settings reach the device on a partial failure.
            If isModifiedNetworkSetting(CSdkSequence.ENetworkKind.Snmp) Then
                If Not WriteNetworkSnmpSetting() Then
                    Return False
                End If
            End If
            ' The TCP/IP general write follows SNMP and runs before every other protocol kind.
            If isModifiedNetworkSetting(CSdkSequence.ENetworkKind.TcpipGeneral) Then
                If Not WriteNetworkTcpipGeneralSequence() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(CSdkSequence.ENetworkKind.Lpr) Then
                If Not WriteNetworkLpr() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(CSdkSequence.ENetworkKind.RawPort) Then
                If Not WriteNetworkRawPort() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(CSdkSequence.ENetworkKind.Ipp) Then
                If Not WriteNetworkIpp() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(CSdkSequence.ENetworkKind.Ftpd) Then
                If Not WriteNetworkFtpd() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(CSdkSequence.ENetworkKind.FtpClient) Then
                If Not WriteNetworkFtpClient() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(CSdkSequence.ENetworkKind.Http) Then
                If Not WriteNetworkHttp() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(CSdkSequence.ENetworkKind.MailSend) Then
                If Not WriteNetworkMailSend() Then
                    Return False
                End If
            End If
            ' Mail reception may need a public box on the device before its own settings are
            ' written.
            If isModifiedNetworkSetting(CSdkSequence.ENetworkKind.MailReceive) Then
                'Open Compulsion Box of Mail Reception
                If m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.IsEnable _
                AndAlso (m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber.Length = 0 _
                And m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationName.Length > 0) Then
                    ' A box is created only when the compulsion box is enabled, its number is
                    ' empty and its name is not. For example, name "Inbox" with number "" creates
                    ' a box, while number "12" skips creation. The single-item list carries the
                    ' name and the auto-conversion flag.
                    Dim wBoxInfo As New DataObjectV62.Device.Box.CBoxInfo
                    Dim wBoxList As New DataObjectV62.Device.Box.CUserBoxList
                    wBoxInfo.ComInf.BoxName = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationName
                    wBoxInfo.IsGenFormatAutoCnv = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.IsGenFormatAutoCnv
                    wBoxList.Add(wBoxInfo)
                    ' The designation number passed here is the empty one from the check above. If
                    ' creation fails, LastError is set to CREATE_BOX_PUBLIC and the mail-receive
                    ' settings are not written.
                    If Not Me.CreatePublicBox(wBoxList, m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber) Then
                        LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                        Return False
                    End If
                End If
                ' Mail-receive settings are written whether or not a box was created just before.
                If Not WriteNetworkMailReceive() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(CSdkSequence.ENetworkKind.Slp) Then
                If Not WriteNetworkSlp() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(CSdkSequence.ENetworkKind.Ldap) Then
                If Not WriteNetworkLdap() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(CSdkSequence.ENetworkKind.OpenApi) Then
                If Not WriteNetworkOpenApi() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(CSdkSequence.ENetworkKind.Filtering) Then
                If Not WriteNetworkFiltering() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(CSdkSequence.ENetworkKind.Ntp) Then
                If Not WriteNetworkNtp() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(CSdkSequence.ENetworkKind.NetWare) Then
                If Not WriteNetworkNetWare() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(CSdkSequence.ENetworkKind.AppleTalk) Then
                If Not WriteNetworkAppleTalk() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(CSdkSequence.ENetworkKind.WindowsNetwork) Then
                If Not WriteNetworkWindowsNetwork() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(CSdkSequence.ENetworkKind.TcpSocket) Then
                If Not WriteNetworkTcpSocket() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(CSdkSequence.ENetworkKind.Bonjour) Then
                If Not WriteNetworkBonjour() Then
                    Return False
                End If
            End If
            'eMail受信（SMTP）の設定
            If isModifiedNetworkSetting(CSdkSequence.ENetworkKind.MailReceiveSmtp) Then
                ' SMTP mail reception is its own kind and is written separately from MailReceive,
                ' later in the order.
                If Not WriteNetworkMailReceiveSmtp() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(CSdkSequence.ENetworkKind.Smime) Then
                If Not WriteNetworkSmime() Then
                    Return False
                End If
            End If
            If isModifiedNetworkSetting(CSdkSequence.ENetworkKind.WebDav) Then
                If Not WriteNetworkWebDav() Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(CSdkSequence.ENetworkKind.WebService) Then
                If Not WriteNetworkWebService() Then
                    Return False
                End If
            End If

            ' Single sign-on is written last. Reaching the final return means every modified kind
            ' was acknowledged, or that no kind was modified and nothing was sent.
            If isModifiedNetworkSetting(CSdkSequence.ENetworkKind.SingleSignOn) Then
                If Not WriteNetworkSingleSignOnService() Then
                    Return False
                End If
            End If
            'Success
            Return True

        End Function

        ''' <summary>PGC,PG-Cネットワーク設定(AppleTalk)を書込む処理</summary>
        ''' <returns>True=成功 False=失敗</returns>
        ''' <remarks>関連 Request:AppReqSetDeviceInfoDetail  Response:AppResSetDeviceInfoDetail</remarks>
        Public Function WriteNetworkAppleTalk() As Boolean

            ' Both constants are zero and go to m_Req.Request as retry count and then wait, the
            ' same as every network writer below.
            Const waitTime As Integer = 0
            Const retryTime As Integer = 0
            Dim sRes As String
            Dim sBodyMessage As String
            Dim sMessage As String

            ' The body comes from GetDeviceNetworkSetting_Appletalk over the target device's
            ' NetworkSetting. It is inserted without an enclosing element, unlike the Filtering,
            ' Ipp, Http and Ldap writers, which add their own wrapper around the body.
            Try
                'Bodyメッセージ作成
                sBodyMessage = CMessageUtility.GetDeviceNetworkSetting_Appletalk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

                'メッセージ用XMLを作成
                sMessage = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                         "<RequestItem>AppleTalk</RequestItem>" & _
                                         "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                         "<LockKey>{1}</LockKey>" & _
                                         "{2}" & _
                                         "</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, sBodyMessage)

                'BaseLayerに送信
                myLogger.XmlLog("WriteNetworkAppleTalk_In", sMessage)
                ' RequestItem names the setting group, while the request name passed here is the
                ' same for all network writers.
                sRes = m_Req.Request("AppReqSetDeviceInfoDetail", retryTime, waitTime, sMessage)
                myLogger.XmlLog("WriteNetworkAppleTalk_Out", sRes)
                ' m_Response keeps this reply for callers that inspect it after a False.
                m_Response = sRes
                'レスポンスがackなら登録成功　True、nackなら登録失敗　Falseを返す
                If CMessageUtility.IsAck(sRes, m_MessageNamespace) Then
                    log("WriteNetworkAppleTalk", True)
                    Return True
                Else
                    ' On nack, the fault is parsed and GetOpenApiError is called, with any
                    ' exception from either swallowed.
                    Try
                        m_Fault = CMessageUtility.GetFault(sRes, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkAppleTalk", False)
                    Return False
                End If

            Catch ex As Exception
                ' An exception is logged as a failure here. Bonjour, Filtering, FtpClient, Ftpd,
                ' Ipp and Http return False on exceptions without logging.
                log("WriteNetworkAppleTalk", False)
                Return False
            End Try

        End Function
        ''' <summary>PGC,PG-Cネットワーク設定(Bonjour)を書込む処理</summary>
        ''' <returns>True=成功 False=失敗</returns>
        ''' <remarks>関連 Request:AppReqSetDeviceInfoDetail  Response:AppResSetDeviceInfoDetail</remarks>
        Public Function WriteNetworkBonjour() As Boolean

            ' Zero retry count and zero wait, as for AppleTalk.
            Const waitTime As Integer = 0
            Const retryTime As Integer = 0
            Dim sRes As String
            Dim sBodyMessage As String
            Dim sMessage As String

            ' The Bonjour body is inserted without a wrapper element, so the builder's output
            ' forms the request body on its own.
            Try
                'Bodyメッセージ作成
                sBodyMessage = CMessageUtility.GetDeviceNetworkSetting_Bonjour(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

                'メッセージ用XMLを作成
                sMessage = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                         "<RequestItem>Bonjour</RequestItem>" & _
                                         "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                         "<LockKey>{1}</LockKey>" & _
                                         "{2}" & _
                                         "</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, sBodyMessage)

                'BaseLayerに送信
                myLogger.XmlLog("WriteNetworkBonjour_In", sMessage)
                sRes = m_Req.Request("AppReqSetDeviceInfoDetail", retryTime, waitTime, sMessage)
                myLogger.XmlLog("WriteNetworkBonjour_Out", sRes)
                ' The reply is kept in m_Response before the ack check.
                m_Response = sRes
                'レスポンスがackなら登録成功　True、nackなら登録失敗　Falseを返す
                If CMessageUtility.IsAck(sRes, m_MessageNamespace) Then
                    log("WriteNetworkBonjour", True)
                    Return True
                Else
                    ' Nack handling fills m_Fault and the OpenAPI error, and any parsing exception
                    ' is ignored.
                    Try
                        m_Fault = CMessageUtility.GetFault(sRes, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkBonjour", False)
                    Return False
                End If
            Catch ex As Exception
                ' Exceptions return False without a log entry.
                Return False
            End Try

        End Function

        ''' <summary>PGC,PG-Cネットワーク設定(Filtering)を書込む処理</summary>
        ''' <returns>True=成功 False=失敗</returns>
        ''' <remarks>関連 Request:AppReqSetDeviceInfoDetail  Response:AppResSetDeviceInfoDetail</remarks>
        Public Function WriteNetworkFiltering() As Boolean

            ' Zero retry count and zero wait.
            Const waitTime As Integer = 0
            Const retryTime As Integer = 0
            Dim sRes As String
            Dim sBodyMessage As String
            Dim sMessage As String

            ' Here the builder's output is placed inside a Filtering element added by this method,
            ' so it supplies only the element's content.
            Try
                'Bodyメッセージ作成
                sBodyMessage = CMessageUtility.GetDeviceNetworkSetting_Filtering(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

                'メッセージ用XMLを作成
                sMessage = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                         "<RequestItem>Filtering</RequestItem>" & _
                                         "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                         "<LockKey>{1}</LockKey>" & _
                                         "<Filtering>{2}</Filtering>" & _
                                         "</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, sBodyMessage)

                'BaseLayerに送信
                myLogger.XmlLog("WriteNetworkFiltering_In", sMessage)
                sRes = m_Req.Request("AppReqSetDeviceInfoDetail", retryTime, waitTime, sMessage)
                myLogger.XmlLog("WriteNetworkFiltering_Out", sRes)
                ' m_Response is set before the reply is checked.
                m_Response = sRes
                'レスポンスがackなら登録成功　True、nackなら登録失敗　Falseを返す
                If CMessageUtility.IsAck(sRes, m_MessageNamespace) Then
                    log("WriteNetworkFiltering", True)
                    Return True
                Else
                    ' The fault is parsed from the nack reply, and exceptions are swallowed.
                    Try
                        m_Fault = CMessageUtility.GetFault(sRes, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkFiltering", False)
                    Return False
                End If
            Catch ex As Exception
                ' Exceptions return False without logging.
                Return False
            End Try

        End Function

        ''' <summary>FTP送信設定を書込む処理</summary>
        ''' <returns>True=成功 False=失敗</returns>
        ''' <remarks>関連 Request:AppReqSetDeviceInfoDetail  Response:AppResSetDeviceInfoDetail</remarks>
        Public Function WriteNetworkFtpClient() As Boolean
            ' Zero retry count and zero wait.
            Const waitTime As Integer = 0
            Const reTryTime As Integer = 0
            Dim sBodyMessage As String
            Dim sMessage As String
            Dim sRes As String
            ' The FtpClient body is inserted without a wrapper element, like AppleTalk and
            ' Bonjour.
            Try
                'BodyメッセージのXML作成
                sBodyMessage = CMessageUtility.GetDeviceNetworkSetting_FtpClient(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                sMessage = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                         "<RequestItem>FtpClient</RequestItem>" & _
                                         "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                         "<LockKey>{1}</LockKey>" & _
                                         "{2}" & _
                                         "</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, sBodyMessage)
                'BaseLayerに送信
                myLogger.XmlLog("WriteNetworkFtpClient_In", sMessage)
                sRes = m_Req.Request("AppReqSetDeviceInfoDetail", reTryTime, waitTime, sMessage)
                myLogger.XmlLog("WriteNetworkFtpClient_Out", sRes)
                ' The reply is stored in m_Response for callers.
                m_Response = sRes
                'レスポンスがackなら登録成功　True、nackなら登録失敗　Falseを返す
                If CMessageUtility.IsAck(sRes, m_MessageNamespace) Then
                    log("WriteNetworkFtpClient", True)
                    Return True
                Else
                    ' Nack handling fills m_Fault; exceptions during parsing are ignored.
                    Try
                        m_Fault = CMessageUtility.GetFault(sRes, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkFtpClient", False)
                    Return False
                End If
            Catch ex As Exception
                ' Exceptions return False without logging.
                Return False
            End Try
        End Function

        ''' <summary>FTP受信設定を書込む処理</summary>
        ''' <returns>True=成功 False=失敗</returns>
        ''' <remarks>関連 Request:AppReqSetDeviceInfoDetail  Response:AppResSetDeviceInfoDetail</remarks>
        Public Function WriteNetworkFtpd() As Boolean
            ' Zero retry count and zero wait.
            Const waitTime As Integer = 0
            Const reTryTime As Integer = 0
            Dim sBodyMessage As String
            Dim sMessage As String
            Dim sRes As String
            Try
                'セキュリティレベル設定＝高なら何もしない(O.K.)
                If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh Then
                    ' With a high security level, nothing is sent and True is returned, leaving
                    ' m_Response and m_Fault untouched. WriteNetworkSetting therefore treats the
                    ' FTP receive kind as written and goes on to the next kind.
                    Return True
                End If
                'BodyメッセージのXML作成
                sBodyMessage = CMessageUtility.GetDeviceNetworkSetting_Ftpd(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' The Ftpd body is inserted without a wrapper element.
                sMessage = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                         "<RequestItem>Ftpd</RequestItem>" & _
                                         "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                         "<LockKey>{1}</LockKey>" & _
                                         "{2}" & _
                                         "</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, sBodyMessage)
                'BaseLayerに送信
                myLogger.XmlLog("WriteNetworkFtpd_In", sMessage)
                sRes = m_Req.Request("AppReqSetDeviceInfoDetail", reTryTime, waitTime, sMessage)
                myLogger.XmlLog("WriteNetworkFtpd_Out", sRes)
                ' m_Response holds this reply only when a request was actually sent.
                m_Response = sRes
                'レスポンスがackなら登録成功　True、nackなら登録失敗　Falseを返す
                If CMessageUtility.IsAck(sRes, m_MessageNamespace) Then
                    log("WriteNetworkFtpd", True)
                    Return True
                Else
                    ' A nack parses the fault; parse errors are swallowed.
                    Try
                        m_Fault = CMessageUtility.GetFault(sRes, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkFtpd", False)
                    Return False
                End If
            Catch ex As Exception
                ' Exceptions, including any raised by the security-level check, return False
                ' without logging.
                Return False
            End Try
        End Function

        ''' <summary>IPP(Internet Printing Protocol)設定を書込む処理　2007 01 11</summary>
        ''' <returns>True=成功 False=失敗</returns>
        ''' <remarks>関連 Request:AppReqSetDeviceInfoDetail  Response:AppResSetDeviceInfoDetail</remarks>
        Public Function WriteNetworkIpp() As Boolean
            ' Zero retry count and zero wait.
            Const waitTime As Integer = 0
            Const reTryTime As Integer = 0
            Dim sBodyMessage As String
            Dim sMessage As String
            Dim sRes As String
            ' The builder's output goes inside an Ipp element added by this method.
            Try
                'BodyメッセージのXML作成
                sBodyMessage = CMessageUtility.GetDeviceNetworkSetting_Ipp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                sMessage = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                         "<RequestItem>Ipp</RequestItem>" & _
                                         "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                         "<LockKey>{1}</LockKey>" & _
                                         "<Ipp>{2}</Ipp>" & _
                                         "</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, sBodyMessage)
                'BaseLayerに送信
                myLogger.XmlLog("WriteNetworkIpp_In", sMessage)
                sRes = m_Req.Request("AppReqSetDeviceInfoDetail", reTryTime, waitTime, sMessage)
                myLogger.XmlLog("WriteNetworkIpp_Out", sRes)
                ' The reply is kept in m_Response.
                m_Response = sRes
                'レスポンスがackなら登録成功　True、nackなら登録失敗　Falseを返す
                If CMessageUtility.IsAck(sRes, m_MessageNamespace) Then
                    log("WriteNetworkIpp", True)
                    Return True
                Else
                    ' A nack parses the fault and the OpenAPI error, ignoring exceptions.
                    Try
                        m_Fault = CMessageUtility.GetFault(sRes, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkIpp", False)
                    Return False
                End If
            Catch ex As Exception
                ' Exceptions return False without logging.
                Return False
            End Try
        End Function

        ''' <summary>HTTP(Internet Services)設定を書込む処理</summary>
        ''' <returns>True=成功 False=失敗</returns>
        ''' <remarks>関連 Request:AppReqSetDeviceInfoDetail  Response:AppResSetDeviceInfoDetail</remarks>
        Public Function WriteNetworkHttp() As Boolean
            ' Zero retry count and zero wait.
            Const waitTime As Integer = 0
            Const reTryTime As Integer = 0
            Dim sBodyMessage As String
            Dim sMessage As String
            Dim sRes As String
            ' The builder's output goes inside an Http element added by this method.
            Try
                'BodyメッセージのXML作成
                sBodyMessage = CMessageUtility.GetDeviceNetworkSetting_Http(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                sMessage = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                         "<RequestItem>Http</RequestItem>" & _
                                         "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                         "<LockKey>{1}</LockKey>" & _
                                         "<Http>{2}</Http>" & _
                                         "</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, sBodyMessage)
                'BaseLayerに送信
                myLogger.XmlLog("WriteNetworkHttp_In", sMessage)
                sRes = m_Req.Request("AppReqSetDeviceInfoDetail", reTryTime, waitTime, sMessage)
                myLogger.XmlLog("WriteNetworkHttp_Out", sRes)
                ' The reply is kept in m_Response.
                m_Response = sRes
                'レスポンスがackなら登録成功　True、nackなら登録失敗　Falseを返す
                If CMessageUtility.IsAck(sRes, m_MessageNamespace) Then
                    log("WriteNetworkHttp", True)
                    Return True
                Else
                    ' A nack parses the fault, ignoring exceptions.
                    Try
                        m_Fault = CMessageUtility.GetFault(sRes, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkHttp", False)
                    Return False
                End If
            Catch ex As Exception
                ' Exceptions return False without logging.
                Return False
            End Try
        End Function

        ''' <summary>LDAP設定を書込む処理</summary>
        ''' <returns>True=成功 False=失敗</returns>
        ''' <remarks>関連 Request:AppReqSetDeviceInfoDetail  Response:AppResSetDeviceInfoDetail</remarks>
        Public Function WriteNetworkLdap() As Boolean
            ' Zero retry count and zero wait.
            Const waitTime As Integer = 0
            Const reTryTime As Integer = 0
            Dim sBodyMessage As String
            Dim sMessage As String
            Dim sRes As String
            ' The builder's output goes inside an Ldap element added by this method.
            Try
                'BodyメッセージのXML作成
                sBodyMessage = CMessageUtility.GetDeviceNetworkSetting_Ldap(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                sMessage = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                         "<RequestItem>Ldap</RequestItem>" & _
                                         "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                         "<LockKey>{1}</LockKey>" & _
                                         "<Ldap>{2}</Ldap>" & _
                                         "</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, sBodyMessage)
                'BaseLayerに送信
                myLogger.XmlLog("WriteNetworkLdap_In", sMessage)
                sRes = m_Req.Request("AppReqSetDeviceInfoDetail", reTryTime, waitTime, sMessage)
                myLogger.XmlLog("WriteNetworkLdap_Out", sRes)
                ' The reply is kept in m_Response.
                m_Response = sRes
                'レスポンスがackなら登録成功　True、nackなら登録失敗　Falseを返す
                If CMessageUtility.IsAck(sRes, m_MessageNamespace) Then
                    log("WriteNetworkLdap", True)
                    Return True
                Else
                    ' A nack parses the fault and the OpenAPI error, ignoring exceptions.
                    Try
                        m_Fault = CMessageUtility.GetFault(sRes, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkLdap", False)
                    Return False
                End If
            Catch ex As Exception
                ' As with AppleTalk, an exception is logged as a failure before False is returned.
                log("WriteNetworkLdap", False)
                Return False
            End Try
        End Function

#End Region

    End Class

End Namespace
