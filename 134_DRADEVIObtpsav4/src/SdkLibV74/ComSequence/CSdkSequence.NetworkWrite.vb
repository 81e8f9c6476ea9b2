' Pushes one group of network settings at a time from the in-memory device model to the connected
' device, with each public function building an AppReqSetDeviceInfoDetail XML request for a single
' RequestItem and sending it through m_Req.Request. Every function follows the same path: a
' CMessageUtility builder serialises the matching part of
' m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, the fragment is placed after the
' m_AuthKey and m_LockKey elements, the request and reply are written to the XML log, and
' CMessageUtility.IsAck decides the Boolean result. The functions share instance state: each one
' that actually sends a request overwrites m_Response, and a non-ACK reply also replaces m_Fault
' before GetOpenApiError runs. m_AuthKey, m_LockKey and the device model therefore need to be
' filled in before any of these is called, and m_Response or m_Fault should be read straight after
' the call whose outcome is wanted.
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV74.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Member"

#End Region

#Region "Network Write"
        ''' <summary>
        ''' Send request to write network Ftpd to MFP.
        ''' </summary>
        Public Function WriteNetworkFtpd() As Boolean

            ''Bizhub 500 Sparrow I Sparrow IIの場合は、FTPサーバー機能を外して
            ''浮いたメモリサイズをユーザーボックス、ジョブログメモリに割り当てている為設定変更は出来ない
            If (m_targetDevice.IsSparrow_1_2_SFP_Device() = True) Or (m_targetDevice.IsSparrow_2_AIO_Device() = True) Then
                ' When either Sparrow check is True, the method reports success without building
                ' or sending anything, so m_Response and m_Fault keep whatever an earlier call
                ' left in them. Because Or does not short-circuit, both device checks are
                ' evaluated even when the first one is already True.
                Return True
            End If
            ' requestItem holds the API message name handed to m_Req.Request, not the RequestItem
            ' element inside the XML, whose value here is the literal Ftpd.
            Dim requestItem As String
            Dim targetXml As String

            'APIバージョン、コピータイプがなし.
            Dim majorVer As Integer = 0
            ' Both version numbers stay 0 and are passed unchanged to m_Req.Request; every
            ' function in this file sends 0 and 0.
            Dim minorVer As Integer = 0

            ' Any exception raised from here on, whether from the builder, the logger or the
            ' request, becomes a False return in the outer Catch, and on that path this method
            ' writes no log entry.
            Try

                ''TyposeHighの場合は設定変更不可の為、書込み成功として扱う
                If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh = True Then
                    ' This check sits inside the Try and after the device check; when the flag is
                    ' set, no request is built or sent and True is returned, so the caller cannot
                    ' tell this case apart from a real ACK.
                    Return True
                End If

                'Message作成.
                Dim ftpdMessage As String = CMessageUtility.GetDeviceNetworkSetting_Ftpd(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                'Request XML (json)作成.
                targetXml = _
                      String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ftpd</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", _
                                    m_AuthKey, m_LockKey, ftpdMessage)
                ' The Ftpd fragment is placed directly after LockKey with no Ftpd wrapper, unlike
                ' Ipp or Http, so whatever the builder returns becomes the direct content of
                ' AppReqSetDeviceInfoDetail. The keys and the fragment are inserted verbatim by
                ' String.Format with no XML escaping.
                myLogger.XmlLog("WriteNetworkFtpd_In", targetXml)
                'Request送信.
                requestItem = "AppReqSetDeviceInfoDetail"
                ' The call returns the device's reply as a string; that same string is logged,
                ' kept in m_Response and then tested for ACK.
                Dim response As String = m_Req.Request(requestItem, majorVer, minorVer, targetXml)
                myLogger.XmlLog("WriteNetworkFtpd_Out", response)
                ' m_Response always holds the raw reply of the most recent request sent by any
                ' function in this class part, and it is overwritten on both ACK and NAK.
                m_Response = response
                'ACK/NAK確認.
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    'ACKならTrue.
                    log("WriteNetworkFtpd", True)
                Else
                    'Fault取得.
                    Try
                        ' On a non-ACK reply, m_Fault is replaced first and GetOpenApiError runs
                        ' second. If GetFault throws, GetOpenApiError is skipped and the exception
                        ' is swallowed here, so the method still returns False through the NAK
                        ' path rather than through the outer Catch.
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        'Do nothing.
                    End Try
                    log("WriteNetworkFtpd", False)
                    Return False
                End If
                ' Only an ACK reaches this line. m_Fault is not touched on that path, so it can
                ' still hold the fault from an earlier failed write.
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Send request to write network Ipp to MFP.
        ''' </summary>
        Public Function WriteNetworkIpp() As Boolean
            ' Same flow as WriteNetworkFtpd, but with no device-type or security-level guard, so a
            ' request is sent whenever the message can be built.
            Dim targetXml As String
            Dim msg As String

            'APIバージョン、コピータイプがなし.
            Dim majorVer As Integer = 0
            Dim minorVer As Integer = 0
            ' An exception in this block returns False without calling log. WriteNetworkFtpd,
            ' WriteNetworkHttp and WriteNetworkSetting_NetworkFax behave the same way, while the
            ' other functions from WriteNetworkLdap on log a failure in their Catch.
            Try

                'Message作成.
                Dim ippMessage As String = CMessageUtility.GetDeviceNetworkSetting_Ipp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                'Request XML (json)作成.
                targetXml = _
                       String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ipp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Ipp>{2}</Ipp></AppReqSetDeviceInfoDetail>", _
                                     m_AuthKey, m_LockKey, ippMessage)
                ' Here the builder's output is wrapped in an Ipp element, so the builder supplies
                ' only the inner content; for example, a fragment F and lock key k give
                ' ...<LockKey>k</LockKey><Ipp>F</Ipp></AppReqSetDeviceInfoDetail>.
                myLogger.XmlLog("WriteNetworkIpp_In", targetXml)
                'Request送信.
                msg = "AppReqSetDeviceInfoDetail"
                Dim response As String = m_Req.Request(msg, majorVer, minorVer, targetXml)
                myLogger.XmlLog("WriteNetworkIpp_Out", response)
                ' This is stored before the ACK test, so a caller can read the raw reply for both
                ' outcomes.
                m_Response = response
                'ACK/NAK確認.
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    'ACKならTrue.
                    log("WriteNetworkIpp", True)
                Else
                    'Fault取得.
                    Try
                        ' Fault parsing is best effort: any exception here is dropped and the
                        ' method still returns False.
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        'Do nothing.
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
        ''' Send request to write network Http to MFP.
        ''' </summary>
        Public Function WriteNetworkHttp() As Boolean
            ' Identical in shape to WriteNetworkIpp; only the builder, the RequestItem value, the
            ' wrapping element and the log labels differ.
            Dim targetXml As String
            Dim msg As String

            'APIバージョン、コピータイプがなし.
            Dim majorVer As Integer = 0
            Dim minorVer As Integer = 0
            Try

                'Message作成.
                Dim httpMessage As String = CMessageUtility.GetDeviceNetworkSetting_Http(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                'Request XML (json)作成.
                targetXml = _
                       String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Http</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Http>{2}</Http></AppReqSetDeviceInfoDetail>", _
                                     m_AuthKey, m_LockKey, httpMessage)
                ' The builder's output is enclosed in an Http element, so it must be inner content
                ' only; the logged request therefore shows <Http>…</Http> right after LockKey.
                myLogger.XmlLog("WriteNetworkHttp_In", targetXml)
                'Request送信.
                msg = "AppReqSetDeviceInfoDetail"
                Dim response As String = m_Req.Request(msg, majorVer, minorVer, targetXml)
                myLogger.XmlLog("WriteNetworkHttp_Out", response)
                ' This overwrites any reply left by an earlier write, so m_Response reflects this
                ' Http request from here on.
                m_Response = response
                'ACK/NAK確認.
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    'ACKならTrue.
                    log("WriteNetworkHttp", True)
                Else
                    'Fault取得.
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        'Do nothing.
                    End Try
                    log("WriteNetworkHttp", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Like WriteNetworkFtpd and WriteNetworkIpp, this Catch returns False without
                ' logging, so a thrown exception leaves only whatever XmlLog entries were already
                ' written.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Send request to write network Ldap to MFP.
        ''' </summary>
        Public Function WriteNetworkLdap() As Boolean
            ' Same request flow as WriteNetworkIpp, with the fragment wrapped in an Ldap element,
            ' but the Catch here also records a failure through log.
            Dim targetXml As String
            Dim msg As String

            'APIバージョン、コピータイプがなし.
            Dim majorVer As Integer = 0
            Dim minorVer As Integer = 0
            Try

                'Message作成.
                Dim ldapMessage As String = CMessageUtility.GetDeviceNetworkSetting_Ldap(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                'Request XML (json)作成.
                targetXml = _
                       String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ldap</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Ldap>{2}</Ldap></AppReqSetDeviceInfoDetail>", _
                                     m_AuthKey, m_LockKey, ldapMessage)
                ' Inner content from the builder goes between <Ldap> and </Ldap>; the logged
                ' request is the exact string that is sent.
                myLogger.XmlLog("WriteNetworkLdap_In", targetXml)
                'Request送信.
                msg = "AppReqSetDeviceInfoDetail"
                Dim response As String = m_Req.Request(msg, majorVer, minorVer, targetXml)
                myLogger.XmlLog("WriteNetworkLdap_Out", response)
                ' The raw reply is kept whether or not it turns out to be an ACK.
                m_Response = response
                'ACK/NAK確認.
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    'ACKならTrue.
                    log("WriteNetworkLdap", True)
                Else
                    'Fault取得.
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        'Do nothing.
                    End Try
                    log("WriteNetworkLdap", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Unlike the earlier functions, an exception here is still reported to log as a
                ' failure before False is returned, so the log shows one False entry for both NAK
                ' and exception.
                log("WriteNetworkLdap", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Send request to write network Lpr to MFP.
        ''' </summary>
        Public Function WriteNetworkLpr() As Boolean

            ' Same flow as WriteNetworkLdap, including the failure log in the Catch, but the Lpr
            ' fragment is inserted without a wrapping element, as in WriteNetworkFtpd.
            Dim targetXml As String
            Dim msg As String

            'APIバージョン、コピータイプがなし.
            Dim majorVer As Integer = 0
            Dim minorVer As Integer = 0
            Try

                'Message作成.
                Dim lprMessage As String = CMessageUtility.GetDeviceNetworkSetting_Lpr(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                'Request XML (json)作成.
                targetXml = _
                       String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Lpr</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", _
                                     m_AuthKey, m_LockKey, lprMessage)
                ' The builder's output sits directly after LockKey, so it provides its own
                ' enclosing element or elements.
                myLogger.XmlLog("WriteNetworkLpr_In", targetXml)
                'Request送信.
                msg = "AppReqSetDeviceInfoDetail"
                Dim response As String = m_Req.Request(msg, majorVer, minorVer, targetXml)
                myLogger.XmlLog("WriteNetworkLpr_Out", response)
                ' This overwrites m_Response even when the reply is a NAK.
                m_Response = response
                'ACK/NAK確認.
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    'ACKならTrue.
                    log("WriteNetworkLpr", True)
                Else
                    'Fault取得.
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        'Do nothing.
                    End Try
                    log("WriteNetworkLpr", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Both a NAK and a thrown exception produce the same log("WriteNetworkLpr", False)
                ' entry, so they are told apart only by the XmlLog entries written before the
                ' failure.
                log("WriteNetworkLpr", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Send request to write network MailReceive to MFP.
        ''' </summary>
        Public Function WriteNetworkMailReceive() As Boolean
            ' Same flow as WriteNetworkLdap, with the fragment wrapped in a MailReceive element.
            Dim targetXml As String
            Dim msg As String

            'APIバージョン、コピータイプがなし.
            Dim majorVer As Integer = 0
            Dim minorVer As Integer = 0
            Try

                'Message作成.
                Dim mailreceiveMessage As String = CMessageUtility.GetDeviceNetworkSetting_MailReceive(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                'Request XML (json)作成.
                targetXml = _
                       String.Format("<AppReqSetDeviceInfoDetail><RequestItem>MailReceive</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><MailReceive>{2}</MailReceive></AppReqSetDeviceInfoDetail>", _
                                     m_AuthKey, m_LockKey, mailreceiveMessage)
                ' The builder supplies only the inner content, which is wrapped here as
                ' <MailReceive>…</MailReceive>.
                myLogger.XmlLog("WriteNetworkMailReceive_In", targetXml)
                'Request送信.
                msg = "AppReqSetDeviceInfoDetail"
                Dim response As String = m_Req.Request(msg, majorVer, minorVer, targetXml)
                myLogger.XmlLog("WriteNetworkMailReceive_Out", response)
                ' The reply is kept for callers before the ACK test, whichever way the test goes.
                m_Response = response
                'ACK/NAK確認.
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    'ACKならTrue.
                    log("WriteNetworkMailReceive", True)
                Else
                    'Fault取得.
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        'Do nothing.
                    End Try
                    log("WriteNetworkMailReceive", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("WriteNetworkMailReceive", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Send request to write network MailReceiveSmtp to MFP.
        ''' </summary>
        Public Function WriteNetworkMailReceiveSmtp() As Boolean
            ' Same flow as WriteNetworkLpr: the MailReceiveSmtp fragment goes in unwrapped, and
            ' the Catch logs a failure.
            Dim targetXml As String
            Dim msg As String
            'APIバージョン、コピータイプがなし.
            Dim majorVer As Integer = 0
            Dim minorVer As Integer = 0
            Try

                'Message作成.
                Dim mailreceivesmtpMessage As String = CMessageUtility.GetDeviceNetworkSetting_MailReceiveSmtp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                'Request XML (json)作成.
                targetXml = _
                       String.Format("<AppReqSetDeviceInfoDetail><RequestItem>MailReceiveSmtp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                                     m_AuthKey, m_LockKey, mailreceivesmtpMessage)
                ' No MailReceiveSmtp wrapper is added here, unlike MailReceive, so the builder's
                ' output becomes direct content of AppReqSetDeviceInfoDetail.
                myLogger.XmlLog("WriteNetworkMailReceiveSmtp_In", targetXml)
                'Request送信.
                msg = "AppReqSetDeviceInfoDetail"
                Dim response As String = m_Req.Request(msg, majorVer, minorVer, targetXml)
                myLogger.XmlLog("WriteNetworkMailReceiveSmtp_Out", response)
                ' A later write will overwrite this, so the reply has to be read before the next
                ' function is called.
                m_Response = response
                'ACK/NAK確認.
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    'ACKならTrue.
                    log("WriteNetworkMailReceiveSmtp", True)
                Else
                    'Fault取得.
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        'Do nothing.
                    End Try
                    log("WriteNetworkMailReceiveSmtp", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("WriteNetworkMailReceiveSmtp", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Send request to write network MailSend to MFP.
        ''' </summary>
        Public Function WriteNetworkMailSend() As Boolean
            ' Same flow as WriteNetworkLpr, with the MailSend fragment inserted unwrapped and a
            ' failure logged in the Catch.
            Dim targetXml As String
            Dim msg As String

            'APIバージョン、コピータイプがなし.
            Dim majorVer As Integer = 0
            Dim minorVer As Integer = 0
            Try

                'Message作成.
                Dim mailsendMessage As String = CMessageUtility.GetDeviceNetworkSetting_MailSend(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                'Request XML (json)作成.
                targetXml = _
                       String.Format("<AppReqSetDeviceInfoDetail><RequestItem>MailSend</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", _
                                     m_AuthKey, m_LockKey, mailsendMessage)
                ' The builder's output follows LockKey directly, with no MailSend element added
                ' here.
                myLogger.XmlLog("WriteNetworkMailSend_In", targetXml)
                'Request送信.
                msg = "AppReqSetDeviceInfoDetail"
                Dim response As String = m_Req.Request(msg, majorVer, minorVer, targetXml)
                myLogger.XmlLog("WriteNetworkMailSend_Out", response)
                ' Kept for both ACK and NAK, like every other function that sends a request.
                m_Response = response
                'ACK/NAK確認.
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    'ACKならTrue.
                    log("WriteNetworkMailSend", True)
                Else
                    'Fault取得.
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        'Do nothing.
                    End Try
                    log("WriteNetworkMailSend", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("WriteNetworkMailSend", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Send request to write network NetworkFax to MFP.
        ''' </summary>
        Public Function WriteNetworkSetting_NetworkFax() As Boolean
            ''Bizhub 500 Sparrow Iの場合NetworkFax設定なし
            If m_targetDevice.IsSparrow_1_2_SFP_Device Then
                ' Only IsSparrow_1_2_SFP_Device is checked here, not IsSparrow_2_AIO_Device as in
                ' WriteNetworkFtpd and WriteNetworkSmime, so devices matching only the second
                ' check still get the NetworkFax request.
                Return True
            End If

            ' requestItem names the API message passed to m_Req.Request; the RequestItem element
            ' inside the XML carries NetworkFax.
            Dim requestItem As String
            Dim targetXml As String

            'APIバージョン、コピータイプがなし.
            Dim majorVer As Integer = 0
            Dim minorVer As Integer = 0

            ' This function never calls log on any path, whether ACK, NAK or exception, so its
            ' outcome shows up only in the two XmlLog entries and in the return value.
            Try

                'Message作成.
                Dim networkFaxMessage As String = CMessageUtility.GetDeviceNetworkSetting_NetworkFax(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                'Request XML (json)作成.
                targetXml = _
                      String.Format("<AppReqSetDeviceInfoDetail><RequestItem>NetworkFax</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", _
                                    m_AuthKey, m_LockKey, networkFaxMessage)
                ' The log labels use the full function name WriteNetworkSetting_NetworkFax, and
                ' the fragment is inserted unwrapped.
                myLogger.XmlLog("WriteNetworkSetting_NetworkFax_In", targetXml)
                'Request送信.
                requestItem = "AppReqSetDeviceInfoDetail"
                Dim response As String = m_Req.Request(requestItem, majorVer, minorVer, targetXml)
                myLogger.XmlLog("WriteNetworkSetting_NetworkFax_Out", response)
                ' Kept before the ACK test, as in the other functions.
                m_Response = response
                'ACK/NAK確認.
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    'ACKならTrue.

                Else
                    'Fault取得.
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        'Do nothing.
                    End Try
                    ' On a NAK, m_Fault is updated and GetOpenApiError runs as in the other
                    ' functions, but no False entry is logged.
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Send request to write network Ntp to MFP.
        ''' </summary>
        Public Function WriteNetworkNtp() As Boolean
            ' Same flow as WriteNetworkLpr, with the Ntp fragment inserted unwrapped and a failure
            ' logged in the Catch.
            Dim targetXml As String
            Dim msg As String

            'APIバージョン、コピータイプがなし.
            Dim majorVer As Integer = 0
            Dim minorVer As Integer = 0
            Try

                'Message作成.
                Dim ntpMessage As String = CMessageUtility.GetDeviceNetworkSetting_Ntp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                'Request XML (json)作成.
                targetXml = _
                       String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ntp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", _
                                     m_AuthKey, m_LockKey, ntpMessage)
                ' The builder's output becomes direct content of AppReqSetDeviceInfoDetail right
                ' after LockKey.
                myLogger.XmlLog("WriteNetworkNtp_In", targetXml)
                'Request送信.
                msg = "AppReqSetDeviceInfoDetail"
                Dim response As String = m_Req.Request(msg, majorVer, minorVer, targetXml)
                myLogger.XmlLog("WriteNetworkNtp_Out", response)
                ' This overwrites whatever reply an earlier write left in m_Response.
                m_Response = response
                'ACK/NAK確認.
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    'ACKならTrue.
                    log("WriteNetworkNtp", True)
                Else
                    'Fault取得.
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        'Do nothing.
                    End Try
                    log("WriteNetworkNtp", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("WriteNetworkNtp", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Send request to write network OpenApi to MFP.
        ''' </summary>
        Public Function WriteNetworkOpenApi() As Boolean



            ' Same flow as WriteNetworkLpr for the OpenApi item: no guard, unwrapped fragment, and
            ' a failure logged in the Catch.
            Dim targetXml As String
            Dim msg As String

            'APIバージョン、コピータイプがなし.
            Dim majorVer As Integer = 0
            Dim minorVer As Integer = 0
            Try

                'Message作成.
                Dim OpenApiMessage As String = CMessageUtility.GetDeviceNetworkSetting_OpenApi(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                'Request XML (json)作成.
                targetXml = _
                       String.Format("<AppReqSetDeviceInfoDetail><RequestItem>OpenApi</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", _
                                     m_AuthKey, m_LockKey, OpenApiMessage)
                ' The builder's output is placed unwrapped after LockKey.
                myLogger.XmlLog("WriteNetworkOpenApi_In", targetXml)
                'Request送信.
                msg = "AppReqSetDeviceInfoDetail"
                Dim response As String = m_Req.Request(msg, majorVer, minorVer, targetXml)
                myLogger.XmlLog("WriteNetworkOpenApi_Out", response)
                m_Response = response
                'ACK/NAK確認.
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    'ACKならTrue.
                    log("WriteNetworkOpenApi", True)
                Else
                    'Fault取得.
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        ' GetOpenApiError runs after m_Fault has been replaced, the same order
                        ' used by every function here that handles a NAK.
                        GetOpenApiError()
                    Catch ex As Exception
                        'Do nothing.
                    End Try
                    log("WriteNetworkOpenApi", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("WriteNetworkOpenApi", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Send request to write network RAW Port to MFP.
        ''' </summary>
        Public Function WriteNetworkRawPort() As Boolean
            ' Same flow as WriteNetworkLdap, but the fragment is nested two levels deep, inside
            ' RawPort and then PortInfoList.
            Dim targetXml As String
            Dim msg As String

            'APIバージョン、コピータイプがなし.
            Dim majorVer As Integer = 0
            Dim minorVer As Integer = 0
            Try

                'Message作成.
                Dim rawPortMessage As String = CMessageUtility.GetDeviceNetworkSetting_RawPort(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                'Request XML (json)作成.
                targetXml = _
                       String.Format("<AppReqSetDeviceInfoDetail><RequestItem>RawPort</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><RawPort><PortInfoList>{2}</PortInfoList></RawPort></AppReqSetDeviceInfoDetail>",
                                     m_AuthKey, m_LockKey, rawPortMessage)

                ' The builder returns only the port entries; for example, a fragment P gives
                ' ...<LockKey>k</LockKey><RawPort><PortInfoList>P</PortInfoList></RawPort></AppReqSetDeviceInfoDetail>,
                ' so it must not add either wrapper itself.
                myLogger.XmlLog("WriteNetworkRawPort_In", targetXml)
                'Request送信.
                msg = "AppReqSetDeviceInfoDetail"
                Dim response As String = m_Req.Request(msg, majorVer, minorVer, targetXml)
                myLogger.XmlLog("WriteNetworkRawPort_Out", response)
                ' The raw reply is kept for both outcomes.
                m_Response = response
                'ACK/NAK確認.
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    'ACKならTrue.
                    log("WriteNetworkRawPort", True)
                Else
                    'Fault取得.
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        'Do nothing.
                    End Try
                    log("WriteNetworkRawPort", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("WriteNetworkRawPort", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Send request to write network Slp to MFP.
        ''' </summary>
        Public Function WriteNetworkSlp() As Boolean
            ' Same flow as WriteNetworkLpr for the Slp item, with the fragment unwrapped and a
            ' failure logged in the Catch.
            Dim targetXml As String
            Dim msg As String

            'APIバージョン、コピータイプがなし.
            Dim majorVer As Integer = 0
            Dim minorVer As Integer = 0
            Try

                'Message作成.
                Dim slpMessage As String = CMessageUtility.GetDeviceNetworkSetting_Slp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                'Request XML (json)作成.
                targetXml = _
                       String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Slp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", _
                                     m_AuthKey, m_LockKey, slpMessage)
                ' The builder's output sits directly after LockKey.
                myLogger.XmlLog("WriteNetworkSlp_In", targetXml)
                'Request送信.
                msg = "AppReqSetDeviceInfoDetail"
                Dim response As String = m_Req.Request(msg, majorVer, minorVer, targetXml)
                myLogger.XmlLog("WriteNetworkSlp_Out", response)
                ' This overwrites the previous reply in m_Response.
                m_Response = response
                'ACK/NAK確認.
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    'ACKならTrue.
                    log("WriteNetworkSlp", True)
                Else
                    'Fault取得.
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        'Do nothing.
                    End Try
                    log("WriteNetworkSlp", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("WriteNetworkSlp", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Send request to write network Smime to mfp.
        ''' </summary>
        Public Function WriteNetworkSmime() As Boolean
            If (m_targetDevice.IsSparrow_1_2_SFP_Device() = True) Or (m_targetDevice.IsSparrow_2_AIO_Device = True) Then
                ' The same device guard as WriteNetworkFtpd returns True without sending, but
                ' unlike that function there is no security-level skip, so the request goes out on
                ' every other device.
                Return True
            End If

            Dim targetXml As String
            Dim msg As String

            'APIバージョン、コピータイプがなし.
            Dim majorVer As Integer = 0
            Dim minorVer As Integer = 0
            ' The Smime builder also receives the IsPkiMode flag from PermanentSetting.Security,
            ' so the fragment it produces can differ with that mode, while the request wrapper
            ' stays the same.
            Try

                'Message作成.
                Dim smimeMessage As String = CMessageUtility.GetDeviceNetworkSetting_Smime(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode)
                'Request XML (json)作成.
                targetXml = _
                       String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Smime</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", _
                                     m_AuthKey, m_LockKey, smimeMessage)
                ' The fragment is inserted unwrapped after LockKey, as for Ftpd and Lpr.
                myLogger.XmlLog("WriteNetworkSmime_In", targetXml)
                'Request送信.
                msg = "AppReqSetDeviceInfoDetail"
                Dim response As String = m_Req.Request(msg, majorVer, minorVer, targetXml)
                myLogger.XmlLog("WriteNetworkSmime_Out", response)
                ' Kept for both ACK and NAK.
                m_Response = response
                'ACK/NAK確認.
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    'ACKならTrue.
                    log("WriteNetworkSmime", True)
                Else
                    'Fault取得.
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        'Do nothing.
                    End Try
                    log("WriteNetworkSmime", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("WriteNetworkSmime", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Send request to write network snmp to MFP.
        ''' </summary>
        Public Function WriteNetworkSnmpSetting() As Boolean
            ' Same flow as WriteNetworkLdap, with the fragment wrapped in a Snmp element; the high
            ' security level flag is handed to the builder instead of causing an early return as
            ' it does in WriteNetworkFtpd.
            Dim targetXml As String
            Dim msg As String

            'APIバージョン、コピータイプがなし.
            Dim majorVer As Integer = 0
            Dim minorVer As Integer = 0
            ' IsSerurityLevelHigh is read from the same PermanentSetting.Security object that
            ' WriteNetworkFtpd checks, so both functions depend on that setting being loaded into
            ' the device model before they are called.
            Try

                'Message作成.
                Dim snmpMessage As String = CMessageUtility.GetDeviceNetworkSetting_Snmp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, _
                                                                                         m_MessageNamespace, _
                                                                                         m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh)
                'Request XML (json)作成.
                targetXml = _
                       String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Snmp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Snmp>{2}</Snmp></AppReqSetDeviceInfoDetail>", _
                                     m_AuthKey, m_LockKey, snmpMessage)
                ' The builder supplies only the inner content, which is wrapped here as
                ' <Snmp>…</Snmp> after LockKey.
                myLogger.XmlLog("WriteNetworkSnmpSetting_In", targetXml)
                'Request送信.
                msg = "AppReqSetDeviceInfoDetail"
                Dim response As String = m_Req.Request(msg, majorVer, minorVer, targetXml)
                myLogger.XmlLog("WriteNetworkSnmpSetting_Out", response)
                ' This is the last reply stored by the functions in this file whenever this write
                ' runs after the others.
                m_Response = response
                'ACK/NAK確認.
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    'ACKならTrue.
                    log("WriteNetworkSnmpSetting", True)
                Else
                    'Fault取得.
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        'Do nothing.
                    End Try
                    log("WriteNetworkSnmpSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' An exception here produces the same failure log entry as a NAK before False is
                ' returned.
                log("WriteNetworkSnmpSetting", False)
                Return False
            End Try
        End Function
#End Region

    End Class
End Namespace
