' Pushes separate groups of the target device's network settings to the device, one OpenAPI
' request per group. Each public function serializes one part of m_targetDevice's NetworkSetting
' with a CMessageUtility builder and wraps it in an AppReqSetDeviceInfoDetail envelope carrying
' m_AuthKey and m_LockKey. It logs the request with keys masked, sends it through m_Req, and logs
' the reply. Every function stores the raw reply in m_Response and, on a non-ack reply, tries to
' fill m_Fault and call GetOpenApiError. Any failure, including an exception, becomes a False
' return plus a failure log entry. The keys, namespace and target device are read without checks,
' so they must be prepared before any write is called.
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Logger
Imports DRADEVIO.bt.psa.v4.Utility

Imports DRADEVIO.bt.psa.v4.DataObjectV41

Namespace SdkLibV41.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region "Variable"

#End Region

#Region "メソッド"

#Region "WriteNetwork"

        ''' <summary>
        ''' メール受信設定を行う
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks>AppReqSetDeviceInfoDetail:MailReceive</remarks>
        Public Function WriteNetworkMailReceive() As Boolean
            ' Both retry arguments are fixed at zero and nothing in the function changes them
            ' before they reach m_Req.Request.
            Dim retrycount As Integer = 0
            Dim retryInterval As Integer = 0
            ' body, request and response are only assigned inside the Try, so an exception before
            ' the send leaves them unused and only the outer Catch runs.
            Dim body As String
            Dim request As String
            Dim response As String
            Try
                'OpenAPI Request実行
                body = CMessageUtility.GetDeviceNetworkSetting_MailReceive(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' Placeholders are filled in order: {0} with the auth key, {1} with the lock key
                ' and {2} with the body. String.Format inserts body verbatim, so the builder's
                ' output must already be XML that fits directly after LockKey. Here it becomes a
                ' sibling of RequestItem, not the child of a wrapper element.
                request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>MailReceive</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", _
                                        m_AuthKey, _
                                        m_LockKey, _
                                        body)

                ' The logged request has the AuthKey and LockKey values masked.
                myLogger.XmlLog("WriteNetworkMailReceive_In", MaskKeysForLog(request))
                ' The first argument names the operation. Every write in this class sends
                ' "AppReqSetDeviceInfoDetail", and the RequestItem element inside the request
                ' selects which settings group changes. If this call throws, control jumps to the
                ' outer Catch and m_Response keeps whatever an earlier call stored.
                response = m_Req.Request("AppReqSetDeviceInfoDetail", retrycount, retryInterval, request)
                myLogger.XmlLog("WriteNetworkMailReceive_Out", response)
                ' The reply is stored before the ack check, so the caller can read it on both the
                ' True and the False path.
                m_Response = response

                'ack判定
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' On ack only the success entry is logged here; control then falls through to
                    ' the Return True after the If.
                    log(NameOf(WriteNetworkMailReceive), True)
                Else
                    ' Fault extraction is best-effort. If GetFault throws, m_Fault keeps its
                    ' previous value. If GetOpenApiError throws, m_Fault has already been updated.
                    ' Either way the exception is swallowed, so the failure is still logged and
                    ' False returned.
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log(NameOf(WriteNetworkMailReceive), False)
                    Return False
                End If
                ' Reached only when IsAck returned True and the success log entry did not throw.
                Return True

            Catch ex As Exception
                ' Catches exceptions from the body builder (for example a missing link in the
                ' m_targetDevice chain), the formatting, the logger, the transport or IsAck.
                ' m_Fault is not touched on this path, so it may still describe an earlier call.
                log(NameOf(WriteNetworkMailReceive), False)
                Return False
            End Try

        End Function
        ''' <summary>
        ''' メール受信(SMTP)設定を行う
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks>AppReqSetDeviceInfoDetail:MailReceiveSmtp</remarks>
        Public Function WriteNetworkMailReceiveSmtp() As Boolean
            Dim retrycount As Integer = 0
            Dim retryInterval As Integer = 0
            Dim body As String
            Dim request As String
            Dim response As String
            Try
                'OpenAPI Request実行
                body = CMessageUtility.GetDeviceNetworkSetting_MailReceiveSmtp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' Same envelope as the MailReceive write, differing only in the RequestItem value
                ' and the builder that produced body. The two groups go out as separate requests,
                ' so changing both needs both functions called.
                request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>MailReceiveSmtp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", _
                                        m_AuthKey, _
                                        m_LockKey, _
                                        body)

                ' Each log tag is the function name plus _In or _Out, which lets the request and
                ' reply of one call be paired in the XML log.
                myLogger.XmlLog("WriteNetworkMailReceiveSmtp_In", MaskKeysForLog(request))
                response = m_Req.Request("AppReqSetDeviceInfoDetail", retrycount, retryInterval, request)
                myLogger.XmlLog("WriteNetworkMailReceiveSmtp_Out", response)
                ' Overwrites any reply left by a previous write, so a caller that needs this reply
                ' must read m_Response before the next write.
                m_Response = response

                'ack判定
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log(NameOf(WriteNetworkMailReceiveSmtp), True)
                Else
                    Try
                        ' Only a non-ack reply reaches here. A reply that IsAck rejects but that
                        ' carries no readable fault makes GetFault throw, which the empty Catch
                        ' absorbs.
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    ' A False return does not tell whether m_Fault was refreshed, because both the
                    ' readable-fault and the unreadable-fault case end here.
                    log(NameOf(WriteNetworkMailReceiveSmtp), False)
                    Return False
                End If
                ' True means only that the device acknowledged this one group; other groups are
                ' not written by this function.
                Return True

            Catch ex As Exception
                log(NameOf(WriteNetworkMailReceiveSmtp), False)
                Return False
            End Try

        End Function
        ''' <summary>
        ''' メール送信設定を行う
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks>AppReqSetDeviceInfoDetail:MailSend</remarks>
        Public Function WriteNetworkMailSend() As Boolean
            Dim retrycount As Integer = 0
            Dim retryInterval As Integer = 0
            Dim body As String
            Dim request As String
            Dim response As String
            Try
                'OpenAPI Request実行
                body = CMessageUtility.GetDeviceNetworkSetting_MailSend(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' The RequestItem text and the builder called above are paired by hand, and
                ' nothing in the code ties them together. Renaming one side alone would send a
                ' body under a different item name.
                request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>MailSend</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", _
                                        m_AuthKey, _
                                        m_LockKey, _
                                        body)

                myLogger.XmlLog("WriteNetworkMailSend_In", MaskKeysForLog(request))
                ' The request is built and sent in one pass, with no check that body is non-empty;
                ' whatever the builder returned is sent.
                response = m_Req.Request("AppReqSetDeviceInfoDetail", retrycount, retryInterval, request)
                myLogger.XmlLog("WriteNetworkMailSend_Out", response)
                ' Stored after the transport returns, so a transport exception leaves the previous
                ' reply in place.
                m_Response = response

                'ack判定
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log(NameOf(WriteNetworkMailSend), True)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        ' Called after m_Fault is set, so GetOpenApiError sees the fault parsed
                        ' from this reply whenever GetFault succeeded.
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log(NameOf(WriteNetworkMailSend), False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                ' An exception raised while writing the success log entry also lands here, so a
                ' call can end False after an ack was received.
                log(NameOf(WriteNetworkMailSend), False)
                Return False
            End Try

        End Function
        ''' <summary>
        ''' NetWare設定を行う
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks>AppReqSetDeviceInfoDetail:NetWare</remarks>
        Public Function WriteNetworkNetWare() As Boolean
            Dim retrycount As Integer = 0
            Dim retryInterval As Integer = 0
            Dim body As String
            Dim request As String
            Dim response As String
            Try
                'OpenAPI Request実行
                body = CMessageUtility.GetDeviceNetworkSetting_NetWare(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' Unlike the mail writes, this template wraps {2} in a NetWare element, so the
                ' builder's output becomes that element's content. A builder that also emitted the
                ' NetWare tag would leave it nested twice.
                request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>NetWare</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NetWare>{2}</NetWare></AppReqSetDeviceInfoDetail>", _
                                        m_AuthKey, _
                                        m_LockKey, _
                                        body)

                myLogger.XmlLog("WriteNetworkNetWare_In", MaskKeysForLog(request))
                ' The auth and lock keys sit in the request body itself, so every call carries
                ' whatever values the fields hold at that moment.
                response = m_Req.Request("AppReqSetDeviceInfoDetail", retrycount, retryInterval, request)
                myLogger.XmlLog("WriteNetworkNetWare_Out", response)
                ' Kept for callers even on success, since the same field serves every write in
                ' this class.
                m_Response = response
                'ack判定
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log(NameOf(WriteNetworkNetWare), True)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log(NameOf(WriteNetworkNetWare), False)
                    ' The failure exit inside the If skips the Return True below, so each outcome
                    ' logs exactly one result entry.
                    Return False
                End If
                Return True

            Catch ex As Exception
                log(NameOf(WriteNetworkNetWare), False)
                Return False
            End Try

        End Function
        ''' <summary>
        ''' ネットワークファクス設定を行う
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks>AppReqSetDeviceInfoDetail:NetworkFax</remarks>
        Public Function WriteNetworkSetting_NetworkFax() As Boolean
            Dim retrycount As Integer = 0
            Dim retryInterval As Integer = 0
            Dim body As String
            Dim request As String
            Dim response As String
            ' The body builder reads the same NetworkSetting object as the other writes; only the
            ' chosen builder differs, so the request reflects the in-memory settings at the time
            ' of the call.
            Try
                'OpenAPI Request実行
                body = CMessageUtility.GetDeviceNetworkSetting_NetworkFax(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>NetworkFax</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", _
                                        m_AuthKey, _
                                        m_LockKey, _
                                        body)

                ' The log tag follows this function's name, WriteNetworkSetting_NetworkFax, not
                ' the WriteNetwork prefix the other tags use, so log searches need this exact tag.
                myLogger.XmlLog("WriteNetworkSetting_NetworkFax_In", MaskKeysForLog(request))
                response = m_Req.Request("AppReqSetDeviceInfoDetail", retrycount, retryInterval, request)
                myLogger.XmlLog("WriteNetworkSetting_NetworkFax_Out", response)
                m_Response = response

                'ack判定
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log(NameOf(WriteNetworkSetting_NetworkFax), True)
                Else
                    Try
                        ' The same namespace used to build and check the request is used to parse
                        ' the fault, so a wrong m_MessageNamespace can make both IsAck and
                        ' GetFault fail on a valid reply.
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log(NameOf(WriteNetworkSetting_NetworkFax), False)
                    Return False
                End If
                ' True is returned without reading anything back, so the device's stored values
                ' are not compared with what was sent.
                Return True

            Catch ex As Exception
                log(NameOf(WriteNetworkSetting_NetworkFax), False)
                Return False
            End Try

        End Function
        ''' <summary>
        ''' NTP設定を書き込む
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks>AppReqSetDeviceInfoDetail:Ntp</remarks>
        Public Function WriteNetworkNtp() As Boolean
            Dim retrycount As Integer = 0
            Dim retryInterval As Integer = 0
            Dim body As String
            Dim request As String
            Dim response As String
            Try
                'OpenAPI Request実行
                body = CMessageUtility.GetDeviceNetworkSetting_Ntp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' The Ntp body goes directly after LockKey, so the builder's output must include
                ' its own enclosing element if the device expects one.
                request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ntp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", _
                                        m_AuthKey, _
                                        m_LockKey, _
                                        body)

                myLogger.XmlLog("WriteNetworkNtp_In", MaskKeysForLog(request))
                response = m_Req.Request("AppReqSetDeviceInfoDetail", retrycount, retryInterval, request)
                myLogger.XmlLog("WriteNetworkNtp_Out", response)
                ' Written before IsAck is evaluated, so even a reply that makes IsAck throw is
                ' still available in m_Response.
                m_Response = response

                'ack判定
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log(NameOf(WriteNetworkNtp), True)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log(NameOf(WriteNetworkNtp), False)
                    Return False
                End If
                ' Success is decided by IsAck alone; the reply's other content is logged but not
                ' inspected here.
                Return True

            Catch ex As Exception
                log(NameOf(WriteNetworkNtp), False)
                Return False
            End Try

        End Function
        ''' <summary>
        ''' OpenAPI設定を書き込む
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks>OpenApi</remarks>
        Public Function WriteNetworkOpenApi() As Boolean
            Dim retrycount As Integer = 0
            Dim retryInterval As Integer = 0
            Dim body As String
            Dim request As String
            Dim response As String
            Try
                'OpenAPI Request実行
                body = CMessageUtility.GetDeviceNetworkSetting_OpenApi(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' The request still goes out as AppReqSetDeviceInfoDetail with RequestItem
                ' OpenApi, the same envelope as the other groups.
                request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>OpenApi</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", _
                                        m_AuthKey, _
                                        m_LockKey, _
                                        body)

                myLogger.XmlLog("WriteNetworkOpenApi_In", MaskKeysForLog(request))
                response = m_Req.Request("AppReqSetDeviceInfoDetail", retrycount, retryInterval, request)
                myLogger.XmlLog("WriteNetworkOpenApi_Out", response)
                ' Later calls in the same sequence overwrite this value, so a sequence of writes
                ' leaves only the last reply in m_Response.
                m_Response = response

                'ack判定
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log(NameOf(WriteNetworkOpenApi), True)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log(NameOf(WriteNetworkOpenApi), False)
                    Return False
                End If
                ' Reached only on ack; a non-ack reply always leaves through the Return False
                ' inside the Else.
                Return True

            Catch ex As Exception
                log(NameOf(WriteNetworkOpenApi), False)
                Return False
            End Try

        End Function
        ''' <summary>
        ''' Rawポート設定を書き込む
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks>AppReqSetDeviceInfoDetail:RawPort</remarks>
        Public Function WriteNetworkRawPort() As Boolean
            Dim retrycount As Integer = 0
            Dim retryInterval As Integer = 0
            Dim body As String
            Dim request As String
            Dim response As String
            Try
                'OpenAPI Request実行
                body = CMessageUtility.GetDeviceNetworkSetting_RawPort(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' Here the body is placed two levels deep, inside RawPort and then PortInfoList,
                ' so the builder supplies only the port entries. A body with no entries still
                ' sends empty RawPort and PortInfoList elements.
                request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>RawPort</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><RawPort><PortInfoList>{2}</PortInfoList></RawPort></AppReqSetDeviceInfoDetail>", _
                                        m_AuthKey, _
                                        m_LockKey, _
                                        body)

                myLogger.XmlLog("WriteNetworkRawPort_In", MaskKeysForLog(request))
                response = m_Req.Request("AppReqSetDeviceInfoDetail", retrycount, retryInterval, request)
                myLogger.XmlLog("WriteNetworkRawPort_Out", response)
                ' On a non-ack reply the caller can check m_Response and m_Fault together to see
                ' what the device rejected.
                m_Response = response

                'ack判定
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log(NameOf(WriteNetworkRawPort), True)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log(NameOf(WriteNetworkRawPort), False)
                    Return False
                End If
                ' True covers the whole port list in one request; individual entries are not
                ' reported separately.
                Return True

            Catch ex As Exception
                log(NameOf(WriteNetworkRawPort), False)
                Return False
            End Try

        End Function
        ''' <summary>
        ''' SLP設定を行う
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks>AppReqSetDeviceInfoDetail:Slp</remarks>
        Public Function WriteNetworkSlp() As Boolean
            Dim retrycount As Integer = 0
            Dim retryInterval As Integer = 0
            Dim body As String
            Dim request As String
            Dim response As String
            Try
                'OpenAPI Request実行
                body = CMessageUtility.GetDeviceNetworkSetting_Slp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' SLP settings use the unwrapped form, with body inserted directly after LockKey
                ' like the mail, fax, NTP and OpenAPI writes.
                request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Slp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", _
                                        m_AuthKey, _
                                        m_LockKey, _
                                        body)

                myLogger.XmlLog("WriteNetworkSlp_In", MaskKeysForLog(request))
                response = m_Req.Request("AppReqSetDeviceInfoDetail", retrycount, retryInterval, request)
                myLogger.XmlLog("WriteNetworkSlp_Out", response)
                m_Response = response

                'ack判定
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log(NameOf(WriteNetworkSlp), True)
                Else
                    Try
                        ' GetFault and GetOpenApiError run in that order, so GetOpenApiError works
                        ' from m_Fault as just set or, if GetFault threw, is skipped entirely.
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log(NameOf(WriteNetworkSlp), False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                log(NameOf(WriteNetworkSlp), False)
                ' The outer Catch discards the exception object, so the cause is not logged here,
                ' only the failed result.
                Return False
            End Try

        End Function
        ''' <summary>
        ''' S/MIME設定を書き込む
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks>AppReqSetDeviceInfoDetail:Smime</remarks>
        Public Function WriteNetworkSmime() As Boolean
            Dim retrycount As Integer = 0
            Dim retryInterval As Integer = 0
            Dim body As String
            Dim request As String
            Dim response As String
            Try
                'OpenAPI Request実行
                body = CMessageUtility.GetDeviceNetworkSetting_Smime(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' The S/MIME body also uses the unwrapped form; the builder's output follows
                ' LockKey with no added element.
                request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Smime</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", _
                                        m_AuthKey, _
                                        m_LockKey, _
                                        body)

                myLogger.XmlLog("WriteNetworkSmime_In", MaskKeysForLog(request))
                response = m_Req.Request("AppReqSetDeviceInfoDetail", retrycount, retryInterval, request)
                myLogger.XmlLog("WriteNetworkSmime_Out", response)
                ' The same assignment pattern as the other writes, so m_Response holds the S/MIME
                ' reply until the next write replaces it.
                m_Response = response

                'ack判定
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log(NameOf(WriteNetworkSmime), True)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log(NameOf(WriteNetworkSmime), False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                log(NameOf(WriteNetworkSmime), False)
                ' Returning False on any exception keeps this function from throwing, so a calling
                ' sequence can go on to the next group.
                Return False
            End Try

        End Function
        ''' <summary>
        ''' SNMP設定を書き込む
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks>Snmp</remarks>
        Public Function WriteNetworkSnmpSetting() As Boolean
            Dim retrycount As Integer = 0
            Dim retryInterval As Integer = 0
            Dim body As String
            Dim request As String
            Dim response As String
            ' Besides the network setting, the SNMP builder receives IsSerurityLevelHigh() from
            ' the permanent security settings, evaluated at call time. PermanentSetting and
            ' Security must therefore be loaded too, or the exception is caught below and the
            ' write returns False.
            Try
                'OpenAPI Request実行
                body = CMessageUtility.GetDeviceNetworkSetting_Snmp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh())
                ' The template wraps {2} in an Snmp element, so the builder's output becomes that
                ' element's content.
                request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Snmp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Snmp>{2}</Snmp></AppReqSetDeviceInfoDetail>", _
                                        m_AuthKey, _
                                        m_LockKey, _
                                        body)

                myLogger.XmlLog("WriteNetworkSnmpSetting_In", MaskKeysForLog(request))
                response = m_Req.Request("AppReqSetDeviceInfoDetail", retrycount, retryInterval, request)
                myLogger.XmlLog("WriteNetworkSnmpSetting_Out", response)
                m_Response = response

                'ack判定
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log(NameOf(WriteNetworkSnmpSetting), True)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        ' When GetFault succeeded, GetOpenApiError sees the fault from this SNMP
                        ' reply before False is returned.
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log(NameOf(WriteNetworkSnmpSetting), False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                log(NameOf(WriteNetworkSnmpSetting), False)
                Return False
            End Try

        End Function
        ''' <summary>
        ''' TCP/IP 設定を書き込む
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks>AppReqSetDeviceInfoDetail:TcpipGeneral</remarks>
        Public Function WriteNetworkTcpipGeneral() As Boolean
            Dim retrycount As Integer = 0
            Dim retryInterval As Integer = 0
            Dim body As String
            Dim request As String
            Dim response As String
            ' The TcpipGeneral builder reads NetworkSetting from both DeviceData and
            ' DeviceDataB02. Both must be populated, otherwise the exception lands in the outer
            ' Catch and the write returns False.
            Try
                'OpenAPI Request実行
                body = CMessageUtility.GetDeviceNetworkSetting_TcpipGeneral(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                ' The template wraps {2} in a TcpipGeneral element, so the builder supplies only
                ' the element's content.
                request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>TcpipGeneral</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><TcpipGeneral>{2}</TcpipGeneral></AppReqSetDeviceInfoDetail>", _
                                        m_AuthKey, _
                                        m_LockKey, _
                                        body)

                myLogger.XmlLog("WriteNetworkTcpipGeneral_In", MaskKeysForLog(request))
                response = m_Req.Request("AppReqSetDeviceInfoDetail", retrycount, retryInterval, request)
                myLogger.XmlLog("WriteNetworkTcpipGeneral_Out", response)
                m_Response = response

                'ack判定
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log(NameOf(WriteNetworkTcpipGeneral), True)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log(NameOf(WriteNetworkTcpipGeneral), False)
                    Return False
                End If
                ' A True result confirms only this request's ack; it does not check that the
                ' settings read from DeviceDataB02 were applied.
                Return True

            Catch ex As Exception
                log(NameOf(WriteNetworkTcpipGeneral), False)
                Return False
            End Try

        End Function
        ''' <summary>
        ''' Tcpソケット設定を書き込む
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks>TcpSocket</remarks>
        Public Function WriteNetworkTcpSocket() As Boolean
            Dim retrycount As Integer = 0
            Dim retryInterval As Integer = 0
            Dim body As String
            Dim request As String
            Dim response As String
            Try
                'OpenAPI Request実行
                body = CMessageUtility.GetDeviceNetworkSetting_TcpSocket(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' The TCP socket body is inserted unwrapped after LockKey, like SLP and S/MIME.
                request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>TcpSocket</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", _
                                        m_AuthKey, _
                                        m_LockKey, _
                                        body)

                myLogger.XmlLog("WriteNetworkTcpSocket_In", MaskKeysForLog(request))
                response = m_Req.Request("AppReqSetDeviceInfoDetail", retrycount, retryInterval, request)
                myLogger.XmlLog("WriteNetworkTcpSocket_Out", response)
                ' Both this field and the _Out log entry receive the same reply string, so the log
                ' and the caller see identical data.
                m_Response = response

                'ack判定
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log(NameOf(WriteNetworkTcpSocket), True)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log(NameOf(WriteNetworkTcpSocket), False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                log(NameOf(WriteNetworkTcpSocket), False)
                ' Any exception, including one thrown by the builder, ends here with a failed log
                ' entry and a False result.
                Return False
            End Try

        End Function
        ''' <summary>
        ''' WebService設定を書き込む
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks>AppReqSetDeviceInfoDetail:WebService</remarks>
        Public Function WriteNetworkWebService() As Boolean
            Dim retrycount As Integer = 0
            Dim retryInterval As Integer = 0
            Dim body As String
            Dim request As String
            Dim response As String
            Try
                'OpenAPI Request実行
                body = CMessageUtility.GetDeviceNetworkSetting_WebService(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' The web service body also goes in unwrapped, directly after LockKey.
                request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>WebService</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", _
                                        m_AuthKey, _
                                        m_LockKey, _
                                        body)

                myLogger.XmlLog("WriteNetworkWebService_In", MaskKeysForLog(request))
                response = m_Req.Request("AppReqSetDeviceInfoDetail", retrycount, retryInterval, request)
                myLogger.XmlLog("WriteNetworkWebService_Out", response)
                m_Response = response

                'ack判定
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log(NameOf(WriteNetworkWebService), True)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        ' Runs only when GetFault returned without throwing, because both calls
                        ' share one Try.
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log(NameOf(WriteNetworkWebService), False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                log(NameOf(WriteNetworkWebService), False)
                ' No exception propagates from this function; all errors are reported only through
                ' the False return and the failure log.
                Return False
            End Try

        End Function
        ''' <summary>
        ''' WindowsNetwork設定を書き込む
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks>AppReqSetDeviceInfoDetail:WindowsNetwork</remarks>
        Public Function WriteNetworkWindowsNetwork() As Boolean
            Dim retrycount As Integer = 0
            Dim retryInterval As Integer = 0
            Dim body As String
            Dim request As String
            Dim response As String
            Try
                'OpenAPI Request実行
                body = CMessageUtility.GetDeviceNetworkSetting_WindowsNetwork(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' The template wraps {2} in a WindowsNetwork element, so the builder's output
                ' becomes that element's content, as with NetWare, Snmp and TcpipGeneral.
                request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>WindowsNetwork</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><WindowsNetwork>{2}</WindowsNetwork></AppReqSetDeviceInfoDetail>", _
                                        m_AuthKey, _
                                        m_LockKey, _
                                        body)

                myLogger.XmlLog("WriteNetworkWindowsNetwork_In", MaskKeysForLog(request))
                response = m_Req.Request("AppReqSetDeviceInfoDetail", retrycount, retryInterval, request)
                myLogger.XmlLog("WriteNetworkWindowsNetwork_Out", response)
                ' The last write in this group overwrites m_Response like every other write.
                m_Response = response

                'ack判定
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log(NameOf(WriteNetworkWindowsNetwork), True)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log(NameOf(WriteNetworkWindowsNetwork), False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                log(NameOf(WriteNetworkWindowsNetwork), False)
                ' The exception is discarded without changing m_Fault, so after a failure here
                ' m_Fault may still hold a fault from an earlier write.
                Return False
            End Try

        End Function
#End Region

#End Region

    End Class
End Namespace
