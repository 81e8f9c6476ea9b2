' Sends each group of network settings held in the target device's admin data to the device, as a
' separate set request. Each public function has a CMessageUtility helper convert
' m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting into XML. It places that XML inside
' an AppReqSetDeviceInfoDetail message with m_AuthKey, m_LockKey and a RequestItem naming the
' group, and sends it with m_Req.Request. The raw reply goes to m_Response, and a reply not
' accepted by IsAck is parsed into m_Fault before GetOpenApiError is called. These fields are
' shared by all functions, so the keys are used as they are at call time and the results describe
' only the most recent call.
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV62

Namespace SdkLibV62.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "変数宣言"

#End Region

#Region "ネットワーク設定"
        ''' <summary>
        ''' Set network parameters LPR.
        ''' </summary>
        ''' <returns>success or failure</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkLpr() As Boolean

            ' Both tBegin and tTimeoutSec reach m_Req.Request as 0, and this function does not
            ' read either one after the call.
            Dim tBegin As Integer = 0
            Dim tTimeoutSec As Integer = 0
            Dim SendData As String
            ' Any exception, from the helper, from String.Format or from the request, is caught by
            ' the outer Try and turned into a logged False. The function never throws to its
            ' caller.
            Try
                ' The helper reads the current NetworkSetting object of the device, so the LPR
                ' values have to be set there before this call.
                Dim xmlCNetworkSetting As String = CMessageUtility.GetDeviceNetworkSetting_Lpr(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' The fragment follows LockKey directly, with no wrapper added here. Example: keys
                ' A and B with fragment F produce
                ' ...<LockKey>B</LockKey>F</AppReqSetDeviceInfoDetail>.
                SendData = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Lpr</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, xmlCNetworkSetting)

                ' The outgoing message and the reply are logged with XmlLog under matching _In and
                ' _Out names.
                myLogger.XmlLog("WriteNetworkLpr_In", SendData)
                Dim Ans As String = m_Req.Request("AppReqSetDeviceInfoDetail", tBegin, tTimeoutSec, SendData)
                myLogger.XmlLog("WriteNetworkLpr_Out", Ans)
                ' m_Response is assigned before the reply is judged, so it holds the reply
                ' whatever the outcome. If Request throws, this line does not run and the previous
                ' reply stays.
                m_Response = Ans
                ' IsAck alone decides success. Example: an Ack reply logs True and returns True. A
                ' fault reply fills m_Fault, logs False and returns False. A thrown exception goes
                ' to the outer Catch instead.
                If CMessageUtility.IsAck(Ans, m_MessageNamespace) Then
                    log("WriteNetworkLpr", True)
                Else
                    ' The empty Catch around fault parsing keeps an unreadable fault reply from
                    ' escaping. The function still logs and returns False, though m_Fault may keep
                    ' an old value if GetFault throws.
                    Try
                        ' GetOpenApiError is called without arguments and only after m_Fault has
                        ' been taken from this reply.
                        m_Fault = CMessageUtility.GetFault(Ans, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkLpr", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Each path through this function calls log once: True on Ack, and False on a
                ' fault reply or an exception.
                log("WriteNetworkLpr", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Set network parameters mail receive.
        ''' </summary>
        ''' <returns>success or failure</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkMailReceive() As Boolean
            ' Same flow as WriteNetworkLpr; the helper, the RequestItem and the wrapper differ.
            Dim tBegin As Integer = 0
            Dim tTimeoutSec As Integer = 0
            Dim SendData As String

            Try
                ' The MailReceive fragment is built from the shared NetworkSetting object, which
                ' has to hold the wanted values first.
                Dim xmlCNetworkSetting As String = CMessageUtility.GetDeviceNetworkSetting_MailReceive(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' The fragment is wrapped here in a MailReceive element, so the helper output
                ' becomes its content rather than a direct child of the request root.
                SendData = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>MailReceive</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><MailReceive>{2}</MailReceive></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, xmlCNetworkSetting)

                myLogger.XmlLog("WriteNetworkMailReceive_In", SendData)
                Dim Ans As String = m_Req.Request("AppReqSetDeviceInfoDetail", tBegin, tTimeoutSec, SendData)
                myLogger.XmlLog("WriteNetworkMailReceive_Out", Ans)
                ' The reply is kept before the check, so m_Response can be read after a True or a
                ' False result.
                m_Response = Ans
                If CMessageUtility.IsAck(Ans, m_MessageNamespace) Then
                    log("WriteNetworkMailReceive", True)
                Else
                    ' Errors while reading the fault are discarded, so any non-Ack reply still
                    ' ends in a logged False.
                    Try
                        m_Fault = CMessageUtility.GetFault(Ans, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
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
        ''' Set network parameters mail receive smtp.
        ''' </summary>
        ''' <returns>success or failure</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkMailReceiveSmtp() As Boolean
            Dim tBegin As Integer = 0
            Dim tTimeoutSec As Integer = 0
            Dim SendData As String

            Try
                ' This helper reads the same NetworkSetting object as the mail receive request.
                ' RequestItem is MailReceiveSmtp and the fragment is placed directly after
                ' LockKey.
                Dim xmlCNetworkSetting As String = CMessageUtility.GetDeviceNetworkSetting_MailReceiveSmtp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                SendData = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>MailReceiveSmtp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, xmlCNetworkSetting)

                ' The XmlLog tags here say WriteNetworkMailReceiveSmtp, while the log calls below
                ' say WriteNetworkMailReceive. Look for both names when tracing this request.
                myLogger.XmlLog("WriteNetworkMailReceiveSmtp_In", SendData)
                Dim Ans As String = m_Req.Request("AppReqSetDeviceInfoDetail", tBegin, tTimeoutSec, SendData)
                myLogger.XmlLog("WriteNetworkMailReceiveSmtp_Out", Ans)
                m_Response = Ans
                If CMessageUtility.IsAck(Ans, m_MessageNamespace) Then
                    ' Success is logged under WriteNetworkMailReceive, the same name
                    ' WriteNetworkMailReceive uses.
                    log("WriteNetworkMailReceive", True)
                Else
                    Try
                        ' m_Fault is filled from this reply before GetOpenApiError runs, and
                        ' exceptions from either call are dropped.
                        m_Fault = CMessageUtility.GetFault(Ans, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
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
        ''' Set network parameters mail send.
        ''' </summary>
        ''' <returns>success or failure</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkMailSend() As Boolean
            Dim tBegin As Integer = 0
            Dim tTimeoutSec As Integer = 0
            Dim SendData As String

            Try
                ' The MailSend fragment is placed directly after LockKey with RequestItem
                ' MailSend.
                Dim xmlCNetworkSetting As String = CMessageUtility.GetDeviceNetworkSetting_MailSend(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                SendData = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>MailSend</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, xmlCNetworkSetting)

                myLogger.XmlLog("WriteNetworkMailSend_In", SendData)
                Dim Ans As String = m_Req.Request("AppReqSetDeviceInfoDetail", tBegin, tTimeoutSec, SendData)
                myLogger.XmlLog("WriteNetworkMailSend_Out", Ans)
                ' Every completed request overwrites m_Response here, whatever the reply contains.
                m_Response = Ans
                If CMessageUtility.IsAck(Ans, m_MessageNamespace) Then
                    log("WriteNetworkMailSend", True)
                Else
                    Try
                        ' A non-Ack reply fills m_Fault and triggers GetOpenApiError. A failure in
                        ' either is ignored so the False result still follows.
                        m_Fault = CMessageUtility.GetFault(Ans, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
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
        ''' Set network parameters Netware.
        ''' </summary>
        ''' <returns>success or failure</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkNetWare() As Boolean
            Dim tBegin As Integer = 0
            Dim tTimeoutSec As Integer = 0
            Dim SendData As String

            Try
                ' The NetWare helper uses the same shared NetworkSetting as the other requests in
                ' this file.
                Dim xmlCNetworkSetting As String = CMessageUtility.GetDeviceNetworkSetting_NetWare(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' A NetWare element is written around the fragment here, as for MailReceive and
                ' unlike Lpr.
                SendData = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>NetWare</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NetWare>{2}</NetWare></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, xmlCNetworkSetting)

                myLogger.XmlLog("WriteNetworkNetWare_In", SendData)
                Dim Ans As String = m_Req.Request("AppReqSetDeviceInfoDetail", tBegin, tTimeoutSec, SendData)
                myLogger.XmlLog("WriteNetworkNetWare_Out", Ans)
                m_Response = Ans
                ' An Ack reply is logged as True and the function continues to Return True after
                ' the If.
                If CMessageUtility.IsAck(Ans, m_MessageNamespace) Then
                    log("WriteNetworkNetWare", True)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(Ans, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkNetWare", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("WriteNetworkNetWare", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Set network parameters NetworkFax.
        ''' </summary>
        ''' <returns>success or failure</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkSetting_NetworkFax() As Boolean
            Dim tBegin As Integer = 0
            Dim tTimeoutSec As Integer = 0
            Dim SendData As String

            ' This function returns directly from the Ack branch and calls log on no path. Only
            ' XmlLog shows that it ran.
            Try
                Dim xmlCNetworkSetting As String = CMessageUtility.GetDeviceNetworkSetting_NetworkFax(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' The NetworkFax fragment follows LockKey directly, with RequestItem NetworkFax.
                SendData = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>NetworkFax</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, xmlCNetworkSetting)

                myLogger.XmlLog("WriteNetworkSetting_NetworkFax_In", SendData)
                Dim Ans As String = m_Req.Request("AppReqSetDeviceInfoDetail", tBegin, tTimeoutSec, SendData)
                myLogger.XmlLog("WriteNetworkSetting_NetworkFax_Out", Ans)
                ' The reply is stored before the Ack check, as in the other functions.
                m_Response = Ans
                If CMessageUtility.IsAck(Ans, m_MessageNamespace) Then
                    Return True
                Else
                    Try
                        ' A non-Ack reply sets m_Fault and calls GetOpenApiError, and exceptions
                        ' there are swallowed before False is returned.
                        m_Fault = CMessageUtility.GetFault(Ans, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    Return False
                End If
            Catch ex As Exception
                ' Any exception from building, formatting or sending ends here as False, without a
                ' call to log.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Set network parameters NTP.
        ''' </summary>
        ''' <returns>success or failure</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkNtp() As Boolean
            Dim tBegin As Integer = 0
            Dim tTimeoutSec As Integer = 0
            Dim SendData As String

            Try
                ' The Ntp fragment is built from the shared NetworkSetting and placed directly
                ' after LockKey.
                Dim xmlCNetworkSetting As String = CMessageUtility.GetDeviceNetworkSetting_Ntp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                SendData = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ntp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, xmlCNetworkSetting)

                myLogger.XmlLog("WriteNetworkNtp_In", SendData)
                Dim Ans As String = m_Req.Request("AppReqSetDeviceInfoDetail", tBegin, tTimeoutSec, SendData)
                myLogger.XmlLog("WriteNetworkNtp_Out", Ans)
                m_Response = Ans
                ' The Ack check sets the result. A fault reply fills m_Fault, and an exception
                ' never reaches this check.
                If CMessageUtility.IsAck(Ans, m_MessageNamespace) Then
                    log("WriteNetworkNtp", True)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(Ans, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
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
        ''' Set network parameters OpenApi.
        ''' </summary>
        ''' <returns>success or failure</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkOpenApi() As Boolean
            Dim tBegin As Integer = 0
            Dim tTimeoutSec As Integer = 0
            Dim SendData As String

            Try
                ' The OpenApi fragment is built from the same NetworkSetting and placed directly
                ' after LockKey, with RequestItem OpenApi.
                Dim xmlCNetworkSetting As String = CMessageUtility.GetDeviceNetworkSetting_OpenApi(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                SendData = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>OpenApi</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, xmlCNetworkSetting)

                myLogger.XmlLog("WriteNetworkOpenApi_In", SendData)
                Dim Ans As String = m_Req.Request("AppReqSetDeviceInfoDetail", tBegin, tTimeoutSec, SendData)
                myLogger.XmlLog("WriteNetworkOpenApi_Out", Ans)
                m_Response = Ans
                If CMessageUtility.IsAck(Ans, m_MessageNamespace) Then
                    log("WriteNetworkOpenApi", True)
                Else
                    Try
                        ' The fault is read from this reply only, so m_Fault matches this request
                        ' unless GetFault throws.
                        m_Fault = CMessageUtility.GetFault(Ans, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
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
        ''' Set network parameters rawport.
        ''' </summary>
        ''' <returns>success or failure</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkRawPort() As Boolean
            Dim tBegin As Integer = 0
            Dim tTimeoutSec As Integer = 0
            Dim SendData As String

            Try
                ' The RawPort helper reads the shared NetworkSetting and its output is used as a
                ' port list.
                Dim xmlCNetworkSetting As String = CMessageUtility.GetDeviceNetworkSetting_RawPort(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' RawPort and PortInfoList are both written here, putting the helper output two
                ' levels below the root. Example: fragment P becomes
                ' <RawPort><PortInfoList>P</PortInfoList></RawPort> after LockKey.
                SendData = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>RawPort</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><RawPort><PortInfoList>{2}</PortInfoList></RawPort></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, xmlCNetworkSetting)

                myLogger.XmlLog("WriteNetworkRawPort_In", SendData)
                Dim Ans As String = m_Req.Request("AppReqSetDeviceInfoDetail", tBegin, tTimeoutSec, SendData)
                myLogger.XmlLog("WriteNetworkRawPort_Out", Ans)
                m_Response = Ans
                ' An Ack reply logs True, while a fault reply or an exception logs False.
                If CMessageUtility.IsAck(Ans, m_MessageNamespace) Then
                    log("WriteNetworkRawPort", True)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(Ans, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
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
        ''' Set network parameters Slp.
        ''' </summary>
        ''' <returns>success or failure</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkSlp() As Boolean
            Dim tBegin As Integer = 0
            Dim tTimeoutSec As Integer = 0
            Dim SendData As String

            Try
                ' The Slp fragment goes directly after LockKey, with RequestItem Slp.
                Dim xmlCNetworkSetting As String = CMessageUtility.GetDeviceNetworkSetting_Slp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                SendData = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Slp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, xmlCNetworkSetting)

                myLogger.XmlLog("WriteNetworkSlp_In", SendData)
                Dim Ans As String = m_Req.Request("AppReqSetDeviceInfoDetail", tBegin, tTimeoutSec, SendData)
                myLogger.XmlLog("WriteNetworkSlp_Out", Ans)
                ' m_Response takes the reply before it is judged, so it is available after a
                ' failure too.
                m_Response = Ans
                If CMessageUtility.IsAck(Ans, m_MessageNamespace) Then
                    log("WriteNetworkSlp", True)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(Ans, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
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
        ''' Set network parameters Smime.
        ''' </summary>
        ''' <returns>success or failure</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkSmime() As Boolean
            Dim tBegin As Integer = 0
            Dim tTimeoutSec As Integer = 0
            Dim SendData As String

            Try
                ' The helper also receives IsPkiMode from PermanentSetting.Security, so the same
                ' NetworkSetting can yield a different fragment depending on that flag. The flag
                ' is read only once, at this point.
                Dim xmlCNetworkSetting As String = CMessageUtility.GetDeviceNetworkSetting_Smime(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode)
                ' The Smime fragment goes directly after LockKey, with RequestItem Smime.
                SendData = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Smime</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, xmlCNetworkSetting)

                myLogger.XmlLog("WriteNetworkSmime_In", SendData)
                Dim Ans As String = m_Req.Request("AppReqSetDeviceInfoDetail", tBegin, tTimeoutSec, SendData)
                myLogger.XmlLog("WriteNetworkSmime_Out", Ans)
                m_Response = Ans
                If CMessageUtility.IsAck(Ans, m_MessageNamespace) Then
                    log("WriteNetworkSmime", True)
                Else
                    Try
                        ' Failures while reading the fault are dropped and the function still
                        ' returns False.
                        m_Fault = CMessageUtility.GetFault(Ans, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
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
        ''' Set network parameters Snmp.
        ''' </summary>
        ''' <returns>success or failure</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkSnmpSetting() As Boolean
            Dim tBegin As Integer = 0
            Dim tTimeoutSec As Integer = 0
            Dim SendData As String

            Try
                ' IsSerurityLevelHigh() on PermanentSetting.Security is called once while the
                ' fragment is built and becomes the helper's third argument. A later change to the
                ' security level does not affect this request.
                Dim xmlCNetworkSetting As String = CMessageUtility.GetDeviceNetworkSetting_Snmp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh())
                ' An Snmp element is written here around the fragment.
                SendData = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Snmp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Snmp>{2}</Snmp></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, xmlCNetworkSetting)

                myLogger.XmlLog("WriteNetworkSnmpSetting_In", SendData)
                Dim Ans As String = m_Req.Request("AppReqSetDeviceInfoDetail", tBegin, tTimeoutSec, SendData)
                myLogger.XmlLog("WriteNetworkSnmpSetting_Out", Ans)
                m_Response = Ans
                ' Success is logged under WriteNetworkSnmpSetting, the same name the XmlLog tags
                ' use.
                If CMessageUtility.IsAck(Ans, m_MessageNamespace) Then
                    log("WriteNetworkSnmpSetting", True)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(Ans, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkSnmpSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("WriteNetworkSnmpSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Set network parameters General.
        ''' </summary>
        ''' <returns>success or failure</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkTcpipGeneral() As Boolean
            Dim tBegin As Integer = 0
            Dim tTimeoutSec As Integer = 0
            Dim SendData As String

            Try
                ' The helper receives DeviceData's NetworkSetting plus the value returned by
                ' Copy() on DeviceDataB02's NetworkSetting, not that object itself.
                Dim xmlCNetworkSetting As String = CMessageUtility.GetDeviceNetworkSetting_TcpipGeneral(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Copy())
                ' The fragment is wrapped in a TcpipGeneral element here, and RequestItem is
                ' TcpipGeneral.
                SendData = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>TcpipGeneral</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><TcpipGeneral>{2}</TcpipGeneral></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, xmlCNetworkSetting)

                myLogger.XmlLog("WriteNetworkTcpipGeneral_In", SendData)
                Dim Ans As String = m_Req.Request("AppReqSetDeviceInfoDetail", tBegin, tTimeoutSec, SendData)
                myLogger.XmlLog("WriteNetworkTcpipGeneral_Out", Ans)
                m_Response = Ans
                ' Only an Ack reply leads to True. Fault replies fill m_Fault before False is
                ' returned.
                If CMessageUtility.IsAck(Ans, m_MessageNamespace) Then
                    log("WriteNetworkTcpipGeneral", True)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(Ans, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkTcpipGeneral", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("WriteNetworkTcpipGeneral", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Set network parameters General (IPsec policy).
        ''' </summary>
        ''' <returns>success or failure</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkTcpipGeneral_IPSecPolicy() As Boolean
            Dim tBegin As Integer = 0
            Dim tTimeoutSec As Integer = 0
            Dim SendData As String

            Try
                ' DeviceDataB02's NetworkSetting is passed directly here, without Copy(), so any
                ' change the helper made to it would affect the device data.
                Dim xmlCNetworkSetting As String = CMessageUtility.GetDeviceNetworkSetting_TcpipGeneral_IPSecPolicy(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                ' The RequestItem and wrapper match WriteNetworkTcpipGeneral; only the fragment
                ' builder is different.
                SendData = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>TcpipGeneral</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><TcpipGeneral>{2}</TcpipGeneral></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, xmlCNetworkSetting)

                ' XmlLog and log use WriteNetworkTcpipGeneral names, so this function's log
                ' entries cannot be told apart from those of WriteNetworkTcpipGeneral.
                myLogger.XmlLog("WriteNetworkTcpipGeneral_In", SendData)
                Dim Ans As String = m_Req.Request("AppReqSetDeviceInfoDetail", tBegin, tTimeoutSec, SendData)
                myLogger.XmlLog("WriteNetworkTcpipGeneral_Out", Ans)
                m_Response = Ans
                If CMessageUtility.IsAck(Ans, m_MessageNamespace) Then
                    log("WriteNetworkTcpipGeneral", True)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(Ans, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkTcpipGeneral", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("WriteNetworkTcpipGeneral", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Set network parameters tcp socket.
        ''' </summary>
        ''' <returns>success or failure</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkTcpSocket() As Boolean
            Dim tBegin As Integer = 0
            Dim tTimeoutSec As Integer = 0
            Dim SendData As String

            Try
                ' The TcpSocket fragment is built from the shared NetworkSetting object.
                Dim xmlCNetworkSetting As String = CMessageUtility.GetDeviceNetworkSetting_TcpSocket(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                ' The fragment follows LockKey directly, with RequestItem TcpSocket.
                SendData = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>TcpSocket</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, xmlCNetworkSetting)

                myLogger.XmlLog("WriteNetworkTcpSocket_In", SendData)
                Dim Ans As String = m_Req.Request("AppReqSetDeviceInfoDetail", tBegin, tTimeoutSec, SendData)
                myLogger.XmlLog("WriteNetworkTcpSocket_Out", Ans)
                m_Response = Ans
                ' Every function here except WriteNetworkSetting_NetworkFax follows the same rule:
                ' Ack logs True and returns True, and anything else logs False and returns False.
                If CMessageUtility.IsAck(Ans, m_MessageNamespace) Then
                    log("WriteNetworkTcpSocket", True)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(Ans, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkTcpSocket", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("WriteNetworkTcpSocket", False)
                Return False
            End Try
        End Function

#End Region
    End Class
End Namespace
