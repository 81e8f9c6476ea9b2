' Pushes one section of the target device's network settings to the device per public function,
' covering NetWare through WebDAV. Each function passes the relevant part of
' m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting to a CMessageUtility helper that
' returns an XML fragment. It wraps that fragment in a request carrying m_AuthKey and m_LockKey,
' sends it with m_Req.Request, and logs both the request and the reply. The raw reply is kept in
' m_Response. An Ack reply returns True; any other reply fills m_Fault, calls GetOpenApiError and
' returns False. Any exception also yields False and never propagates, so callers read m_Response
' and m_Fault to learn why a write failed.
#Region "Imports"

Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.SdkLibV521.SDK
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
#End Region

Namespace SdkLibV521.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region "NetWare"
        ''' <summary>
        ''' 印刷設定(NetWare) 書き込み
        ''' </summary>
        ''' <returns>結果 True:正常処理 False:異常処理</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkNetWare() As Boolean
            ' apiTypeID and versionID stay zero and go to m_Req.Request unchanged. Every function
            ' in this file sends that same zero pair.
            Dim apiTypeID As Integer = 0
            Dim versionID As Integer = 0
            Try
                ' The NetWare fragment goes inside a <NetWare> element that the format string
                ' below writes. Ntp and several other sections instead insert their helper string
                ' bare after LockKey.
                Dim netsetting As String = CMessageUtility.GetDeviceNetworkSetting_NetWare(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace) 'ネットワーク設定(印刷設定(NetWare))の設定
                ' Slot {0} takes the auth key, {1} the lock key and {2} the settings fragment.
                ' With auth key "A" and lock key "L", the message reads
                ' <OperatorInfo><AuthKey>A</AuthKey></OperatorInfo><LockKey>L</LockKey><NetWare>…</NetWare>.
                Dim reqMessage As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>NetWare</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NetWare>{2}</NetWare></AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, netsetting)

                ' The request is logged before it is sent, so it stays in the XML log even when
                ' Request throws.
                Me.myLogger.XmlLog("WriteNetworkNetWare_In", reqMessage)
                ' The request name passed here matches the root element of reqMessage,
                ' AppReqSetDeviceInfoDetail.
                Dim ret As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", apiTypeID, versionID, reqMessage)
                Me.myLogger.XmlLog("WriteNetworkNetWare_Out", ret)
                ' The reply is stored before the Ack check, so callers can read the raw text after
                ' both a success and a failure.
                Me.m_Response = ret
                ' Success is decided only from the reply text, read with m_MessageNamespace. A
                ' reply that is not an Ack, whatever its content, takes the failure branch.
                If CMessageUtility.IsAck(ret, Me.m_MessageNamespace) Then
                    log("WriteNetworkNetWare", True)
                Else
                    ' Errors while reading the fault are swallowed so the function still reaches
                    ' its own False result. If GetFault throws, GetOpenApiError is skipped and
                    ' m_Fault keeps whatever it held before.
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                        ' GetOpenApiError is called only after m_Fault has been assigned from this
                        ' reply.
                        GetOpenApiError() 'extension
                    Catch ex As Exception
                        'nop
                    End Try

                    ' The failure is logged here as well as in the outer Catch, so both failure
                    ' paths leave one False entry under the same name.
                    log("WriteNetworkNetWare", False)
                    Return False
                End If
                ' Reached only when the reply was an Ack.
                Return True
            Catch ex As Exception
                ' Any exception, from building the fragment through sending and logging, ends up
                ' here. If it happened before m_Response was assigned, m_Response still holds the
                ' reply of an earlier call.
                log("WriteNetworkNetWare", False)
                Return False
            End Try
        End Function
#End Region

#Region "Network FAX"
        ''' <summary>
        ''' 印刷設定(Network FAX) 書き込み
        ''' </summary>
        ''' <returns>結果 True:正常処理 False:異常処理</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkSetting_NetworkFax() As Boolean
            Dim apiTypeID As Integer = 0
            Dim versionID As Integer = 0
            Try
                ' This fragment is inserted bare after LockKey, with no wrapping element added by
                ' this function.
                Dim netsetting As String = CMessageUtility.GetDeviceNetworkSetting_NetworkFax(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace) 'ネットワーク設定(印刷設定(Network FAX))の設定
                Dim reqMessage As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>NetworkFax</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, netsetting)
                ' This function never calls log, on success, on a refused reply or on an
                ' exception. Its outcome shows only in the return value, m_Response, m_Fault and
                ' the two XmlLog entries.
                Me.myLogger.XmlLog("WriteNetworkSetting_NetworkFax_In", reqMessage)
                Dim ret As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", apiTypeID, versionID, reqMessage)
                Me.myLogger.XmlLog("WriteNetworkSetting_NetworkFax_Out", ret)
                Me.m_Response = ret
                ' The Then branch is empty, so an Ack reply falls straight through to Return True.
                If CMessageUtility.IsAck(ret, Me.m_MessageNamespace) Then
                Else
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                        GetOpenApiError() 'extension
                    Catch ex As Exception
                        'nop
                    End Try
                    ' A refused reply returns False without a log entry, unlike the other write
                    ' functions.
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' An exception returns False silently, with no log call.
                Return False
            End Try
        End Function
#End Region
#Region "NTP"
        ''' <summary>
        ''' 印刷設定(NTP) 書き込み
        ''' </summary>
        ''' <returns>結果 True:正常処理 False:異常処理</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkNtp() As Boolean
            Dim apiTypeID As Integer = 0
            Dim versionID As Integer = 0
            Try
                ' The Ntp fragment goes in bare after LockKey, so no <Ntp> element is added by
                ' this function.
                Dim netsetting As String = CMessageUtility.GetDeviceNetworkSetting_Ntp(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace) 'ネットワーク設定(印刷設定(NTP))の設定
                Dim reqMessage As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ntp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, netsetting)

                Me.myLogger.XmlLog("WriteNetworkNtp_In", reqMessage)
                Dim ret As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", apiTypeID, versionID, reqMessage)
                Me.myLogger.XmlLog("WriteNetworkNtp_Out", ret)
                Me.m_Response = ret
                ' The outcome is logged under "WriteNetworkNtp" with True on Ack; the failure
                ' paths below log False under the same name.
                If CMessageUtility.IsAck(ret, Me.m_MessageNamespace) Then
                    log("WriteNetworkNtp", True)
                Else
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                        ' As in the other functions, this call is skipped when GetFault throws,
                        ' because both share one inner Try.
                        GetOpenApiError() 'extension
                    Catch ex As Exception
                        'nop
                    End Try
                    log("WriteNetworkNtp", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' This covers exceptions from the helper, the logger or m_Req.Request alike.
                log("WriteNetworkNtp", False)
                Return False
            End Try
        End Function
#End Region
#Region "OpenAPI"
        ''' <summary>
        ''' 印刷設定(OpenAPI) 書き込み
        ''' </summary>
        ''' <returns>結果 True:正常処理 False:異常処理</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkOpenApi() As Boolean
            Dim apiTypeID As Integer = 0
            Dim versionID As Integer = 0
            Try
                ' The OpenApi fragment is inserted bare after LockKey.
                Dim netsetting As String = CMessageUtility.GetDeviceNetworkSetting_OpenApi(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace) 'ネットワーク設定(印刷設定(OpenAPI))の設定
                Dim reqMessage As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>OpenApi</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, netsetting)

                Me.myLogger.XmlLog("WriteNetworkOpenApi_In", reqMessage)
                Dim ret As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", apiTypeID, versionID, reqMessage)
                Me.myLogger.XmlLog("WriteNetworkOpenApi_Out", ret)
                ' m_Response is overwritten on every call that gets a reply, so it reflects only
                ' the most recent write.
                Me.m_Response = ret

                ' A non-Ack reply fills m_Fault and returns False; an Ack returns True.
                If CMessageUtility.IsAck(ret, Me.m_MessageNamespace) Then
                    log("WriteNetworkOpenApi", True)
                Else
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                        GetOpenApiError() 'extension
                    Catch ex As Exception
                        'nop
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
#End Region
#Region "RawPort"
        ''' <summary>
        ''' 印刷設定(RawPort) 書き込み
        ''' </summary>
        ''' <returns>結果 True:正常処理 False:異常処理</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkRawPort() As Boolean
            Dim apiTypeID As Integer = 0
            Dim versionID As Integer = 0
            Try
                ' The RawPort fragment becomes the content of <PortInfoList>, two levels inside a
                ' <RawPort> element written by the format string.
                Dim netsetting As String = CMessageUtility.GetDeviceNetworkSetting_RawPort(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace) 'ネットワーク設定(印刷設定(RawPort))の設定
                ' Of the formats in this file, this is the only one that nests the fragment two
                ' elements deep.
                Dim reqMessage As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>RawPort</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><RawPort><PortInfoList>{2}</PortInfoList></RawPort></AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, netsetting)

                Me.myLogger.XmlLog("WriteNetworkRawPort_In", reqMessage)
                Dim ret As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", apiTypeID, versionID, reqMessage)
                Me.myLogger.XmlLog("WriteNetworkRawPort_Out", ret)
                Me.m_Response = ret

                ' Success is judged from the reply alone, as in the other sections.
                If CMessageUtility.IsAck(ret, Me.m_MessageNamespace) Then
                    log("WriteNetworkRawPort", True)
                Else
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                        ' Fault parsing stays inside its own Try, so a malformed fault still leads
                        ' to Return False below.
                        GetOpenApiError() 'extension
                    Catch ex As Exception
                        'nop
                    End Try
                    log("WriteNetworkRawPort", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' The exception itself is discarded; only the False log entry records it.
                log("WriteNetworkRawPort", False)
                Return False
            End Try
        End Function
#End Region
#Region "SLP"
        ''' <summary>
        ''' 印刷設定(SLP) 書き込み
        ''' </summary>
        ''' <returns>結果 True:正常処理 False:異常処理</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkSlp() As Boolean
            Dim apiTypeID As Integer = 0
            Dim versionID As Integer = 0
            Try
                ' The Slp fragment is inserted bare after LockKey, like Ntp and OpenApi.
                Dim netsetting As String = CMessageUtility.GetDeviceNetworkSetting_Slp(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace) 'ネットワーク設定(印刷設定(SLP))の設定
                Dim reqMessage As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Slp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, netsetting)

                Me.myLogger.XmlLog("WriteNetworkSlp_In", reqMessage)
                Dim ret As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", apiTypeID, versionID, reqMessage)
                Me.myLogger.XmlLog("WriteNetworkSlp_Out", ret)
                Me.m_Response = ret
                ' An Ack logs True under "WriteNetworkSlp"; the failure paths log False under the
                ' same name.
                If CMessageUtility.IsAck(ret, Me.m_MessageNamespace) Then
                    log("WriteNetworkSlp", True)
                Else
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                        GetOpenApiError() 'extension
                    Catch ex As Exception
                        'nop
                    End Try
                    log("WriteNetworkSlp", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' An exception skips m_Fault, so m_Fault may still describe an earlier failure.
                log("WriteNetworkSlp", False)
                Return False
            End Try
        End Function
#End Region
#Region "SMIME"
        ''' <summary>
        ''' 印刷設定(SMIME) 書き込み
        ''' </summary>
        ''' <returns>結果 True:正常処理 False:異常処理</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkSmime() As Boolean
            Dim apiTypeID As Integer = 0
            Dim versionID As Integer = 0
            Try
                ' Besides the network settings, the helper receives IsPkiMode from
                ' PermanentSetting.Security, so the S/MIME fragment can vary with that flag.
                Dim netsetting As String = CMessageUtility.GetDeviceNetworkSetting_Smime(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode)                'ネットワーク設定(印刷設定(SMIME))の設定
                ' The Smime fragment is inserted bare after LockKey.
                Dim reqMessage As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Smime</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, netsetting)

                Me.myLogger.XmlLog("WriteNetworkSmime_In", reqMessage)
                Dim ret As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", apiTypeID, versionID, reqMessage)
                Me.myLogger.XmlLog("WriteNetworkSmime_Out", ret)
                Me.m_Response = ret

                ' Success is judged from the reply alone, as in the other sections.
                If CMessageUtility.IsAck(ret, Me.m_MessageNamespace) Then
                    log("WriteNetworkSmime", True)
                Else
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                        GetOpenApiError() 'extension
                    Catch ex As Exception
                        'nop
                    End Try
                    log("WriteNetworkSmime", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' A null anywhere on the PermanentSetting.Security path throws inside the Try and
                ' lands here as False.
                log("WriteNetworkSmime", False)
                Return False
            End Try
        End Function
#End Region

#Region "SNMP setting"
        ''' <summary>
        ''' 印刷設定(SNMP setting) 書き込み
        ''' </summary>
        ''' <returns>結果 True:正常処理 False:異常処理</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkSnmpSetting() As Boolean
            Dim apiTypeID As Integer = 0
            Dim versionID As Integer = 0
            Try
                ' The helper also receives the result of IsSerurityLevelHigh() from
                ' PermanentSetting.Security, so the SNMP fragment can depend on it.
                Dim netsetting As String = CMessageUtility.GetDeviceNetworkSetting_Snmp(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh())
                ' reqMessage is declared here and assigned on the next line; the result is the
                ' same as the single-line form used elsewhere.
                Dim reqMessage As String
                ' The SNMP fragment is wrapped in an <Snmp> element written here.
                reqMessage = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Snmp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Snmp>{2}</Snmp></AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, netsetting)

                Me.myLogger.XmlLog("WriteNetworkSnmpSetting_In", reqMessage)
                Dim ret As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", apiTypeID, versionID, reqMessage)
                Me.myLogger.XmlLog("WriteNetworkSnmpSetting_Out", ret)
                Me.m_Response = ret

                ' Success is judged from the reply alone, as in the other sections.
                If CMessageUtility.IsAck(ret, Me.m_MessageNamespace) Then
                    log("WriteNetworkSnmpSetting", True)
                Else
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                        GetOpenApiError() 'extension
                    Catch ex As Exception
                        'nop
                    End Try
                    log("WriteNetworkSnmpSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Exceptions from the helper or the security check both end here as False.
                log("WriteNetworkSnmpSetting", False)
                Return False
            End Try
        End Function
#End Region

#Region "TcpipGeneral"
        ''' <summary>
        ''' 印刷設定(TcpipGeneral) 書き込み
        ''' </summary>
        ''' <returns>結果 True:正常処理 False:異常処理</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkTcpipGeneral() As Boolean
            Dim apiTypeID As Integer = 0
            Dim versionID As Integer = 0
            Try
                ' Two settings objects go to the helper: DeviceData's network setting and the
                ' result of Copy() on DeviceDataB02's network setting.
                Dim netsetting As String = CMessageUtility.GetDeviceNetworkSetting_TcpipGeneral(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Copy()) 'V42
                ' The TcpipGeneral fragment is wrapped in a <TcpipGeneral> element written here.
                Dim reqMessage As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>TcpipGeneral</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><TcpipGeneral>{2}</TcpipGeneral></AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, netsetting)

                Me.myLogger.XmlLog("WriteNetworkTcpipGeneral_In", reqMessage)
                Dim ret As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", apiTypeID, versionID, reqMessage)
                Me.myLogger.XmlLog("WriteNetworkTcpipGeneral_Out", ret)
                Me.m_Response = ret

                ' Success is judged from the reply alone, as in the other sections.
                If CMessageUtility.IsAck(ret, Me.m_MessageNamespace) Then
                    log("WriteNetworkTcpipGeneral", True)
                Else
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                        GetOpenApiError() 'extension
                    Catch ex As Exception
                        'nop
                    End Try
                    log("WriteNetworkTcpipGeneral", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' A null DeviceDataB02 chain throws before any request is sent, leaving m_Response
                ' unchanged, and ends here.
                log("WriteNetworkTcpipGeneral", False)
                Return False
            End Try
        End Function
        ''' <summary>
        ''' 印刷設定(TcpipGeneral) 書き込み(IPSecPolicyNumberのみ)
        ''' </summary>
        ''' <returns>結果 True:正常処理 False:異常処理</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkTcpipGeneral_IPSecPolicy() As Boolean
            Dim apiTypeID As Integer = 0
            Dim versionID As Integer = 0
            Try
                ' Unlike the full TcpipGeneral write above, this passes DeviceDataB02's network
                ' setting object itself, without calling Copy().
                Dim netsetting As String = CMessageUtility.GetDeviceNetworkSetting_TcpipGeneral_IPSecPolicy(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting) 'ネットワーク設定(印刷設定(IPSecPolicyNumber))の設定
                ' The envelope and RequestItem are identical to WriteNetworkTcpipGeneral; only the
                ' fragment from the IPSecPolicy helper differs.
                Dim reqMessage As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>TcpipGeneral</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><TcpipGeneral>{2}</TcpipGeneral></AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, netsetting)

                ' This function logs under the same "WriteNetworkTcpipGeneral" names as the full
                ' write, so log entries from the two functions look the same.
                Me.myLogger.XmlLog("WriteNetworkTcpipGeneral_In", reqMessage)
                Dim ret As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", apiTypeID, versionID, reqMessage)
                Me.myLogger.XmlLog("WriteNetworkTcpipGeneral_Out", ret)
                Me.m_Response = ret

                ' Success is judged from the reply alone, as in the other sections.
                If CMessageUtility.IsAck(ret, Me.m_MessageNamespace) Then
                    log("WriteNetworkTcpipGeneral", True)
                Else
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                        GetOpenApiError() 'extension
                    Catch ex As Exception
                        'nop
                    End Try
                    ' The outcome is logged under the full write's name, matching the XmlLog names
                    ' above.
                    log("WriteNetworkTcpipGeneral", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Exceptions are reported under the shared name as well.
                log("WriteNetworkTcpipGeneral", False)
                Return False
            End Try
        End Function
#End Region

#Region "TcpSocket"
        ''' <summary>
        ''' 印刷設定(TcpSocket) 書き込み
        ''' </summary>
        ''' <returns>結果 True:正常処理 False:異常処理</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkTcpSocket() As Boolean
            Dim apiTypeID As Integer = 0
            Dim versionID As Integer = 0
            Try
                'Tcp Socketの印刷設定の設定
                Dim netsetting As String = CMessageUtility.GetDeviceNetworkSetting_TcpSocket(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)

                'API通信の為のメッセージ作成
                Dim reqMessage As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>TcpSocket</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, netsetting)

                'API通信の実行
                Me.myLogger.XmlLog("WriteNetworkTcpSocket_In", reqMessage)
                ' The request name and root element are both AppReqSetDeviceInfoDetail, as in
                ' every other section write except SingleSignOnService.
                Dim ret As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", apiTypeID, versionID, reqMessage)
                Me.myLogger.XmlLog("WriteNetworkTcpSocket_Out", ret)
                ' The reply is kept before the Ack check so it is available on both outcomes.
                Me.m_Response = ret

                ' An Ack logs True; anything else fills m_Fault and returns False.
                If CMessageUtility.IsAck(ret, Me.m_MessageNamespace) Then
                    log("WriteNetworkTcpSocket", True)
                Else
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                        ' Skipped when GetFault throws, since both calls share one inner Try.
                        GetOpenApiError() 'extension
                    Catch ex As Exception
                        'nop
                    End Try
                    log("WriteNetworkTcpSocket", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Any exception becomes False with a log entry.
                log("WriteNetworkTcpSocket", False)
                Return False
            End Try
        End Function
#End Region
#Region "WebService"
        ''' <summary>
        ''' 印刷設定(WebService) 書き込み
        ''' </summary>
        ''' <returns>結果 True:正常処理 False:異常処理</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkWebService() As Boolean
            Dim apiTypeID As Integer = 0
            Dim versionID As Integer = 0
            Try
                ' The WebService fragment is inserted bare after LockKey.
                Dim netsetting As String = CMessageUtility.GetDeviceNetworkSetting_WebService(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace) 'ネットワーク設定(印刷設定(WebService))の設定
                Dim reqMessage As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>WebService</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, netsetting)
                ' The request is logged before sending, so it is recorded even if Request throws.
                Me.myLogger.XmlLog("WriteNetworkWebService_In", reqMessage)
                Dim ret As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", apiTypeID, versionID, reqMessage)
                Me.myLogger.XmlLog("WriteNetworkWebService_Out", ret)
                Me.m_Response = ret
                ' Success is judged from the reply alone, as in the other sections.
                If CMessageUtility.IsAck(ret, Me.m_MessageNamespace) Then
                    log("WriteNetworkWebService", True)
                Else
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                        GetOpenApiError() 'extension
                    Catch ex As Exception
                        'nop
                    End Try
                    log("WriteNetworkWebService", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Any exception, including one raised while logging, ends here as False.
                log("WriteNetworkWebService", False)
                Return False
            End Try
        End Function
#End Region
#Region "SingleSignOnService"
        ''' <summary>
        ''' 印刷設定(SingleSignOnService) 書き込み
        ''' </summary>
        ''' <returns>結果 True:正常処理 False:異常処理</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkSingleSignOnService() As Boolean
            Dim apiTypeID As Integer = 0
            Dim versionID As Integer = 0
            Try
                ' The SingleSignOnService fragment comes from the network setting, but the request
                ' below is a permanent-setting request, not a device-info one.
                Dim netsetting As String = CMessageUtility.GetDeviceNetworkSetting_SingleSignOnService(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace) 'ネットワーク設定(印刷設定(SingleSignOnService))の設定
                ' This is the only message in this file whose root element is
                ' AppReqSetDevicePermanentSetting.
                Dim reqMessage As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>SingleSignOnService</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", Me.m_AuthKey, Me.m_LockKey, netsetting)
                Me.myLogger.XmlLog("WriteNetworkSingleSignOnService_In", reqMessage)
                ' The request name matches that root element, so changing one means changing the
                ' other.
                Dim ret As String = Me.m_Req.Request("AppReqSetDevicePermanentSetting", apiTypeID, versionID, reqMessage)
                Me.myLogger.XmlLog("WriteNetworkSingleSignOnService_Out", ret)
                Me.m_Response = ret
                If CMessageUtility.IsAck(ret, Me.m_MessageNamespace) Then
                    log("WriteNetworkSingleSignOnService", True)
                Else
                    ' There is no inner Try here, so an exception from GetFault or GetOpenApiError
                    ' jumps to the outer Catch. That path also logs False and returns False, so
                    ' the caller sees the same result.
                    Me.m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                    GetOpenApiError() 'extension
                    log("WriteNetworkSingleSignOnService", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("WriteNetworkSingleSignOnService", False)
                ' Covers both send failures and fault-parsing failures in this function.
                Return False
            End Try
        End Function
#End Region

#Region "WindowsNetwork"
        ''' <summary>
        ''' 印刷設定(WindowsNetwork) 書き込み
        ''' </summary>
        ''' <returns>結果 True:正常処理 False:異常処理</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkWindowsNetwork() As Boolean
            Dim apiTypeID As Integer = 0
            Dim versionID As Integer = 0
            Try
                ' The WindowsNetwork fragment is wrapped in a <WindowsNetwork> element written by
                ' the format string.
                Dim netsetting As String = CMessageUtility.GetDeviceNetworkSetting_WindowsNetwork(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace) 'ネットワーク設定(印刷設定(WindowsNetwork))の設定
                Dim reqMessage As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>WindowsNetwork</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><WindowsNetwork>{2}</WindowsNetwork></AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, netsetting)

                Me.myLogger.XmlLog("WriteNetworkWindowsNetwork_In", reqMessage)
                Dim ret As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", apiTypeID, versionID, reqMessage)
                Me.myLogger.XmlLog("WriteNetworkWindowsNetwork_Out", ret)
                Me.m_Response = ret
                ' Success is judged from the reply alone, as in the other sections.
                If CMessageUtility.IsAck(ret, Me.m_MessageNamespace) Then
                    log("WriteNetworkWindowsNetwork", True)
                Else
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                        ' Called only when GetFault succeeded, since both calls share the inner
                        ' Try.
                        GetOpenApiError() 'extension
                    Catch ex As Exception
                        'nop
                    End Try
                    log("WriteNetworkWindowsNetwork", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' The exception is discarded; only the False log entry remains.
                log("WriteNetworkWindowsNetwork", False)
                Return False
            End Try
        End Function
#End Region

#Region "WebDAV"
        ''' <summary>
        ''' 印刷設定(WebDAV) 書き込み
        ''' </summary>
        ''' <returns>結果 True:正常処理 False:異常処理</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkWebDav() As Boolean
            Dim apiTypeID As Integer = 0
            Dim versionID As Integer = 0
            Try
                ' The WebDav fragment is inserted bare after LockKey.
                Dim netsetting As String = CMessageUtility.GetDeviceNetworkSetting_WebDav(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace) 'ネットワーク設定(印刷設定(WebDAV))の設定
                Dim reqMessage As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>WebDav</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, netsetting)

                Me.myLogger.XmlLog("WriteNetworkWebDav_In", reqMessage)
                Dim ret As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", apiTypeID, versionID, reqMessage)
                Me.myLogger.XmlLog("WriteNetworkWebDav_Out", ret)
                Me.m_Response = ret
                ' An Ack logs True under "WriteNetworkWebDav"; any other reply takes the failure
                ' branch.
                If CMessageUtility.IsAck(ret, Me.m_MessageNamespace) Then
                    log("WriteNetworkWebDav", True)
                Else
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                        ' Skipped if GetFault throws, leaving m_Fault unchanged.
                        GetOpenApiError() 'extension
                    Catch ex As Exception
                        'nop
                    End Try
                    log("WriteNetworkWebDav", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' As in every function here, exceptions never propagate to the caller; False is
                ' the only signal.
                log("WriteNetworkWebDav", False)
                Return False
            End Try
        End Function
#End Region

    End Class
End Namespace
