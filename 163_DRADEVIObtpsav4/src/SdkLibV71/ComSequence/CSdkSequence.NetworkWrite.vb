' Pushes the network protocol settings held in
' m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting to the device, one protocol per
' public function. Each function that gets past its guards follows the same path: a
' CMessageUtility helper renders the setting as XML, and String.Format wraps it with m_AuthKey and
' m_LockKey in an AppReqSetDeviceInfoDetail request whose RequestItem names the protocol.
' m_Req.Request sends it, and the reply is logged, stored in m_Response and tested with IsAck. On
' a rejected reply m_Fault is filled and GetOpenApiError is called before the function returns
' False, and any exception also ends in False. m_AuthKey, m_LockKey and m_MessageNamespace are
' read as they stand when each function runs, and every send overwrites m_Response.
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer

Imports DRADEVIO.bt.psa.v4.SdkLibV71.Logger

Namespace SdkLibV71.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region " member "

        '読み取り対象のデバイス情報

        '電文送受信処理

        '受信電文内容

        '認証キー

        'ロックキー

#End Region

#Region " public function "

        ''' <summary>
        ''' 書込み処理(NetworkFtpd)
        ''' </summary>
        ''' <returns>成功時:TRUE 失敗時:FALSE</returns>
        ''' <remarks>成功時のレスポンスはCTranStatusV70からアクセスする必要があります。</remarks>
        Public Function WriteNetworkFtpd() As Boolean

            '[Debug]2025/06/30 他の機種の除外方法を見直し
            If m_targetDevice.IsSparrow_1_2_SFP_Device() Or m_targetDevice.IsSparrow_2_AIO_Device() Then
                ' VB's Or evaluates both device checks. If either is true, the function reports
                ' success without building or sending anything, so m_Response and m_Fault keep
                ' whatever an earlier call left in them.
                Return True
            End If

            Dim buf As String
            Dim strReqData As String
            ' TimeOutSpan and RetryCount stay 0 and are passed unchanged to m_Req.Request. What a
            ' zero value means is decided inside Request, not here.
            Dim TimeOutSpan As Integer = 0
            Dim RetryCount As Integer = 0

            ' The security check below is inside the Try. A null anywhere in the DeviceData
            ' property chain therefore makes the function return False instead of throwing to the
            ' caller.
            Try
                'セキュリティ/署名必須有効時、除外を追加
                If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh Then
                    ' A high security level is treated as success: the caller sees True even
                    ' though no Ftpd setting was sent.
                    Return True
                End If

                'サービスリクエスト作成
                Dim thingsToSet As String = CMessageUtility.GetDeviceNetworkSetting_Ftpd(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)


                ' The helper's output goes directly after LockKey with no Ftpd element added, so
                ' any enclosing element comes from the helper. Example: with AuthKey A, LockKey L
                ' and helper output X, the body ends
                ' <LockKey>L</LockKey>X</AppReqSetDeviceInfoDetail>.
                strReqData = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ftpd</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                                        m_AuthKey, m_LockKey, thingsToSet)


                'サービス送信
                myLogger.XmlLog("WriteNetworkFtpd_In", strReqData)
                ' Every function here uses the same service name. Only the RequestItem text and
                ' the payload tell the device which protocol block to change.
                buf = m_Req.Request("AppReqSetDeviceInfoDetail", TimeOutSpan, RetryCount, strReqData)
                myLogger.XmlLog("WriteNetworkFtpd_Out", buf)
                ' The reply is stored before the Ack test, so the raw reply stays available to the
                ' class after both success and failure.
                m_Response = buf

                '受信電文チェック
                If CMessageUtility.IsAck(buf, m_MessageNamespace) = True Then
                    log("WriteNetworkFtpd", True)
                Else
                    ' Fault extraction has its own guard. If GetFault or GetOpenApiError throws,
                    ' the exception is dropped and the function still logs the failure and returns
                    ' False. If GetFault is the one that throws, m_Fault is never assigned and
                    ' keeps its earlier value.
                    Try
                        m_Fault = CMessageUtility.GetFault(buf, m_MessageNamespace)
                        Me.GetOpenApiError()
                    Catch ex As Exception
                        'Nop
                    End Try

                    log("WriteNetworkFtpd", False)
                    Return False
                End If
            Catch ex As Exception
                ' This catches exceptions from building the request, XmlLog, Request or IsAck.
                ' This handler returns False without calling log, so only the XmlLog entries
                ' already written record the attempt.
                Return False
            End Try

            ' Reached only after IsAck returned True and the success entry was logged.
            Return True

        End Function

        ''' <summary>
        ''' 書込み処理(NetworkIpp)
        ''' </summary>
        ''' <returns>成功時:TRUE 失敗時:FALSE</returns>
        ''' <remarks>成功時のレスポンスはCTranStatusV70からアクセスする必要があります。</remarks>
        Public Function WriteNetworkIpp() As Boolean

            Dim buf As String
            Dim strReqData As String
            ' No device or security guard precedes this request, so the Ipp setting is sent
            ' regardless of model or security level.
            Dim TimeOutSpan As Integer = 0
            Dim RetryCount As Integer = 0

            Try
                'サービスリクエスト作成
                Dim thingsToSet As String = CMessageUtility.GetDeviceNetworkSetting_Ipp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

                ' Here the helper's result is wrapped in an Ipp element, so it becomes that
                ' element's inner content. With helper output X, the body ends
                ' <LockKey>L</LockKey><Ipp>X</Ipp></AppReqSetDeviceInfoDetail>.
                strReqData = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ipp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Ipp>{2}</Ipp></AppReqSetDeviceInfoDetail>",
                                        m_AuthKey, m_LockKey, thingsToSet)


                'サービス送信
                myLogger.XmlLog("WriteNetworkIpp_In", strReqData)
                buf = m_Req.Request("AppReqSetDeviceInfoDetail", TimeOutSpan, RetryCount, strReqData)
                myLogger.XmlLog("WriteNetworkIpp_Out", buf)
                ' Overwritten on every send, whether or not the reply is an Ack.
                m_Response = buf

                '受信電文チェック
                If CMessageUtility.IsAck(buf, m_MessageNamespace) = True Then
                    log("WriteNetworkIpp", True)
                Else
                    ' A throw while reading the fault is swallowed, so the failure log and the
                    ' False return below always follow a rejected reply.
                    Try
                        m_Fault = CMessageUtility.GetFault(buf, m_MessageNamespace)
                        Me.GetOpenApiError()
                    Catch ex As Exception
                        'Nop
                    End Try

                    log("WriteNetworkIpp", False)
                    Return False
                End If
            Catch ex As Exception
                ' Exceptions raised while building, sending or checking the request return False
                ' with no log entry.
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' 書込み処理(NetworkHttp)
        ''' </summary>
        ''' <returns>成功時:TRUE 失敗時:FALSE</returns>
        ''' <remarks>成功時のレスポンスはCTranStatusV70からアクセスする必要があります。</remarks>
        Public Function WriteNetworkHttp() As Boolean

            Dim buf As String
            Dim strReqData As String
            ' The zero timeout and retry values go to Request unchanged, as in the other
            ' functions.
            Dim TimeOutSpan As Integer = 0
            Dim RetryCount As Integer = 0

            Try
                'サービスリクエスト作成
                Dim thingsToSet As String = CMessageUtility.GetDeviceNetworkSetting_Http(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

                ' The Http element is added here around the helper's result, the same shape as the
                ' Ipp request.
                strReqData = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Http</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Http>{2}</Http></AppReqSetDeviceInfoDetail>",
                                        m_AuthKey, m_LockKey, thingsToSet)


                'サービス送信
                myLogger.XmlLog("WriteNetworkHttp_In", strReqData)
                buf = m_Req.Request("AppReqSetDeviceInfoDetail", TimeOutSpan, RetryCount, strReqData)
                myLogger.XmlLog("WriteNetworkHttp_Out", buf)
                ' Keeps the raw reply for the class even when the check below fails.
                m_Response = buf

                '受信電文チェック
                If CMessageUtility.IsAck(buf, m_MessageNamespace) = True Then
                    log("WriteNetworkHttp", True)
                Else
                    ' GetOpenApiError runs only after GetFault has returned and m_Fault has been
                    ' assigned. A throw from GetFault skips it.
                    Try
                        m_Fault = CMessageUtility.GetFault(buf, m_MessageNamespace)
                        Me.GetOpenApiError()
                    Catch ex As Exception
                        'Nop
                    End Try

                    log("WriteNetworkHttp", False)
                    Return False
                End If
            Catch ex As Exception
                ' Returns False without a log entry, leaving the XmlLog input entry as the only
                ' trace if Request itself threw.
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' 書込み処理(WriteNetworkLdap)
        ''' </summary>
        ''' <returns>成功時:TRUE 失敗時:FALSE</returns>
        ''' <remarks>成功時のレスポンスはCTranStatusV70からアクセスする必要があります。</remarks>
        Public Function WriteNetworkLdap() As Boolean

            Dim buf As String
            Dim strReqData As String
            ' Here both the rejected-reply branch and the exception handler call log with False,
            ' so failures from either source are recorded.
            Dim TimeOutSpan As Integer = 0
            Dim RetryCount As Integer = 0

            Try
                'サービスリクエスト作成
                Dim thingsToSet As String = CMessageUtility.GetDeviceNetworkSetting_Ldap(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

                ' The helper's result is wrapped in an Ldap element, so it is placed as that
                ' element's content rather than as a sibling of LockKey.
                strReqData = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ldap</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Ldap>{2}</Ldap></AppReqSetDeviceInfoDetail>",
                                        m_AuthKey, m_LockKey, thingsToSet)


                'サービス送信
                myLogger.XmlLog("WriteNetworkLdap_In", strReqData)
                buf = m_Req.Request("AppReqSetDeviceInfoDetail", TimeOutSpan, RetryCount, strReqData)
                myLogger.XmlLog("WriteNetworkLdap_Out", buf)
                ' The reply is saved before the Ack test, so it is available after a rejection as
                ' well.
                m_Response = buf

                '受信電文チェック
                If CMessageUtility.IsAck(buf, m_MessageNamespace) = True Then
                    log("WriteNetworkLdap", True)
                Else
                    ' A throw while extracting the fault is dropped, so the method still reaches
                    ' the failure log and returns False.
                    Try
                        m_Fault = CMessageUtility.GetFault(buf, m_MessageNamespace)
                        Me.GetOpenApiError()
                    Catch ex As Exception
                        'Nop
                    End Try

                    log("WriteNetworkLdap", False)
                    Return False
                End If
            Catch ex As Exception
                ' Even when the exception came from XmlLog or Request, the failure is still
                ' recorded by this log call.
                log("WriteNetworkLdap", False)
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' 書込み処理(NetworkLpr)
        ''' </summary>
        ''' <returns>成功時:TRUE 失敗時:FALSE</returns>
        ''' <remarks>成功時のレスポンスはCTranStatusV70からアクセスする必要があります。</remarks>
        Public Function WriteNetworkLpr() As Boolean

            Dim buf As String
            Dim strReqData As String
            ' The request is sent with the same zero timeout and retry values and no model or
            ' security guard.
            Dim TimeOutSpan As Integer = 0
            Dim RetryCount As Integer = 0

            Try
                'サービスリクエスト作成
                Dim thingsToSet As String = CMessageUtility.GetDeviceNetworkSetting_Lpr(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

                ' No Lpr element is added: the helper's output is inserted bare after LockKey, as
                ' in the Ftpd request.
                strReqData = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Lpr</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                                        m_AuthKey, m_LockKey, thingsToSet)


                'サービス送信
                myLogger.XmlLog("WriteNetworkLpr_In", strReqData)
                buf = m_Req.Request("AppReqSetDeviceInfoDetail", TimeOutSpan, RetryCount, strReqData)
                myLogger.XmlLog("WriteNetworkLpr_Out", buf)
                ' m_Response is replaced by this reply before its Ack status is known.
                m_Response = buf

                '受信電文チェック
                If CMessageUtility.IsAck(buf, m_MessageNamespace) = True Then
                    log("WriteNetworkLpr", True)
                Else
                    ' The fault is read from the same reply that failed the Ack test, using the
                    ' same namespace.
                    Try
                        m_Fault = CMessageUtility.GetFault(buf, m_MessageNamespace)
                        Me.GetOpenApiError()
                    Catch ex As Exception
                        'Nop
                    End Try

                    log("WriteNetworkLpr", False)
                    Return False
                End If
            Catch ex As Exception
                ' Any exception is logged as a failure and reported as False, never rethrown.
                log("WriteNetworkLpr", False)
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' 書込み処理(MailReceive)
        ''' </summary>
        ''' <returns>成功時:TRUE 失敗時:FALSE</returns>
        ''' <remarks>成功時のレスポンスはCTranStatusV70からアクセスする必要があります。</remarks>
        Public Function WriteNetworkMailReceive() As Boolean

            Dim buf As String
            Dim strReqData As String
            ' MailReceive and MailReceiveSmtp are separate RequestItem values, each written by its
            ' own function and request.
            Dim TimeOutSpan As Integer = 0
            Dim RetryCount As Integer = 0

            Try
                'サービスリクエスト作成
                Dim thingsToSet As String = CMessageUtility.GetDeviceNetworkSetting_MailReceive(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

                ' The helper's result is wrapped in a MailReceive element. Example: output X gives
                ' <LockKey>L</LockKey><MailReceive>X</MailReceive>.
                strReqData = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>MailReceive</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><MailReceive>{2}</MailReceive></AppReqSetDeviceInfoDetail>",
                                        m_AuthKey, m_LockKey, thingsToSet)


                'サービス送信
                myLogger.XmlLog("WriteNetworkMailReceive_In", strReqData)
                buf = m_Req.Request("AppReqSetDeviceInfoDetail", TimeOutSpan, RetryCount, strReqData)
                myLogger.XmlLog("WriteNetworkMailReceive_Out", buf)
                ' The stored reply lets the caller inspect a rejected MailReceive write.
                m_Response = buf

                '受信電文チェック
                If CMessageUtility.IsAck(buf, m_MessageNamespace) = True Then
                    log("WriteNetworkMailReceive", True)
                Else
                    ' Errors while reading the fault are ignored so the failure path completes.
                    Try
                        m_Fault = CMessageUtility.GetFault(buf, m_MessageNamespace)
                        Me.GetOpenApiError()
                    Catch ex As Exception
                        'Nop
                    End Try

                    log("WriteNetworkMailReceive", False)
                    Return False
                End If
            Catch ex As Exception
                ' Exceptions end in a failure log and False.
                log("WriteNetworkMailReceive", False)
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' 書込み処理(MailReceiveSmtp)
        ''' </summary>
        ''' <returns>成功時:TRUE 失敗時:FALSE</returns>
        ''' <remarks>成功時のレスポンスはCTranStatusV70からアクセスする必要があります。</remarks>
        Public Function WriteNetworkMailReceiveSmtp() As Boolean

            Dim buf As String
            Dim strReqData As String
            ' There is no device guard, so the SMTP receive setting is sent to any target.
            Dim TimeOutSpan As Integer = 0
            Dim RetryCount As Integer = 0

            Try
                'サービスリクエスト作成
                Dim thingsToSet As String = CMessageUtility.GetDeviceNetworkSetting_MailReceiveSmtp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

                ' Unlike MailReceive, the helper's output is inserted bare, with no wrapping
                ' element added here.
                strReqData = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>MailReceiveSmtp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                                        m_AuthKey, m_LockKey, thingsToSet)


                'サービス送信
                myLogger.XmlLog("WriteNetworkMailReceiveSmtp_In", strReqData)
                buf = m_Req.Request("AppReqSetDeviceInfoDetail", TimeOutSpan, RetryCount, strReqData)
                myLogger.XmlLog("WriteNetworkMailReceiveSmtp_Out", buf)
                ' The reply is kept whether it is an Ack or a rejection.
                m_Response = buf

                '受信電文チェック
                If CMessageUtility.IsAck(buf, m_MessageNamespace) = True Then
                    log("WriteNetworkMailReceiveSmtp", True)
                Else
                    ' m_Fault is refreshed only when GetFault succeeds. Otherwise the previous
                    ' fault remains.
                    Try
                        m_Fault = CMessageUtility.GetFault(buf, m_MessageNamespace)
                        Me.GetOpenApiError()
                    Catch ex As Exception
                        'Nop
                    End Try

                    log("WriteNetworkMailReceiveSmtp", False)
                    Return False
                End If
            Catch ex As Exception
                ' Any exception during the exchange is logged as a failure.
                log("WriteNetworkMailReceiveSmtp", False)
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' 書込み処理(MailSend)
        ''' </summary>
        ''' <returns>成功時:TRUE 失敗時:FALSE</returns>
        ''' <remarks>成功時のレスポンスはCTranStatusV70からアクセスする必要があります。</remarks>
        Public Function WriteNetworkMailSend() As Boolean

            Dim buf As String
            Dim strReqData As String
            ' The send settings use the same request service and zero timeout and retry arguments
            ' as the other writes.
            Dim TimeOutSpan As Integer = 0
            Dim RetryCount As Integer = 0

            Try
                'サービスリクエスト作成
                Dim thingsToSet As String = CMessageUtility.GetDeviceNetworkSetting_MailSend(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

                ' The helper's output is inserted bare after LockKey, with no MailSend element
                ' added here.
                strReqData = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>MailSend</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                                        m_AuthKey, m_LockKey, thingsToSet)


                'サービス送信
                myLogger.XmlLog("WriteNetworkMailSend_In", strReqData)
                buf = m_Req.Request("AppReqSetDeviceInfoDetail", TimeOutSpan, RetryCount, strReqData)
                myLogger.XmlLog("WriteNetworkMailSend_Out", buf)
                ' m_Response always holds the latest reply after a send.
                m_Response = buf

                '受信電文チェック
                If CMessageUtility.IsAck(buf, m_MessageNamespace) = True Then
                    log("WriteNetworkMailSend", True)
                Else
                    ' A failure while reading the fault does not change the False result below.
                    Try
                        m_Fault = CMessageUtility.GetFault(buf, m_MessageNamespace)
                        Me.GetOpenApiError()
                    Catch ex As Exception
                        'Nop
                    End Try

                    log("WriteNetworkMailSend", False)
                    Return False
                End If
            Catch ex As Exception
                ' Logging happens here as well as in the rejection branch, so both failure routes
                ' are recorded.
                log("WriteNetworkMailSend", False)
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' 書込み処理(NetworkFax)
        ''' </summary>
        ''' <returns>成功時:TRUE 失敗時:FALSE</returns>
        ''' <remarks>成功時のレスポンスはCTranStatusV70からアクセスする必要があります。</remarks>
        Public Function WriteNetworkSetting_NetworkFax() As Boolean
            '[Debug]2025/06/30 OpenAPI SDKに対応していない機体の送受信を除外
            If m_targetDevice.IsSparrow_1_2_SFP_Device Then
                ' Only IsSparrow_1_2_SFP_Device is checked here, not the AIO check used by Ftpd
                ' and Smime. A device matching only the AIO check still gets this request.
                Return True
            End If
            Dim buf As String
            Dim strReqData As String
            ' No security-level check is made here, unlike Ftpd.
            Dim TimeOutSpan As Integer = 0
            Dim RetryCount As Integer = 0

            Try
                'サービスリクエスト作成
                Dim thingsToSet As String = CMessageUtility.GetDeviceNetworkSetting_NetworkFax(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' The helper's output is inserted bare after LockKey.
                strReqData = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>NetworkFax</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                                           m_AuthKey, m_LockKey, thingsToSet)
                'サービス送信
                myLogger.XmlLog("WriteNetworkSetting_NetworkFax_In", strReqData)
                buf = m_Req.Request("AppReqSetDeviceInfoDetail", TimeOutSpan, RetryCount, strReqData)
                myLogger.XmlLog("WriteNetworkSetting_NetworkFax_Out", buf)
                ' The reply is stored before the Ack test.
                m_Response = buf
                '受信電文チェック
                If CMessageUtility.IsAck(buf, m_MessageNamespace) = False Then
                    ' A rejected reply fills m_Fault and calls GetOpenApiError. No path in this
                    ' function calls log, so the XmlLog entries are its only record.
                    Try
                        m_Fault = CMessageUtility.GetFault(buf, m_MessageNamespace)
                        Me.GetOpenApiError()
                    Catch ex As Exception
                        'Nop
                    End Try
                    ' Returns False right after the fault handling, without a failure entry.
                    Return False
                End If
            Catch ex As Exception
                ' Exceptions also return False silently.
                Return False
            End Try
            ' Reached when IsAck is true, or when the guard above did not apply and no exception
            ' occurred.
            Return True
        End Function

        ''' <summary>
        ''' 書込み処理(Ntp)
        ''' </summary>
        ''' <returns>成功時:TRUE 失敗時:FALSE</returns>
        ''' <remarks>成功時のレスポンスはCTranStatusV70からアクセスする必要があります。</remarks>
        Public Function WriteNetworkNtp() As Boolean

            Dim buf As String
            Dim strReqData As String
            ' The time-server setting is written with no model or security guard.
            Dim TimeOutSpan As Integer = 0
            Dim RetryCount As Integer = 0

            Try
                'サービスリクエスト作成
                Dim thingsToSet As String = CMessageUtility.GetDeviceNetworkSetting_Ntp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

                ' The helper's output is inserted bare, so the Ntp structure comes entirely from
                ' GetDeviceNetworkSetting_Ntp.
                strReqData = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ntp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                                        m_AuthKey, m_LockKey, thingsToSet)


                'サービス送信
                myLogger.XmlLog("WriteNetworkNtp_In", strReqData)
                buf = m_Req.Request("AppReqSetDeviceInfoDetail", TimeOutSpan, RetryCount, strReqData)
                myLogger.XmlLog("WriteNetworkNtp_Out", buf)
                ' Keeps the raw reply for later reading by the class.
                m_Response = buf

                '受信電文チェック
                If CMessageUtility.IsAck(buf, m_MessageNamespace) = True Then
                    log("WriteNetworkNtp", True)
                Else
                    ' The fault is parsed from the rejected reply, and any exception is dropped.
                    Try
                        m_Fault = CMessageUtility.GetFault(buf, m_MessageNamespace)
                        Me.GetOpenApiError()
                    Catch ex As Exception
                        'Nop
                    End Try

                    log("WriteNetworkNtp", False)
                    Return False
                End If
            Catch ex As Exception
                ' Exceptions are logged as a failure and reported as False.
                log("WriteNetworkNtp", False)
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' 書込み処理(OpenApi)
        ''' </summary>
        ''' <returns>成功時:TRUE 失敗時:FALSE</returns>
        ''' <remarks>成功時のレスポンスはCTranStatusV70からアクセスする必要があります。</remarks>
        Public Function WriteNetworkOpenApi() As Boolean

            Dim buf As String
            Dim strReqData As String
            ' The OpenApi setting goes through the same request path as the other protocols.
            Dim TimeOutSpan As Integer = 0
            Dim RetryCount As Integer = 0

            Try
                'サービスリクエスト作成
                Dim thingsToSet As String = CMessageUtility.GetDeviceNetworkSetting_OpenApi(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

                ' The helper's output is inserted bare after LockKey, with no OpenApi wrapper
                ' added.
                strReqData = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>OpenApi</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                                        m_AuthKey, m_LockKey, thingsToSet)


                'サービス送信
                myLogger.XmlLog("WriteNetworkOpenApi_In", strReqData)
                buf = m_Req.Request("AppReqSetDeviceInfoDetail", TimeOutSpan, RetryCount, strReqData)
                myLogger.XmlLog("WriteNetworkOpenApi_Out", buf)
                ' m_Response is overwritten even when the device rejects the change.
                m_Response = buf

                '受信電文チェック
                If CMessageUtility.IsAck(buf, m_MessageNamespace) = True Then
                    log("WriteNetworkOpenApi", True)
                Else
                    ' Errors while extracting the fault are swallowed, so the rejection still logs
                    ' and returns False.
                    Try
                        m_Fault = CMessageUtility.GetFault(buf, m_MessageNamespace)
                        Me.GetOpenApiError()
                    Catch ex As Exception
                        'Nop
                    End Try

                    log("WriteNetworkOpenApi", False)
                    Return False
                End If
            Catch ex As Exception
                ' Any exception ends in a failure log and False.
                log("WriteNetworkOpenApi", False)
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' 書込み処理(RawPort)
        ''' </summary>
        ''' <returns>成功時:TRUE 失敗時:FALSE</returns>
        ''' <remarks>成功時のレスポンスはCTranStatusV70からアクセスする必要があります。</remarks>
        Public Function WriteNetworkRawPort() As Boolean

            Dim buf As String
            Dim strReqData As String
            ' There is no device or security guard before the raw-port request.
            Dim TimeOutSpan As Integer = 0
            Dim RetryCount As Integer = 0

            Try
                'サービスリクエスト作成
                Dim thingsToSet As String = CMessageUtility.GetDeviceNetworkSetting_RawPort(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

                ' Two levels are added here, RawPort and PortInfoList, so the helper's output
                ' becomes the list's content. Example: output X gives
                ' <RawPort><PortInfoList>X</PortInfoList></RawPort>.
                strReqData = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>RawPort</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><RawPort><PortInfoList>{2}</PortInfoList></RawPort></AppReqSetDeviceInfoDetail>",
                                        m_AuthKey, m_LockKey, thingsToSet)


                'サービス送信
                myLogger.XmlLog("WriteNetworkRawPort_In", strReqData)
                buf = m_Req.Request("AppReqSetDeviceInfoDetail", TimeOutSpan, RetryCount, strReqData)
                myLogger.XmlLog("WriteNetworkRawPort_Out", buf)
                ' The reply is kept for the class after success or failure.
                m_Response = buf

                '受信電文チェック
                If CMessageUtility.IsAck(buf, m_MessageNamespace) = True Then
                    log("WriteNetworkRawPort", True)
                Else
                    ' A throw from GetFault or GetOpenApiError is ignored, and the failure path
                    ' continues.
                    Try
                        m_Fault = CMessageUtility.GetFault(buf, m_MessageNamespace)
                        Me.GetOpenApiError()
                    Catch ex As Exception
                        'Nop
                    End Try

                    log("WriteNetworkRawPort", False)
                    Return False
                End If
            Catch ex As Exception
                ' Exceptions are logged as a failure and return False.
                log("WriteNetworkRawPort", False)
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' 書込み処理(Slp)
        ''' </summary>
        ''' <returns>成功時:TRUE 失敗時:FALSE</returns>
        ''' <remarks>成功時のレスポンスはCTranStatusV70からアクセスする必要があります。</remarks>
        Public Function WriteNetworkSlp() As Boolean

            Dim buf As String
            Dim strReqData As String
            ' The Slp setting is sent to any target with zero timeout and retry arguments.
            Dim TimeOutSpan As Integer = 0
            Dim RetryCount As Integer = 0

            Try
                'サービスリクエスト作成
                Dim thingsToSet As String = CMessageUtility.GetDeviceNetworkSetting_Slp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

                ' The helper's output is inserted bare after LockKey.
                strReqData = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Slp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                                        m_AuthKey, m_LockKey, thingsToSet)


                'サービス送信
                myLogger.XmlLog("WriteNetworkSlp_In", strReqData)
                buf = m_Req.Request("AppReqSetDeviceInfoDetail", TimeOutSpan, RetryCount, strReqData)
                myLogger.XmlLog("WriteNetworkSlp_Out", buf)
                ' m_Response now holds this reply regardless of the Ack result.
                m_Response = buf

                '受信電文チェック
                If CMessageUtility.IsAck(buf, m_MessageNamespace) = True Then
                    log("WriteNetworkSlp", True)
                Else
                    ' m_Fault keeps its old value if GetFault throws.
                    Try
                        m_Fault = CMessageUtility.GetFault(buf, m_MessageNamespace)
                        Me.GetOpenApiError()
                    Catch ex As Exception
                        'Nop
                    End Try

                    log("WriteNetworkSlp", False)
                    Return False
                End If
            Catch ex As Exception
                ' Any exception is logged and turned into False.
                log("WriteNetworkSlp", False)
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' 書込み処理(Smime)
        ''' </summary>
        ''' <returns>成功時:TRUE 失敗時:FALSE</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkSmime() As Boolean

            '[Debug]2025/06/30 他の機種の除外方法を見直し
            If m_targetDevice.IsSparrow_1_2_SFP_Device() Or m_targetDevice.IsSparrow_2_AIO_Device() Then
                ' Both device checks run because of Or. A match on either one returns True with
                ' nothing sent.
                Return True
            End If

            Dim buf As String
            Dim strReqData As String
            ' Unlike Ftpd, there is no skip for a high security level here. The security block is
            ' read only for IsPkiMode below.
            Dim TimeOutSpan As Integer = 0
            Dim RetryCount As Integer = 0

            Try
                'サービスリクエスト作成
                Dim thingsToSet As String = CMessageUtility.GetDeviceNetworkSetting_Smime(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode)


                ' The helper's output is inserted bare after LockKey, with no Smime wrapper added
                ' here.
                strReqData = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Smime</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                                        m_AuthKey, m_LockKey, thingsToSet)


                'サービス送信
                myLogger.XmlLog("WriteNetworkSmime_In", strReqData)
                ' The same service and zero timeout and retry arguments are used as in every other
                ' write.
                buf = m_Req.Request("AppReqSetDeviceInfoDetail", TimeOutSpan, RetryCount, strReqData)
                myLogger.XmlLog("WriteNetworkSmime_Out", buf)
                m_Response = buf

                '受信電文チェック
                If CMessageUtility.IsAck(buf, m_MessageNamespace) = True Then
                    log("WriteNetworkSmime", True)
                Else
                    ' A throw while reading the fault is swallowed, so the failure log below still
                    ' runs.
                    Try
                        m_Fault = CMessageUtility.GetFault(buf, m_MessageNamespace)
                        Me.GetOpenApiError()
                    Catch ex As Exception
                        'Nop
                    End Try

                    log("WriteNetworkSmime", False)
                    Return False
                End If
            Catch ex As Exception
                ' Exceptions, including a null in the PermanentSetting chain, end in a failure log
                ' and False.
                log("WriteNetworkSmime", False)
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' 書込み処理(SNMP)
        ''' </summary>
        ''' <returns>成功時:TRUE 失敗時:FALSE</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkSnmpSetting() As Boolean

            Dim buf As String
            Dim strReqData As String
            ' The SNMP write is never skipped. The security level is passed to the helper instead
            ' of guarding the call.
            Dim TimeOutSpan As Integer = 0
            Dim RetryCount As Integer = 0

            Try
                'サービスリクエスト作成
                Dim thingsToSet As String = CMessageUtility.GetDeviceNetworkSetting_Snmp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh)

                ' The helper's result is wrapped in an Snmp element, like the Ipp, Http, Ldap and
                ' MailReceive requests.
                strReqData = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Snmp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Snmp>{2}</Snmp></AppReqSetDeviceInfoDetail>",
                                        m_AuthKey, m_LockKey, thingsToSet)

                'サービス送信
                myLogger.XmlLog("WriteNetworkSnmpSetting_In", strReqData)
                ' The reply is logged and stored immediately after the send, before any check.
                buf = m_Req.Request("AppReqSetDeviceInfoDetail", TimeOutSpan, RetryCount, strReqData)
                myLogger.XmlLog("WriteNetworkSnmpSetting_Out", buf)
                m_Response = buf

                '受信電文チェック
                If CMessageUtility.IsAck(buf, m_MessageNamespace) = True Then
                    log("WriteNetworkSnmpSetting", True)
                Else
                    ' Errors while reading the fault are dropped, and the function still returns
                    ' False.
                    Try
                        m_Fault = CMessageUtility.GetFault(buf, m_MessageNamespace)
                        Me.GetOpenApiError()
                    Catch ex As Exception
                        'Nop
                    End Try

                    log("WriteNetworkSnmpSetting", False)
                    Return False
                End If
            Catch ex As Exception
                ' Any exception is logged as a failure and reported as False.
                log("WriteNetworkSnmpSetting", False)
                Return False
            End Try

            ' Reached only after an Ack reply has been logged as success.
            Return True

        End Function

#End Region


    End Class

End Namespace
