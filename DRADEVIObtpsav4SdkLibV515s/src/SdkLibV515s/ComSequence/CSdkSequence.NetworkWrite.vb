' Writes the held network settings to the device one setting group per public function, sending
' each group as its own OpenAPI request. Each function serializes its slice of
' m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting with a CMessageUtility helper in the
' namespace m_MessageNamespace. It wraps that fragment in a request carrying m_AuthKey and
' m_LockKey, logs the request and the reply with myLogger.XmlLog, and sends it through
' m_Req.Request. The raw reply is stored in m_Response, and a reply that IsAck rejects is parsed
' into m_Fault before GetOpenApiError is called. The keys, namespace and target device are read
' from these shared fields at the moment of each call, and exceptions raised while building,
' sending or checking a request are caught and turned into a False result.
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Const
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Logger

Namespace SdkLibV515s.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region "メンバー変数"

#End Region

#Region "装置書き込み：ネットワーク設定（ファクス）"
    ''' <summary>
    ''' 装置書き込み：ネットワーク設定（ファクス）
    ''' </summary>
    ''' <returns>処理結果</returns>
    Public Function WriteNetworkSetting_NetworkFax() As Boolean

        ' Neither request code is changed anywhere in this function; what tells this write apart
        ' from the others is the operation name and the RequestItem element in the message.
        Dim iOpeType As Integer = 0
        Dim iCategoryType As Integer = 0

        ' Any exception from serializing, sending or checking the reply reaches the outer Catch
        ' and becomes False; unlike the other writers in this class part, this one never calls log
        ' for its outcome.
        Try
            ' The fax fragment is appended right after LockKey with no wrapper element added here,
            ' unlike the RawPort, Snmp, TcpipGeneral and WindowsNetwork writers, which add their
            ' own enclosing elements.
            Dim requestBody As String = CMessageUtility.GetDeviceNetworkSetting_NetworkFax(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            ' 電文作成
            Dim input As String = "<AppReqSetDeviceInfoDetail>" + _
                                      "<RequestItem>NetworkFax</RequestItem>" + _
                                      "<OperatorInfo>" + _
                                          "<AuthKey>" + m_AuthKey + "</AuthKey>" + _
                                      "</OperatorInfo>" + _
                                      "<LockKey>" + m_LockKey + "</LockKey>" + _
                                      requestBody + _
                                  "</AppReqSetDeviceInfoDetail>"

            'LOG-------------------------------------------------------------------------------------------
            myLogger.XmlLog("WriteNetworkSetting_NetworkFax_In", input)
            '----------------------------------------------------------------------------------------------

            Dim output As String = m_Req.Request("AppReqSetDeviceInfoDetail", iOpeType, iCategoryType, input)

            'LOG-------------------------------------------------------------------------------------------
            myLogger.XmlLog("WriteNetworkSetting_NetworkFax_Out", output)
            '----------------------------------------------------------------------------------------------

            m_Response = output

            ' An acknowledged reply takes the empty Then branch and falls through to Return True;
            ' any reply for which IsAck returns False takes the failure path, while an exception
            ' thrown by IsAck goes to the outer Catch instead.
            If CMessageUtility.IsAck(output, m_MessageNamespace) Then
            Else
                ' The inner Try keeps a problem in reading the fault from changing the outcome: if
                ' GetFault or GetOpenApiError throws, the exception is dropped and the function
                ' still returns False.
                Try
                    ' m_Fault is assigned only on this path, so after a successful write it still
                    ' holds whatever an earlier call left in it.
                    m_Fault = CMessageUtility.GetFault(output, m_MessageNamespace)
                    ' Called only after m_Fault is assigned, so any read of m_Fault inside it sees
                    ' the fault from this reply.
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                ' Example: a rejected reply whose fault cannot be parsed makes GetFault throw; the
                ' inner Catch swallows it, GetOpenApiError is skipped, m_Fault keeps its old
                ' value, and False is returned here.
                Return False
            End If
            ' Reached only when IsAck accepted the reply stored in m_Response.
            Return True

        Catch ex As Exception
            ' Reached for exceptions outside the inner Try, such as from building the body; if
            ' Request was never reached, m_Response still holds the previous call's reply.
            Return False
        End Try
    End Function
#End Region

#Region "装置書き込み：ネットワーク設定（NTP）"

    ''' <summary>
    ''' 装置書き込み：すべてのネットワーク設定（NTP）
    ''' </summary>
    ''' <returns>処理結果</returns>
    Public Function WriteNetworkNtp() As Boolean

        ' These codes are the same fixed values used by the other writers and are not varied per
        ' setting group.
        Dim iOpeType As Integer = 0
        Dim iCategoryType As Integer = 0

        ' Both the normal and the exception paths report the outcome through log under this
        ' function's name, so a failure is logged whichever way it happens.
        Try

            ' The finished message has the order root, RequestItem Ntp, OperatorInfo with AuthKey,
            ' LockKey, then the NTP fragment placed directly under the root.
            Dim requestBody As String = CMessageUtility.GetDeviceNetworkSetting_Ntp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            ' 電文作成
            Dim input As String = "<AppReqSetDeviceInfoDetail>" + _
                                  "<RequestItem>Ntp</RequestItem>" + _
                                  "<OperatorInfo>" + _
                                      "<AuthKey>" + m_AuthKey + "</AuthKey>" + _
                                  "</OperatorInfo>" + _
                                  "<LockKey>" + m_LockKey + "</LockKey>" + _
                                  requestBody + _
                                  "</AppReqSetDeviceInfoDetail>"

            'LOG-------------------------------------------------------------------------------------------
            myLogger.XmlLog("WriteNetworkNtp_In", input)
            '----------------------------------------------------------------------------------------------

            Dim output As String = m_Req.Request("AppReqSetDeviceInfoDetail", iOpeType, iCategoryType, input)

            'LOG-------------------------------------------------------------------------------------------
            myLogger.XmlLog("WriteNetworkNtp_Out", output)
            '----------------------------------------------------------------------------------------------

            m_Response = output

            ' m_Response is already set before this check, so callers can read the device's reply
            ' whether or not it was acknowledged.
            If CMessageUtility.IsAck(output, m_MessageNamespace) Then
                ' Success is logged only after IsAck has accepted the reply.
                log("WriteNetworkNtp", True)
            Else
                ' Failures while reading the fault are swallowed so that the False result and the
                ' failure log below are still produced.
                Try
                    ' The fault is read from the same reply text that was just logged and stored.
                    m_Fault = CMessageUtility.GetFault(output, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try

                ' Logged after the fault handling, so this failure entry is written even when
                ' GetFault or GetOpenApiError threw.
                log("WriteNetworkNtp", False)
                Return False
            End If
            ' A True result means the device acknowledged the Ntp write.
            Return True

        Catch ex As Exception
            ' Covers failures before or during the request, for example an exception from Request
            ' itself; m_Fault is not touched on this path.
            log("WriteNetworkNtp", False)
            Return False
        End Try

    End Function

#End Region

#Region "装置書き込み：ネットワーク設定（OpenApi）"

    ''' <summary>
    ''' 装置書き込み：すべてのネットワーク設定（OpenApi）
    ''' </summary>
    ''' <returns>処理結果</returns>
    Public Function WriteNetworkOpenApi() As Boolean

        ' Passed unchanged to m_Req.Request together with the operation name.
        Dim iOpeType As Integer = 0
        Dim iCategoryType As Integer = 0

        ' Each writer sends a single RequestItem, so updating several groups means calling several
        ' of these functions in turn, each as an independent request with its own result.
        Try
            ' Only the OpenApi serializer is called here; the fragment goes straight under the
            ' root after LockKey.
            Dim requestBody As String = CMessageUtility.GetDeviceNetworkSetting_OpenApi(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

            ' 電文作成
            Dim input As String = "<AppReqSetDeviceInfoDetail>" + _
                                  "<RequestItem>OpenApi</RequestItem>" + _
                                  "<OperatorInfo>" + _
                                      "<AuthKey>" + m_AuthKey + "</AuthKey>" + _
                                  "</OperatorInfo>" + _
                                  "<LockKey>" + m_LockKey + "</LockKey>" + _
                                  requestBody + _
                                  "</AppReqSetDeviceInfoDetail>"

            'LOG-------------------------------------------------------------------------------------------
            myLogger.XmlLog("WriteNetworkOpenApi_In", input)
            '----------------------------------------------------------------------------------------------

            Dim output As String = m_Req.Request("AppReqSetDeviceInfoDetail", iOpeType, iCategoryType, input)

            'LOG-------------------------------------------------------------------------------------------
            myLogger.XmlLog("WriteNetworkOpenApi_Out", output)
            '----------------------------------------------------------------------------------------------

            m_Response = output

            ' This function does not retry; a False return leaves any retry to the caller, which
            ' can look at m_Response and m_Fault.
            If CMessageUtility.IsAck(output, m_MessageNamespace) Then
                log("WriteNetworkOpenApi", True)
            Else
                Try
                    m_Fault = CMessageUtility.GetFault(output, m_MessageNamespace)
                    ' Runs only if GetFault returned without throwing.
                    GetOpenApiError()
                Catch ex As Exception
                End Try

                ' Written after the inner Try, so the failure is logged even when the fault could
                ' not be read.
                log("WriteNetworkOpenApi", False)
                Return False
            End If
            Return True

        Catch ex As Exception
            ' The failure is logged here as well, so exceptions and rejected replies leave the
            ' same log outcome for this function.
            log("WriteNetworkOpenApi", False)
            Return False
        End Try

    End Function

#End Region

#Region "装置書き込み：ネットワーク設定（RawPort）"
    ''' <summary>
    ''' 装置書き込み：ネットワーク設定（RawPort）
    ''' </summary>
    ''' <returns>処理結果</returns>
    Public Function WriteNetworkRawPort() As Boolean
        ' Same fixed request codes as the other writers in this class part.
        Dim iOpeType As Integer = 0
        Dim iCategoryType As Integer = 0

        Try
            ' The RawPort fragment is wrapped here in both RawPort and PortInfoList; for example a
            ' body of <A/><B/> is sent as
            ' <RawPort><PortInfoList><A/><B/></PortInfoList></RawPort>.
            Dim requestBody As String = CMessageUtility.GetDeviceNetworkSetting_RawPort(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            ' 電文作成
            Dim input As String = "<AppReqSetDeviceInfoDetail>" + _
                                    "<RequestItem>RawPort</RequestItem>" + _
                                    "<OperatorInfo>" + _
                                    "<AuthKey>" + m_AuthKey + "</AuthKey>" + _
                                    "</OperatorInfo>" + _
                                    "<LockKey>" + m_LockKey + "</LockKey>" + _
                                    "<RawPort>" + _
                                    "<PortInfoList>" + requestBody + "</PortInfoList>" + _
                                    "</RawPort>" + _
                                    "</AppReqSetDeviceInfoDetail>"

            'LOG-------------------------------------------------------------------------------------------
            myLogger.XmlLog("WriteNetworkRawPort_In", input)
            '----------------------------------------------------------------------------------------------

            Dim output As String = m_Req.Request("AppReqSetDeviceInfoDetail", iOpeType, iCategoryType, input)

            'LOG-------------------------------------------------------------------------------------------
            myLogger.XmlLog("WriteNetworkRawPort_Out", output)
            '----------------------------------------------------------------------------------------------

            m_Response = output

            ' Acknowledgement is judged from the reply text stored in m_Response.
            If CMessageUtility.IsAck(output, m_MessageNamespace) Then
                log("WriteNetworkRawPort", True)
            Else
                ' A fault that cannot be read does not raise out of this function.
                Try
                    m_Fault = CMessageUtility.GetFault(output, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try

                log("WriteNetworkRawPort", False)
                Return False
            End If
            ' Reached only for an acknowledged RawPort write.
            Return True

        Catch ex As Exception
            ' Includes exceptions from the serializer, so a body that cannot be built is reported
            ' as a failed write without any request being sent.
            log("WriteNetworkRawPort", False)
            Return False
        End Try
    End Function
#End Region

#Region "装置書き込み：ネットワーク設定（Slp）"
    ''' <summary>
    ''' 装置書き込み：ネットワーク設定（Slp）
    ''' </summary>
    ''' <returns>処理結果</returns>
    Public Function WriteNetworkSlp() As Boolean
        ' Same fixed request codes as the other writers; only the name string and RequestItem
        ' differ.
        Dim iOpeType As Integer = 0
        Dim iCategoryType As Integer = 0

        Try
            ' The Slp fragment is appended directly under the root after LockKey, with no wrapper
            ' added here.
            Dim requestBody As String = CMessageUtility.GetDeviceNetworkSetting_Slp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            ' 電文作成
            Dim input As String = "<AppReqSetDeviceInfoDetail>" + _
                                  "<RequestItem>Slp</RequestItem>" + _
                                  "<OperatorInfo>" + _
                                      "<AuthKey>" + m_AuthKey + "</AuthKey>" + _
                                  "</OperatorInfo>" + _
                                  "<LockKey>" + m_LockKey + "</LockKey>" + _
                                  requestBody + _
                                  "</AppReqSetDeviceInfoDetail>"

            'LOG-------------------------------------------------------------------------------------------
            myLogger.XmlLog("WriteNetworkSlp_In", input)
            '----------------------------------------------------------------------------------------------

            Dim output As String = m_Req.Request("AppReqSetDeviceInfoDetail", iOpeType, iCategoryType, input)

            'LOG-------------------------------------------------------------------------------------------
            myLogger.XmlLog("WriteNetworkSlp_Out", output)
            '----------------------------------------------------------------------------------------------

            m_Response = output

            ' A rejected reply goes through the same fault handling as the other writers before
            ' False is returned.
            If CMessageUtility.IsAck(output, m_MessageNamespace) Then
                log("WriteNetworkSlp", True)
            Else
                Try
                    ' m_Fault changes only when the reply is rejected and the fault can be read.
                    m_Fault = CMessageUtility.GetFault(output, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try

                log("WriteNetworkSlp", False)
                Return False
            End If
            ' Reached only when IsAck accepted the Slp reply.
            Return True

        Catch ex As Exception
            ' Logged under the same name as the normal path, so success and failure entries for
            ' this write share one label.
            log("WriteNetworkSlp", False)
            Return False
        End Try
    End Function
#End Region

#Region "装置書き込み：ネットワーク設定（Smime）"
    ''' <summary>
    ''' 装置書き込み：すべてのネットワーク設定（Smime）
    ''' </summary>
    ''' <returns>処理結果</returns>
    Public Function WriteNetworkSmime() As Boolean
        ' Same fixed request codes as the other writers in this class part.
        Dim iOpeType As Integer = 0
        Dim iCategoryType As Integer = 0

        Try
            ' Besides the network settings, passes the result of IsPkiMode on the PermanentSetting
            ' security setting as a third argument, so that chain must be present too or the outer
            ' Catch returns False.
            Dim requestBody As String = CMessageUtility.GetDeviceNetworkSetting_Smime(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode())
            ' 電文作成
            Dim input As String = "<AppReqSetDeviceInfoDetail>" + _
                                  "<RequestItem>Smime</RequestItem>" + _
                                  "<OperatorInfo>" + _
                                      "<AuthKey>" + m_AuthKey + "</AuthKey>" + _
                                  "</OperatorInfo>" + _
                                  "<LockKey>" + m_LockKey + "</LockKey>" + _
                                  requestBody + _
                                  "</AppReqSetDeviceInfoDetail>"

            'LOG-------------------------------------------------------------------------------------------
            myLogger.XmlLog("WriteNetworkSmime_In", input)
            '----------------------------------------------------------------------------------------------

            Dim output As String = m_Req.Request("AppReqSetDeviceInfoDetail", iOpeType, iCategoryType, input)

            'LOG-------------------------------------------------------------------------------------------
            myLogger.XmlLog("WriteNetworkSmime_Out", output)
            '----------------------------------------------------------------------------------------------

            m_Response = output

            ' The check is the same as for the other groups; the security mode only affects what
            ' the serializer was given.
            If CMessageUtility.IsAck(output, m_MessageNamespace) Then
                log("WriteNetworkSmime", True)
            Else
                Try
                    ' Inner Try keeps a fault that cannot be parsed from turning this path into an
                    ' exception.
                    m_Fault = CMessageUtility.GetFault(output, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try

                log("WriteNetworkSmime", False)
                Return False
            End If
            ' Reached only for an acknowledged Smime write.
            Return True

        Catch ex As Exception
            ' Also covers an exception from IsPkiMode or the serializer raised before anything was
            ' sent.
            log("WriteNetworkSmime", False)
            Return False
        End Try
    End Function
#End Region

#Region "装置書き込み：ネットワーク設定(Snmp)"
    ''' <summary>
    ''' 装置書き込み：すべてのネットワーク設定(Snmp)
    ''' </summary>
    ''' <returns>処理結果</returns>
    Public Function WriteNetworkSnmpSetting() As Boolean
        ' Same fixed request codes as the other writers.
        Dim iOpeType As Integer = 0
        Dim iCategoryType As Integer = 0

        Try
            ' Passes IsSerurityLevelHigh from the security setting as an extra argument to the
            ' serializer and wraps the returned fragment in an Snmp element here, so the fragment
            ' holds only the inner content.
            Dim requestBody As String = CMessageUtility.GetDeviceNetworkSetting_Snmp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh())
            ' 電文作成
            Dim input As String = "<AppReqSetDeviceInfoDetail>" + _
                                  "<RequestItem>Snmp</RequestItem>" + _
                                  "<OperatorInfo>" + _
                                      "<AuthKey>" + m_AuthKey + "</AuthKey>" + _
                                  "</OperatorInfo>" + _
                                  "<LockKey>" + m_LockKey + "</LockKey>" + _
                                  "<Snmp>" + requestBody + "</Snmp>" + _
                                  "</AppReqSetDeviceInfoDetail>"

            'LOG-------------------------------------------------------------------------------------------
            myLogger.XmlLog("WriteNetworkSnmpSetting_In", input)
            '----------------------------------------------------------------------------------------------

            Dim output As String = m_Req.Request("AppReqSetDeviceInfoDetail", iOpeType, iCategoryType, input)

            'LOG-------------------------------------------------------------------------------------------
            myLogger.XmlLog("WriteNetworkSnmpSetting_Out", output)
            '----------------------------------------------------------------------------------------------

            m_Response = output

            ' Acknowledgement is judged on the full reply, which has already been logged and
            ' stored.
            If CMessageUtility.IsAck(output, m_MessageNamespace) Then
                log("WriteNetworkSnmpSetting", True)
            Else
                Try
                    ' m_Fault keeps its previous value if this call throws.
                    m_Fault = CMessageUtility.GetFault(output, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try

                log("WriteNetworkSnmpSetting", False)
                Return False
            End If
            ' Reached only when IsAck accepted the Snmp reply.
            Return True

        Catch ex As Exception
            ' Any failure before the reply check, including in IsSerurityLevelHigh, ends here.
            log("WriteNetworkSnmpSetting", False)
            Return False
        End Try
    End Function
#End Region

#Region "装置書き込み：ネットワーク設定（TcpipGeneral）"
    ''' <summary>
    ''' 装置書き込み：すべてのネットワーク設定（TcpipGeneral）
    ''' </summary>
    ''' <returns>処理結果</returns>
    Public Function WriteNetworkTcpipGeneral() As Boolean
        ' Same fixed request codes as the other writers.
        Dim iOpeType As Integer = 0
        Dim iCategoryType As Integer = 0

        Try
            ' Also passes the result of Copy() on the network setting held in DeviceDataB02,
            ' whereas the IPSecPolicy variant below passes that setting object directly; the
            ' fragment is wrapped in a TcpipGeneral element here.
            Dim requestBody As String = CMessageUtility.GetDeviceNetworkSetting_TcpipGeneral(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Copy())
            ' 電文作成
            Dim input As String = "<AppReqSetDeviceInfoDetail>" + _
                                  "<RequestItem>TcpipGeneral</RequestItem>" + _
                                  "<OperatorInfo>" + _
                                      "<AuthKey>" + m_AuthKey + "</AuthKey>" + _
                                  "</OperatorInfo>" + _
                                  "<LockKey>" + m_LockKey + "</LockKey>" + _
                                  "<TcpipGeneral>" + requestBody + "</TcpipGeneral>" + _
                                  "</AppReqSetDeviceInfoDetail>"

            'LOG-------------------------------------------------------------------------------------------
            myLogger.XmlLog("WriteNetworkTcpipGeneral_In", input)
            '----------------------------------------------------------------------------------------------

            Dim output As String = m_Req.Request("AppReqSetDeviceInfoDetail", iOpeType, iCategoryType, input)

            'LOG-------------------------------------------------------------------------------------------
            myLogger.XmlLog("WriteNetworkTcpipGeneral_Out", output)
            '----------------------------------------------------------------------------------------------

            m_Response = output

            ' The reply check and fault handling match the other writers.
            If CMessageUtility.IsAck(output, m_MessageNamespace) Then
                log("WriteNetworkTcpipGeneral", True)
            Else
                Try
                    ' Inner Try keeps a failure in reading the fault from reaching the outer
                    ' Catch.
                    m_Fault = CMessageUtility.GetFault(output, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try

                log("WriteNetworkTcpipGeneral", False)
                Return False
            End If
            ' Reached only for an acknowledged TcpipGeneral write.
            Return True

        Catch ex As Exception
            ' DeviceDataB02 being absent also ends here, since its settings are read while
            ' building the body.
            log("WriteNetworkTcpipGeneral", False)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' IP SECpolicy対応用の新しい関数
    ''' </summary>
    Public Function WriteNetworkTcpipGeneral_IPSecPolicy() As Boolean
        ' Same fixed request codes as the other writers.
        Dim iOpeType As Integer = 0
        Dim iCategoryType As Integer = 0

        Try
            ' Sends the same RequestItem and TcpipGeneral wrapper as WriteNetworkTcpipGeneral;
            ' only the serializer differs, and DeviceDataB02's network setting is passed without
            ' calling Copy().
            Dim requestBody As String = CMessageUtility.GetDeviceNetworkSetting_TcpipGeneral_IPSecPolicy(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            ' 電文作成
            Dim input As String = "<AppReqSetDeviceInfoDetail>" + _
                                  "<RequestItem>TcpipGeneral</RequestItem>" + _
                                  "<OperatorInfo>" + _
                                      "<AuthKey>" + m_AuthKey + "</AuthKey>" + _
                                  "</OperatorInfo>" + _
                                  "<LockKey>" + m_LockKey + "</LockKey>" + _
                                  "<TcpipGeneral>" + requestBody + "</TcpipGeneral>" + _
                                  "</AppReqSetDeviceInfoDetail>"

            'LOG-------------------------------------------------------------------------------------------
            myLogger.XmlLog("WriteNetworkTcpipGeneral_In", input)
            '----------------------------------------------------------------------------------------------

            Dim output As String = m_Req.Request("AppReqSetDeviceInfoDetail", iOpeType, iCategoryType, input)

            'LOG-------------------------------------------------------------------------------------------
            myLogger.XmlLog("WriteNetworkTcpipGeneral_Out", output)
            '----------------------------------------------------------------------------------------------

            m_Response = output

            ' Log entries use the WriteNetworkTcpipGeneral names, the same labels as the plain
            ' TcpipGeneral write, both in XmlLog and in log.
            If CMessageUtility.IsAck(output, m_MessageNamespace) Then
                log("WriteNetworkTcpipGeneral", True)
            Else
                Try
                    ' The fault is read from the same reply that was just stored in m_Response.
                    m_Fault = CMessageUtility.GetFault(output, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try

                log("WriteNetworkTcpipGeneral", False)
                Return False
            End If
            ' Reached only when the device acknowledged the request.
            Return True

        Catch ex As Exception
            ' Failures while building the IPSecPolicy body also end here with False.
            log("WriteNetworkTcpipGeneral", False)
            Return False
        End Try
    End Function
#End Region

#Region "装置書き込み：ネットワーク設定（TcpSocket）"
    ''' <summary>
    ''' 装置書き込み：すべてのネットワーク設定（TcpSocket）
    ''' </summary>
    ''' <returns>処理結果</returns>
    Public Function WriteNetworkTcpSocket() As Boolean
        ' Same fixed request codes as the other writers.
        Dim iOpeType As Integer = 0
        Dim iCategoryType As Integer = 0

        Try
            ' The TcpSocket fragment is appended directly under the root after LockKey, with no
            ' wrapper added here.
            Dim requestBody As String = CMessageUtility.GetDeviceNetworkSetting_TcpSocket(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            ' 電文作成
            Dim input As String = "<AppReqSetDeviceInfoDetail>" + _
                                  "<RequestItem>TcpSocket</RequestItem>" + _
                                  "<OperatorInfo>" + _
                                      "<AuthKey>" + m_AuthKey + "</AuthKey>" + _
                                  "</OperatorInfo>" + _
                                  "<LockKey>" + m_LockKey + "</LockKey>" + _
                                  requestBody + _
                                  "</AppReqSetDeviceInfoDetail>"

            'LOG-------------------------------------------------------------------------------------------
            myLogger.XmlLog("WriteNetworkTcpSocket_In", input)
            '----------------------------------------------------------------------------------------------

            Dim output As String = m_Req.Request("AppReqSetDeviceInfoDetail", iOpeType, iCategoryType, input)

            'LOG-------------------------------------------------------------------------------------------
            myLogger.XmlLog("WriteNetworkTcpSocket_Out", output)
            '----------------------------------------------------------------------------------------------

            m_Response = output

            ' A rejected reply leads to fault parsing, the failure log and a False result.
            If CMessageUtility.IsAck(output, m_MessageNamespace) Then
                log("WriteNetworkTcpSocket", True)
            Else
                Try
                    ' Inner Try keeps a parse failure from becoming an exception.
                    m_Fault = CMessageUtility.GetFault(output, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try

                log("WriteNetworkTcpSocket", False)
                Return False
            End If
            ' Reached only for an acknowledged TcpSocket write.
            Return True

        Catch ex As Exception
            ' Any exception before or during the send ends here with a failure log.
            log("WriteNetworkTcpSocket", False)
            Return False
        End Try
    End Function
#End Region

#Region "装置書き込み：ネットワーク設定（WebService）"
    ''' <summary>
    ''' 装置書き込み：すべてのネットワーク設定（WebService）
    ''' </summary>
    ''' <returns>処理結果</returns>
    Public Function WriteNetworkWebService() As Boolean
        ' Same fixed request codes as the other writers.
        Dim iOpeType As Integer = 0
        Dim iCategoryType As Integer = 0

        Try
            ' The WebService fragment is appended directly under the root with no wrapper added
            ' here.
            Dim requestBody As String = CMessageUtility.GetDeviceNetworkSetting_WebService(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            ' 電文作成
            Dim input As String = "<AppReqSetDeviceInfoDetail>" + _
                                  "<RequestItem>WebService</RequestItem>" + _
                                  "<OperatorInfo>" + _
                                      "<AuthKey>" + m_AuthKey + "</AuthKey>" + _
                                  "</OperatorInfo>" + _
                                  "<LockKey>" + m_LockKey + "</LockKey>" + _
                                  requestBody + _
                                  "</AppReqSetDeviceInfoDetail>"

            'LOG-------------------------------------------------------------------------------------------
            myLogger.XmlLog("WriteNetworkWebService_In", input)
            '----------------------------------------------------------------------------------------------

            Dim output As String = m_Req.Request("AppReqSetDeviceInfoDetail", iOpeType, iCategoryType, input)

            'LOG-------------------------------------------------------------------------------------------
            myLogger.XmlLog("WriteNetworkWebService_Out", output)
            '----------------------------------------------------------------------------------------------

            m_Response = output

            ' Success is logged only after the reply has been acknowledged.
            If CMessageUtility.IsAck(output, m_MessageNamespace) Then
                log("WriteNetworkWebService", True)
            Else
                Try
                    ' m_Fault is set only when the reply is rejected and can be parsed.
                    m_Fault = CMessageUtility.GetFault(output, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try

                log("WriteNetworkWebService", False)
                Return False
            End If
            ' Reached only for an acknowledged WebService write.
            Return True

        Catch ex As Exception
            ' A serializer or transport exception ends here and is logged as a failure.
            log("WriteNetworkWebService", False)
            Return False
        End Try
    End Function
#End Region
#Region "装置書き込み：ネットワーク設定（SingleSignOnService）"
    ''' <summary>
    ''' 装置書き込み：すべてのネットワーク設定（SingleSignOnService）
    ''' </summary>
    ''' <returns>処理結果</returns>
    Public Function WriteNetworkSingleSignOnService() As Boolean
        ' Same fixed request codes as the other writers, though the operation name differs below.
        Dim iOpeType As Integer = 0
        Dim iCategoryType As Integer = 0

        Try
            ' Serialized from the network settings like the others, but sent as
            ' AppReqSetDevicePermanentSetting: both the root element and the operation name passed
            ' to Request use that name instead of AppReqSetDeviceInfoDetail.
            Dim requestBody As String = CMessageUtility.GetDeviceNetworkSetting_SingleSignOnService(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            ' 電文作成
            Dim input As String = "<AppReqSetDevicePermanentSetting>" + _
                                  "<RequestItem>SingleSignOnService</RequestItem>" + _
                                  "<OperatorInfo>" + _
                                      "<AuthKey>" + m_AuthKey + "</AuthKey>" + _
                                  "</OperatorInfo>" + _
                                  "<LockKey>" + m_LockKey + "</LockKey>" + _
                                  requestBody + _
                                  "</AppReqSetDevicePermanentSetting>"
            'LOG-------------------------------------------------------------------------------------------
            myLogger.XmlLog("WriteNetworkSingleSignOnService_In", input)
            '----------------------------------------------------------------------------------------------

            Dim output As String = m_Req.Request("AppReqSetDevicePermanentSetting", iOpeType, iCategoryType, input)

            'LOG-------------------------------------------------------------------------------------------
            myLogger.XmlLog("WriteNetworkSingleSignOnService_Out", output)

            ' The reply is stored before it is checked, as in the other writers.
            m_Response = output

            ' The same IsAck check is applied even though this request uses a different operation.
            If CMessageUtility.IsAck(output, m_MessageNamespace) Then
                log("WriteNetworkSingleSignOnService", True)
            Else
                ' Here GetFault and GetOpenApiError are not in an inner Try: if either throws, the
                ' outer Catch still logs False and returns False, but m_Fault may keep its old
                ' value and GetOpenApiError may be skipped.
                m_Fault = CMessageUtility.GetFault(output, m_MessageNamespace)
                GetOpenApiError()
                log("WriteNetworkSingleSignOnService", False)
                Return False
            End If
            ' Reached only when the permanent-setting request was acknowledged.
            Return True

        Catch ex As Exception
            ' Also reached when fault handling above throws, so a rejected reply whose fault
            ' cannot be read still ends as a logged failure.
            log("WriteNetworkSingleSignOnService", False)
            Return False
        End Try
    End Function
#End Region
#Region "装置書き込み：ネットワーク設定（WindowsNetwork）"
    ''' <summary>
    ''' 装置書き込み：すべてのネットワーク設定（WindowsNetwork）
    ''' </summary>
    ''' <returns>処理結果</returns>
    Public Function WriteNetworkWindowsNetwork() As Boolean
        ' Same fixed request codes as the other writers.
        Dim iOpeType As Integer = 0
        Dim iCategoryType As Integer = 0

        Try
            ' The WindowsNetwork fragment is wrapped in a WindowsNetwork element here, so the
            ' serializer's output holds only the inner content.
            Dim requestBody As String = CMessageUtility.GetDeviceNetworkSetting_WindowsNetwork(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            ' 電文作成
            Dim input As String = "<AppReqSetDeviceInfoDetail>" + _
                                  "<RequestItem>WindowsNetwork</RequestItem>" + _
                                  "<OperatorInfo>" + _
                                      "<AuthKey>" + m_AuthKey + "</AuthKey>" + _
                                  "</OperatorInfo>" + _
                                  "<LockKey>" + m_LockKey + "</LockKey>" + _
                                  "<WindowsNetwork>" + requestBody + "</WindowsNetwork>" + _
                                  "</AppReqSetDeviceInfoDetail>"

            'LOG-------------------------------------------------------------------------------------------
            myLogger.XmlLog("WriteNetworkWindowsNetwork_In", input)
            '----------------------------------------------------------------------------------------------

            Dim output As String = m_Req.Request("AppReqSetDeviceInfoDetail", iOpeType, iCategoryType, input)

            'LOG-------------------------------------------------------------------------------------------
            myLogger.XmlLog("WriteNetworkWindowsNetwork_Out", output)
            '----------------------------------------------------------------------------------------------

            m_Response = output

            ' The reply check and fault handling match the other AppReqSetDeviceInfoDetail
            ' writers.
            If CMessageUtility.IsAck(output, m_MessageNamespace) Then
                log("WriteNetworkWindowsNetwork", True)
            Else
                Try
                    ' Inner Try keeps a parse failure from reaching the outer Catch.
                    m_Fault = CMessageUtility.GetFault(output, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try

                log("WriteNetworkWindowsNetwork", False)
                Return False
            End If
            ' Reached only for an acknowledged WindowsNetwork write.
            Return True

        Catch ex As Exception
            ' Any exception before the reply check ends here with a failure log.
            log("WriteNetworkWindowsNetwork", False)
            Return False
        End Try
    End Function
#End Region

#Region "装置書き込み：ネットワーク設定（WebDav）"
    ''' <summary>
    ''' 装置書き込み：ネットワーク設定（WebDav）
    ''' </summary>
    ''' <returns>処理結果</returns>
    Public Function WriteNetworkWebDav() As Boolean
        ' Same fixed request codes as the other writers.
        Dim iOpeType As Integer = 0
        Dim iCategoryType As Integer = 0

        Try
            ' The WebDav fragment is appended directly under the root after LockKey, with no
            ' wrapper added here.
            Dim requestBody As String = CMessageUtility.GetDeviceNetworkSetting_WebDav(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            ' 電文作成
            Dim input As String = "<AppReqSetDeviceInfoDetail>" + _
                                  "<RequestItem>WebDav</RequestItem>" + _
                                  "<OperatorInfo>" + _
                                      "<AuthKey>" + m_AuthKey + "</AuthKey>" + _
                                  "</OperatorInfo>" + _
                                  "<LockKey>" + m_LockKey + "</LockKey>" + _
                                  requestBody + _
                                  "</AppReqSetDeviceInfoDetail>"

            'LOG-------------------------------------------------------------------------------------------
            myLogger.XmlLog("WriteNetworkWebDav_In", input)
            '----------------------------------------------------------------------------------------------

            Dim output As String = m_Req.Request("AppReqSetDeviceInfoDetail", iOpeType, iCategoryType, input)

            'LOG-------------------------------------------------------------------------------------------
            myLogger.XmlLog("WriteNetworkWebDav_Out", output)
            '----------------------------------------------------------------------------------------------

            m_Response = output

            ' m_Response already holds this reply whichever branch is taken.
            If CMessageUtility.IsAck(output, m_MessageNamespace) Then
                log("WriteNetworkWebDav", True)
            Else
                Try
                    ' m_Fault is set only when the reply is rejected and the fault can be parsed.
                    m_Fault = CMessageUtility.GetFault(output, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try

                log("WriteNetworkWebDav", False)
                Return False
            End If
            ' Reached only when IsAck accepted the WebDav reply.
            Return True

        Catch ex As Exception
            ' Failures in building, sending or checking the request end here as a logged False.
            log("WriteNetworkWebDav", False)
            Return False
        End Try
    End Function


#End Region

End Class
End Namespace
