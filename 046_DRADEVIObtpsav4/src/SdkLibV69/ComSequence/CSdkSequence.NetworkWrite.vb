' Pushes the target device's network settings to the device one protocol area at a time, with each
' public method sending one AppReqSetDeviceInfoDetail request through m_Req. Each write reads one
' section of m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting and has CMessageUtility
' turn it into an XML body in m_MessageNamespace. It then wraps that body with a RequestItem name
' and the session's m_AuthKey and m_LockKey. The request is logged with both keys masked by
' MaskSessionKeysForLog, then sent, and the raw reply is logged and kept in m_Response. An Ack
' reply yields True; any other reply fills m_Fault and calls GetOpenApiError before returning
' False, and a thrown exception also yields False. The writes are independent of each other, but
' each one that reaches the device replaces the m_Response left by an earlier write.
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataConvertV69
Imports DRADEVIO.bt.psa.v4.SdkLibV69.CheckFuncV69
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Logger
Imports DRADEVIO.bt.psa.v4.SDKBaseLibrary.ConnectionLogic.TimeoutLogic
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest


Namespace SdkLibV69.ComSequence
    Partial Public MustInherit Class CSdkSequence
#Region "Protected variables"
#End Region

#Region "WriteNetwork"

        ''' <summary>
        ''' Hide the session keys in a request before it is logged.
        ''' </summary>
        Private Function MaskSessionKeysForLog(ByVal request As String) As String
            ' Strings are immutable, so the Replace calls below build new strings; the In_req that
            ' the caller sends to the device keeps its real keys and only the returned copy is
            ' masked.
            Dim masked As String = request
            ' A Nothing request is handed back as is instead of failing on the first Replace call.
            If masked Is Nothing Then
                Return masked
            End If
            ' The empty check is needed because String.Replace throws ArgumentException when the
            ' text to find is empty, so a session with no AuthKey simply has nothing masked.
            ' Example: with m_AuthKey = "abc", "<AuthKey>abc</AuthKey>" becomes
            ' "<AuthKey>********</AuthKey>".
            If Not String.IsNullOrEmpty(m_AuthKey) Then
                ' Replace works by value and hits every occurrence, so identical text anywhere
                ' else in the request, including inside the settings body, is also starred in the
                ' log.
                masked = masked.Replace(m_AuthKey, "********")
            End If
            ' This pass runs on text already masked for the AuthKey, so a LockKey whose text
            ' occurred only inside the AuthKey value finds nothing left to replace.
            If Not String.IsNullOrEmpty(m_LockKey) Then
                masked = masked.Replace(m_LockKey, "********")
            End If
            ' The mask has a fixed length of eight stars whatever the key length, so the log does
            ' not show how long either key is.
            Return masked
        End Function

        ''' <summary>
        ''' Set FtpClient
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkFtpClient() As Boolean
            Dim ConnectionTimeout As Integer = 0              '' Not used - Set 0.
            Dim retryCount As Integer = 0                     '' Not used - Set 0.

            ' Building the body, formatting, logging and the request all sit inside one Try, so a
            ' failure at any of these steps becomes a False return instead of an exception
            ' reaching the caller.
            Try
                ' The FtpClient body comes from the device's NetworkSetting, rendered in the
                ' session namespace, and is placed right after LockKey with no wrapping element
                ' added here.
                Dim messageBodyData As String = CMessageUtility.GetDeviceNetworkSetting_FtpClient(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' String.Format writes a Nothing argument as an empty string, so a session key
                ' that is Nothing shows up as an empty AuthKey or LockKey element rather than
                ' causing an error.
                Dim In_req As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>FtpClient</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, messageBodyData)
                ' Only the logged copy is masked; In_req goes to the device unchanged on the next
                ' call.
                myLogger.XmlLog("WriteNetworkFtpClient_In", MaskSessionKeysForLog(In_req))

                Dim response As String
                ' Every write in this file sends the same request name, which matches the root
                ' element of In_req; the RequestItem inside the XML is what tells the device which
                ' setting area is being changed.
                response = m_Req.Request("AppReqSetDeviceInfoDetail", ConnectionTimeout, retryCount, In_req)
                ' The reply is logged as received, without passing through the masking helper.
                myLogger.XmlLog("WriteNetworkFtpClient_Out", response)
                ' Stored before the Ack check so a caller can inspect the raw reply after either
                ' outcome; if Request throws, this line is not reached and m_Response keeps what
                ' an earlier write left.
                m_Response = response

                ' Success is decided only by IsAck on the reply in the session namespace; every
                ' other reply goes to the fault branch.
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("WriteNetworkFtpClient", True)
                Else
                    ' Fault parsing has its own Try with an empty Catch, so a reply that cannot be
                    ' parsed still reaches the False return below; if GetFault throws,
                    ' GetOpenApiError is skipped and m_Fault keeps its earlier value.
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        ' Called only after m_Fault has been set from this reply, because it
                        ' follows GetFault in the same block.
                        GetOpenApiError() 'エラー設定         
                    Catch ex2 As Exception
                    End Try
                    ' The failure is logged under the method name before returning, matching the
                    ' True entry logged on the Ack path.
                    log("WriteNetworkFtpClient", False)
                    Return False
                End If
            Catch ex As Exception
                ' An exception is logged as a failure in the same way as a refused request, so the
                ' log cannot tell the two apart.
                log("WriteNetworkFtpClient", False)
                Return False
            End Try
            ' Reached only through the Ack branch, since every other path returns False earlier.
            Return True
        End Function

        ''' <summary>
        ''' Set Ftpd
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkFtpd() As Boolean
            Dim ConnectionTimeout As Integer = 0              '' Not used - Set 0.
            Dim retryCount As Integer = 0                     '' Not used - Set 0.

            Try
                ' This check runs before any request is built, so when it returns True nothing is
                ' sent or logged, and m_Response and m_Fault keep their earlier values; here True
                ' means skipped, not acknowledged.
                If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh() Then
                    'In case of the current security level of Copier is High, Ftpd requires the emergency password and no need to set Ftpd. 
                    Return True
                End If

                ' The Ftpd body is inserted directly after LockKey, the same way as the FtpClient
                ' body.
                Dim messageBodyData As String = CMessageUtility.GetDeviceNetworkSetting_Ftpd(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                Dim In_req As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ftpd</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, messageBodyData)
                myLogger.XmlLog("WriteNetworkFtpd_In", MaskSessionKeysForLog(In_req))

                Dim response As String
                ' Same request name as every other write; only the RequestItem text Ftpd differs.
                response = m_Req.Request("AppReqSetDeviceInfoDetail", ConnectionTimeout, retryCount, In_req)
                myLogger.XmlLog("WriteNetworkFtpd_Out", response)
                ' Updated only when the high-security skip was not taken and the request returned
                ' without throwing.
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("WriteNetworkFtpd", True)
                Else
                    Try
                        ' On a non-Ack reply, m_Fault is overwritten only if GetFault succeeds.
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError() 'エラー設定         
                    Catch ex2 As Exception
                    End Try
                    ' This failure log is written only for a refused reply; the exception path
                    ' below returns without one.
                    log("WriteNetworkFtpd", False)
                    Return False
                End If
            Catch ex As Exception
                ' Unlike FtpClient, an exception here returns False without calling log, so only
                ' the _In entry, if it was reached, records the attempt.
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Set IPP
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkIpp() As Boolean
            Dim ConnectionTimeout As Integer = 0              '' Not used - Set 0.
            Dim retryCount As Integer = 0                     '' Not used - Set 0.

            Try
                ' The Ipp body is built from the same NetworkSetting object and namespace as the
                ' other areas.
                Dim messageBodyData As String = CMessageUtility.GetDeviceNetworkSetting_Ipp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' Unlike FtpClient and Ftpd, the Ipp body is wrapped here in an Ipp element, so
                ' what the builder returns becomes that element's content.
                Dim In_req As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ipp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Ipp>{2}</Ipp></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, messageBodyData)
                myLogger.XmlLog("WriteNetworkIpp_In", MaskSessionKeysForLog(In_req))

                Dim response As String
                response = m_Req.Request("AppReqSetDeviceInfoDetail", ConnectionTimeout, retryCount, In_req)
                myLogger.XmlLog("WriteNetworkIpp_Out", response)
                ' Kept for the caller even when the reply turns out to be a fault.
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("WriteNetworkIpp", True)
                Else
                    Try
                        'Implementation for get OpenAPI error
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        ' Runs only once GetFault has returned for this reply.
                        GetOpenApiError() 'エラー設定         
                    Catch ex2 As Exception
                    End Try
                    log("WriteNetworkIpp", False)
                    Return False
                End If
            Catch ex As Exception
                ' As in Ftpd, an exception returns False with no log call.
                Return False
            End Try

            ' Reached only when IsAck accepted the reply.
            Return True
        End Function

        ''' <summary>
        ''' Set Http
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkHttp() As Boolean
            Dim ConnectionTimeout As Integer = 0              '' Not used - Set 0.
            Dim retryCount As Integer = 0                     '' Not used - Set 0.

            Try
                ' The Http body is taken from NetworkSetting in the session namespace.
                Dim messageBodyData As String = CMessageUtility.GetDeviceNetworkSetting_Http(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' The body is wrapped here in an Http element, the same pattern as Ipp.
                Dim In_req As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Http</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Http>{2}</Http></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, messageBodyData)
                myLogger.XmlLog("WriteNetworkHttp_In", MaskSessionKeysForLog(In_req))

                Dim response As String
                response = m_Req.Request("AppReqSetDeviceInfoDetail", ConnectionTimeout, retryCount, In_req)
                myLogger.XmlLog("WriteNetworkHttp_Out", response)
                ' Saved before the success check, so a failed Http write still leaves its reply in
                ' m_Response.
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("WriteNetworkHttp", True)
                Else
                    Try
                        'Implementation for get OpenAPI error
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        ' Skipped if GetFault threw, because both calls share the inner Try.
                        GetOpenApiError() 'エラー設定         
                    Catch ex2 As Exception
                    End Try
                    log("WriteNetworkHttp", False)
                    Return False
                End If
            Catch ex As Exception
                ' An exception ends the write with False and no log call, as in Ftpd and Ipp.
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Set Ldap
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkLdap() As Boolean
            Dim ConnectionTimeout As Integer = 0              '' Not used - Set 0.
            Dim retryCount As Integer = 0                     '' Not used - Set 0.

            Try
                ' The Ldap body is read from the device's NetworkSetting like the other areas.
                Dim messageBodyData As String = CMessageUtility.GetDeviceNetworkSetting_Ldap(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' The body is wrapped here in an Ldap element, so the builder's output is its
                ' content.
                Dim In_req As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ldap</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Ldap>{2}</Ldap></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, messageBodyData)
                myLogger.XmlLog("WriteNetworkLdap_In", MaskSessionKeysForLog(In_req))

                Dim response As String
                response = m_Req.Request("AppReqSetDeviceInfoDetail", ConnectionTimeout, retryCount, In_req)
                myLogger.XmlLog("WriteNetworkLdap_Out", response)
                ' The reply is stored before IsAck is checked, so it is available on both paths.
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("WriteNetworkLdap", True)
                Else
                    Try
                        'Implementation for get OpenAPI error
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        ' Runs only once m_Fault holds this reply's fault.
                        GetOpenApiError() 'エラー設定         
                    Catch ex2 As Exception
                    End Try
                    log("WriteNetworkLdap", False)
                    Return False
                End If
            Catch ex As Exception
                ' Unlike the Ftpd, Ipp and Http writes, an exception here is also
                ' passed to log as a failure.
                log("WriteNetworkLdap", False)
                Return False
            End Try
            ' Returned only after an Ack.
            Return True
        End Function

        ''' <summary>
        ''' Set Lpr
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkLpr() As Boolean
            Dim ConnectionTimeout As Integer = 0              '' Not used - Set 0.
            Dim retryCount As Integer = 0                     '' Not used - Set 0.

            Try
                ' The Lpr body is rendered from NetworkSetting in the session namespace.
                Dim messageBodyData As String = CMessageUtility.GetDeviceNetworkSetting_Lpr(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' The Lpr body goes directly after LockKey with no wrapping element added here.
                Dim In_req As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Lpr</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, messageBodyData)
                myLogger.XmlLog("WriteNetworkLpr_In", MaskSessionKeysForLog(In_req))

                Dim response As String
                response = m_Req.Request("AppReqSetDeviceInfoDetail", ConnectionTimeout, retryCount, In_req)
                myLogger.XmlLog("WriteNetworkLpr_Out", response)
                ' Stored whether or not the device accepts the request.
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("WriteNetworkLpr", True)
                Else
                    Try
                        'Implementation for get OpenAPI error
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        ' An exception in GetFault or here is swallowed by the empty Catch, so the
                        ' method still returns False.
                        GetOpenApiError() 'エラー設定         
                    Catch ex2 As Exception
                    End Try
                    log("WriteNetworkLpr", False)
                    Return False
                End If
            Catch ex As Exception
                ' Exceptions are logged as failures here, as in FtpClient.
                log("WriteNetworkLpr", False)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Set MailReceive
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkMailReceive() As Boolean
            Dim ConnectionTimeout As Integer = 0              '' Not used - Set 0.
            Dim retryCount As Integer = 0                     '' Not used - Set 0.

            Try
                ' The MailReceive body is taken from NetworkSetting in the session namespace.
                Dim messageBodyData As String = CMessageUtility.GetDeviceNetworkSetting_MailReceive(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' The body is wrapped here in a MailReceive element, like Ipp, Http and Ldap.
                Dim In_req As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>MailReceive</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><MailReceive>{2}</MailReceive></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, messageBodyData)
                myLogger.XmlLog("WriteNetworkMailReceive_In", MaskSessionKeysForLog(In_req))

                Dim response As String
                response = m_Req.Request("AppReqSetDeviceInfoDetail", ConnectionTimeout, retryCount, In_req)
                myLogger.XmlLog("WriteNetworkMailReceive_Out", response)
                ' Stored before IsAck is checked, so a refused write leaves the reply readable by
                ' the caller.
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("WriteNetworkMailReceive", True)
                Else
                    Try
                        'Implementation for get OpenAPI error
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        ' Runs only after GetFault returns for this reply.
                        GetOpenApiError() 'エラー設定         
                    Catch ex2 As Exception
                    End Try
                    log("WriteNetworkMailReceive", False)
                    Return False
                End If
            Catch ex As Exception
                ' Exceptions are logged as failures before returning False.
                log("WriteNetworkMailReceive", False)
                Return False
            End Try
            Return True
        End Function


        ''' <summary>
        ''' Set MailReceiveSmtp
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkMailReceiveSmtp() As Boolean
            Dim ConnectionTimeout As Integer = 0              '' Not used - Set 0.
            Dim retryCount As Integer = 0                     '' Not used - Set 0.

            Try
                'defect 12847 fix start
                Dim CallMailReceiveSmtp As String = CMessageUtility.GetDeviceNetworkSetting_MailReceiveSmtp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' The body is inserted directly after LockKey with no wrapping element, unlike the
                ' MailReceive request above.
                Dim In_req As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>MailReceiveSmtp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, CallMailReceiveSmtp)
                'defect 12847 fix end
                myLogger.XmlLog("WriteNetworkMailReceiveSmtp_In", MaskSessionKeysForLog(In_req))

                Dim response As String
                response = m_Req.Request("AppReqSetDeviceInfoDetail", ConnectionTimeout, retryCount, In_req)
                myLogger.XmlLog("WriteNetworkMailReceiveSmtp_Out", response)
                ' Kept for the caller on both outcomes.
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("WriteNetworkMailReceiveSmtp", True)
                Else
                    Try
                        'Implementation for get OpenAPI error
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        ' Runs only once m_Fault is set from this reply.
                        GetOpenApiError() 'エラー設定         
                    Catch ex2 As Exception
                    End Try
                    log("WriteNetworkMailReceiveSmtp", False)
                    Return False
                End If
            Catch ex As Exception
                ' An exception is logged as a failure, as in the MailReceive write.
                log("WriteNetworkMailReceiveSmtp", False)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Set MailSend
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkMailSend() As Boolean
            Dim ConnectionTimeout As Integer = 0              '' Not used - Set 0.
            Dim retryCount As Integer = 0                     '' Not used - Set 0.

            Try
                ' The MailSend body is rendered from NetworkSetting in the session namespace.
                Dim messageBodyData As String = CMessageUtility.GetDeviceNetworkSetting_MailSend(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' The body is inserted directly after LockKey with no wrapping element.
                Dim In_req As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>MailSend</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, messageBodyData)
                myLogger.XmlLog("WriteNetworkMailSend_In", MaskSessionKeysForLog(In_req))

                Dim response As String
                response = m_Req.Request("AppReqSetDeviceInfoDetail", ConnectionTimeout, retryCount, In_req)
                myLogger.XmlLog("WriteNetworkMailSend_Out", response)
                ' Saved before the Ack check, so a refused MailSend write still leaves its reply
                ' available.
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("WriteNetworkMailSend", True)
                Else
                    Try
                        'Implementation for get OpenAPI error
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        ' Skipped if GetFault throws, since both calls share one inner Try.
                        GetOpenApiError() 'エラー設定         
                    Catch ex2 As Exception
                    End Try
                    log("WriteNetworkMailSend", False)
                    Return False
                End If
            Catch ex As Exception
                ' Exceptions are logged as failures before returning False.
                log("WriteNetworkMailSend", False)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Set NetworkFax
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkSetting_NetworkFax() As Boolean
            Dim ConnectionTimeout As Integer = 0              '' Not used - Set 0.
            Dim retryCount As Integer = 0                     '' Not used - Set 0.

            Try
                ' The NetworkFax body comes from NetworkSetting in the session namespace.
                Dim messageBodyData As String = CMessageUtility.GetDeviceNetworkSetting_NetworkFax(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                Dim In_req As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>NetworkFax</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, messageBodyData)
                ' The log tags use the full method name WriteNetworkSetting_NetworkFax, not the
                ' WriteNetwork prefix the other writes use.
                myLogger.XmlLog("WriteNetworkSetting_NetworkFax_In", MaskSessionKeysForLog(In_req))

                Dim response As String
                response = m_Req.Request("AppReqSetDeviceInfoDetail", ConnectionTimeout, retryCount, In_req)
                myLogger.XmlLog("WriteNetworkSetting_NetworkFax_Out", response)
                m_Response = response

                ' The Ack branch is empty, and this method makes no log call on any path, so its
                ' outcome shows only in the return value, m_Response, the two XML log entries and,
                ' on refusal, m_Fault.
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                Else
                    Try
                        'Implementation for get OpenAPI error
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError() 'エラー設定         
                    Catch ex2 As Exception
                    End Try
                    ' Returns False after a refused reply without a failure log entry.
                    Return False
                End If
            Catch ex As Exception
                ' An exception also returns False with no log call.
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Set Ntp
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkNtp() As Boolean
            Dim ConnectionTimeout As Integer = 0              '' Not used - Set 0.
            Dim retryCount As Integer = 0                     '' Not used - Set 0.

            ''Defect4935
            Dim response As String
            ' The response is declared outside the Try and starts empty, so it is in scope for the
            ' whole method; no code outside the Try reads it.
            response = ""

            Try
                ' The Ntp body is rendered from NetworkSetting in the session namespace.
                Dim messageBodyData As String = CMessageUtility.GetDeviceNetworkSetting_Ntp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' The body is inserted directly after LockKey with no wrapping element.
                Dim In_req As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ntp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, messageBodyData)
                myLogger.XmlLog("WriteNetworkNtp_In", MaskSessionKeysForLog(In_req))

                response = m_Req.Request("AppReqSetDeviceInfoDetail", ConnectionTimeout, retryCount, In_req)
                myLogger.XmlLog("WriteNetworkNtp_Out", response)
                ' Stored before IsAck is checked, so a refused Ntp write still leaves its reply
                ' readable.
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("WriteNetworkNtp", True)
                Else
                    Try
                        'Implementation for get OpenAPI error
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        ' Runs only after m_Fault holds this reply's fault.
                        GetOpenApiError() 'エラー設定         
                    Catch ex2 As Exception
                    End Try
                    log("WriteNetworkNtp", False)
                    Return False
                End If
            Catch ex As Exception
                ' Exceptions are logged as failures before returning False.
                log("WriteNetworkNtp", False)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Set OpenApi
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkOpenApi() As Boolean
            Dim ConnectionTimeout As Integer = 0              '' Not used - Set 0.
            Dim retryCount As Integer = 0                     '' Not used - Set 0.

            Try
                ' The OpenApi body is read from NetworkSetting in the session namespace.
                Dim messageBodyData As String = CMessageUtility.GetDeviceNetworkSetting_OpenApi(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' The body is inserted directly after LockKey with no wrapping element.
                Dim In_req As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>OpenApi</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, messageBodyData)
                myLogger.XmlLog("WriteNetworkOpenApi_In", MaskSessionKeysForLog(In_req))

                Dim response As String
                response = m_Req.Request("AppReqSetDeviceInfoDetail", ConnectionTimeout, retryCount, In_req)
                myLogger.XmlLog("WriteNetworkOpenApi_Out", response)
                ' Kept for the caller on both outcomes.
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("WriteNetworkOpenApi", True)
                Else
                    Try
                        'Implementation for get OpenAPI error
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        ' Skipped if GetFault throws, since both calls share the inner Try.
                        GetOpenApiError() 'エラー設定         
                    Catch ex2 As Exception
                    End Try
                    log("WriteNetworkOpenApi", False)
                    Return False
                End If
            Catch ex As Exception
                ' Exceptions are logged as failures before returning False.
                log("WriteNetworkOpenApi", False)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Set RawPort
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkRawPort() As Boolean
            Dim ConnectionTimeout As Integer = 0              '' Not used - Set 0.
            Dim retryCount As Integer = 0                     '' Not used - Set 0.

            Try
                '' build request
                Dim messageBodyData As String = CMessageUtility.GetDeviceNetworkSetting_RawPort(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' Whatever the builder returns becomes the content of PortInfoList, which sits two
                ' levels inside RawPort; this is the only request here with a nested wrapper.
                Dim In_req As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>RawPort</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><RawPort><PortInfoList>{2}</PortInfoList></RawPort></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, messageBodyData)
                myLogger.XmlLog("WriteNetworkRawPort_In", MaskSessionKeysForLog(In_req))

                Dim response As String
                response = m_Req.Request("AppReqSetDeviceInfoDetail", ConnectionTimeout, retryCount, In_req)
                myLogger.XmlLog("WriteNetworkRawPort_Out", response)
                ' Stored before the Ack check, so a refused write still leaves its reply
                ' available.
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("WriteNetworkRawPort", True)
                Else
                    Try
                        'Implementation for get OpenAPI error
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        ' Runs only once GetFault has returned for this reply.
                        GetOpenApiError() 'エラー設定         
                    Catch ex2 As Exception
                    End Try
                    log("WriteNetworkRawPort", False)
                    Return False
                End If
            Catch ex As Exception
                ' Exceptions are logged as failures before returning False.
                log("WriteNetworkRawPort", False)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Set Slp
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkSlp() As Boolean
            Dim ConnectionTimeout As Integer = 0              '' Not used - Set 0.
            Dim retryCount As Integer = 0                     '' Not used - Set 0.

            Try
                ' The Slp body is rendered from NetworkSetting in the session namespace.
                Dim messageBodyData As String = CMessageUtility.GetDeviceNetworkSetting_Slp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' The body is inserted directly after LockKey with no wrapping element.
                Dim In_req As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Slp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, messageBodyData)
                myLogger.XmlLog("WriteNetworkSlp_In", MaskSessionKeysForLog(In_req))

                Dim response As String
                response = m_Req.Request("AppReqSetDeviceInfoDetail", ConnectionTimeout, retryCount, In_req)
                myLogger.XmlLog("WriteNetworkSlp_Out", response)
                ' Saved before IsAck is checked, so a refused Slp write still leaves its reply
                ' readable.
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("WriteNetworkSlp", True)
                Else
                    Try
                        'Implementation for get OpenAPI error
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        ' Skipped if GetFault throws, since both calls share the inner Try.
                        GetOpenApiError() 'エラー設定         
                    Catch ex2 As Exception
                    End Try
                    log("WriteNetworkSlp", False)
                    Return False
                End If
            Catch ex As Exception
                ' Exceptions are logged as failures before returning False.
                log("WriteNetworkSlp", False)
                Return False
            End Try
            Return True
        End Function


        ''' <summary>
        ''' Set Smime
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkSmime() As Boolean
            Dim ConnectionTimeout As Integer = 0              '' Not used - Set 0.
            Dim retryCount As Integer = 0                     '' Not used - Set 0.

            Try
                ' This is the only builder in the file that takes a third argument, the PKI mode
                ' flag from the permanent security settings, so the Smime body is built with that
                ' mode available as well as the network settings.
                Dim messageBodyData As String = CMessageUtility.GetDeviceNetworkSetting_Smime(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode)
                ' The body is inserted directly after LockKey with no wrapping element.
                Dim In_req As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Smime</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, messageBodyData)
                myLogger.XmlLog("WriteNetworkSmime_In", MaskSessionKeysForLog(In_req))

                Dim response As String
                response = m_Req.Request("AppReqSetDeviceInfoDetail", ConnectionTimeout, retryCount, In_req)
                myLogger.XmlLog("WriteNetworkSmime_Out", response)
                ' Kept for the caller on both outcomes.
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("WriteNetworkSmime", True)
                Else
                    Try
                        'Implementation for get OpenAPI error
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        ' Runs only after m_Fault is set from this reply.
                        GetOpenApiError() 'エラー設定         
                    Catch ex2 As Exception
                    End Try
                    log("WriteNetworkSmime", False)
                    Return False
                End If

            Catch ex As Exception
                ' Exceptions are logged as failures, the same way as a refused reply.
                log("WriteNetworkSmime", False)
                Return False
            End Try

            ' Reached only through the Ack branch.
            Return True
        End Function

#End Region

    End Class
End Namespace
