Imports DRADEVIO.EvbeZa.SDK.Log
Imports System.Text.RegularExpressions

Imports DRADEVIO.bt.psa.v4.Utility

#If SDKLIBV401 Then
Imports DRADEVIO.bt.psa.v4.SdkLibV401.Logger
Namespace SdkLibV401.ComSequence
#Else
Imports DRADEVIO.bt.psa.v4.SdkLibV40.Logger
Namespace SdkLibV40.ComSequence
#End If
    Partial Public MustInherit Class CSdkSequence

#Region "メンバー変数"

        '2019/08/20 DataObjectV40 値の引き渡し


#End Region


#Region "ネットワーク設定関連関数"

        ''' <summary>.
        ''' [概要]メール受信設定(Lpr)書き込み処理
        ''' </summary>
        ''' <returns>成功/失敗</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkMailReceive() As Boolean
            ' Sends the mail receive section of the target device's network settings as one
            ' AppReqSetDeviceInfoDetail request. Returns True only when the device acknowledges
            ' it. Every failure, including exceptions while building or sending, ends in False and
            ' is not propagated.
            Const retryCount As Integer = 0  '詳細設定の書き込み中止機能をOffにしているため指定するのは0
            Const delayTime As Integer = 0   '詳細設定の書き込み中止機能をOffにしているため指定するのは0
            Try
                ' The result is placed directly after LockKey with no wrapper element, so the
                ' helper has to supply its own enclosing element. The NetWare, Snmp, TcpipGeneral
                ' and WindowsNetwork writes wrap the helper's result themselves instead.
                Dim networkSetting As String = CMessageUtility.GetDeviceNetworkSetting_MailReceive(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
                ' Only the format string is scanned for {n} markers, so braces inside the keys or
                ' the settings XML pass through unchanged. A Nothing argument is formatted as an
                ' empty string.
                Dim strRequest As String = String.Format("<AppReqSetDeviceInfoDetail>" + _
                     "<RequestItem>MailReceive</RequestItem>" +
                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                     "<LockKey>{1}</LockKey>{2}" + _
                     "</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, networkSetting)

                ' The lazy .*? stops at the first closing AuthKey tag, so only the key text is
                ' masked and the rest of the request is logged in full.
                myLogger.XmlLog("WriteNetworkMailReceive_In", Regex.Replace(strRequest, "<AuthKey>.*?</AuthKey>", "<AuthKey>****</AuthKey>"))
                ' An exception here is caught by the outer Catch, so the Out log is not written
                ' and m_Response keeps its earlier value.
                Dim strResposne As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", retryCount, delayTime, strRequest)
                myLogger.XmlLog("WriteNetworkMailReceive_Out", strResposne)
                ' Stored before the ack check so the caller can read the raw reply after either
                ' outcome.
                Me.m_Response = strResposne
                ' Only a True result from IsAck counts as success; any other reply takes the fault
                ' path.
                If CMessageUtility.IsAck(strResposne, Me.m_MessageNamespace) = True Then
                    log("WriteNetworkLpr", True)
                Else
                    ' A failure while extracting the fault is swallowed so the method still
                    ' returns False. In that case GetOpenApiError does not run and m_Fault keeps
                    ' its previous value.
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(strResposne, Me.m_MessageNamespace)
                        ' Runs only after m_Fault has been replaced with this reply's fault.
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkLpr", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Reached for errors before or during the request, such as a missing device or
                ' setting object. m_Fault is not updated on this path.
                log("WriteNetworkLpr", False)
                Return False
            End Try
        End Function


        ''' <summary>
        ''' [概要]メール受信設定(Smtp)書き込み処理
        ''' </summary>  
        ''' <returns>成功/失敗</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkMailReceiveSmtp() As Boolean
            ' Same sequence as WriteNetworkMailReceive with RequestItem MailReceiveSmtp. A True
            ' return means the device acknowledged the request.
            Const retryCount As Integer = 0  '詳細設定の書き込み中止機能をOffにしているため指定するのは0
            Const delayTime As Integer = 0   '詳細設定の書き込み中止機能をOffにしているため指定するのは0
            Try

                ' Inserted bare after LockKey, so the helper must return its own enclosing
                ' element.
                Dim networkSetting As String = CMessageUtility.GetDeviceNetworkSetting_MailReceiveSmtp(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
                Dim strRequest As String = String.Format("<AppReqSetDeviceInfoDetail>" + _
                     "<RequestItem>MailReceiveSmtp</RequestItem>" +
                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                     "<LockKey>{1}</LockKey>{2}" + _
                     "</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, networkSetting)

                myLogger.XmlLog("WriteNetworkMailReceiveSmtp_In", Regex.Replace(strRequest, "<AuthKey>.*?</AuthKey>", "<AuthKey>****</AuthKey>"))
                Dim strResposne As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", retryCount, delayTime, strRequest)
                myLogger.XmlLog("WriteNetworkMailReceiveSmtp_Out", strResposne)
                ' Kept before the ack check so the reply is available whichever branch runs.
                Me.m_Response = strResposne

                If CMessageUtility.IsAck(strResposne, Me.m_MessageNamespace) = True Then
                    log("WriteNetworkMailReceive", True)
                Else
                    ' Fault parsing errors are ignored here so they cannot turn the False result
                    ' into an exception.
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(strResposne, Me.m_MessageNamespace)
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
        ''' [概要]メール送信設定書き込み処理
        ''' </summary>
        ''' <returns>成功/失敗</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkMailSend() As Boolean
            ' Same sequence for the mail send section. A True return means the device acknowledged
            ' the request.
            Const retryCount As Integer = 0  '詳細設定の書き込み中止機能をOffにしているため指定するのは0
            Const delayTime As Integer = 0   '詳細設定の書き込み中止機能をOffにしているため指定するのは0
            Try
                ' Inserted bare after LockKey, so the helper must return its own enclosing
                ' element.
                Dim networkSetting As String = CMessageUtility.GetDeviceNetworkSetting_MailSend(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
                Dim strRequest As String = String.Format("<AppReqSetDeviceInfoDetail>" + _
                     "<RequestItem>MailSend</RequestItem>" +
                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                     "<LockKey>{1}</LockKey>{2}" + _
                     "</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, networkSetting)

                myLogger.XmlLog("WriteNetworkMailSend_In", Regex.Replace(strRequest, "<AuthKey>.*?</AuthKey>", "<AuthKey>****</AuthKey>"))
                Dim strResposne As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", retryCount, delayTime, strRequest)
                myLogger.XmlLog("WriteNetworkMailSend_Out", strResposne)
                Me.m_Response = strResposne

                If CMessageUtility.IsAck(strResposne, Me.m_MessageNamespace) = True Then
                    log("WriteNetworkMailSend", True)
                Else
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(strResposne, Me.m_MessageNamespace)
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
        ''' [概要]NetWore設定書き込み処理
        ''' </summary>
        ''' <returns>成功/失敗</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkNetWare() As Boolean
            ' Same sequence for the NetWare section. A True return means the device acknowledged
            ' the request.
            Const retryCount As Integer = 0  '詳細設定の書き込み中止機能をOffにしているため指定するのは0
            Const delayTime As Integer = 0   '詳細設定の書き込み中止機能をOffにしているため指定するのは0
            Try
                ' Here the request supplies the NetWare element itself, so the helper must return
                ' only the inner content. A complete NetWare element from the helper would end up
                ' nested inside another one.
                Dim networkSetting As String = CMessageUtility.GetDeviceNetworkSetting_NetWare(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
                Dim strRequest As String = String.Format("<AppReqSetDeviceInfoDetail>" + _
                     "<RequestItem>NetWare</RequestItem>" + _
                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                     "<LockKey>{1}</LockKey>" + _
                     "<NetWare>{2}</NetWare>" + _
                     "</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, networkSetting)

                myLogger.XmlLog("WriteNetworkNetWare_In", Regex.Replace(strRequest, "<AuthKey>.*?</AuthKey>", "<AuthKey>****</AuthKey>"))
                Dim strResposne As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", retryCount, delayTime, strRequest)
                myLogger.XmlLog("WriteNetworkNetWare_Out", strResposne)
                Me.m_Response = strResposne

                If CMessageUtility.IsAck(strResposne, Me.m_MessageNamespace) = True Then
                    log("WriteNetworkNetWare", True)
                Else
                    ' On a failed parse m_Fault keeps the value from an earlier call.
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(strResposne, Me.m_MessageNamespace)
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
        ''' [概要]ネットワークFAX設定書き込み処理 
        ''' </summary>
        ''' <returns>成功/失敗</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkSetting_NetworkFax() As Boolean
            ' Same sequence for the network fax section. Apart from the In and Out XML logs,
            ' neither outcome writes a log entry.
            Const retryCount As Integer = 0  '詳細設定の書き込み中止機能をOffにしているため指定するのは0
            Const delayTime As Integer = 0   '詳細設定の書き込み中止機能をOffにしているため指定するのは0
            Try
                ' Inserted bare after LockKey, so the helper must return its own enclosing
                ' element.
                Dim networkSetting As String = CMessageUtility.GetDeviceNetworkSetting_NetworkFax(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
                Dim strRequest As String = String.Format("<AppReqSetDeviceInfoDetail>" + _
                     "<RequestItem>NetworkFax</RequestItem>" +
                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                     "<LockKey>{1}</LockKey>{2}" + _
                     "</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, networkSetting)

                myLogger.XmlLog("WriteNetworkSetting_NetworkFax_In", Regex.Replace(strRequest, "<AuthKey>.*?</AuthKey>", "<AuthKey>****</AuthKey>"))
                Dim strResposne As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", retryCount, delayTime, strRequest)
                myLogger.XmlLog("WriteNetworkSetting_NetworkFax_Out", strResposne)
                Me.m_Response = strResposne

                If CMessageUtility.IsAck(strResposne, Me.m_MessageNamespace) = True Then
                Else
                    ' Fault parsing errors are ignored so the method still returns False.
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(strResposne, Me.m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function


        ''' <summary>
        ''' [概要]Ntp設定書き込み処理
        ''' </summary>
        ''' <returns>成功/失敗</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkNtp() As Boolean
            ' Same sequence for the time server section. A True return means the device
            ' acknowledged the request.
            Const retryCount As Integer = 0  '詳細設定の書き込み中止機能をOffにしているため指定するのは0
            Const delayTime As Integer = 0   '詳細設定の書き込み中止機能をOffにしているため指定するのは0
            Try
                ' Inserted bare after LockKey, so the helper must return its own enclosing
                ' element.
                Dim networkSetting As String = CMessageUtility.GetDeviceNetworkSetting_Ntp(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
                Dim strRequest As String = String.Format("<AppReqSetDeviceInfoDetail>" + _
                     "<RequestItem>Ntp</RequestItem>" +
                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                     "<LockKey>{1}</LockKey>{2}" + _
                     "</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, networkSetting)

                myLogger.XmlLog("WriteNetworkNtp_In", Regex.Replace(strRequest, "<AuthKey>.*?</AuthKey>", "<AuthKey>****</AuthKey>"))
                Dim strResposne As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", retryCount, delayTime, strRequest)
                myLogger.XmlLog("WriteNetworkNtp_Out", strResposne)
                Me.m_Response = strResposne

                If CMessageUtility.IsAck(strResposne, Me.m_MessageNamespace) = True Then
                    log("WriteNetworkNtp", True)
                Else
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(strResposne, Me.m_MessageNamespace)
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
        ''' [概要]Open Api設定書き込み処理
        ''' </summary>
        ''' <returns>成功/失敗</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkOpenApi() As Boolean
            ' Same sequence for the open interface section. A True return means the device
            ' acknowledged the request.
            Const retryCount As Integer = 0  '詳細設定の書き込み中止機能をOffにしているため指定するのは0
            Const delayTime As Integer = 0   '詳細設定の書き込み中止機能をOffにしているため指定するのは0
            Try
                ' Inserted bare after LockKey, so the helper must return its own enclosing
                ' element.
                Dim networkSetting As String = CMessageUtility.GetDeviceNetworkSetting_OpenApi(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)

                Dim strRequest As String = String.Format("<AppReqSetDeviceInfoDetail>" + _
                     "<RequestItem>OpenApi</RequestItem>" +
                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                     "<LockKey>{1}</LockKey>{2}" + _
                     "</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, networkSetting)

                myLogger.XmlLog("WriteNetworkOpenApi_In", Regex.Replace(strRequest, "<AuthKey>.*?</AuthKey>", "<AuthKey>****</AuthKey>"))
                Dim strResposne As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", retryCount, delayTime, strRequest)
                myLogger.XmlLog("WriteNetworkOpenApi_Out", strResposne)
                Me.m_Response = strResposne

                If CMessageUtility.IsAck(strResposne, Me.m_MessageNamespace) = True Then
                    log("WriteNetworkOpenApi", True)
                Else
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(strResposne, Me.m_MessageNamespace)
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
        ''' [概要]RawPort設定設定書き込み処理
        ''' </summary>
        ''' <returns>成功/失敗</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkRawPort() As Boolean
            ' Same sequence for the raw port section. A True return means the device acknowledged
            ' the request.
            Const retryCount As Integer = 0  '詳細設定の書き込み中止機能をOffにしているため指定するのは0
            Const delayTime As Integer = 0   '詳細設定の書き込み中止機能をOffにしているため指定するのは0
            Try
                ' The result becomes the children of PortInfoList inside RawPort, so it should
                ' contain only the port entries. An empty result sends
                ' <RawPort><PortInfoList></PortInfoList></RawPort>.
                Dim networkSetting As String = CMessageUtility.GetDeviceNetworkSetting_RawPort(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)

                Dim strRequest As String = String.Format("<AppReqSetDeviceInfoDetail>" + _
                     "<RequestItem>RawPort</RequestItem>" +
                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                     "<LockKey>{1}</LockKey>" + _
                     "<RawPort>" + _
                     "<PortInfoList>{2}</PortInfoList>" + _
                     "</RawPort>" + _
                     "</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, networkSetting)

                myLogger.XmlLog("WriteNetworkRawPort_In", Regex.Replace(strRequest, "<AuthKey>.*?</AuthKey>", "<AuthKey>****</AuthKey>"))
                Dim strResposne As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", retryCount, delayTime, strRequest)
                myLogger.XmlLog("WriteNetworkRawPort_Out", strResposne)
                Me.m_Response = strResposne

                If CMessageUtility.IsAck(strResposne, Me.m_MessageNamespace) = True Then
                    log("WriteNetworkRawPort", True)
                Else
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(strResposne, Me.m_MessageNamespace)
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
        ''' [概要]Slp設定書き込み処理
        ''' </summary>
        ''' <returns>成功/失敗</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkSlp() As Boolean
            ' Same sequence for the service discovery section. A True return means the device
            ' acknowledged the request.
            Const retryCount As Integer = 0  '詳細設定の書き込み中止機能をOffにしているため指定するのは0
            Const delayTime As Integer = 0   '詳細設定の書き込み中止機能をOffにしているため指定するのは0
            Try
                ' Inserted bare after LockKey, so the helper must return its own enclosing
                ' element.
                Dim networkSetting As String = CMessageUtility.GetDeviceNetworkSetting_Slp(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)

                Dim strRequest As String = String.Format("<AppReqSetDeviceInfoDetail>" + _
                     "<RequestItem>Slp</RequestItem>" +
                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                     "<LockKey>{1}</LockKey>{2}" + _
                     "</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, networkSetting)

                myLogger.XmlLog("WriteNetworkSlp_In", Regex.Replace(strRequest, "<AuthKey>.*?</AuthKey>", "<AuthKey>****</AuthKey>"))
                Dim strResposne As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", retryCount, delayTime, strRequest)
                myLogger.XmlLog("WriteNetworkSlp_Out", strResposne)
                Me.m_Response = strResposne

                If CMessageUtility.IsAck(strResposne, Me.m_MessageNamespace) = True Then
                    log("WriteNetworkSlp", True)
                Else
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(strResposne, Me.m_MessageNamespace)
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
        ''' [概要]Smime設定書き込み処理
        ''' </summary>
        ''' <returns>成功/失敗</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkSmime() As Boolean
            ' Same sequence for the secure mail section. A True return means the device
            ' acknowledged the request.
            Const retryCount As Integer = 0  '詳細設定の書き込み中止機能をOffにしているため指定するのは0
            Const delayTime As Integer = 0   '詳細設定の書き込み中止機能をOffにしているため指定するのは0
            Try
                ' Inserted bare after LockKey, so the helper must return its own enclosing
                ' element.
                Dim networkSetting As String = CMessageUtility.GetDeviceNetworkSetting_Smime(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)

                Dim strRequest As String = String.Format("<AppReqSetDeviceInfoDetail>" + _
                     "<RequestItem>Smime</RequestItem>" +
                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                     "<LockKey>{1}</LockKey>{2}" + _
                     "</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, networkSetting)

                myLogger.XmlLog("WriteNetworkSmime_In", Regex.Replace(strRequest, "<AuthKey>.*?</AuthKey>", "<AuthKey>****</AuthKey>"))
                Dim strResposne As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", retryCount, delayTime, strRequest)
                myLogger.XmlLog("WriteNetworkSmime_Out", strResposne)
                Me.m_Response = strResposne

                If CMessageUtility.IsAck(strResposne, Me.m_MessageNamespace) = True Then
                    log("WriteNetworkSmime", True)
                Else
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(strResposne, Me.m_MessageNamespace)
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
        ''' [概要]Snmp設定設定書き込み処理
        ''' </summary>
        ''' <returns>成功/失敗</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkSnmpSetting() As Boolean
            ' Same sequence for the SNMP section. A True return means the device acknowledged the
            ' request.
            Const retryCount As Integer = 0  '詳細設定の書き込み中止機能をOffにしているため指定するのは0
            Const delayTime As Integer = 0   '詳細設定の書き込み中止機能をOffにしているため指定するのは0
            Try
                ' The request supplies the Snmp element itself, so the helper must return only the
                ' inner content.
                Dim networkSetting As String = CMessageUtility.GetDeviceNetworkSetting_Snmp(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)

                Dim strRequest As String = String.Format("<AppReqSetDeviceInfoDetail>" + _
                     "<RequestItem>Snmp</RequestItem>" +
                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                     "<LockKey>{1}</LockKey>" + _
                     "<Snmp>{2}</Snmp>" + _
                     "</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, networkSetting)

                myLogger.XmlLog("WriteNetworkSnmpSetting_In", Regex.Replace(strRequest, "<AuthKey>.*?</AuthKey>", "<AuthKey>****</AuthKey>"))
                Dim strResposne As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", retryCount, delayTime, strRequest)
                myLogger.XmlLog("WriteNetworkSnmpSetting_Out", strResposne)
                Me.m_Response = strResposne

                If CMessageUtility.IsAck(strResposne, Me.m_MessageNamespace) = True Then
                    log("WriteNetworkSnmp", True)
                Else
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(strResposne, Me.m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkSnmp", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("WriteNetworkSnmp", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' [概要]TcpipGeneral設定設定書き込み処理
        ''' </summary>
        ''' <returns>成功/失敗</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkTcpipGeneral() As Boolean
            ' Same sequence for the general TCP/IP section. A True return means the device
            ' acknowledged the request.
            Const retryCount As Integer = 0  '詳細設定の書き込み中止機能をOffにしているため指定するのは0
            Const delayTime As Integer = 0   '詳細設定の書き込み中止機能をOffにしているため指定するのは0
            Try
                ' Unlike the other writes, the helper also receives the DeviceDataB02 network
                ' setting. If DeviceDataB02 or its admin setting is Nothing, the exception reaches
                ' the outer Catch and the method returns False without sending anything.
                Dim networkSetting As String = CMessageUtility.GetDeviceNetworkSetting_TcpipGeneral(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                ' The request supplies the TcpipGeneral element itself, so the helper must return
                ' only the inner content.
                Dim strRequest As String = String.Format("<AppReqSetDeviceInfoDetail>" + _
                     "<RequestItem>TcpipGeneral</RequestItem>" +
                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                     "<LockKey>{1}</LockKey>" + _
                     "<TcpipGeneral>{2}</TcpipGeneral>" + _
                     "</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, networkSetting)

                myLogger.XmlLog("WriteNetworkTcpipGeneral_In", Regex.Replace(strRequest, "<AuthKey>.*?</AuthKey>", "<AuthKey>****</AuthKey>"))
                Dim strResposne As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", retryCount, delayTime, strRequest)
                myLogger.XmlLog("WriteNetworkTcpipGeneral_Out", strResposne)
                Me.m_Response = strResposne

                If CMessageUtility.IsAck(strResposne, Me.m_MessageNamespace) = True Then
                    log("WriteNetworkTcpipGeneral", True)
                Else
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(strResposne, Me.m_MessageNamespace)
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
        ''' [概要]TcpSocket設定設定書き込み処理
        ''' </summary>
        ''' <returns>成功/失敗</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkTcpSocket() As Boolean
            ' Same sequence for the socket section. A True return means the device acknowledged
            ' the request.
            Const retryCount As Integer = 0  '詳細設定の書き込み中止機能をOffにしているため指定するのは0
            Const delayTime As Integer = 0   '詳細設定の書き込み中止機能をOffにしているため指定するのは0
            Try
                ' Inserted bare after LockKey, so the helper must return its own enclosing
                ' element.
                Dim networkSetting As String = CMessageUtility.GetDeviceNetworkSetting_TcpSocket(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)

                Dim strRequest As String = String.Format("<AppReqSetDeviceInfoDetail>" + _
                     "<RequestItem>TcpSocket</RequestItem>" +
                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                     "<LockKey>{1}</LockKey>{2}" + _
                     "</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, networkSetting)

                myLogger.XmlLog("WriteNetworkTcpSocket_In", Regex.Replace(strRequest, "<AuthKey>.*?</AuthKey>", "<AuthKey>****</AuthKey>"))
                Dim strResposne As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", retryCount, delayTime, strRequest)
                myLogger.XmlLog("WriteNetworkTcpSocket_Out", strResposne)
                Me.m_Response = strResposne

                If CMessageUtility.IsAck(strResposne, Me.m_MessageNamespace) = True Then
                    log("WriteNetworkTcpSocket", True)
                Else
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(strResposne, Me.m_MessageNamespace)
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

        ''' <summary>
        ''' [概要]WebService設定書き込み処理
        ''' </summary>
        ''' <returns>成功/失敗</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkWebService() As Boolean
            ' Same sequence for the web services section. A True return means the device
            ' acknowledged the request.
            Const retryCount As Integer = 0  '詳細設定の書き込み中止機能をOffにしているため指定するのは0
            Const delayTime As Integer = 0   '詳細設定の書き込み中止機能をOffにしているため指定するのは0
            Try
                ' Inserted bare after LockKey, so the helper must return its own enclosing
                ' element.
                Dim networkSetting As String = CMessageUtility.GetDeviceNetworkSetting_WebService(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)

                Dim strRequest As String = String.Format("<AppReqSetDeviceInfoDetail>" + _
                     "<RequestItem>WebService</RequestItem>" +
                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                     "<LockKey>{1}</LockKey>{2}" + _
                     "</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, networkSetting)

                myLogger.XmlLog("WriteNetworkWebService_In", Regex.Replace(strRequest, "<AuthKey>.*?</AuthKey>", "<AuthKey>****</AuthKey>"))
                Dim strResposne As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", retryCount, delayTime, strRequest)
                myLogger.XmlLog("WriteNetworkWebService_Out", strResposne)
                Me.m_Response = strResposne

                If CMessageUtility.IsAck(strResposne, Me.m_MessageNamespace) = True Then
                    log("WriteNetworkWebService", True)
                Else
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(strResposne, Me.m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkWebService", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("WriteNetworkWebService", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' [概要]WinndowsNetwork設定書き込み処理
        ''' </summary>
        ''' <returns>成功/失敗</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkWindowsNetwork() As Boolean
            ' Same sequence for the Windows networking section. A True return means the device
            ' acknowledged the request.
            Const retryCount As Integer = 0  '詳細設定の書き込み中止機能をOffにしているため指定するのは0
            Const delayTime As Integer = 0   '詳細設定の書き込み中止機能をOffにしているため指定するのは0
            Try
                ' The request supplies the WindowsNetwork element itself, so the helper must
                ' return only the inner content.
                Dim networkSetting As String = CMessageUtility.GetDeviceNetworkSetting_WindowsNetwork(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)

                Dim strRequest As String = String.Format("<AppReqSetDeviceInfoDetail>" + _
                     "<RequestItem>WindowsNetwork</RequestItem>" +
                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                     "<LockKey>{1}</LockKey>" + _
                     "<WindowsNetwork>{2}</WindowsNetwork>" + _
                     "</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, networkSetting)

                myLogger.XmlLog("WriteNetworkWindowsNetwork_In", Regex.Replace(strRequest, "<AuthKey>.*?</AuthKey>", "<AuthKey>****</AuthKey>"))
                Dim strResposne As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", retryCount, delayTime, strRequest)
                myLogger.XmlLog("WriteNetworkWindowsNetwork_Out", strResposne)
                ' Kept before the ack check so the caller can inspect the reply after either
                ' outcome.
                Me.m_Response = strResposne

                If CMessageUtility.IsAck(strResposne, Me.m_MessageNamespace) = True Then
                    log("WriteNetworkWindowsNetwork", True)
                Else
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(strResposne, Me.m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkWindowsNetwork", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("WriteNetworkWindowsNetwork", False)
                Return False
            End Try
        End Function

#End Region


    End Class
End Namespace
