Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Collection
Imports CardPlugin

Namespace SdkLibV53.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region "Member Variables"
#End Region

#Region "Command AllVer  UserAuthSetting"

        ''' <summary>
        ''' Write sequence of user auth setting for array regist.
        ''' </summary>
        ''' <param name="_UserInfoCollection">User info collection.</param>
        ''' <returns>True if write is success, else False.</returns>
        ''' <remarks></remarks>
        Public Function RegistUserAuthSetting(ByVal _UserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal _AuthMode As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthMode) As Boolean

            ' When user support is off, the method reports success without sending anything, so a
            ' calling sequence carries on as if the step had been done.
            If (Not isSupportUser()) Then Return True

            ' validation
            If (_UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0) Then
                ' A null or empty collection also counts as success and sends no request. This
                ' check has to come before msgSequence below, which reads Count.
                Return True
            End If

            ' For response 
            Dim req As String
            Dim res As String
            Dim ns As Integer = 0
            ' The user-auth requests pass this timeout value, while the network writers below pass
            ' 0. Both values go to m_Req.Request unchanged.
            Dim timeout As Integer = 1000

            ' Both flags are reassigned for every entry inside the loop, so these starting values
            ' never reach a request.
            Dim isAuto As Boolean = False
            Dim isOverwrite As Boolean = True
            Dim successCount As Integer = 0
            Dim info As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo
            Dim result As Boolean
            Dim message As String
            Dim errorDetails As String

            ' The progress text is the resource message followed by "current/total". For example,
            ' with three entries the second iteration raises msgValue & "2" & "/3".
            Dim msgValue As String = Logger.CResourceUtility.GetResourceMessage("RegistUserAuthSettingMsg")
            Dim msgSequence As String = "/" & CStr(_UserInfoCollection.Count)

            Try
                ' Entries are sent in collection order, one request each. The first rejected entry
                ' ends the method, so entries before it stay registered on the device and entries
                ' after it are never sent.
                For ix As Integer = 0 To _UserInfoCollection.Count - 1

                    info = _UserInfoCollection.Item(ix)
                    ' An entry with a usable number is sent with Auto=false and OverWrite=true, so
                    ' the device writes over that number. The other case asks the device to create
                    ' the entry itself, with Auto=true and OverWrite=false.
                    If (Not isGoodId(info.AuthUserSetting.AuthNo)) Then
                        '保持しているIDに値が入っていない場合は自動作成ノードを生成する
                        isAuto = True
                        isOverwrite = False
                        ' The "0" is written into the caller's own entry object, so it is what the
                        ' message built below carries. If the device acknowledges the entry, the
                        ' number from the reply replaces it.
                        info.AuthUserSetting.AuthNo = "0"
                    Else
                        isAuto = False
                        isOverwrite = True
                    End If

                    ' The event is raised before the request is built, so listeners see the
                    ' counter even for an entry that then fails.
                    RaiseEvent NowExcutingStatus(msgValue & CStr(ix + 1) & msgSequence)
                    ' _AuthMode is used only here, through IsDeletePassword, to shape the entry's
                    ' XML together with the namespace and the isSupportUserAuthAndTrack flag.
                    message = CMessageUtility.GetAuthUserSettingMessage(info.AuthUserSetting, m_MessageNamespace, isSupportUserAuthAndTrack, IsDeletePassword(_AuthMode))
                    ' Boolean.ToString gives "True" or "False", and ToLower turns it into the
                    ' lowercase form placed in the XML. For example, an auto-created entry
                    ' produces <Auto>true</Auto><OverWrite>false</OverWrite>. The entry message is
                    ' inserted as raw inner XML after LockKey.
                    req = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                        & "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>" _
                                        & "{4}</AppReqSetUserAuthSetting>", m_AuthKey, isAuto.ToString.ToLower, isOverwrite.ToString.ToLower, m_LockKey, message)
                    'ログ
                    myLogger.XmlLog("RegistUserAuthSetting_In", req)

                    ' The request name passed as the first argument matches the root element of
                    ' req.
                    res = m_Req.Request("AppReqSetUserAuthSetting", ns, timeout, req)
                    ''ログ
                    myLogger.XmlLog("RegistUserAuthSetting_Out", res)
                    ' m_Response always ends up holding the latest reply. After a full run it is
                    ' the reply for the last entry; after a failure it is the rejected entry's
                    ' reply.
                    m_Response = res

                    '全登録成功判定
                    If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                        ' make success count.
                        successCount += 1
                        ' The number taken from the acknowledged reply is written back into the
                        ' caller's collection. This is how auto-created entries learn the number
                        ' the device gave them.
                        _UserInfoCollection.Item(ix).AuthUserSetting.AuthNo = CMessageUtility.GetAuthNo(res, m_MessageNamespace)

                        log("RegistUserAuthSetting", True, info.AuthUserSetting.UserName)
                    Else
                        ' log
                        Try
                            ' Fault parsing has its own Try so that a reply that cannot be parsed
                            ' still reaches the log call and the False return below. If GetFault
                            ' throws, m_Fault keeps whatever it held before.
                            m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                            Me.GetOpenApiError()
                        Catch ex As Exception
                        End Try
                        errorDetails = ""
                        ' m_Fault is checked for Nothing before its detail is read, because the
                        ' inner Try may have left it unset.
                        If m_Fault IsNot Nothing Then
                            errorDetails = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("RegistUserAuthSetting", False, info.AuthUserSetting.UserName)

                        '全登録失敗
                        Return False
                    End If

                Next

                ' Reaching this point means every entry was acknowledged. A non-ack reply leaves
                ' through the Return False above, and any exception in the loop, such as one from
                ' the request call, lands in the Catch and yields False.
                result = True

            Catch ex As Exception
                result = False

            Finally

            End Try
            Return result

        End Function

#End Region


#Region "Command V50-60"

        ''' <summary>
        ''' Network groups are written in this fixed order, each only when isModifiedNetworkSetting
        ''' reports it as changed. The first writer that returns False stops the method, so groups
        ''' already written stay applied on the device and later groups are not sent. Moving a block
        ''' changes which groups are applied when an earlier one fails.
        ''' </summary>
        Protected Function WriteNetworkSetting() As Boolean
            'SNMPの有無
            If isModifiedNetworkSetting(ENetworkKind.Snmp) Then
                If Not WriteNetworkSnmpSetting() Then
                    Return False
                End If
            End If

            'TCP/IP(一般)設定
            If isModifiedNetworkSetting(ENetworkKind.TcpipGeneral) Then
                If Not WriteNetworkTcpipGeneralSequence() Then
                    Return False
                End If
            End If

            'LPR設定
            If isModifiedNetworkSetting(ENetworkKind.Lpr) Then
                If Not WriteNetworkLpr() Then
                    Return False
                End If
            End If

            'Direct印刷設定
            If isModifiedNetworkSetting(ENetworkKind.RawPort) Then
                If Not WriteNetworkRawPort() Then
                    Return False
                End If
            End If

            'IPP設定
            If isModifiedNetworkSetting(ENetworkKind.Ipp) Then
                If Not WriteNetworkIpp() Then
                    Return False
                End If
            End If

            'FTPサーバ設定
            If isModifiedNetworkSetting(ENetworkKind.Ftpd) Then
                If Not WriteNetworkFtpd() Then
                    Return False
                End If
            End If

            'FTPクライアント設定
            If isModifiedNetworkSetting(ENetworkKind.FtpClient) Then
                If Not WriteNetworkFtpClient() Then
                    Return False
                End If
            End If

            'HTTPサーバ設定
            If isModifiedNetworkSetting(ENetworkKind.Http) Then
                If Not WriteNetworkHttp() Then
                    Return False
                End If
            End If

            'E-mail送信設定
            If isModifiedNetworkSetting(ENetworkKind.MailSend) Then
                If Not WriteNetworkMailSend() Then
                    Return False
                End If
            End If

            'E-mail受信設定
            If isModifiedNetworkSetting(ENetworkKind.MailReceive) Then
                '強制保存ボックス作成
                If (m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.IsEnable) _
                    AndAlso ((m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber.Length = 0) _
                    And (m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationName.Length > 0)) Then

                    ' This runs only when the forced box is enabled, has a name and has no number.
                    ' For example, IsEnable True, number "" and name "Inbox" creates the box,
                    ' while a number of "12" skips creation. Because the condition uses And rather
                    ' than AndAlso, both length checks are always evaluated once IsEnable is true.
                    Dim boxInfo As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Box.CBoxInfo()
                    Dim boxList As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Box.CUserBoxList()

                    With boxInfo.ComInf
                        .BoxName = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationName
                    End With
                    ' Only the name and the format auto-conversion flag are copied onto the new
                    ' box; every other CBoxInfo field keeps the value its constructor gives it.
                    boxInfo.IsGenFormatAutoCnv = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.IsGenFormatAutoCnv

                    boxList.Add(boxInfo)
                    ' CreatePublicBox receives a one-item list and the designation number, which
                    ' the condition above guarantees is empty here.
                    If Not CreatePublicBox(boxList, m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber) Then
                        ' This is the only place in this method that sets LastError. A failed box
                        ' creation stops the method before the mail receive settings are written.
                        Me.LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                        Return False
                    End If
                End If

                ' Mail receive settings are written whether or not the box step ran, as long as
                ' that step did not fail.
                If Not WriteNetworkMailReceive() Then
                    Return False
                End If
            End If

            'SLP設定
            If isModifiedNetworkSetting(ENetworkKind.Slp) Then
                If Not WriteNetworkSlp() Then
                    Return False
                End If
            End If

            'LDAP設定
            If isModifiedNetworkSetting(ENetworkKind.Ldap) Then
                If Not WriteNetworkLdap() Then
                    Return False
                End If
            End If

            'OpenAPI設定
            If isModifiedNetworkSetting(ENetworkKind.OpenApi) Then
                If Not WriteNetworkOpenApi() Then
                    Return False
                End If
            End If

            'Filtering設定
            If isModifiedNetworkSetting(ENetworkKind.Filtering) Then
                If Not WriteNetworkFiltering() Then
                    Return False
                End If
            End If

            'ntp
            If isModifiedNetworkSetting(ENetworkKind.Ntp) Then
                If Not WriteNetworkNtp() Then
                    Return False
                End If
            End If

            '44 netware
            If isModifiedNetworkSetting(ENetworkKind.NetWare) Then
                If Not WriteNetworkNetWare() Then
                    Return False
                End If
            End If

            '46 appletalk
            If isModifiedNetworkSetting(ENetworkKind.AppleTalk) Then
                If Not WriteNetworkAppleTalk() Then
                    Return False
                End If
            End If

            '48 Windows
            If isModifiedNetworkSetting(ENetworkKind.WindowsNetwork) Then
                If Not WriteNetworkWindowsNetwork() Then
                    Return False
                End If
            End If

            '49 TCP関連設定（TCP Socket）
            If isModifiedNetworkSetting(ENetworkKind.TcpSocket) Then
                If Not WriteNetworkTcpSocket() Then
                    Return False
                End If
            End If


            '54 Bonjour設定
            If isModifiedNetworkSetting(ENetworkKind.Bonjour) Then
                If Not WriteNetworkBonjour() Then
                    Return False
                End If
            End If

            'G16 MailServiceSMTP設定
            If isModifiedNetworkSetting(ENetworkKind.MailReceiveSmtp) Then
                If Not WriteNetworkMailReceiveSmtp() Then
                    Return False
                End If
            End If

            'G18 S／MIME(V3.2-11～)
            If isModifiedNetworkSetting(ENetworkKind.Smime) Then
                If Not WriteNetworkSmime() Then
                    Return False
                End If
            End If

            'RT13 WebDAV設定(V35～)
            If isModifiedNetworkSetting(ENetworkKind.WebDav) Then
                If Not WriteNetworkWebDav() Then
                    Return False
                End If
            End If

            'WebService設定(V322～)
            If isModifiedNetworkSetting(ENetworkKind.WebService) Then
                If Not WriteNetworkWebService() Then
                    Return False
                End If
            End If

            'RT19-01 SingleSignOn設定
            If isModifiedNetworkSetting(ENetworkKind.SingleSignOn) Then
                If Not WriteNetworkSingleSignOnService() Then
                    Return False
                End If
            End If
            ' True also results when no group is modified, since no request is sent at all in that
            ' case.
            Return True
        End Function

#End Region

#Region "Command V60"
        ''' <summary>
        ''' Sends the AppleTalk part of the network setting. Like the other writers, it returns True
        ''' only for an ack reply and False for a rejection or an exception.
        ''' </summary>
        Public Function WriteNetworkAppleTalk() As Boolean
            Dim ns As Integer = 0
            ' The timeout of 0 is handed to m_Req.Request as is; each writer defined here uses the
            ' same value.
            Dim timeout As Integer = 0
            Dim req As String
            Dim res As String
            Try
                ' req
                Dim message As String = CMessageUtility.GetDeviceNetworkSetting_Appletalk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' RequestItem names the group being written. The serialised message is placed
                ' directly after LockKey with no wrapping element, the same as for Bonjour,
                ' FtpClient, Ftpd and Lpr.
                req = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>AppleTalk</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                    & "<LockKey>{1}</LockKey>" _
                                    & "{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, message)
                'ログ
                myLogger.XmlLog("WriteNetworkAppleTalk_In", req)

                res = m_Req.Request("AppReqSetDeviceInfoDetail", ns, timeout, req)
                'ログ
                myLogger.XmlLog("WriteNetworkAppleTalk_Out", res)
                ' m_Response is overwritten before the ack check, so callers can inspect the raw
                ' reply on both success and failure.
                m_Response = res
                '失敗判定
                If Not CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    ' log
                    Try
                        ' A fault that cannot be parsed is swallowed here, so the failure is still
                        ' logged and False still returned.
                        m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        Me.GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkAppleTalk", False)
                    Return False
                Else
                    log("WriteNetworkAppleTalk", True)
                End If

                Return True
            Catch ex As Exception
                ' Exceptions from building or sending the request are logged as a failure here
                ' before False is returned.
                log("WriteNetworkAppleTalk", False)
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Sends the Bonjour part of the network setting using the same request and ack pattern as
        ''' the AppleTalk writer.
        ''' </summary>
        Public Function WriteNetworkBonjour() As Boolean
            Dim ns As Integer = 0
            Dim timeout As Integer = 0
            Dim req As String
            Dim res As String


            Try
                ' req
                Dim message As String = CMessageUtility.GetDeviceNetworkSetting_Bonjour(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' The Bonjour message is inserted bare after LockKey, so the message builder
                ' itself must supply any enclosing element.
                req = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Bonjour</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                    & "<LockKey>{1}</LockKey>" _
                                    & "{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, message)
                'ログ
                myLogger.XmlLog("WriteNetworkBonjour_In", req)

                res = m_Req.Request("AppReqSetDeviceInfoDetail", ns, timeout, req)
                'ログ
                myLogger.XmlLog("WriteNetworkBonjour_Out", res)
                m_Response = res
                '失敗判定
                If Not CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    ' log
                    Try
                        m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        Me.GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkBonjour", False)
                    Return False
                Else
                    log("WriteNetworkBonjour", True)
                End If

                Return True
            Catch ex As Exception
                ' This catch returns False without calling log, so an exception here leaves no
                ' failure entry from this method.
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Sends the filtering part of the network setting.
        ''' </summary>
        Public Function WriteNetworkFiltering() As Boolean
            Dim ns As Integer = 0
            Dim timeout As Integer = 0
            Dim req As String
            Dim res As String

            Try
                ' req
                Dim message As String = CMessageUtility.GetDeviceNetworkSetting_Filtering(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' Unlike the bare writers, this one wraps the message in a Filtering element. The
                ' builder output is therefore inner content only, and changing either side means
                ' changing both.
                req = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Filtering</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Filtering>{2}</Filtering></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, message)
                'ログ
                myLogger.XmlLog("WriteNetworkFiltering_In", req)

                res = m_Req.Request("AppReqSetDeviceInfoDetail", ns, timeout, req)
                'ログ
                myLogger.XmlLog("WriteNetworkFiltering_Out", res)
                m_Response = res
                '失敗判定
                If Not CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    ' log
                    Try
                        m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        Me.GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkFiltering", False)
                    Return False
                Else
                    log("WriteNetworkFiltering", True)
                End If

                Return True
            Catch ex As Exception
                ' An exception returns False without calling log.
                Return False
            End Try

        End Function
        ''' <summary>
        ''' Sends the FTP client part of the network setting.
        ''' </summary>
        Public Function WriteNetworkFtpClient() As Boolean
            Dim ns As Integer = 0
            Dim timeout As Integer = 0


            Dim req As String
            Dim res As String
            Try
                ' req
                Dim message As String = CMessageUtility.GetDeviceNetworkSetting_FtpClient(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' The FTP client message is inserted bare after LockKey, with no wrapping element.
                req = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>FtpClient</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                    & "<LockKey>{1}</LockKey>" _
                                    & "{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, message)
                'ログ
                myLogger.XmlLog("WriteNetworkFtpClient_In", req)

                res = m_Req.Request("AppReqSetDeviceInfoDetail", ns, timeout, req)
                'ログ
                myLogger.XmlLog("WriteNetworkFtpClient_Out", res)
                m_Response = res

                '失敗判定
                If Not CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    ' log
                    Try
                        m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        Me.GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkFtpClient", False)
                    Return False
                Else
                    log("WriteNetworkFtpClient", True)
                End If

                Return True
            Catch ex As Exception
                ' An exception returns False without calling log.
                Return False
            End Try

        End Function
        ''' <summary>
        ''' Sends the FTP server part of the network setting, except on devices whose security level
        ''' is high.
        ''' </summary>
        Public Function WriteNetworkFtpd() As Boolean
            Dim ns As Integer = 0
            Dim timeout As Integer = 0
            Dim req As String
            Dim res As String

            Try
                ' iAudit対応
                ' CB61 is High Security Model
                ' JIRA#757 修正
                If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh() Then
                    ' At high security level nothing is sent and True is returned, so
                    ' WriteNetworkSetting treats the group as written and carries on with the next
                    ' one.
                    Return True
                End If

                ' req
                Dim message As String = CMessageUtility.GetDeviceNetworkSetting_Ftpd(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' The Ftpd message is placed bare after LockKey.
                req = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ftpd</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, message)
                'ログ
                myLogger.XmlLog("WriteNetworkFtpd_In", req)

                res = m_Req.Request("AppReqSetDeviceInfoDetail", ns, timeout, req)
                'ログ
                myLogger.XmlLog("WriteNetworkFtpd_Out", res)
                m_Response = res
                '失敗判定
                If Not CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    ' log
                    Try
                        m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        Me.GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkFtpd", False)
                    Return False
                Else
                    log("WriteNetworkFtpd", True)
                End If

                Return True
            Catch ex As Exception
                ' An exception returns False without calling log.
                Return False
            End Try

        End Function
        ''' <summary>
        ''' Sends the IPP part of the network setting.
        ''' </summary>
        Public Function WriteNetworkIpp() As Boolean
            Dim ns As Integer = 0
            Dim timeout As Integer = 0
            Dim req As String
            Dim res As String

            Try
                ' req
                Dim message As String = CMessageUtility.GetDeviceNetworkSetting_Ipp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' The message is wrapped in an Ipp element here rather than being supplied with
                ' its own root.
                req = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ipp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Ipp>{2}</Ipp></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, message)
                'ログ
                myLogger.XmlLog("WriteNetworkIpp_In", req)

                res = m_Req.Request("AppReqSetDeviceInfoDetail", ns, timeout, req)
                'ログ
                myLogger.XmlLog("WriteNetworkIpp_Out", res)
                m_Response = res
                '失敗判定
                If Not CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    ' log
                    Try
                        m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        Me.GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkIpp", False)
                    Return False
                Else
                    log("WriteNetworkIpp", True)
                End If

                Return True
            Catch ex As Exception
                ' An exception returns False without calling log.
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Sends the HTTP server part of the network setting.
        ''' </summary>
        Public Function WriteNetworkHttp() As Boolean
            Dim ns As Integer = 0
            Dim timeout As Integer = 0
            Dim req As String
            Dim res As String

            Try
                ' req
                Dim message As String = CMessageUtility.GetDeviceNetworkSetting_Http(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' The message is wrapped in an Http element, the same as for Filtering, Ipp, Ldap
                ' and MailReceive.
                req = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Http</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Http>{2}</Http></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, message)
                'ログ
                myLogger.XmlLog("WriteNetworkHttp_In", req)

                res = m_Req.Request("AppReqSetDeviceInfoDetail", ns, timeout, req)
                'ログ
                myLogger.XmlLog("WriteNetworkHttp_Out", res)
                m_Response = res
                '失敗判定
                If Not CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    ' log
                    Try
                        m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        Me.GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkHttp", False)
                    Return False
                Else
                    log("WriteNetworkHttp", True)
                End If

                Return True
            Catch ex As Exception
                ' An exception returns False without calling log.
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Sends the LDAP part of the network setting.
        ''' </summary>
        Public Function WriteNetworkLdap() As Boolean
            Dim ns As Integer = 0
            Dim timeout As Integer = 0
            Dim req As String
            Dim res As String


            Try
                ' req
                Dim message As String = CMessageUtility.GetDeviceNetworkSetting_Ldap(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' The message is wrapped in an Ldap element, so GetDeviceNetworkSetting_Ldap
                ' supplies only the inner content.
                req = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ldap</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                    & "<LockKey>{1}</LockKey>" _
                                    & "<Ldap>{2}</Ldap></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, message)
                'ログ
                myLogger.XmlLog("WriteNetworkLdap_In", req)

                res = m_Req.Request("AppReqSetDeviceInfoDetail", ns, timeout, req)
                'ログ
                myLogger.XmlLog("WriteNetworkLdap_Out", res)
                m_Response = res

                '失敗判定
                If Not CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    ' log
                    Try
                        m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        Me.GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkLdap", False)
                    Return False
                Else
                    log("WriteNetworkLdap", True)
                End If

                Return True
            Catch ex As Exception
                ' An exception is logged as a failure here before False is returned.
                log("WriteNetworkLdap", False)
                Return False
            End Try
        End Function


        ''' <summary>
        ''' Sends the LPR part of the network setting.
        ''' </summary>
        Public Function WriteNetworkLpr() As Boolean
            Dim ns As Integer = 0
            Dim timeout As Integer = 0
            Dim req As String
            Dim res As String
            Try
                ' req
                Dim message As String = CMessageUtility.GetDeviceNetworkSetting_Lpr(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' The LPR message is placed bare after LockKey.
                req = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Lpr</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, message)
                'ログ
                myLogger.XmlLog("WriteNetworkLpr_In", req)

                res = m_Req.Request("AppReqSetDeviceInfoDetail", ns, timeout, req)
                'ログ
                myLogger.XmlLog("WriteNetworkLpr_Out", res)
                m_Response = res
                '失敗判定
                If Not CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    ' log
                    Try
                        m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        Me.GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkLpr", False)
                    Return False
                Else
                    log("WriteNetworkLpr", True)
                End If

                Return True
            Catch ex As Exception
                ' An exception is logged as a failure here before False is returned.
                log("WriteNetworkLpr", False)
                Return False
            End Try


        End Function
        ''' <summary>
        ''' Sends the mail receive part of the network setting. WriteNetworkSetting calls it after
        ''' any forced box creation has succeeded.
        ''' </summary>
        Public Function WriteNetworkMailReceive() As Boolean
            Dim ns As Integer = 0
            Dim timeout As Integer = 0

            Dim req As String
            Dim res As String
            Try
                ' req
                Dim message As String = CMessageUtility.GetDeviceNetworkSetting_MailReceive(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' The message is wrapped in a MailReceive element.
                req = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>MailReceive</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><MailReceive>{2}</MailReceive></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, message)
                'ログ
                myLogger.XmlLog("WriteNetworkMailReceive_In", req)
                res = m_Req.Request("AppReqSetDeviceInfoDetail", ns, timeout, req)
                'ログ
                myLogger.XmlLog("WriteNetworkMailReceive_Out", res)
                m_Response = res
                '失敗判定
                If Not CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    ' log
                    Try
                        m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        Me.GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkMailReceive", False)
                    Return False
                Else
                    log("WriteNetworkMailReceive", True)
                End If

                Return True
            Catch ex As Exception
                ' An exception is logged as a failure here before False is returned.
                log("WriteNetworkMailReceive", False)
                Return False
            End Try

        End Function

#End Region

    End Class
End Namespace
