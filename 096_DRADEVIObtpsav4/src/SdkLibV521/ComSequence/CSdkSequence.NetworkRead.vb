' Reads the device's network settings one item at a time and copies each reply into the target
' device's network-setting object. GetNetworkSetting calls the per-item getters in a fixed order
' and stops at the first one that returns False, logging the overall outcome under its own name.
' Each getter here builds an AppReqGetDeviceInfoDetail message that names one RequestItem and
' carries m_AuthKey, then logs it, sends it through m_Req, logs the reply and keeps it in
' m_Response. An acknowledged reply is parsed by CMessageUtility into
' m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting. A refused one sets m_Fault and
' calls GetOpenApiError, and an exception simply yields False. All getters write the same shared
' fields, so m_Response and m_Fault reflect only the most recent call.
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Logger
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.LoginSetting.SingleSignOnSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV521.ExcludeItem

Namespace SdkLibV521.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "変数群"

#End Region

#Region "プロトコル情報取得"


        ''' <summary>
        ''' ネットワーク設定取得(AppleTalk、Bonjour、フィルタリング、Ftpクライアント、ftpd、
        ''' Ipp、Http、LDAP、LPR、MailReceive、MailReceiveSmtp、MailSend、NetWare、NetworkFaxMO、
        ''' Ntpクライアント、OpenAPI、RawPortPrint、Slp、Smime、Snmp、TCP/IPv6、TCPSocket、
        ''' WebService（Print、Scan）、WindowsNetwork、FaxSetting、シングルサインオン、WebTool、AndroidPanel)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetNetworkSetting() As Boolean

            'ネットワーク設定取得(AppleTalk)
            If GetNetworkSetting_AppleTalk() = False Then
                ' The failure entry carries only the method name and False, not the item that
                ' failed. To find that item, match the last per-item In entry that has no Out
                ' entry, or read m_Fault left by the failing getter.
                log("GetNetworkSetting", False)
                ' Returning here means no later item is requested.
                Return False
            End If

            'ネットワーク設定取得(Bonjour)
            If GetNetworkSetting_Bonjour() = False Then
                ' From this point an early return leaves NetworkSetting half-refreshed. Items read
                ' before the failure hold new values, while later items keep whatever they held
                ' before, because nothing is rolled back.
                log("GetNetworkSetting", False)
                Return False
            End If

            'ネットワーク設定取得(フィルタリング)
            If GetNetworkSetting_Filtering() = False Then
                ' The same stop-at-first-failure pattern repeats for every item below. Each branch
                ' logs the same text, so the log alone cannot tell which step ended the run.
                log("GetNetworkSetting", False)
                Return False
            End If

            'ネットワーク設定取得(FTPクライアント)
            If GetNetworkSetting_FtpClient() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            'ネットワーク設定取得(Ftpd)
            If GetNetworkSetting_Ftpd() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            'ネットワーク設定取得(Ipp)
            If GetNetworkSetting_Ipp() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            'ネットワーク設定取得(Http)
            If GetNetworkSetting_Http() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            'ネットワーク設定取得(Ldap)
            If GetNetworkSetting_Ldap() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            'ネットワーク設定取得(Lpr)
            If GetNetworkSetting_Lpr() = False Then
                ' Each call below sends its own request to the device. A full successful run
                ' therefore means one round trip per item, made strictly one after another.
                log("GetNetworkSetting", False)
                Return False
            End If

            'ネットワーク設定取得(メール受信)
            If GetNetworkSetting_MailReceive() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            'ネットワーク設定取得(MailReceiveSmtp )
            If GetNetworkSetting_MailReceiveSmtp() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            'ネットワーク設定取得(MailSend)
            If GetNetworkSetting_MailSend() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            'ネットワーク設定取得(NetWare)
            If GetNetworkSetting_NetWare() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            'ネットワーク設定取得(NetworkFax)
            If GetNetworkSetting_NetworkFax() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            'ネットワーク設定取得(ntp)
            If GetNetworkSetting_Ntp() = False Then
                ' The order of these checks is the order in which requests reach the device.
                ' Moving a call changes which items are already refreshed when a later failure
                ' cuts the sequence short.
                log("GetNetworkSetting", False)
                Return False
            End If

            'ネットワーク設定取得(OpenApi)
            If GetNetworkSetting_OpenApi() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            'ネットワーク設定取得(RawPort)
            If GetNetworkSetting_RawPort() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            'ネットワーク設定取得(Slp)
            If GetNetworkSetting_Slp() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            'ネットワーク設定取得(Smime)
            If GetNetworkSetting_Smime() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            'ネットワーク設定取得(Snmp)
            If GetNetworkSetting_Snmp() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If
            'ネットワーク設定取得(TCP/IP全般)
            If GetNetworkSetting_TcpipGeneral() = False Then
                ' A blank line no longer separates the steps, but the steps behave exactly like
                ' the ones above.
                log("GetNetworkSetting", False)
                Return False
            End If
            'ネットワーク設定取得(TcpSocket)
            If GetNetworkSetting_TcpSocket() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If
            'ネットワーク設定取得(WebService)
            If GetNetworkSetting_WebService() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If
            'ネットワーク設定取得(WindowsNetwork)
            If GetNetworkSetting_WindowsNetwork() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If
            'ネットワーク設定取得(WebTool)
            If GetDeviceInfoDetail_WebDav() = False Then
                ' This step and the FaxSetting step call methods prefixed GetDeviceInfoDetail_
                ' rather than GetNetworkSetting_. They still take part in the same chain, so a
                ' False from either one stops the whole sequence.
                log("GetNetworkSetting", False)
                Return False
            End If
            'ネットワーク設定取得(FaxSetting)
            If GetDeviceInfoDetail_FaxSetting() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            'netwrk設定取得(SingleSignOn)
            If GetNetworkSetting_SingleSignOnService() = False Then
                ' The last two steps follow FaxSetting, so a fault in either one still leaves
                ' every earlier item refreshed.
                log("GetNetworkSetting", False)
                Return False
            End If

            'netwrk設定取得(AndroidPanel)
            If GetNetworkSetting_AndroidPanel() = False Then
                log("GetNetworkSetting", False)
                Return False
            End If

            ' This line is reached only when all 28 calls above returned True.
            log("GetNetworkSetting", True)
            Return True
        End Function

        ''' <summary>
        ''' ネットワーク設定(AppleTalk)取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_AppleTalk() As Boolean

            ' This is the request template for one settings item. Across the getters in this
            ' region only the RequestItem text changes, and {0} is the single placeholder for the
            ' key.
            Dim windowsNetworkSecurityReq As String = "<AppReqGetDeviceInfoDetail>" + _
                                            "<RequestItem>AppleTalk</RequestItem>" + _
                                            "<OperatorInfo>" + _
                                            "<AuthKey>{0}</AuthKey>" + _
                                            "</OperatorInfo>" + _
                                            "</AppReqGetDeviceInfoDetail>"
            ' With m_AuthKey "K" the message becomes
            ' <AppReqGetDeviceInfoDetail><RequestItem>AppleTalk</RequestItem><OperatorInfo><AuthKey>K</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>.
            ' The key text is inserted exactly as stored.
            windowsNetworkSecurityReq = String.Format(windowsNetworkSecurityReq, m_AuthKey)

            'Request実行
            Dim Category As Integer = 0
            ' Category and subCategory stay 0 here and are passed to m_Req.Request next to the
            ' message name.
            Dim subCategory As Integer = 0
            ' The Try covers logging, sending and parsing, but not building the message above it.
            Try
                'メッセージ短略名称
                Const SHORT_MESSAGE As String = "GetNetworkSetting_AppleTalk_"

                ' The request is logged under GetNetworkSetting_AppleTalk_In before it is sent, so
                ' it appears in the log even if the send throws.
                myLogger.XmlLog(SHORT_MESSAGE + "In", windowsNetworkSecurityReq)
                ' The first argument repeats the root element name of the message. The reply comes
                ' back as an XML string and is inspected below.
                Dim res As String = m_Req.Request("AppReqGetDeviceInfoDetail", _
                                                  Category, subCategory, _
                                                  windowsNetworkSecurityReq)
                ' The Out entry is written only when Request returned normally. An In entry with
                ' no matching Out therefore marks an exchange that threw.
                myLogger.XmlLog(SHORT_MESSAGE + "Out", res)

                ' The reply is stored before the Ack check, so m_Response holds it whether it
                ' succeeds or fails. Every later getter overwrites it.
                m_Response = res
                ' The same m_MessageNamespace is passed to IsAck, to the parser and to GetFault,
                ' so all three read the reply under one namespace.
                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    '成功。

                    '取得した情報をセット
                    CMessageUtility.SetDeviceNetworkSetting_Appletalk(res, m_MessageNamespace, _
                                                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                    ' True means only that the AppleTalk part of the shared NetworkSetting was
                    ' filled from this reply.
                    Return True
                Else
                    '失敗 
                    '1.ステータスがSuccess以外の場合
                    '2.応答要素<Result>がnotAcknowledgeの場合
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    ' m_Fault is refreshed from this reply before GetOpenApiError runs.
                    GetOpenApiError()
                    ' A refused reply never reaches the parser, so NetworkSetting keeps its
                    ' previous AppleTalk values.
                    Return False
                End If
            Catch ex As Exception
                ' Any exception becomes False. m_Fault is not updated on this path, so it may
                ' still hold a fault from an earlier call, and a parse that throws midway may
                ' leave NetworkSetting partly filled.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' ネットワーク設定(Bonjour)取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Bonjour() As Boolean

            ' This is the same message shape with RequestItem Bonjour. The variable name is shared
            ' by all these getters and does not reflect the item requested.
            Dim windowsNetworkSecurityReq As String = "<AppReqGetDeviceInfoDetail>" + _
                                            "<RequestItem>Bonjour</RequestItem>" + _
                                            "<OperatorInfo>" + _
                                            "<AuthKey>{0}</AuthKey>" + _
                                            "</OperatorInfo>" + _
                                            "</AppReqGetDeviceInfoDetail>"
            ' m_AuthKey is read at call time, so each getter sends whatever key the field holds at
            ' that moment.
            windowsNetworkSecurityReq = String.Format(windowsNetworkSecurityReq, m_AuthKey)

            'Request実行
            Dim Category As Integer = 0
            Dim subCategory As Integer = 0
            Try
                'メッセージ短略名称
                Const SHORT_MESSAGE As String = "GetNetworkSetting_Bonjour_"

                ' The In and Out entries share the prefix GetNetworkSetting_Bonjour_, so one
                ' exchange can be matched in the log.
                myLogger.XmlLog(SHORT_MESSAGE + "In", windowsNetworkSecurityReq)
                Dim res As String = m_Req.Request("AppReqGetDeviceInfoDetail", _
                                                  Category, subCategory, _
                                                  windowsNetworkSecurityReq)
                myLogger.XmlLog(SHORT_MESSAGE + "Out", res)

                ' m_Response is set before the outcome is known, so a caller reading it after
                ' False sees this refused reply rather than an older one.
                m_Response = res
                ' On Ack, only the Bonjour values in the shared NetworkSetting object are written.
                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    '成功。

                    '取得した情報をセット
                    CMessageUtility.SetDeviceNetworkSetting_Bonjour(res, m_MessageNamespace, _
                                                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                    Return True
                Else
                    '失敗 
                    '1.ステータスがSuccess以外の場合
                    '2.応答要素<Result>がnotAcknowledgeの場合
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    ' GetOpenApiError is called only on a refused reply, never on the exception
                    ' path below.
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                ' If the send throws, m_Response keeps the previous getter's reply, because the
                ' assignment above is skipped.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' ネットワーク設定(フィルタリング)取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Filtering() As Boolean

            ' The filtering request differs from the other getters only in its RequestItem text.
            Dim windowsNetworkSecurityReq As String = "<AppReqGetDeviceInfoDetail>" + _
                                            "<RequestItem>Filtering</RequestItem>" + _
                                            "<OperatorInfo>" + _
                                            "<AuthKey>{0}</AuthKey>" + _
                                            "</OperatorInfo>" + _
                                            "</AppReqGetDeviceInfoDetail>"
            ' The formatted string replaces the template in the same variable, so the placeholder
            ' form is gone from here on.
            windowsNetworkSecurityReq = String.Format(windowsNetworkSecurityReq, m_AuthKey)

            'Request実行
            Dim Category As Integer = 0
            Dim subCategory As Integer = 0
            ' Exceptions from the request channel are turned into a False result inside this Try
            ' instead of reaching GetNetworkSetting.
            Try
                'メッセージ短略名称
                Const SHORT_MESSAGE As String = "GetNetworkSetting_Filtering_"

                ' The request logged here already contains the inserted key.
                myLogger.XmlLog(SHORT_MESSAGE + "In", windowsNetworkSecurityReq)
                Dim res As String = m_Req.Request("AppReqGetDeviceInfoDetail", _
                                                  Category, subCategory, _
                                                  windowsNetworkSecurityReq)
                ' The raw reply is logged before any check, so refused replies are recorded as
                ' well.
                myLogger.XmlLog(SHORT_MESSAGE + "Out", res)

                m_Response = res
                ' On Ack, SetDeviceNetworkSetting_Filtering writes its results into the same
                ' NetworkSetting object that every sibling getter fills.
                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    '成功。

                    '取得した情報をセット
                    CMessageUtility.SetDeviceNetworkSetting_Filtering(res, m_MessageNamespace, _
                                                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                    Return True
                Else
                    '失敗 
                    '1.ステータスがSuccess以外の場合
                    '2.応答要素<Result>がnotAcknowledgeの場合
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    ' After m_Fault is set, the error helper runs against the state of this failed
                    ' call.
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                ' The exception is discarded without logging, so the XML log entries are the only
                ' trace of what happened.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' ネットワーク設定(Ftpクライアント)取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_FtpClient() As Boolean

            ' RequestItem FtpClient selects the FTP client settings. The rest of the envelope is
            ' identical to the other getters.
            Dim windowsNetworkSecurityReq As String = "<AppReqGetDeviceInfoDetail>" + _
                                            "<RequestItem>FtpClient</RequestItem>" + _
                                            "<OperatorInfo>" + _
                                            "<AuthKey>{0}</AuthKey>" + _
                                            "</OperatorInfo>" + _
                                            "</AppReqGetDeviceInfoDetail>"
            ' For example, m_AuthKey "K" produces <AuthKey>K</AuthKey> inside OperatorInfo, and
            ' every other tag stays fixed.
            windowsNetworkSecurityReq = String.Format(windowsNetworkSecurityReq, m_AuthKey)

            'Request実行
            Dim Category As Integer = 0
            Dim subCategory As Integer = 0
            Try
                'メッセージ短略名称
                Const SHORT_MESSAGE As String = "GetNetworkSetting_FtpClient_"

                ' The log tag is GetNetworkSetting_FtpClient_In, built from the method-specific
                ' prefix plus "In".
                myLogger.XmlLog(SHORT_MESSAGE + "In", windowsNetworkSecurityReq)
                Dim res As String = m_Req.Request("AppReqGetDeviceInfoDetail", _
                                                  Category, subCategory, _
                                                  windowsNetworkSecurityReq)
                myLogger.XmlLog(SHORT_MESSAGE + "Out", res)

                ' Keeping the raw reply in a field lets a caller examine it after this method
                ' returns. That holds only until the next getter runs.
                m_Response = res
                ' An Ack leads to parsing, and anything else is treated as a refusal. The comments
                ' below list the two refusal cases.
                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    '成功。

                    '取得した情報をセット
                    CMessageUtility.SetDeviceNetworkSetting_FtpClient(res, m_MessageNamespace, _
                                                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                    ' This early return skips the fault path, so m_Fault is left unchanged on
                    ' success.
                    Return True
                Else
                    '失敗 
                    '1.ステータスがSuccess以外の場合
                    '2.応答要素<Result>がnotAcknowledgeの場合
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    ' m_Fault holds the FtpClient fault when this call is made.
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                ' This False cannot be told apart from a refused reply by the return value. Only
                ' m_Fault and the logs show which path was taken.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' ネットワーク設定(Ftpd)取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Ftpd() As Boolean

            ' RequestItem Ftpd requests the device's FTP server settings, as opposed to the
            ' FtpClient item above.
            Dim windowsNetworkSecurityReq As String = "<AppReqGetDeviceInfoDetail>" + _
                                            "<RequestItem>Ftpd</RequestItem>" + _
                                            "<OperatorInfo>" + _
                                            "<AuthKey>{0}</AuthKey>" + _
                                            "</OperatorInfo>" + _
                                            "</AppReqGetDeviceInfoDetail>"
            ' The formatted message is what gets both logged and sent.
            windowsNetworkSecurityReq = String.Format(windowsNetworkSecurityReq, m_AuthKey)

            'Request実行
            Dim Category As Integer = 0
            Dim subCategory As Integer = 0
            ' The message is built before the Try, so any exception thrown while building it would
            ' not be caught here.
            Try
                'メッセージ短略名称
                Const SHORT_MESSAGE As String = "GetNetworkSetting_Ftpd_"

                ' The request is logged under GetNetworkSetting_Ftpd_In.
                myLogger.XmlLog(SHORT_MESSAGE + "In", windowsNetworkSecurityReq)
                Dim res As String = m_Req.Request("AppReqGetDeviceInfoDetail", _
                                                  Category, subCategory, _
                                                  windowsNetworkSecurityReq)
                myLogger.XmlLog(SHORT_MESSAGE + "Out", res)

                m_Response = res
                ' On Ack, the Ftpd parser fills its part of NetworkSetting from the reply text.
                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    '成功。

                    '取得した情報をセット
                    CMessageUtility.SetDeviceNetworkSetting_Ftpd(res, m_MessageNamespace, _
                                                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                    ' GetNetworkSetting continues to the Ipp item only after this returns True.
                    Return True
                Else
                    '失敗 
                    '1.ステータスがSuccess以外の場合
                    '2.応答要素<Result>がnotAcknowledgeの場合
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    ' Both refusal cases, a non-success status and a notAcknowledge result, reach
                    ' this same handling.
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                ' A False from here also stops GetNetworkSetting before any request for Ipp is
                ' sent.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' ネットワーク設定(Ipp)取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Ipp() As Boolean

            ' RequestItem Ipp requests the IPP settings.
            Dim windowsNetworkSecurityReq As String = "<AppReqGetDeviceInfoDetail>" + _
                                            "<RequestItem>Ipp</RequestItem>" + _
                                            "<OperatorInfo>" + _
                                            "<AuthKey>{0}</AuthKey>" + _
                                            "</OperatorInfo>" + _
                                            "</AppReqGetDeviceInfoDetail>"
            ' The only substitution is {0}. The rest of the template is fixed text.
            windowsNetworkSecurityReq = String.Format(windowsNetworkSecurityReq, m_AuthKey)

            'Request実行
            Dim Category As Integer = 0
            Dim subCategory As Integer = 0
            Try
                'メッセージ短略名称
                Const SHORT_MESSAGE As String = "GetNetworkSetting_Ipp_"

                ' The message is logged under the tag GetNetworkSetting_Ipp_In.
                myLogger.XmlLog(SHORT_MESSAGE + "In", windowsNetworkSecurityReq)
                Dim res As String = m_Req.Request("AppReqGetDeviceInfoDetail", _
                                                  Category, subCategory, _
                                                  windowsNetworkSecurityReq)
                myLogger.XmlLog(SHORT_MESSAGE + "Out", res)

                ' The stored reply replaces the Ftpd reply left by the previous step in the
                ' sequence.
                m_Response = res
                ' The namespace used for the check must match the one the reply uses, or the check
                ' fails and the reply takes the refusal path.
                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    '成功。

                    '取得した情報をセット
                    CMessageUtility.SetDeviceNetworkSetting_Ipp(res, m_MessageNamespace, _
                                                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                    ' Success is reported only after the parse has finished without throwing.
                    Return True
                Else
                    '失敗 
                    '1.ステータスがSuccess以外の場合
                    '2.応答要素<Result>がnotAcknowledgeの場合
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    ' This runs after m_Fault has been refreshed, just as in every sibling getter.
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                ' Any exception ends the Ipp read with False, and there is no retry.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' ネットワーク設定(Http)取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Http() As Boolean

            ' RequestItem Http requests the HTTP settings.
            Dim windowsNetworkSecurityReq As String = "<AppReqGetDeviceInfoDetail>" + _
                                            "<RequestItem>Http</RequestItem>" + _
                                            "<OperatorInfo>" + _
                                            "<AuthKey>{0}</AuthKey>" + _
                                            "</OperatorInfo>" + _
                                            "</AppReqGetDeviceInfoDetail>"
            ' The key goes into AuthKey inside OperatorInfo, with no other fields.
            windowsNetworkSecurityReq = String.Format(windowsNetworkSecurityReq, m_AuthKey)

            'Request実行
            Dim Category As Integer = 0
            Dim subCategory As Integer = 0
            Try
                'メッセージ短略名称
                Const SHORT_MESSAGE As String = "GetNetworkSetting_Http_"

                ' The request is logged under the tag GetNetworkSetting_Http_In.
                myLogger.XmlLog(SHORT_MESSAGE + "In", windowsNetworkSecurityReq)
                Dim res As String = m_Req.Request("AppReqGetDeviceInfoDetail", _
                                                  Category, subCategory, _
                                                  windowsNetworkSecurityReq)
                myLogger.XmlLog(SHORT_MESSAGE + "Out", res)

                ' m_Response now holds the Http reply regardless of the outcome.
                m_Response = res
                ' On Ack, SetDeviceNetworkSetting_Http receives the whole reply string and the
                ' target settings object.
                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    '成功。

                    '取得した情報をセット
                    CMessageUtility.SetDeviceNetworkSetting_Http(res, m_MessageNamespace, _
                                                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                    ' A True result hands control back to GetNetworkSetting, which next requests
                    ' Ldap.
                    Return True
                Else
                    '失敗 
                    '1.ステータスがSuccess以外の場合
                    '2.応答要素<Result>がnotAcknowledgeの場合
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    ' The fault is taken from this Http reply, so m_Fault describes this item and
                    ' no earlier one.
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                ' Returning False here stops the whole sequence in GetNetworkSetting.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' ネットワーク設定(Ldap)取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Ldap() As Boolean

            ' RequestItem Ldap requests the LDAP settings.
            Dim windowsNetworkSecurityReq As String = "<AppReqGetDeviceInfoDetail>" + _
                                            "<RequestItem>Ldap</RequestItem>" + _
                                            "<OperatorInfo>" + _
                                            "<AuthKey>{0}</AuthKey>" + _
                                            "</OperatorInfo>" + _
                                            "</AppReqGetDeviceInfoDetail>"
            ' The formatted request reuses the template variable.
            windowsNetworkSecurityReq = String.Format(windowsNetworkSecurityReq, m_AuthKey)

            'Request実行
            Dim Category As Integer = 0
            Dim subCategory As Integer = 0
            Try
                'メッセージ短略名称
                Const SHORT_MESSAGE As String = "GetNetworkSetting_Ldap_"

                ' The request is logged under GetNetworkSetting_Ldap_In just before the send.
                myLogger.XmlLog(SHORT_MESSAGE + "In", windowsNetworkSecurityReq)
                Dim res As String = m_Req.Request("AppReqGetDeviceInfoDetail", _
                                                  Category, subCategory, _
                                                  windowsNetworkSecurityReq)
                myLogger.XmlLog(SHORT_MESSAGE + "Out", res)

                ' The reply is kept for callers until the next getter replaces it.
                m_Response = res
                ' Only an acknowledged reply is parsed into the device's network settings.
                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    '成功。

                    '取得した情報をセット
                    CMessageUtility.SetDeviceNetworkSetting_Ldap(res, m_MessageNamespace, _
                                                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                    ' At this point NetworkSetting holds freshly read LDAP values.
                    Return True
                Else
                    '失敗 
                    '1.ステータスがSuccess以外の場合
                    '2.応答要素<Result>がnotAcknowledgeの場合
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    ' GetOpenApiError follows the fault extraction, just as in the other getters.
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                ' An exception leaves m_Fault and, if it was thrown before the reply arrived,
                ' m_Response as earlier calls left them.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' ネットワーク設定(Lpr)取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Lpr() As Boolean

            ' RequestItem Lpr requests the LPR settings.
            Dim windowsNetworkSecurityReq As String = "<AppReqGetDeviceInfoDetail>" + _
                                            "<RequestItem>Lpr</RequestItem>" + _
                                            "<OperatorInfo>" + _
                                            "<AuthKey>{0}</AuthKey>" + _
                                            "</OperatorInfo>" + _
                                            "</AppReqGetDeviceInfoDetail>"
            ' m_AuthKey fills the only placeholder.
            windowsNetworkSecurityReq = String.Format(windowsNetworkSecurityReq, m_AuthKey)

            'Request実行
            Dim Category As Integer = 0
            Dim subCategory As Integer = 0
            Try
                'メッセージ短略名称
                Const SHORT_MESSAGE As String = "GetNetworkSetting_Lpr_"

                ' The request is logged under GetNetworkSetting_Lpr_In.
                myLogger.XmlLog(SHORT_MESSAGE + "In", windowsNetworkSecurityReq)
                Dim res As String = m_Req.Request("AppReqGetDeviceInfoDetail", _
                                                  Category, subCategory, _
                                                  windowsNetworkSecurityReq)
                myLogger.XmlLog(SHORT_MESSAGE + "Out", res)

                ' m_Response is overwritten with the Lpr reply.
                m_Response = res
                ' On Ack, the Lpr parser updates NetworkSetting, and otherwise the fault path
                ' runs.
                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    '成功。

                    '取得した情報をセット
                    CMessageUtility.SetDeviceNetworkSetting_Lpr(res, m_MessageNamespace, _
                                                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                    ' On True, GetNetworkSetting moves on to MailReceive.
                    Return True
                Else
                    '失敗 
                    '1.ステータスがSuccess以外の場合
                    '2.応答要素<Result>がnotAcknowledgeの場合
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    ' m_Fault is already set when this call is made.
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                ' Failures to reach the device and failures to parse the reply both end here as
                ' False.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' ネットワーク設定(MailReceive)取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_MailReceive() As Boolean

            ' RequestItem MailReceive requests the mail receive settings. MailReceiveSmtp is a
            ' separate item read by the next getter.
            Dim windowsNetworkSecurityReq As String = "<AppReqGetDeviceInfoDetail>" + _
                                            "<RequestItem>MailReceive</RequestItem>" + _
                                            "<OperatorInfo>" + _
                                            "<AuthKey>{0}</AuthKey>" + _
                                            "</OperatorInfo>" + _
                                            "</AppReqGetDeviceInfoDetail>"
            ' The key is inserted before the Try block starts.
            windowsNetworkSecurityReq = String.Format(windowsNetworkSecurityReq, m_AuthKey)

            'Request実行
            Dim Category As Integer = 0
            Dim subCategory As Integer = 0
            Try
                'メッセージ短略名称
                Const SHORT_MESSAGE As String = "GetNetworkSetting_MailReceive_"

                ' The request is logged under GetNetworkSetting_MailReceive_In.
                myLogger.XmlLog(SHORT_MESSAGE + "In", windowsNetworkSecurityReq)
                Dim res As String = m_Req.Request("AppReqGetDeviceInfoDetail", _
                                                  Category, subCategory, _
                                                  windowsNetworkSecurityReq)
                myLogger.XmlLog(SHORT_MESSAGE + "Out", res)

                ' The stored reply is the MailReceive response until the next step runs.
                m_Response = res
                ' On Ack, SetDeviceNetworkSetting_MailReceive fills the mail receive values in
                ' NetworkSetting.
                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    '成功。

                    '取得した情報をセット
                    CMessageUtility.SetDeviceNetworkSetting_MailReceive(res, m_MessageNamespace, _
                                                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                    ' This returns True only after a successful parse.
                    Return True
                Else
                    '失敗 
                    '1.ステータスがSuccess以外の場合
                    '2.応答要素<Result>がnotAcknowledgeの場合
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    ' This runs after the MailReceive fault has been stored.
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                ' An exception here also skips every remaining item in GetNetworkSetting.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' ネットワーク設定(MailReceiveSmtp)取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_MailReceiveSmtp() As Boolean

            ' RequestItem MailReceiveSmtp is requested separately from MailReceive, with its own
            ' message and reply.
            Dim windowsNetworkSecurityReq As String = "<AppReqGetDeviceInfoDetail>" + _
                                            "<RequestItem>MailReceiveSmtp</RequestItem>" + _
                                            "<OperatorInfo>" + _
                                            "<AuthKey>{0}</AuthKey>" + _
                                            "</OperatorInfo>" + _
                                            "</AppReqGetDeviceInfoDetail>"
            ' The formatted message contains the current value of m_AuthKey.
            windowsNetworkSecurityReq = String.Format(windowsNetworkSecurityReq, m_AuthKey)

            'Request実行
            Dim Category As Integer = 0
            Dim subCategory As Integer = 0
            Try
                'メッセージ短略名称
                Const SHORT_MESSAGE As String = "GetNetworkSetting_MailReceiveSmtp_"

                ' The request is logged under the tag GetNetworkSetting_MailReceiveSmtp_In.
                myLogger.XmlLog(SHORT_MESSAGE + "In", windowsNetworkSecurityReq)
                Dim res As String = m_Req.Request("AppReqGetDeviceInfoDetail", _
                                                  Category, subCategory, _
                                                  windowsNetworkSecurityReq)
                myLogger.XmlLog(SHORT_MESSAGE + "Out", res)

                ' This reply replaces the MailReceive reply in m_Response.
                m_Response = res
                ' On Ack, the reply goes to the MailReceiveSmtp parser and nowhere else.
                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    '成功。

                    '取得した情報をセット
                    CMessageUtility.SetDeviceNetworkSetting_MailReceiveSmtp(res, m_MessageNamespace, _
                                                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                    ' GetNetworkSetting then moves on to MailSend.
                    Return True
                Else
                    '失敗 
                    '1.ステータスがSuccess以外の場合
                    '2.応答要素<Result>がnotAcknowledgeの場合
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    ' The fault extracted from the MailReceiveSmtp reply is what this call runs
                    ' after.
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                ' The caller sees only False, so the In/Out log entries are the way to tell a send
                ' failure from a parse failure.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' ネットワーク設定(MailSend)取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_MailSend() As Boolean

            ' RequestItem MailSend requests the mail sending settings.
            Dim windowsNetworkSecurityReq As String = "<AppReqGetDeviceInfoDetail>" + _
                                            "<RequestItem>MailSend</RequestItem>" + _
                                            "<OperatorInfo>" + _
                                            "<AuthKey>{0}</AuthKey>" + _
                                            "</OperatorInfo>" + _
                                            "</AppReqGetDeviceInfoDetail>"
            ' The key substitution is the same as in every sibling getter.
            windowsNetworkSecurityReq = String.Format(windowsNetworkSecurityReq, m_AuthKey)

            'Request実行
            Dim Category As Integer = 0
            Dim subCategory As Integer = 0
            Try
                'メッセージ短略名称
                Const SHORT_MESSAGE As String = "GetNetworkSetting_MailSend_"

                ' The request is logged under GetNetworkSetting_MailSend_In.
                myLogger.XmlLog(SHORT_MESSAGE + "In", windowsNetworkSecurityReq)
                Dim res As String = m_Req.Request("AppReqGetDeviceInfoDetail", _
                                                  Category, subCategory, _
                                                  windowsNetworkSecurityReq)
                myLogger.XmlLog(SHORT_MESSAGE + "Out", res)

                ' m_Response is updated even when the device refuses.
                m_Response = res
                ' Only on Ack is the mail send part of NetworkSetting written.
                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    '成功。

                    '取得した情報をセット
                    CMessageUtility.SetDeviceNetworkSetting_MailSend(res, m_MessageNamespace, _
                                                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                    ' This is reported as success after SetDeviceNetworkSetting_MailSend returns.
                    Return True
                Else
                    '失敗 
                    '1.ステータスがSuccess以外の場合
                    '2.応答要素<Result>がnotAcknowledgeの場合
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    ' m_Fault was set from this reply on the previous line.
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                ' The exception is swallowed and the caller receives False.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' ネットワーク設定(NetWare)取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_NetWare() As Boolean

            ' RequestItem NetWare requests the NetWare settings.
            Dim windowsNetworkSecurityReq As String = "<AppReqGetDeviceInfoDetail>" + _
                                            "<RequestItem>NetWare</RequestItem>" + _
                                            "<OperatorInfo>" + _
                                            "<AuthKey>{0}</AuthKey>" + _
                                            "</OperatorInfo>" + _
                                            "</AppReqGetDeviceInfoDetail>"
            ' The key is inserted as the AuthKey element text.
            windowsNetworkSecurityReq = String.Format(windowsNetworkSecurityReq, m_AuthKey)

            'Request実行
            Dim Category As Integer = 0
            Dim subCategory As Integer = 0
            Try
                'メッセージ短略名称
                Const SHORT_MESSAGE As String = "GetNetworkSetting_NetWare_"

                ' The request is logged under GetNetworkSetting_NetWare_In.
                myLogger.XmlLog(SHORT_MESSAGE + "In", windowsNetworkSecurityReq)
                Dim res As String = m_Req.Request("AppReqGetDeviceInfoDetail", _
                                                  Category, subCategory, _
                                                  windowsNetworkSecurityReq)
                myLogger.XmlLog(SHORT_MESSAGE + "Out", res)

                ' This reply replaces the MailSend reply held in m_Response.
                m_Response = res
                ' On Ack, SetDeviceNetworkSetting_NetWare parses the reply into NetworkSetting.
                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    '成功。

                    '取得した情報をセット
                    CMessageUtility.SetDeviceNetworkSetting_NetWare(res, m_MessageNamespace, _
                                                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                    ' On True, GetNetworkSetting continues with NetworkFax.
                    Return True
                Else
                    '失敗 
                    '1.ステータスがSuccess以外の場合
                    '2.応答要素<Result>がnotAcknowledgeの場合
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    ' This runs after m_Fault has been refreshed from the NetWare reply.
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                ' An exception means NetworkFax and every later item go unread in this run.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' ネットワーク設定(NetworkFax)取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_NetworkFax() As Boolean

            ' RequestItem NetworkFax requests the network fax settings.
            Dim windowsNetworkSecurityReq As String = "<AppReqGetDeviceInfoDetail>" + _
                                            "<RequestItem>NetworkFax</RequestItem>" + _
                                            "<OperatorInfo>" + _
                                            "<AuthKey>{0}</AuthKey>" + _
                                            "</OperatorInfo>" + _
                                            "</AppReqGetDeviceInfoDetail>"
            ' The key is substituted before sending, just as for the other items.
            windowsNetworkSecurityReq = String.Format(windowsNetworkSecurityReq, m_AuthKey)

            'Request実行
            Dim Category As Integer = 0
            Dim subCategory As Integer = 0
            Try
                'メッセージ短略名称
                Const SHORT_MESSAGE As String = "GetNetworkSetting_NetworkFax_"

                ' The request is logged under GetNetworkSetting_NetworkFax_In.
                myLogger.XmlLog(SHORT_MESSAGE + "In", windowsNetworkSecurityReq)
                Dim res As String = m_Req.Request("AppReqGetDeviceInfoDetail", _
                                                  Category, subCategory, _
                                                  windowsNetworkSecurityReq)
                myLogger.XmlLog(SHORT_MESSAGE + "Out", res)

                ' The reply is kept in m_Response whichever way the check below goes.
                m_Response = res
                ' On Ack, SetDeviceNetworkSetting_NetworkFax fills the network fax part of
                ' NetworkSetting.
                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    '成功。

                    '取得した情報をセット
                    CMessageUtility.SetDeviceNetworkSetting_NetworkFax(res, m_MessageNamespace, _
                                                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                    ' A True here lets GetNetworkSetting go on to its remaining items.
                    Return True
                Else
                    '失敗 
                    '1.ステータスがSuccess以外の場合
                    '2.応答要素<Result>がnotAcknowledgeの場合
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    ' The NetworkFax fault is already stored in m_Fault when this runs.
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                ' Any exception ends this item with False and leaves m_Fault unchanged.
                Return False
            End Try

        End Function

#End Region

    End Class

End Namespace
