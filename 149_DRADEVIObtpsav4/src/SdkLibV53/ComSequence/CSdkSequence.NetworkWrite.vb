' Pushes one group of a device's network settings at a time, with one public function per group.
' Each function asks CMessageUtility to turn part of m_targetDevice's network settings into an XML
' fragment, then wraps it in a request envelope carrying m_AuthKey and m_LockKey. It sends the
' envelope through m_Req and returns True only when the reply is an acknowledgement. The functions
' read state shared with the rest of CSdkSequence: the keys, m_MessageNamespace and the device
' data. They write m_Response whenever a reply arrives and m_Fault when a reply is rejected. Each
' body runs inside a Try that turns exceptions into a False return, so callers learn the cause
' from m_Response, m_Fault and the logs rather than from a thrown exception.
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Logger

Namespace SdkLibV53.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region "ネットワーク設定"

#Region "ｿｹｯﾄ通信設定"

        ''' <summary>
        ''' ネットワーク　ＴＣＰ／ＩＰ共通設定書き込み
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>2013/12 5.0 ネットワーク設定追加対応</remarks>
        Public Function WriteNetworkTcpipGeneral() As Boolean
            ' Req and Sub_Req both stay 0 and are passed unchanged to m_Req.Request next to the
            ' operation name; nothing in this method reads them afterwards.
            Dim Req As Integer = 0
            Dim Sub_Req As Integer = 0
            Dim req_detail As String
            Dim Request As String
            Dim Response As String

            Try
                ' The fragment is built from the primary DeviceData network settings, with the
                ' result of Copy() on the DeviceDataB02 network settings as a third input.
                ' WriteNetworkTcpipGeneral_IPSecPolicy passes that B02 object without calling
                ' Copy().
                req_detail = Utility.CMessageUtility.GetDeviceNetworkSetting_TcpipGeneral(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Copy())
                'PW保護タイプの場合は<TcpipGeneral></TcpipGeneral>に置換
                Request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>TcpipGeneral</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><TcpipGeneral>{2}</TcpipGeneral></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, req_detail)
                ' In this envelope TcpipGeneral is both the RequestItem and the element that wraps
                ' req_detail, so the helper's output becomes the content of <TcpipGeneral>. The
                ' logged text is the complete request, including the AuthKey and LockKey values
                ' read at this moment.
                myLogger.XmlLog("WriteNetworkTcpipGeneral_In", Request)

                ' The operation name passed here is the same text as the envelope's root element;
                ' the reply comes back as XML text that the following steps parse.
                Response = m_Req.Request("AppReqSetDeviceInfoDetail", Req, Sub_Req, Request)
                myLogger.XmlLog("WriteNetworkTcpipGeneral_Out", Response)
                ' The reply is stored before the ack check so a caller can inspect it after either
                ' outcome. If an exception is thrown before this point, m_Response still holds the
                ' reply from an earlier call.
                m_Response = Response

                ' IsAck reads the reply against m_MessageNamespace. Any reply it does not accept
                ' goes to the fault branch and produces False.
                If Utility.CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                    log("WriteNetworkTcpipGeneral", True)
                Else

                    ' The nested Try stops a failure in fault parsing or error mapping from
                    ' reaching the outer catch. Either way the method logs False and returns
                    ' False, but m_Fault may still hold the value from an earlier call.
                    Try
                        m_Fault = Utility.CMessageUtility.GetFault(Response, m_MessageNamespace)

                        ' This call takes no arguments and runs right after m_Fault is assigned
                        ' from this reply. Keep that order when editing, because this call can see
                        ' only the class's shared state.
                        GetOpenApiError()

                    Catch ex As Exception
                    End Try

                    log("WriteNetworkTcpipGeneral", False)
                    Return False
                End If

                ' This point is reached only on an acknowledged reply. m_Fault is not cleared on
                ' this path, so it can still describe an earlier failed write.
                Return True

            Catch ex As Exception

                ' Exceptions from building, logging or sending end here. No fault is recorded for
                ' this call, so m_Fault, and possibly m_Response, belong to an earlier call.
                log("WriteNetworkTcpipGeneral", False)
                Return False

            End Try

        End Function

        ''' <summary>
        ''' ネットワーク　ＴＣＰ／ＩＰ書き込み ※IPSecPolicyのみ変更対応
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkTcpipGeneral_IPSecPolicy() As Boolean
            ' Follows the same build, log, send and check sequence as WriteNetworkTcpipGeneral. It
            ' differs only in the helper that produces the TcpipGeneral fragment and in the
            ' argument passed to that helper.
            Dim Req As Integer = 0
            Dim Sub_Req As Integer = 0
            Dim req_detail As String
            Dim Request As String
            Dim Response As String

            Try
                'PW保護タイプの場合は<TcpipGeneral></TcpipGeneral>に置換
                req_detail = Utility.CMessageUtility.GetDeviceNetworkSetting_TcpipGeneral_IPSecPolicy(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                ' The envelope is identical to WriteNetworkTcpipGeneral's, so the device receives
                ' the same RequestItem; only the fragment content differs between the two methods.
                Request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>TcpipGeneral</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><TcpipGeneral>{2}</TcpipGeneral></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, req_detail)
                ' The XML log tags here, and the log() tags below, reuse the
                ' WriteNetworkTcpipGeneral names, so entries from the two methods cannot be told
                ' apart by tag.
                myLogger.XmlLog("WriteNetworkTcpipGeneral_In", Request)

                Response = m_Req.Request("AppReqSetDeviceInfoDetail", Req, Sub_Req, Request)
                myLogger.XmlLog("WriteNetworkTcpipGeneral_Out", Response)
                ' As in the other writers, the raw reply is kept even when IsAck rejects it, so
                ' the caller can still examine it.
                m_Response = Response

                If Utility.CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                    log("WriteNetworkTcpipGeneral", True)
                Else

                    Try
                        ' The fault is parsed with the same namespace that was used for the ack
                        ' test; a parse failure is swallowed by the surrounding Try.
                        m_Fault = Utility.CMessageUtility.GetFault(Response, m_MessageNamespace)

                        GetOpenApiError()

                    Catch ex As Exception
                    End Try

                    log("WriteNetworkTcpipGeneral", False)
                    Return False
                End If

                ' True means only that the device acknowledged the reply; the B02 settings passed
                ' in are not touched on this path.
                Return True

            Catch ex As Exception

                ' The outcome is logged under the shared TcpipGeneral tag even though this is the
                ' IPSecPolicy variant.
                log("WriteNetworkTcpipGeneral", False)
                Return False

            End Try

        End Function

        ''' <summary>
        ''' ネットワーク　ソケット通信設定(MSDS)書き込み
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkTcpSocket() As Boolean

            Dim req As Integer = 0
            Dim sub_req As Integer = 0
            Dim req_detail As String
            Dim Request As String
            Dim response As String

            Try
                ' Unlike the TcpipGeneral helpers, this helper receives only the primary network
                ' settings and the namespace; no B02 data is involved.
                req_detail = Utility.CMessageUtility.GetDeviceNetworkSetting_TcpSocket(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' Here {2} follows LockKey with no wrapping element, so the helper's output
                ' becomes a direct child of the root element. WebService, Slp, Ntp, Smime, both
                ' mail writers, NetworkFax and OpenApi build their envelopes the same way.
                Request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>TcpSocket</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, req_detail)
                myLogger.XmlLog("WriteNetworkTcpSocket_In", Request)

                ' The lowercase locals req and sub_req hold 0, the same values the other writers
                ' pass.
                response = m_Req.Request("AppReqSetDeviceInfoDetail", req, sub_req, Request)
                myLogger.XmlLog("WriteNetworkTcpSocket_Out", response)
                ' This line is reached only if the send returned a reply; if it threw, the
                ' previous m_Response stays in place.
                m_Response = response

                ' An acknowledged reply is logged as success, and the method then falls through to
                ' return True.
                If Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("WriteNetworkTcpSocket", True)
                Else


                    ' A non-ack reply is handled by fault parsing wrapped in its own Try, so a
                    ' malformed fault still ends in a logged False instead of an exception.
                    Try
                        m_Fault = Utility.CMessageUtility.GetFault(response, m_MessageNamespace)

                        GetOpenApiError()

                    Catch ex As Exception
                    End Try

                    log("WriteNetworkTcpSocket", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Exceptions from the helper, the formatting or the transport all map to the same
                ' False result and log entry, with no detail kept.
                log("WriteNetworkTcpSocket", False)
                Return False
            End Try

        End Function

#End Region

#Region "WebService設定"
        ''' <summary>
        ''' ネットワーク　WebService設定書き込み
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>2013/12 5.0 ネットワーク設定追加対応</remarks>
        Public Function WriteNetworkWebService() As Boolean
            Dim Req As Integer = 0
            Dim Sub_Req As Integer = 0
            Dim req_detail As String
            Dim Request As String
            Dim Response As String

            Try
                ' The WebService fragment comes from the primary network settings only. The
                ' helper's output is placed unwrapped after LockKey in the envelope built next.
                req_detail = Utility.CMessageUtility.GetDeviceNetworkSetting_WebService(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                Request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>WebService</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, req_detail)
                myLogger.XmlLog("WriteNetworkWebService_In", Request)

                Response = m_Req.Request("AppReqSetDeviceInfoDetail", Req, Sub_Req, Request)
                myLogger.XmlLog("WriteNetworkWebService_Out", Response)
                ' The reply text is kept for callers whether or not it turns out to be an
                ' acknowledgement.
                m_Response = Response

                If Utility.CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                    log("WriteNetworkWebService", True)
                Else

                    ' Exceptions while extracting the fault or mapping the error are suppressed
                    ' here, so the failure path below still runs.
                    Try

                        m_Fault = Utility.CMessageUtility.GetFault(Response, m_MessageNamespace)

                        GetOpenApiError()

                    Catch ex As Exception
                    End Try

                    log("WriteNetworkWebService", False)
                    Return False
                End If

                ' Success is returned only after IsAck has accepted the stored reply.
                Return True

            Catch ex As Exception

                ' Reached on any exception in the outer Try; m_Fault is not updated for this call.
                log("WriteNetworkWebService", False)
                Return False

            End Try

        End Function

        ''' <summary>
        ''' 永続　ネットワーク　SingleSignOnService設定書き込み
        ''' </summary>
        ''' <returns></returns>
        Public Function WriteNetworkSingleSignOnService() As Boolean

            ' This writer sends AppReqSetDevicePermanentSetting instead of
            ' AppReqSetDeviceInfoDetail. The rest of the build, log, send and check sequence
            ' matches the other writers.
            Dim Req As Integer = 0
            Dim Sub_Req As Integer = 0

            Dim req_detail As String
            Dim Request As String
            Dim Response As String

            Try

                ' The SingleSignOnService fragment is built from the same primary network settings
                ' object that the info-detail writers use.
                req_detail = Utility.CMessageUtility.GetDeviceNetworkSetting_SingleSignOnService(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' The root element and the operation name on the next call are both
                ' AppReqSetDevicePermanentSetting; keep them matched when editing either one.
                Request = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>SingleSignOnService</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, req_detail)
                myLogger.XmlLog("WriteNetworkSingleSignOnService_In", Request)

                Response = m_Req.Request("AppReqSetDevicePermanentSetting", Req, Sub_Req, Request)
                myLogger.XmlLog("WriteNetworkSingleSignOnService_Out", Response)
                ' The reply is stored before it is checked, as in the other writers.
                m_Response = Response

                If Utility.CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                    log("WriteNetworkSingleSignOnService", True)
                Else

                    ' There is no nested Try here. If GetFault or GetOpenApiError throws, control
                    ' jumps to the outer catch, which logs the same False result, but
                    ' GetOpenApiError is skipped when GetFault is the call that fails.
                    m_Fault = Utility.CMessageUtility.GetFault(Response, m_MessageNamespace)

                    GetOpenApiError()

                    log("WriteNetworkSingleSignOnService", False)
                    Return False
                End If

                ' Reached only on an acknowledged reply; m_Fault is left as it was.
                Return True

            Catch ex As Exception

                ' This catch also handles exceptions from the fault branch above, so a failing
                ' fault parse still yields False.
                log("WriteNetworkSingleSignOnService", False)
                Return False

            End Try

        End Function

#End Region

#Region "Slp設定"
        ''' <summary>
        ''' Writes the Slp settings with the same build, log, send and check sequence as the other
        ''' AppReqSetDeviceInfoDetail writers.
        ''' </summary>
        Public Function WriteNetworkSlp() As Boolean
            Dim Req As Integer = 0
            Dim Sub_Req As Integer = 0
            Dim req_detail As String
            Dim Request As String
            Dim Response As String

            Try
                ' Only the primary network settings and the namespace are passed to the helper;
                ' its output goes unwrapped into the envelope.
                req_detail = Utility.CMessageUtility.GetDeviceNetworkSetting_Slp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                Request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Slp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, req_detail)
                myLogger.XmlLog("WriteNetworkSlp_In", Request)

                ' The request goes to the shared info-detail operation with both request codes at
                ' 0.
                Response = m_Req.Request("AppReqSetDeviceInfoDetail", Req, Sub_Req, Request)
                myLogger.XmlLog("WriteNetworkSlp_Out", Response)
                m_Response = Response

                If Utility.CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                    log("WriteNetworkSlp", True)
                Else
                    ' Fault handling is wrapped here, so an unparseable reply still produces the
                    ' logged False below.
                    Try
                        m_Fault = Utility.CMessageUtility.GetFault(Response, m_MessageNamespace)

                        GetOpenApiError()

                    Catch ex As Exception
                    End Try

                    log("WriteNetworkSlp", False)
                    Return False
                End If

                ' True is returned only when IsAck has accepted the reply.
                Return True

            Catch ex As Exception

                ' Exceptions anywhere in the outer Try give False, and m_Fault keeps whatever it
                ' held before.
                log("WriteNetworkSlp", False)
                Return False

            End Try

        End Function
#End Region

#Region "NetWare設定書き込み"
        ''' <summary>
        ''' Writes the NetWare settings and reports whether the device acknowledged them.
        ''' </summary>
        Public Function WriteNetworkNetWare() As Boolean
            Dim Req As Integer = 0
            Dim Sub_Req As Integer = 0
            Dim req_detail As String
            Dim Request As String
            Dim Response As String

            Try
                ' The helper receives the primary network settings and the namespace; its output
                ' is placed inside a NetWare element next.
                req_detail = Utility.CMessageUtility.GetDeviceNetworkSetting_NetWare(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' Unlike Slp, the fragment is wrapped in <NetWare> here, the same pattern that
                ' TcpipGeneral and Snmp use.
                Request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>NetWare</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NetWare>{2}</NetWare></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, req_detail)
                myLogger.XmlLog("WriteNetworkNetWare_In", Request)

                Response = m_Req.Request("AppReqSetDeviceInfoDetail", Req, Sub_Req, Request)
                myLogger.XmlLog("WriteNetworkNetWare_Out", Response)
                ' The reply is stored before the ack check, so it stays available on both
                ' outcomes.
                m_Response = Response

                If Utility.CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                    log("WriteNetworkNetWare", True)
                Else

                    Try
                        ' The fault comes from the stored reply text, and any exception here is
                        ' swallowed by the enclosing Try.
                        m_Fault = Utility.CMessageUtility.GetFault(Response, m_MessageNamespace)

                        GetOpenApiError()

                    Catch ex As Exception
                    End Try

                    log("WriteNetworkNetWare", False)
                    Return False
                End If

                ' Success means IsAck accepted the reply; m_Fault is not reset.
                Return True

            Catch ex As Exception

                ' Errors before or during the send end here without updating m_Fault.
                log("WriteNetworkNetWare", False)
                Return False

            End Try

        End Function
#End Region

#Region "ネットワーク設定 NTP"
        ''' <summary>
        ''' Writes the Ntp settings using the shared info-detail request sequence.
        ''' </summary>
        Public Function WriteNetworkNtp() As Boolean
            Dim Req As Integer = 0
            Dim Sub_Req As Integer = 0
            Dim req_detail As String
            Dim Request As String
            Dim Response As String

            Try
                ' The Ntp fragment comes from the primary network settings only. It is inserted
                ' unwrapped after LockKey.
                req_detail = Utility.CMessageUtility.GetDeviceNetworkSetting_Ntp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                Request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ntp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, req_detail)
                myLogger.XmlLog("WriteNetworkNtp_In", Request)

                Response = m_Req.Request("AppReqSetDeviceInfoDetail", Req, Sub_Req, Request)
                myLogger.XmlLog("WriteNetworkNtp_Out", Response)
                ' m_Response is set only once a reply has come back; if the send throws, it keeps
                ' the earlier value.
                m_Response = Response

                If Utility.CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                    log("WriteNetworkNtp", True)
                Else

                    ' The nested Try keeps fault extraction from escaping, so the logged False
                    ' below still runs on a malformed fault.
                    Try
                        m_Fault = Utility.CMessageUtility.GetFault(Response, m_MessageNamespace)

                        GetOpenApiError()

                    Catch ex As Exception
                    End Try

                    log("WriteNetworkNtp", False)
                    Return False
                End If

                ' True is returned only after an acknowledged reply.
                Return True

            Catch ex As Exception

                ' All exceptions in the outer block end here as a logged False.
                log("WriteNetworkNtp", False)
                Return False

            End Try

        End Function
#End Region

#Region "ＳＭＩＭＥ設定書き込み"
        ''' <summary>
        ''' Writes the Smime settings. The fragment depends partly on the device's permanent
        ''' security settings.
        ''' </summary>
        Public Function WriteNetworkSmime() As Boolean
            Dim Req As Integer = 0
            Dim Sub_Req As Integer = 0
            Dim req_detail As String
            Dim Request As String
            Dim Response As String

            Try
                ' IsPkiMode is read from the permanent security settings at call time and passed
                ' as the helper's third argument, so the fragment sent reflects the flag's value
                ' at that moment.
                req_detail = Utility.CMessageUtility.GetDeviceNetworkSetting_Smime(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode)
                Request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Smime</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, req_detail)
                myLogger.XmlLog("WriteNetworkSmime_In", Request)

                Response = m_Req.Request("AppReqSetDeviceInfoDetail", Req, Sub_Req, Request)
                myLogger.XmlLog("WriteNetworkSmime_Out", Response)
                ' The raw reply is kept for callers regardless of the ack result.
                m_Response = Response

                If Utility.CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                    log("WriteNetworkSmime", True)
                Else

                    Try
                        ' The fault is parsed with the same namespace used for the ack test; parse
                        ' errors are suppressed.
                        m_Fault = Utility.CMessageUtility.GetFault(Response, m_MessageNamespace)

                        GetOpenApiError()

                    Catch ex As Exception
                    End Try

                    log("WriteNetworkSmime", False)
                    Return False
                End If

                ' Success here says nothing about the PKI flag; it only means that IsAck accepted
                ' the reply.
                Return True

            Catch ex As Exception

                ' Exceptions, including one raised while reading the security settings, are
                ' reported as a logged False.
                log("WriteNetworkSmime", False)
                Return False

            End Try

        End Function
#End Region

#Region "メール設定書き込み"
        ''' <summary>
        ''' 	メール設定(送信)書き込み
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>2013/12 5.0 ネットワーク設定追加対応</remarks>
        Public Function WriteNetworkMailSend() As Boolean
            ' Sends the mail sending settings through the shared info-detail sequence.
            Dim Req As Integer = 0
            Dim Sub_Req As Integer = 0
            Dim req_detail As String
            Dim Request As String
            Dim Response As String

            Try
                ' The fragment is built from the primary network settings and placed unwrapped
                ' after LockKey in the envelope.
                req_detail = Utility.CMessageUtility.GetDeviceNetworkSetting_MailSend(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                Request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>MailSend</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, req_detail)
                myLogger.XmlLog("WriteNetworkMailSend_In", Request)

                Response = m_Req.Request("AppReqSetDeviceInfoDetail", Req, Sub_Req, Request)
                myLogger.XmlLog("WriteNetworkMailSend_Out", Response)
                m_Response = Response

                ' An acknowledgement is logged under the method's own name, and the method then
                ' returns True.
                If Utility.CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                    log("WriteNetworkMailSend", True)
                Else

                    Try
                        ' Fault parsing and error mapping run inside their own Try, so either can
                        ' fail without skipping the logged False.
                        m_Fault = Utility.CMessageUtility.GetFault(Response, m_MessageNamespace)

                        GetOpenApiError()

                    Catch ex As Exception
                    End Try

                    ' A rejected reply is logged as failure; the caller can read m_Response and
                    ' m_Fault for details.
                    log("WriteNetworkMailSend", False)
                    Return False
                End If

                Return True

            Catch ex As Exception

                ' Exceptions outside the fault branch reach here and leave m_Fault unchanged.
                log("WriteNetworkMailSend", False)
                Return False

            End Try

        End Function
        ''' <summary>
        ''' メール受信の書き込み
        ''' </summary>
        ''' <returns></returns>
        Public Function WriteNetworkMailReceiveSmtp() As Boolean

            ' Sends the SMTP mail receive settings through the shared info-detail sequence.
            Dim Req As Integer = 0
            Dim Sub_Req As Integer = 0

            Dim req_detail As String
            Dim Request As String
            Dim Response As String

            Try
                ' The fragment comes from the primary network settings only and is inserted
                ' unwrapped after LockKey.
                req_detail = Utility.CMessageUtility.GetDeviceNetworkSetting_MailReceiveSmtp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                Request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>MailReceiveSmtp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, req_detail)
                myLogger.XmlLog("WriteNetworkMailReceiveSmtp_In", Request)

                Response = m_Req.Request("AppReqSetDeviceInfoDetail", Req, Sub_Req, Request)
                myLogger.XmlLog("WriteNetworkMailReceiveSmtp_Out", Response)
                ' The reply is kept before the ack test, so it remains available if the write is
                ' rejected.
                m_Response = Response

                If Utility.CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                    ' log() uses the tag WriteNetworkMailReceive, without the Smtp suffix that the
                    ' XML log tags carry, so log searches for this method need both names.
                    log("WriteNetworkMailReceive", True)
                Else

                    Try
                        ' Any exception while extracting the fault is swallowed, and the failure
                        ' is logged below.
                        m_Fault = Utility.CMessageUtility.GetFault(Response, m_MessageNamespace)

                        GetOpenApiError()

                    Catch ex As Exception
                    End Try

                    log("WriteNetworkMailReceive", False)
                    Return False
                End If

                ' Reached only on an acknowledged reply.
                Return True

            Catch ex As Exception

                ' This catch uses the shorter WriteNetworkMailReceive tag as well.
                log("WriteNetworkMailReceive", False)
                Return False

            End Try

        End Function


#End Region

#Region "FAX設定書き込み"
        ''' <summary>
        ''' FAX設定の書き込み
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>2013/12 5.0 ネットワーク設定追加対応</remarks>
        Public Function WriteNetworkSetting_NetworkFax() As Boolean
            ' Sends the network FAX settings. Unlike the other writers in this file, it makes no
            ' log() calls; only the XML request and reply are logged.
            Dim Req As Integer = 0
            Dim Sub_Req As Integer = 0
            Dim req_detail As String
            Dim Request As String
            Dim Response As String

            Try
                ' The fragment is built from the primary network settings and inserted unwrapped
                ' after LockKey.
                req_detail = Utility.CMessageUtility.GetDeviceNetworkSetting_NetworkFax(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                Request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>NetworkFax</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, req_detail)
                myLogger.XmlLog("WriteNetworkSetting_NetworkFax_In", Request)

                Response = m_Req.Request("AppReqSetDeviceInfoDetail", Req, Sub_Req, Request)
                myLogger.XmlLog("WriteNetworkSetting_NetworkFax_Out", Response)
                ' The reply is stored for callers before it is tested.
                m_Response = Response

                ' The test is inverted here, so the success path has no branch of its own and
                ' falls straight through to return True.
                If Not Utility.CMessageUtility.IsAck(Response, m_MessageNamespace) Then

                    Try
                        ' The fault is extracted with the same namespace, and failures here are
                        ' suppressed by the enclosing Try.
                        m_Fault = Utility.CMessageUtility.GetFault(Response, m_MessageNamespace)

                        GetOpenApiError()

                    Catch ex As Exception
                    End Try

                    ' A rejected write returns False with no log() entry, so only m_Fault,
                    ' m_Response and the XML log show it.
                    Return False
                End If

                ' Reached when IsAck accepted the reply.
                Return True

            Catch ex As Exception

                ' Exceptions give False and leave no log() trace at all.
                Return False

            End Try

        End Function
#End Region

#Region "OpenAPI設定書き込み"
        ''' <summary>
        ''' Writes the OpenApi settings through the shared info-detail sequence.
        ''' </summary>
        Public Function WriteNetworkOpenApi() As Boolean

            Dim Req As Integer = 0
            Dim Sub_Req As Integer = 0

            Dim req_detail As String
            Dim Request As String
            Dim Response As String

            Try

                ' The fragment comes from the primary network settings only. The next line places
                ' it unwrapped after LockKey.
                req_detail = Utility.CMessageUtility.GetDeviceNetworkSetting_OpenApi(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                Request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>OpenApi</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, req_detail)
                myLogger.XmlLog("WriteNetworkOpenApi_In", Request)

                Response = m_Req.Request("AppReqSetDeviceInfoDetail", Req, Sub_Req, Request)
                myLogger.XmlLog("WriteNetworkOpenApi_Out", Response)
                ' The raw reply is kept before the ack test, as in the other writers.
                m_Response = Response

                If Utility.CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                    log("WriteNetworkOpenApi", True)
                Else

                    Try

                        ' GetFault fills m_Fault from this reply, and GetOpenApiError runs
                        ' immediately after, so the two stay in this order.
                        m_Fault = Utility.CMessageUtility.GetFault(Response, m_MessageNamespace)
                        GetOpenApiError()

                    Catch ex As Exception
                    End Try

                    log("WriteNetworkOpenApi", False)
                    Return False
                End If

                ' True is returned only after IsAck accepted the reply.
                Return True

            Catch ex As Exception
                ' Exceptions in the outer block are logged as failure, without any fault detail.
                log("WriteNetworkOpenApi", False)
                Return False

            End Try

        End Function

#End Region

#Region "RawPort設定書き込み"
        ''' <summary>
        ''' RawPort設定書き込み
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>2013/12 5.0 ネットワーク設定追加対応</remarks>
        Public Function WriteNetworkRawPort() As Boolean
            ' Writes the raw port settings through the shared info-detail sequence.
            Dim Req As Integer = 0
            Dim Sub_Req As Integer = 0
            Dim req_detail As String
            Dim Request As String
            Dim Response As String

            Try
                ' The helper takes the primary network settings and the namespace, and its output
                ' is nested two levels deep in the envelope.
                req_detail = Utility.CMessageUtility.GetDeviceNetworkSetting_RawPort(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' The fragment becomes the content of <RawPort><PortInfoList>, so the helper's
                ' output sits inside the list element rather than directly under the root.
                Request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>RawPort</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><RawPort><PortInfoList>{2}</PortInfoList></RawPort></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, req_detail)
                myLogger.XmlLog("WriteNetworkRawPort_In", Request)

                Response = m_Req.Request("AppReqSetDeviceInfoDetail", Req, Sub_Req, Request)
                myLogger.XmlLog("WriteNetworkRawPort_Out", Response)
                ' The reply is stored before the ack test, so it stays readable after a rejection.
                m_Response = Response

                If Utility.CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                    log("WriteNetworkRawPort", True)
                Else

                    Try

                        ' Fault extraction and error mapping are both inside this Try; an
                        ' exception from either one is swallowed.
                        m_Fault = Utility.CMessageUtility.GetFault(Response, m_MessageNamespace)
                        GetOpenApiError()

                    Catch ex As Exception
                    End Try

                    log("WriteNetworkRawPort", False)
                    Return False
                End If

                ' Reached only on an acknowledged reply; m_Fault is not cleared.
                Return True

            Catch ex As Exception

                ' Exceptions before a reply arrives leave m_Response holding an earlier call's
                ' value.
                log("WriteNetworkRawPort", False)
                Return False

            End Try

        End Function
#End Region

#Region "SNMP設定書き込み関数"
        ''' <summary>
        ''' Writes the SNMP settings. The fragment depends on a security check of the permanent
        ''' settings.
        ''' </summary>
        Public Function WriteNetworkSnmpSetting() As Boolean
            Dim Req As Integer = 0
            Dim Sub_Req As Integer = 0
            Dim req_detail As String
            Dim Request As String
            Dim Response As String

            Try
                ' IsSerurityLevelHigh() is called once, before the envelope is built, and its
                ' result is passed as the helper's third argument.
                req_detail = Utility.CMessageUtility.GetDeviceNetworkSetting_Snmp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh())
                ' The fragment is wrapped in <Snmp>, in the same way as NetWare and TcpipGeneral.
                Request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Snmp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Snmp>{2}</Snmp></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, req_detail)
                myLogger.XmlLog("WriteNetworkSnmpSetting_In", Request)

                Response = m_Req.Request("AppReqSetDeviceInfoDetail", Req, Sub_Req, Request)
                myLogger.XmlLog("WriteNetworkSnmpSetting_Out", Response)
                ' The reply is kept for callers before the ack check, whatever the outcome.
                m_Response = Response

                If Utility.CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                    log("WriteNetworkSnmpSetting", True)
                Else

                    Try
                        ' Fault parsing is guarded so that an unreadable fault still ends in the
                        ' logged False.
                        m_Fault = Utility.CMessageUtility.GetFault(Response, m_MessageNamespace)

                        GetOpenApiError()

                    Catch ex As Exception
                    End Try

                    log("WriteNetworkSnmpSetting", False)
                    Return False
                End If

                ' True is returned only after IsAck has accepted the reply.
                Return True

            Catch ex As Exception

                ' Exceptions, including one raised by the security-level check, end here as a
                ' logged False.
                log("WriteNetworkSnmpSetting", False)
                Return False

            End Try

        End Function

#End Region

#End Region

    End Class

End Namespace
