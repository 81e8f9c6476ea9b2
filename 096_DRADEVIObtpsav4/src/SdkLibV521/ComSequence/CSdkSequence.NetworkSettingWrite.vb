' Pushes the edited network settings of the target device to the device, one setting kind per
' request. WriteNetworkSetting walks the kinds in a fixed order and calls a writer only for kinds
' that isModifiedNetworkSetting reports as changed; the first failure ends the walk. Each writer
' here reads m_targetDevice's NetworkSetting, turns it into XML with CMessageUtility, and wraps it
' in an AppReqSetDeviceInfoDetail message that carries m_AuthKey and m_LockKey. It logs the
' request with the key masked, sends it through m_Req, and keeps the raw reply in m_Response. A
' reply that is not an acknowledgement fills m_Fault and is passed to GetOpenApiError.
Imports System.Security.Cryptography
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core

Namespace SdkLibV521.ComSequence
    Partial Public MustInherit Class CSdkSequence

        ''' <summary>
        ''' Returns True only when every kind flagged as modified has been written or deliberately
        ''' skipped. Kinds are tried in the order below and the method returns False at the first
        ''' writer that fails, so kinds earlier in the list may already be changed on the device
        ''' while later ones are never sent. The failing writer leaves its reply in m_Response and
        ''' its fault in m_Fault for the caller to inspect.
        ''' </summary>
        Protected Function WriteNetworkSetting() As Boolean
            '============================
            ' SNMP設定設定
            '============================
            If (isModifiedNetworkSetting(ENetworkKind.Snmp)) Then
                ' Each block follows the same shape: unmodified kinds cost no request, and "<>
                ' True" turns any non-True result into an immediate return of False without trying
                ' the remaining kinds.
                If (WriteNetworkSnmpSetting() <> True) Then Return False
            End If

            '============================
            ' TCP/IP共通設定
            '============================
            If (isModifiedNetworkSetting(ENetworkKind.TcpipGeneral)) Then
                ' TCP/IP general is written second, after SNMP and before the print-protocol kinds
                ' (LPR, RAW port, IPP), so a TCP/IP failure stops those from being sent.
                If (WriteNetworkTcpipGeneralSequence() <> True) Then Return False
            End If

            '============================
            ' LPR設定
            '============================
            If (isModifiedNetworkSetting(ENetworkKind.Lpr)) Then
                If (WriteNetworkLpr() <> True) Then Return False
            End If

            '============================
            ' RAWポート設定
            '============================
            If (isModifiedNetworkSetting(ENetworkKind.RawPort)) Then
                If (WriteNetworkRawPort() <> True) Then Return False
            End If

            '============================
            ' IPP設定
            '============================
            If (isModifiedNetworkSetting(ENetworkKind.Ipp)) Then
                If (WriteNetworkIpp() <> True) Then Return False
            End If

            '============================
            ' FTP Daemon設定
            '============================
            If (isModifiedNetworkSetting(ENetworkKind.Ftpd)) Then
                If (WriteNetworkFtpd() <> True) Then Return False
            End If

            '============================
            ' FTPクライアント設定
            '============================
            If (isModifiedNetworkSetting(ENetworkKind.FtpClient)) Then
                If (WriteNetworkFtpClient() <> True) Then Return False
            End If

            '============================
            ' HTTP設定
            '============================
            If (isModifiedNetworkSetting(ENetworkKind.Http)) Then
                If (WriteNetworkHttp() <> True) Then Return False
            End If

            '============================
            ' メール送信設定
            '============================
            If (isModifiedNetworkSetting(ENetworkKind.MailSend)) Then
                If (WriteNetworkMailSend() <> True) Then Return False
            End If

            '============================
            ' メール受信設定
            '============================
            If (isModifiedNetworkSetting(ENetworkKind.MailReceive)) Then

                '強制蓄積先BOXの設定を行っているかどうか。
                If m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.IsEnable = True Then
                    ' A public box is created only when a compulsion box is enabled, has no
                    ' designation number, and has a non-empty designation name. Example: IsEnable
                    ' = True, number of length 0, name "Inbox" creates a box called "Inbox"; the
                    ' same name with a non-empty number skips creation and goes straight to the
                    ' write. VB's And evaluates both length checks, so both the number and the
                    ' name are read even when the first test fails.
                    If (m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber.Length = 0) And
                    (m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationName.Length > 0) Then
                        'パブリックBOXが存在しない場合は作成する
                        Dim type1BoxInfo As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Box.CBoxInfo
                        ' The box list holds just this one entry, built from the compulsion box's
                        ' name and its IsGenFormatAutoCnv flag; nothing else about the new box is
                        ' set here.
                        Dim type1BoxList As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Box.CUserBoxList
                        type1BoxInfo.ComInf.BoxName = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationName
                        type1BoxInfo.IsGenFormatAutoCnv = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.IsGenFormatAutoCnv

                        type1BoxList.Add(type1BoxInfo)
                        ' The designation number is passed to CreatePublicBox as it stands. Box
                        ' creation must finish before WriteNetworkMailReceive runs, so that the
                        ' box named in the setting exists when the mail-receive setting is sent.
                        If CreatePublicBox(type1BoxList, m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber) = False Then
                            '対象Boxの作成に失敗しました。
                            LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                            ' LastError is set to CREATE_BOX_PUBLIC so the caller can tell a
                            ' box-creation failure apart from a failed setting write. The
                            ' mail-receive setting and every kind after it are not sent.
                            Return False
                        End If

                    End If
                End If

                ' Runs whenever mail receive is modified, whether or not a box was needed; it is
                ' reached only after any required box creation has succeeded.
                If WriteNetworkMailReceive() <> True Then Return False

            End If

            '============================
            ' SLP設定
            '============================
            If (isModifiedNetworkSetting(ENetworkKind.Slp)) Then
                If (WriteNetworkSlp() <> True) Then Return False
            End If

            '============================
            ' LDAP設定 (Add on 0.9)
            '============================
            If (isModifiedNetworkSetting(ENetworkKind.Ldap)) Then
                If (WriteNetworkLdap() <> True) Then Return False
            End If

            '============================
            ' OpenAPI設定 (Add on 0.9)
            '============================
            If (isModifiedNetworkSetting(ENetworkKind.OpenApi)) Then
                If (WriteNetworkOpenApi() <> True) Then Return False
            End If

            '============================
            ' Filtering設定 (Add on 1.0)
            '============================
            If (isModifiedNetworkSetting(ENetworkKind.Filtering)) Then
                ' Filtering is written after LDAP and OpenAPI; its writer wraps the generated XML
                ' in its own element, unlike most kinds in this list.
                If (WriteNetworkFiltering() <> True) Then Return False
            End If
            '============================
            ' NTP Settings
            '============================
            If (isModifiedNetworkSetting(ENetworkKind.Ntp)) Then
                ' The blocks from here down follow the same fixed order. Reordering them changes
                ' which settings are already applied when an earlier kind fails.
                If (WriteNetworkNtp() <> True) Then Return False
            End If
            '============================
            ' NetWareの設定 メールBOX機能対応 2007/06/08
            '============================
            If (isModifiedNetworkSetting(ENetworkKind.NetWare)) Then
                If (WriteNetworkNetWare() <> True) Then Return False
            End If
            '============================
            ' AppleTalkの設定 メールBOX機能対応 2007/06/08
            '============================
            If (isModifiedNetworkSetting(ENetworkKind.AppleTalk)) Then
                If (WriteNetworkAppleTalk() <> True) Then Return False
            End If
            '============================
            ' WindowsNetworkの設定 メールBOX機能対応 2007/06/08
            '============================
            If (isModifiedNetworkSetting(ENetworkKind.WindowsNetwork)) Then
                ' Windows network and TCP socket come after the AppleTalk and NetWare kinds; a
                ' failure in any of them stops the SMTP, S/MIME and V521-era kinds below.
                If (WriteNetworkWindowsNetwork() <> True) Then Return False
            End If
            '============================
            ' TcpSocketの設定 メールBOX機能対応 2007/06/08
            '============================
            If (isModifiedNetworkSetting(ENetworkKind.TcpSocket)) Then
                If (WriteNetworkTcpSocket() <> True) Then Return False
            End If
            '============================
            ' Bonjourの設定 メールBOX機能対応 2007/06/08
            '============================
            If (isModifiedNetworkSetting(ENetworkKind.Bonjour)) Then
                If (WriteNetworkBonjour() <> True) Then Return False
            End If
            '============================
            ' MailReceiveSmtpの設定
            '============================
            If (isModifiedNetworkSetting(ENetworkKind.MailReceiveSmtp)) Then
                ' MailReceiveSmtp is written separately from MailReceive above and much later in
                ' the order, so a failure in between leaves the two mail-receive kinds out of step
                ' on the device.
                If (WriteNetworkMailReceiveSmtp() <> True) Then Return False
            End If
            '============================
            ' Smimeの設定（V341で追加）
            '============================
            If (isModifiedNetworkSetting(ENetworkKind.Smime)) Then
                If (WriteNetworkSmime() <> True) Then Return False
            End If
            '============================
            ' WebDav設定（V521で追加）
            '============================
            If (isModifiedNetworkSetting(ENetworkKind.WebDav)) Then
                If (WriteNetworkWebDav() <> True) Then Return False
            End If
            '============================
            ' WebService設定（V521で追加）
            '============================
            If (isModifiedNetworkSetting(ENetworkKind.WebService)) Then
                If (WriteNetworkWebService() <> True) Then Return False
            End If

            '============================
            ' SingleSignOn設定（V521で追加）
            '============================
            If (isModifiedNetworkSetting(ENetworkKind.SingleSignOn)) Then
                If (WriteNetworkSingleSignOnService() <> True) Then Return False
            End If

            ' Also reached when nothing was modified: no request is sent, and m_Response and
            ' m_Fault keep whatever values they held before.
            Return True

        End Function

        ''' <summary>
        ''' ログ出力用に認証キーを伏せたメッセージを返す
        ''' </summary>
        Private Function MaskAuthKeyForLog(ByVal message As String) As String
            ' Returns the message unchanged when there is no message or no authentication key is
            ' set, so there is nothing to mask.
            If message Is Nothing OrElse String.IsNullOrEmpty(m_AuthKey) Then Return message
            ' Only the exact AuthKey element built by the writers is masked, and every occurrence
            ' of it. Example: with m_AuthKey = "k1", "<AuthKey>k1</AuthKey>" becomes
            ' "<AuthKey>***</AuthKey>" while the LockKey element is logged as is.
            Return message.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>***</AuthKey>")
        End Function

        ''' <summary>
        ''' Appletalk設定書き込み
        ''' </summary>
        Public Function WriteNetworkAppleTalk() As Boolean

            ' BodyPartNo and TotalBodyPart both start at zero and are handed to m_Req.Request;
            ' their values after the call are not read here. The AppleTalk fragment from
            ' CMessageUtility is appended directly after LockKey with no wrapping element.
            Dim BodyPartNo As Integer = 0
            Dim TotalBodyPart As Integer = 0

            Try
                Dim xml As String

                'Create xml
                xml = CMessageUtility.GetDeviceNetworkSetting_Appletalk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
                Dim msg As String
                ' Element order is RequestItem, OperatorInfo with AuthKey, LockKey, then the
                ' setting XML. RequestItem names the setting kind this request changes.
                msg = "<AppReqSetDeviceInfoDetail>" & _
                        "<RequestItem>AppleTalk</RequestItem>" & _
                        "<OperatorInfo>" & _
                        "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<LockKey>" & m_LockKey & "</LockKey>" & xml & _
                    "</AppReqSetDeviceInfoDetail>"

                ' The request is logged through MaskAuthKeyForLog so the authentication key does
                ' not reach the XML log; the LockKey value is not masked.
                myLogger.XmlLog("WriteNetworkAppleTalk_In", MaskAuthKeyForLog(msg))

                Dim strres As String

                'Request
                strres = m_Req.Request("AppReqSetDeviceInfoDetail", BodyPartNo, TotalBodyPart, msg)

                ' The reply is logged exactly as received, before it is checked.
                myLogger.XmlLog("WriteNetworkAppleTalk_Out", strres)

                ' m_Response is set before the acknowledgement check so the caller can read the
                ' raw reply on both success and failure.
                m_Response = strres

                'Check result
                If (CMessageUtility.IsAck(strres, m_MessageNamespace)) Then
                    'Success
                    log("WriteNetworkAppleTalk", True)
                Else
                    'Fail
                    Try
                        ' Fault parsing sits in its own Try and its exceptions are discarded, so a
                        ' reply that cannot be parsed still ends in a logged failure and a return
                        ' of False. If GetFault throws, m_Fault keeps its earlier value.
                        m_Fault = CMessageUtility.GetFault(strres, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception

                    End Try
                    ' A reply that is not an acknowledgement counts as a write failure;
                    ' WriteNetworkSetting stops at this kind.
                    log("WriteNetworkAppleTalk", False)
                    Return False
                End If


                ' True means the device acknowledged the AppleTalk request.
                Return True
            Catch ex As Exception
                ' Any exception from building the XML, logging, or the request itself lands here.
                ' If Request threw, m_Response still holds the previous reply.
                log("WriteNetworkAppleTalk", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Bonjour設定書き込み
        ''' </summary>
        Public Function WriteNetworkBonjour() As Boolean
            ' Same request shape as the AppleTalk writer, with RequestItem "Bonjour" and the
            ' Bonjour fragment appended directly after LockKey.
            Dim BodyPartNo As Integer = 0
            Dim TotalBodyPart As Integer = 0

            Try
                Dim xml As String

                'Create xml
                xml = CMessageUtility.GetDeviceNetworkSetting_Bonjour(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
                Dim msg As String
                msg = "<AppReqSetDeviceInfoDetail>" & _
                        "<RequestItem>Bonjour</RequestItem>" & _
                        "<OperatorInfo>" & _
                        "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<LockKey>" & m_LockKey & "</LockKey>" & xml & _
                    "</AppReqSetDeviceInfoDetail>"

                myLogger.XmlLog("WriteNetworkBonjour_In", MaskAuthKeyForLog(msg))

                Dim strres As String

                'Request
                strres = m_Req.Request("AppReqSetDeviceInfoDetail", BodyPartNo, TotalBodyPart, msg)

                myLogger.XmlLog("WriteNetworkBonjour_Out", strres)

                m_Response = strres

                'Check result
                If (CMessageUtility.IsAck(strres, m_MessageNamespace)) Then
                    'Success
                    log("WriteNetworkBonjour", True)
                Else
                    'Fail
                    Try
                        ' As in the other writers, failures inside fault extraction are discarded
                        ' so the method still reports False.
                        m_Fault = CMessageUtility.GetFault(strres, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception

                    End Try
                    log("WriteNetworkBonjour", False)
                    Return False
                End If


                Return True
            Catch ex As Exception
                ' Exceptions anywhere in the request path are reported as a failed Bonjour write
                ' and logged.
                log("WriteNetworkBonjour", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Filtering設定書き込み
        ''' </summary>
        Public Function WriteNetworkFiltering() As Boolean
            ' Filtering request: unlike AppleTalk and Bonjour, the generated XML is enclosed in a
            ' <Filtering> element. This suggests the fragment from
            ' GetDeviceNetworkSetting_Filtering lacks that outer element.
            Dim BodyPartNo As Integer = 0
            Dim TotalBodyPart As Integer = 0

            Try

                Dim xml As String

                'Create xml
                xml = CMessageUtility.GetDeviceNetworkSetting_Filtering(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
                Dim msg As String
                ' Wrapper tag matches the RequestItem value; changing one without the other would
                ' send a mismatched request.
                msg = "<AppReqSetDeviceInfoDetail>" & _
                        "<RequestItem>Filtering</RequestItem>" & _
                        "<OperatorInfo>" & _
                        "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<LockKey>" & m_LockKey & "</LockKey>" & _
                    "<Filtering>" & xml & "</Filtering>" & _
                    "</AppReqSetDeviceInfoDetail>"

                myLogger.XmlLog("WriteNetworkFiltering_In", MaskAuthKeyForLog(msg))

                Dim strres As String

                'Request
                strres = m_Req.Request("AppReqSetDeviceInfoDetail", BodyPartNo, TotalBodyPart, msg)

                myLogger.XmlLog("WriteNetworkFiltering_Out", strres)

                m_Response = strres

                'Check result
                If (CMessageUtility.IsAck(strres, m_MessageNamespace)) Then
                    'Success
                    log("WriteNetworkFiltering", True)
                Else
                    'Fail
                    Try
                        m_Fault = CMessageUtility.GetFault(strres, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception

                    End Try
                    log("WriteNetworkFiltering", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' This catch returns False without writing a failure entry through log, unlike the
                ' AppleTalk and Bonjour writers.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' FtpClient設定書き込み
        ''' </summary>
        Public Function WriteNetworkFtpClient() As Boolean
            ' FtpClient request: the fragment is appended directly after LockKey, like AppleTalk,
            ' not wrapped like Filtering.
            Dim BodyPartNo As Integer = 0
            Dim TotalBodyPart As Integer = 0

            Try

                Dim xml As String

                'Create xml
                xml = CMessageUtility.GetDeviceNetworkSetting_FtpClient(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
                Dim msg As String
                msg = "<AppReqSetDeviceInfoDetail>" & _
                        "<RequestItem>FtpClient</RequestItem>" & _
                        "<OperatorInfo>" & _
                        "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<LockKey>" & m_LockKey & "</LockKey>" & xml & _
                    "</AppReqSetDeviceInfoDetail>"

                myLogger.XmlLog("WriteNetworkFtpClient_In", MaskAuthKeyForLog(msg))

                Dim strres As String

                'Request
                strres = m_Req.Request("AppReqSetDeviceInfoDetail", BodyPartNo, TotalBodyPart, msg)

                myLogger.XmlLog("WriteNetworkFtpClient_Out", strres)

                m_Response = strres

                'Check result
                If (CMessageUtility.IsAck(strres, m_MessageNamespace)) Then
                    'Success
                    log("WriteNetworkFtpClient", True)
                Else
                    'Fail
                    Try
                        m_Fault = CMessageUtility.GetFault(strres, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception

                    End Try
                    log("WriteNetworkFtpClient", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' An exception here returns False with no log entry, the same as the Filtering
                ' writer.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Ftpd設定書き込み
        ''' </summary>
        Public Function WriteNetworkFtpd() As Boolean

            ' Ftpd request: the fragment is appended directly after LockKey.
            Dim BodyPartNo As Integer = 0
            Dim TotalBodyPart As Integer = 0

            Try

                '高セキュリティモードの場合には本項目の設定はスキップを行う。
                If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh() = True Then
                    ' In high-security mode the FTP daemon setting is not sent, yet True is
                    ' returned, so WriteNetworkSetting moves on as if the write succeeded. No
                    ' request is sent, m_Response is not touched, and nothing is logged.
                    Return True
                End If

                Dim xml As String

                'Create xml
                xml = CMessageUtility.GetDeviceNetworkSetting_Ftpd(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
                Dim msg As String
                msg = "<AppReqSetDeviceInfoDetail>" & _
                        "<RequestItem>Ftpd</RequestItem>" & _
                        "<OperatorInfo>" & _
                        "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<LockKey>" & m_LockKey & "</LockKey>" & xml & _
                    "</AppReqSetDeviceInfoDetail>"

                myLogger.XmlLog("WriteNetworkFtpd_In", MaskAuthKeyForLog(msg))

                Dim strres As String

                'Request
                strres = m_Req.Request("AppReqSetDeviceInfoDetail", BodyPartNo, TotalBodyPart, msg)

                myLogger.XmlLog("WriteNetworkFtpd_Out", strres)

                m_Response = strres

                'Check result
                If (CMessageUtility.IsAck(strres, m_MessageNamespace)) Then
                    'Success
                    log("WriteNetworkFtpd", True)
                Else
                    'Fail
                    Try
                        m_Fault = CMessageUtility.GetFault(strres, m_MessageNamespace)
                        ' GetOpenApiError runs only after m_Fault has been parsed from this reply,
                        ' so it works on this write's fault.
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
        ''' Ipp設定書き込み
        ''' </summary>
        Public Function WriteNetworkIpp() As Boolean


            ' Ipp request: the generated XML is wrapped in an <Ipp> element, the same pattern as
            ' Filtering, Http, Ldap and MailReceive.
            Dim BodyPartNo As Integer = 0
            Dim TotalBodyPart As Integer = 0

            Try

                Dim xml As String

                'Create xml
                xml = CMessageUtility.GetDeviceNetworkSetting_Ipp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
                Dim msg As String
                ' The <Ipp> wrapper and RequestItem "Ipp" must stay paired.
                msg = "<AppReqSetDeviceInfoDetail>" & _
                        "<RequestItem>Ipp</RequestItem>" & _
                        "<OperatorInfo>" & _
                        "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<LockKey>" & m_LockKey & "</LockKey>" & _
                    "<Ipp>" & xml & "</Ipp>" & _
                    "</AppReqSetDeviceInfoDetail>"

                myLogger.XmlLog("WriteNetworkIpp_In", MaskAuthKeyForLog(msg))

                Dim strres As String

                'Request
                strres = m_Req.Request("AppReqSetDeviceInfoDetail", BodyPartNo, TotalBodyPart, msg)

                myLogger.XmlLog("WriteNetworkIpp_Out", strres)

                m_Response = strres

                'Check result
                If (CMessageUtility.IsAck(strres, m_MessageNamespace)) Then
                    'Success
                    log("WriteNetworkIpp", True)
                Else
                    'Fail
                    Try
                        m_Fault = CMessageUtility.GetFault(strres, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception

                    End Try
                    log("WriteNetworkIpp", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Exceptions end in False with no log entry.
                Return False
            End Try

        End Function
        ''' <summary>
        ''' Http設定書き込み
        ''' </summary>
        Public Function WriteNetworkHttp() As Boolean

            ' Http request: the generated XML is wrapped in an <Http> element before it is sent.
            Dim BodyPartNo As Integer = 0
            Dim TotalBodyPart As Integer = 0

            Try

                Dim xml As String

                'Create xml
                xml = CMessageUtility.GetDeviceNetworkSetting_Http(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
                Dim msg As String
                ' Apart from RequestItem and the wrapper element, the message is built the same
                ' way as in every other writer.
                msg = "<AppReqSetDeviceInfoDetail>" & _
                        "<RequestItem>Http</RequestItem>" & _
                        "<OperatorInfo>" & _
                        "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<LockKey>" & m_LockKey & "</LockKey>" & _
                    "<Http>" & xml & "</Http>" & _
                    "</AppReqSetDeviceInfoDetail>"

                myLogger.XmlLog("WriteNetworkHttp_In", MaskAuthKeyForLog(msg))

                Dim strres As String

                'Request
                strres = m_Req.Request("AppReqSetDeviceInfoDetail", BodyPartNo, TotalBodyPart, msg)

                myLogger.XmlLog("WriteNetworkHttp_Out", strres)

                m_Response = strres

                'Check result
                If (CMessageUtility.IsAck(strres, m_MessageNamespace)) Then
                    'Success
                    log("WriteNetworkHttp", True)
                Else
                    'Fail
                    Try
                        ' Fault details go to m_Fault; GetOpenApiError is then called to turn them
                        ' into the SDK's error state.
                        m_Fault = CMessageUtility.GetFault(strres, m_MessageNamespace)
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
        ''' Ldap設定書き込み
        ''' </summary>
        Public Function WriteNetworkLdap() As Boolean
            ' Ldap request: the generated XML is wrapped in an <Ldap> element.
            Dim BodyPartNo As Integer = 0
            Dim TotalBodyPart As Integer = 0

            Try

                Dim xml As String

                'Create xml
                xml = CMessageUtility.GetDeviceNetworkSetting_Ldap(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
                Dim msg As String
                msg = "<AppReqSetDeviceInfoDetail>" & _
                        "<RequestItem>Ldap</RequestItem>" & _
                        "<OperatorInfo>" & _
                        "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<LockKey>" & m_LockKey & "</LockKey>" & _
                    "<Ldap>" & xml & "</Ldap>" & _
                    "</AppReqSetDeviceInfoDetail>"

                myLogger.XmlLog("WriteNetworkLdap_In", MaskAuthKeyForLog(msg))

                Dim strres As String

                'Request
                strres = m_Req.Request("AppReqSetDeviceInfoDetail", BodyPartNo, TotalBodyPart, msg)

                myLogger.XmlLog("WriteNetworkLdap_Out", strres)

                m_Response = strres

                'Check result
                If (CMessageUtility.IsAck(strres, m_MessageNamespace)) Then
                    'Success
                    log("WriteNetworkLdap", True)
                Else
                    'Fail
                    Try
                        m_Fault = CMessageUtility.GetFault(strres, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception

                    End Try
                    log("WriteNetworkLdap", False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                ' Unlike Filtering, FtpClient, Ftpd, Ipp and Http, this catch writes a failure
                ' entry before returning False.
                log("WriteNetworkLdap", False)
                Return False
            End Try

        End Function
        ''' <summary>
        ''' Lpr設定書き込み
        ''' </summary>
        Public Function WriteNetworkLpr() As Boolean

            ' Lpr request: the fragment is appended directly after LockKey with no wrapper.
            Dim BodyPartNo As Integer = 0
            Dim TotalBodyPart As Integer = 0

            Try

                Dim xml As String

                'Create xml
                xml = CMessageUtility.GetDeviceNetworkSetting_Lpr(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
                Dim msg As String
                msg = "<AppReqSetDeviceInfoDetail>" & _
                        "<RequestItem>Lpr</RequestItem>" & _
                        "<OperatorInfo>" & _
                        "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<LockKey>" & m_LockKey & "</LockKey>" & xml & _
                    "</AppReqSetDeviceInfoDetail>"

                myLogger.XmlLog("WriteNetworkLpr_In", MaskAuthKeyForLog(msg))

                Dim strres As String

                'Request
                strres = m_Req.Request("AppReqSetDeviceInfoDetail", BodyPartNo, TotalBodyPart, msg)

                myLogger.XmlLog("WriteNetworkLpr_Out", strres)

                m_Response = strres

                'Check result
                If (CMessageUtility.IsAck(strres, m_MessageNamespace)) Then
                    'Success
                    log("WriteNetworkLpr", True)
                Else
                    'Fail
                    Try
                        m_Fault = CMessageUtility.GetFault(strres, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception

                    End Try
                    log("WriteNetworkLpr", False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                ' Exceptions from any step are logged as a failed Lpr write.
                log("WriteNetworkLpr", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' MailReceive設定書き込み
        ''' </summary>
        Public Function WriteNetworkMailReceive() As Boolean

            ' MailReceive request: the generated XML is wrapped in a <MailReceive> element.
            ' WriteNetworkSetting calls this only after any required public box has been created.
            Dim BodyPartNo As Integer = 0
            Dim TotalBodyPart As Integer = 0

            Try

                Dim xml As String

                'Create xml
                xml = CMessageUtility.GetDeviceNetworkSetting_MailReceive(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
                Dim msg As String
                ' The mail-receive XML is built from the current NetworkSetting, including the
                ' compulsion box details used by WriteNetworkSetting for box creation.
                msg = "<AppReqSetDeviceInfoDetail>" & _
                        "<RequestItem>MailReceive</RequestItem>" & _
                        "<OperatorInfo>" & _
                        "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<LockKey>" & m_LockKey & "</LockKey>" & _
                    "<MailReceive>" & xml & "</MailReceive>" & _
                    "</AppReqSetDeviceInfoDetail>"

                myLogger.XmlLog("WriteNetworkMailReceive_In", MaskAuthKeyForLog(msg))

                Dim strres As String

                'Request
                strres = m_Req.Request("AppReqSetDeviceInfoDetail", BodyPartNo, TotalBodyPart, msg)

                myLogger.XmlLog("WriteNetworkMailReceive_Out", strres)

                m_Response = strres

                'Check result
                If (CMessageUtility.IsAck(strres, m_MessageNamespace)) Then
                    'Success
                    log("WriteNetworkMailReceive", True)
                Else
                    'Fail
                    Try
                        m_Fault = CMessageUtility.GetFault(strres, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception

                    End Try
                    log("WriteNetworkMailReceive", False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                ' A thrown exception is logged as a failed mail-receive write and returns False.
                log("WriteNetworkMailReceive", False)
                Return False
            End Try

        End Function
        ''' <summary>
        ''' MailReceiveSMTP設定書き込み
        ''' </summary>
        Public Function WriteNetworkMailReceiveSmtp() As Boolean

            ' MailReceiveSmtp request: the fragment is appended directly after LockKey, unlike the
            ' wrapped MailReceive request above.
            Dim BodyPartNo As Integer = 0
            Dim TotalBodyPart As Integer = 0

            Try

                Dim xml As String

                'Create xml
                xml = CMessageUtility.GetDeviceNetworkSetting_MailReceiveSmtp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
                Dim msg As String
                msg = "<AppReqSetDeviceInfoDetail>" & _
                        "<RequestItem>MailReceiveSmtp</RequestItem>" & _
                        "<OperatorInfo>" & _
                        "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<LockKey>" & m_LockKey & "</LockKey>" & xml & _
                    "</AppReqSetDeviceInfoDetail>"

                myLogger.XmlLog("WriteNetworkMailReceiveSmtp_In", MaskAuthKeyForLog(msg))

                Dim strres As String

                'Request
                strres = m_Req.Request("AppReqSetDeviceInfoDetail", BodyPartNo, TotalBodyPart, msg)

                myLogger.XmlLog("WriteNetworkMailReceiveSmtp_Out", strres)

                ' The reply is kept for the caller before it is checked, as in every writer.
                m_Response = strres

                'Check result
                If (CMessageUtility.IsAck(strres, m_MessageNamespace)) Then
                    'Success
                    log("WriteNetworkMailReceive", True)
                Else
                    'Fail
                    Try
                        m_Fault = CMessageUtility.GetFault(strres, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception

                    End Try
                    log("WriteNetworkMailReceive", False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                ' Any exception in this path is logged and reported as False, which stops
                ' WriteNetworkSetting before S/MIME and the kinds after it.
                log("WriteNetworkMailReceive", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' MailSend設定書き込み
        ''' </summary>
        Public Function WriteNetworkMailSend() As Boolean

            ' MailSend request: the fragment is appended directly after LockKey. It is written
            ' after HTTP and before mail receive in the WriteNetworkSetting order.
            Dim BodyPartNo As Integer = 0
            Dim TotalBodyPart As Integer = 0

            Try

                Dim xml As String

                'Create xml
                xml = CMessageUtility.GetDeviceNetworkSetting_MailSend(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)

                Dim msg As String
                ' Only RequestItem and the appended fragment differ from the other unwrapped
                ' writers.
                msg = "<AppReqSetDeviceInfoDetail>" & _
                        "<RequestItem>MailSend</RequestItem>" & _
                        "<OperatorInfo>" & _
                        "<AuthKey>" & m_AuthKey & "</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<LockKey>" & m_LockKey & "</LockKey>" & xml & _
                    "</AppReqSetDeviceInfoDetail>"

                myLogger.XmlLog("WriteNetworkMailSend_In", MaskAuthKeyForLog(msg))

                Dim strres As String

                'Request
                strres = m_Req.Request("AppReqSetDeviceInfoDetail", BodyPartNo, TotalBodyPart, msg)

                myLogger.XmlLog("WriteNetworkMailSend_Out", strres)

                m_Response = strres

                'Check result
                If (CMessageUtility.IsAck(strres, m_MessageNamespace)) Then
                    'Success
                    log("WriteNetworkMailSend", True)
                Else
                    'Fail
                    Try
                        ' If the reply carries no parsable fault, the exception is discarded and
                        ' m_Fault keeps its earlier value.
                        m_Fault = CMessageUtility.GetFault(strres, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception

                    End Try
                    log("WriteNetworkMailSend", False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                ' Exceptions are logged as a failed mail-send write; the caller then skips every
                ' later kind, including mail receive.
                log("WriteNetworkMailSend", False)
                Return False
            End Try

        End Function
    End Class
End Namespace
