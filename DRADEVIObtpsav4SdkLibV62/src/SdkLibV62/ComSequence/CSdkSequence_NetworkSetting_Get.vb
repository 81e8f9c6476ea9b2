' Fetches single sections of a device's network settings, and issues the device reboot request,
' inside the partial CSdkSequence class. Each GetNetworkSetting_ getter formats an
' AppReqGetDeviceInfoDetail body holding one RequestItem name and the operator AuthKey. The getter
' logs the body, sends it through the shared m_Req and logs the reply, which it keeps in
' m_Response. An ACK reply is parsed by CMessageUtility into the NetworkSetting object of
' m_targetDevice. A NACK sets m_Fault, calls GetOpenApiError and returns False, and any exception
' also returns False. RestartDeviceMessage sends AppReqReboot with AuthKey and LockKey while m_Req
' temporarily uses REBOOT_TIMEOUT.
#Region "Imports"

Imports DRADEVIO.bt.psa.v4.DataObjectV62

Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.Utils
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Logger
Imports DRADEVIO.bt.psa.v4.Utility

Imports DRADEVIO.bt.psa.v4.SdkLibV62.ComSequence
Imports System.Drawing
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device

#End Region


Namespace SdkLibV62.ComSequence
Partial Public MustInherit Class CSdkSequence

    ''' <summary>
    ''' LDAP設定
    ''' </summary>
    Public Function GetNetworkSetting_Ldap() As Boolean
        ' The body is fixed text except the RequestItem (Ldap) and m_AuthKey, which is inserted
        ' verbatim; with a key K it reads
        ' <AppReqGetDeviceInfoDetail><RequestItem>Ldap</RequestItem><OperatorInfo><AuthKey>K</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>.
        Dim requestBody As String = _
                    String.Format("<AppReqGetDeviceInfoDetail>" & _
                                  "<RequestItem>Ldap</RequestItem>" & _
                                  "<OperatorInfo>" & _
                                      "<AuthKey>{0}</AuthKey>" & _
                                  "</OperatorInfo>" & _
                               "</AppReqGetDeviceInfoDetail>", _
                    m_AuthKey)

        ' Both locals are zero when passed to m_Req.Request and are not read again in this method.
        Dim device As Integer = 0
        Dim eov As Integer = 0

        ' A single Try covers logging, sending and parsing, so any exception in them ends in False
        ' without touching m_Fault.
        Try
            ' The _In and _Out log tags carry the getter's name, pairing the request with its
            ' reply in the XML log.
            myLogger.XmlLog("GetNetworkSetting_Ldap_In", requestBody)
            ' The message name given first is the same as the body's root element.
            Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", device, eov, requestBody)
            myLogger.XmlLog("GetNetworkSetting_Ldap_Out", strResponse)
            ' Stored before the ACK test, so m_Response holds the device's answer after a NACK
            ' too; the next request made by this object replaces it.
            m_Response = strResponse

            ' return if ACK
            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                ' On ACK the LDAP values are written into the NetworkSetting object of
                ' m_targetDevice; callers read results from there, as the return value is only
                ' success or failure.
                CMessageUtility.SetDeviceNetworkSetting_Ldap(strResponse, m_MessageNamespace, _
                                                       m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                ' NACK
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                ' m_Fault is set from this reply before GetOpenApiError runs, so both describe the
                ' same NACK.
                GetOpenApiError()
                Return False
            End If

        Catch ex As Exception
            ' The exception is dropped and GetOpenApiError is not called; the False result alone
            ' does not separate this case from a NACK.
            Return False
        End Try

        ' Reached only when IsAck was True and the setter returned without throwing.
        Return (True)
    End Function

    ''' <summary>
    ''' LPD印刷
    ''' </summary>
    Public Function GetNetworkSetting_Lpr() As Boolean
        ' Lpr is the only part that differs from the other getters' bodies.
        Dim requestBody As String = _
                    String.Format("<AppReqGetDeviceInfoDetail>" & _
                                  "<RequestItem>Lpr</RequestItem>" & _
                                  "<OperatorInfo>" & _
                                      "<AuthKey>{0}</AuthKey>" & _
                                  "</OperatorInfo>" & _
                               "</AppReqGetDeviceInfoDetail>", _
                    m_AuthKey)

        Dim device As Integer = 0
        Dim eov As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_Lpr_In", requestBody)
            ' Blocks until m_Req returns or throws; a throw skips the _Out log and leaves
            ' m_Response from the previous call.
            Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", device, eov, requestBody)
            myLogger.XmlLog("GetNetworkSetting_Lpr_Out", strResponse)
            ' Kept for both ACK and NACK.
            m_Response = strResponse

            ' return if ACK
            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                ' The setter uses the same m_MessageNamespace as IsAck to read the Lpr section
                ' into NetworkSetting.
                CMessageUtility.SetDeviceNetworkSetting_Lpr(strResponse, m_MessageNamespace, _
                                                       m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                ' NACK
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                ' Runs only after m_Fault holds this NACK's fault.
                GetOpenApiError()
                Return False
            End If

        Catch ex As Exception
            ' An exception inside the setter after an ACK still leads here and returns False.
            Return False
        End Try

        Return (True)
    End Function

    ''' <summary>
    ''' メール受信（POP3）
    ''' </summary>
    Public Function GetNetworkSetting_MailReceive() As Boolean
        ' RequestItem MailReceive; only the AuthKey text varies between calls.
        Dim requestBody As String = _
                    String.Format("<AppReqGetDeviceInfoDetail>" & _
                                  "<RequestItem>MailReceive</RequestItem>" & _
                                  "<OperatorInfo>" & _
                                      "<AuthKey>{0}</AuthKey>" & _
                                  "</OperatorInfo>" & _
                               "</AppReqGetDeviceInfoDetail>", _
                    m_AuthKey)

        Dim device As Integer = 0
        Dim eov As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_MailReceive_In", requestBody)
            Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", device, eov, requestBody)
            myLogger.XmlLog("GetNetworkSetting_MailReceive_Out", strResponse)
            ' The raw XML stays available to callers even though it is parsed below.
            m_Response = strResponse

            ' return if ACK
            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                ' Writes the MailReceive section into m_targetDevice's NetworkSetting; if that
                ' path holds no object, the exception is caught below and False is returned.
                CMessageUtility.SetDeviceNetworkSetting_MailReceive(strResponse, m_MessageNamespace, _
                                                       m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                ' NACK
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                ' A NACK stores the fault and calls GetOpenApiError before returning False.
                GetOpenApiError()
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try

        Return (True)
    End Function

    ''' <summary>
    ''' メール受信（SMTP）
    ''' </summary>
    Public Function GetNetworkSetting_MailReceiveSmtp() As Boolean
        ' MailReceiveSmtp is requested and parsed separately from MailReceive.
        Dim requestBody As String = _
                    String.Format("<AppReqGetDeviceInfoDetail>" & _
                                  "<RequestItem>MailReceiveSmtp</RequestItem>" & _
                                  "<OperatorInfo>" & _
                                      "<AuthKey>{0}</AuthKey>" & _
                                  "</OperatorInfo>" & _
                               "</AppReqGetDeviceInfoDetail>", _
                    m_AuthKey)

        Dim device As Integer = 0
        Dim eov As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_MailReceiveSmtp_In", requestBody)
            Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", device, eov, requestBody)
            myLogger.XmlLog("GetNetworkSetting_MailReceiveSmtp_Out", strResponse)
            ' Replaces whatever an earlier getter left in m_Response.
            m_Response = strResponse

            ' return if ACK
            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                ' Only the MailReceiveSmtp part of NetworkSetting is filled here.
                CMessageUtility.SetDeviceNetworkSetting_MailReceiveSmtp(strResponse, m_MessageNamespace, _
                                                       m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                ' NACK
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

        Catch ex As Exception
            ' m_Fault may still describe an older NACK on this path.
            Return False
        End Try

        Return (True)
    End Function

    ''' <summary>
    ''' メール送信・Fax転送（SMTPクライアント）
    ''' </summary>
    Public Function GetNetworkSetting_MailSend() As Boolean
        ' RequestItem MailSend; the AuthKey is the only other value sent.
        Dim requestBody As String = _
                    String.Format("<AppReqGetDeviceInfoDetail>" & _
                                  "<RequestItem>MailSend</RequestItem>" & _
                                  "<OperatorInfo>" & _
                                      "<AuthKey>{0}</AuthKey>" & _
                                  "</OperatorInfo>" & _
                               "</AppReqGetDeviceInfoDetail>", _
                    m_AuthKey)

        Dim device As Integer = 0
        Dim eov As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_MailSend_In", requestBody)
            Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", device, eov, requestBody)
            myLogger.XmlLog("GetNetworkSetting_MailSend_Out", strResponse)
            ' Stored ahead of the branch, so either outcome can read it.
            m_Response = strResponse

            ' return if ACK
            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                ' Parses the MailSend section into the shared NetworkSetting.
                CMessageUtility.SetDeviceNetworkSetting_MailSend(strResponse, m_MessageNamespace, _
                                                       m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                ' NACK
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                ' Follows the m_Fault assignment, so the fault and the reported error come from
                ' one reply.
                GetOpenApiError()
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try

        Return (True)
    End Function

    ''' <summary>
    ''' NetWare設定
    ''' </summary>
    Public Function GetNetworkSetting_NetWare() As Boolean
        ' RequestItem NetWare.
        Dim requestBody As String = _
                    String.Format("<AppReqGetDeviceInfoDetail>" & _
                                  "<RequestItem>NetWare</RequestItem>" & _
                                  "<OperatorInfo>" & _
                                      "<AuthKey>{0}</AuthKey>" & _
                                  "</OperatorInfo>" & _
                               "</AppReqGetDeviceInfoDetail>", _
                    m_AuthKey)

        Dim device As Integer = 0
        Dim eov As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_NetWare_In", requestBody)
            Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", device, eov, requestBody)
            myLogger.XmlLog("GetNetworkSetting_NetWare_Out", strResponse)
            ' Remains in m_Response until the next request through this object.
            m_Response = strResponse

            ' return if ACK
            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                ' Fills the NetWare part of NetworkSetting.
                CMessageUtility.SetDeviceNetworkSetting_NetWare(strResponse, m_MessageNamespace, _
                                                       m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                ' NACK
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

        Catch ex As Exception
            ' Covers failures of the logger too.
            Return False
        End Try

        Return (True)
    End Function

    ''' <summary>
    ''' ネットワークFAX
    ''' </summary>
    Public Function GetNetworkSetting_NetworkFax() As Boolean
        ' RequestItem NetworkFax.
        Dim requestBody As String = _
                    String.Format("<AppReqGetDeviceInfoDetail>" & _
                                  "<RequestItem>NetworkFax</RequestItem>" & _
                                  "<OperatorInfo>" & _
                                      "<AuthKey>{0}</AuthKey>" & _
                                  "</OperatorInfo>" & _
                               "</AppReqGetDeviceInfoDetail>", _
                    m_AuthKey)

        Dim device As Integer = 0
        Dim eov As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_NetworkFax_In", requestBody)
            Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", device, eov, requestBody)
            myLogger.XmlLog("GetNetworkSetting_NetworkFax_Out", strResponse)
            ' Saved whatever IsAck decides.
            m_Response = strResponse

            ' return if ACK
            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                ' The NetworkFax values go into the shared NetworkSetting object.
                CMessageUtility.SetDeviceNetworkSetting_NetworkFax(strResponse, m_MessageNamespace, _
                                                       m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                ' NACK
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                ' False after m_Fault is filled and GetOpenApiError has run.
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try

        Return (True)
    End Function


    ''' <summary>
    ''' 時刻情報管理
    ''' </summary>
    Public Function GetNetworkSetting_Ntp() As Boolean
        ' RequestItem Ntp.
        Dim requestBody As String = _
                    String.Format("<AppReqGetDeviceInfoDetail>" & _
                                  "<RequestItem>Ntp</RequestItem>" & _
                                  "<OperatorInfo>" & _
                                      "<AuthKey>{0}</AuthKey>" & _
                                  "</OperatorInfo>" & _
                               "</AppReqGetDeviceInfoDetail>", _
                    m_AuthKey)

        Dim device As Integer = 0
        Dim eov As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_Ntp_In", requestBody)
            Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", device, eov, requestBody)
            myLogger.XmlLog("GetNetworkSetting_Ntp_Out", strResponse)
            ' Kept for inspection after either outcome.
            m_Response = strResponse

            ' return if ACK
            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                ' Copies the Ntp section into NetworkSetting on ACK.
                CMessageUtility.SetDeviceNetworkSetting_Ntp(strResponse, m_MessageNamespace, _
                                                       m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                ' NACK
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

        Catch ex As Exception
            ' Here False means an exception, not a NACK; only the NACK path updates m_Fault.
            Return False
        End Try

        Return (True)
    End Function

    ''' <summary>
    ''' オープンAPI
    ''' </summary>
    Public Function GetNetworkSetting_OpenApi() As Boolean
        ' RequestItem OpenApi.
        Dim requestBody As String = _
                    String.Format("<AppReqGetDeviceInfoDetail>" & _
                                  "<RequestItem>OpenApi</RequestItem>" & _
                                  "<OperatorInfo>" & _
                                      "<AuthKey>{0}</AuthKey>" & _
                                  "</OperatorInfo>" & _
                               "</AppReqGetDeviceInfoDetail>", _
                    m_AuthKey)

        Dim device As Integer = 0
        Dim eov As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_OpenApi_In", requestBody)
            Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", device, eov, requestBody)
            myLogger.XmlLog("GetNetworkSetting_OpenApi_Out", strResponse)
            ' Holds the latest reply after a returned call.
            m_Response = strResponse

            ' return if ACK
            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                ' Fills the OpenApi section of NetworkSetting.
                CMessageUtility.SetDeviceNetworkSetting_OpenApi(strResponse, m_MessageNamespace, _
                                                       m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                ' NACK
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

        Catch ex As Exception
            ' Any exception returns False.
            Return False
        End Try

        Return (True)
    End Function

    ''' <summary>
    ''' Rawポート印刷
    ''' </summary>
    Public Function GetNetworkSetting_RawPort() As Boolean
        ' RequestItem RawPort.
        Dim requestBody As String = _
                    String.Format("<AppReqGetDeviceInfoDetail>" & _
                                  "<RequestItem>RawPort</RequestItem>" & _
                                  "<OperatorInfo>" & _
                                      "<AuthKey>{0}</AuthKey>" & _
                                  "</OperatorInfo>" & _
                               "</AppReqGetDeviceInfoDetail>", _
                    m_AuthKey)

        Dim device As Integer = 0
        Dim eov As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_RawPort_In", requestBody)
            Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", device, eov, requestBody)
            myLogger.XmlLog("GetNetworkSetting_RawPort_Out", strResponse)
            ' Stored before the ACK test.
            m_Response = strResponse

            ' return if ACK
            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                ' Callers get the RawPort data only through m_targetDevice's NetworkSetting.
                CMessageUtility.SetDeviceNetworkSetting_RawPort(strResponse, m_MessageNamespace, _
                                                       m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                ' NACK
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

        Catch ex As Exception
            ' Exceptions return False without GetOpenApiError.
            Return False
        End Try

        Return (True)
    End Function

    ''' <summary>
    ''' サービスロケーションプロトコル
    ''' </summary>
    Public Function GetNetworkSetting_Slp() As Boolean
        ' RequestItem Slp.
        Dim requestBody As String = _
                    String.Format("<AppReqGetDeviceInfoDetail>" & _
                                  "<RequestItem>Slp</RequestItem>" & _
                                  "<OperatorInfo>" & _
                                      "<AuthKey>{0}</AuthKey>" & _
                                  "</OperatorInfo>" & _
                               "</AppReqGetDeviceInfoDetail>", _
                    m_AuthKey)

        Dim device As Integer = 0
        Dim eov As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_Slp_In", requestBody)
            Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", device, eov, requestBody)
            myLogger.XmlLog("GetNetworkSetting_Slp_Out", strResponse)
            ' Replaces m_Response from any earlier request.
            m_Response = strResponse

            ' return if ACK
            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                ' Fills the Slp section of NetworkSetting.
                CMessageUtility.SetDeviceNetworkSetting_Slp(strResponse, m_MessageNamespace, _
                                                       m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                ' NACK
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

        Catch ex As Exception
            ' False with no new fault.
            Return False
        End Try

        Return (True)
    End Function

    ''' <summary>
    ''' S/MIME
    ''' </summary>
    Public Function GetNetworkSetting_Smime() As Boolean
        ' RequestItem Smime.
        Dim requestBody As String = _
                    String.Format("<AppReqGetDeviceInfoDetail>" & _
                                  "<RequestItem>Smime</RequestItem>" & _
                                  "<OperatorInfo>" & _
                                      "<AuthKey>{0}</AuthKey>" & _
                                  "</OperatorInfo>" & _
                               "</AppReqGetDeviceInfoDetail>", _
                    m_AuthKey)

        Dim device As Integer = 0
        Dim eov As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_Smime_In", requestBody)
            Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", device, eov, requestBody)
            myLogger.XmlLog("GetNetworkSetting_Smime_Out", strResponse)
            ' Kept for both outcomes.
            m_Response = strResponse

            ' return if ACK
            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                ' Writes the Smime values into the shared NetworkSetting.
                CMessageUtility.SetDeviceNetworkSetting_Smime(strResponse, m_MessageNamespace, _
                                                       m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                ' NACK
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

        Catch ex As Exception
            ' Any exception returns False.
            Return False
        End Try

        Return (True)
    End Function

    ''' <summary>
    ''' SNMP設定
    ''' </summary>
    Public Function GetNetworkSetting_Snmp() As Boolean
        ' RequestItem Snmp.
        Dim requestBody As String = _
                    String.Format("<AppReqGetDeviceInfoDetail>" & _
                                  "<RequestItem>Snmp</RequestItem>" & _
                                  "<OperatorInfo>" & _
                                      "<AuthKey>{0}</AuthKey>" & _
                                  "</OperatorInfo>" & _
                               "</AppReqGetDeviceInfoDetail>", _
                    m_AuthKey)

        Dim device As Integer = 0
        Dim eov As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_Snmp_In", requestBody)
            Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", device, eov, requestBody)
            myLogger.XmlLog("GetNetworkSetting_Snmp_Out", strResponse)
            ' Stored before branching.
            m_Response = strResponse

            ' return if ACK
            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                ' Fills the Snmp section of NetworkSetting.
                CMessageUtility.SetDeviceNetworkSetting_Snmp(strResponse, m_MessageNamespace, _
                                                       m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                ' NACK
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

        Catch ex As Exception
            ' m_Fault is untouched when an exception ends the call.
            Return False
        End Try

        Return (True)
    End Function

    ''' <summary>
    ''' リブートメッセージ送受信
    ''' </summary>
    Public Function RestartDeviceMessage() As Boolean

        ' Empty at first because it is assigned inside the nested Try; the early return there
        ' skips its use.
        Dim strResponse As String = String.Empty

        ' The reboot body adds m_LockKey after OperatorInfo; with keys A and L it is
        ' <AppReqReboot><OperatorInfo><AuthKey>A</AuthKey></OperatorInfo><LockKey>L</LockKey></AppReqReboot>.
        Dim requestBody As String = _
       String.Format("<AppReqReboot>" & _
                         "<OperatorInfo>" & _
                            "<AuthKey>{0}</AuthKey>" & _
                          "</OperatorInfo>" & _
                         "<LockKey>{1}</LockKey>" & _
                      "</AppReqReboot>", _
                  m_AuthKey, m_LockKey)

        Dim device As Integer = 0
        Dim eov As Integer = 0

        Try
            myLogger.XmlLog("RestartDevice_In", requestBody)

            ' The reboot timeout is set on the shared m_Req before sending, and the previous
            ' timeout is put back once the Request call has finished.
            Dim prevTimeout = m_Req.Timeout
            ' REBOOT_TIMEOUT is in force only for the single Request call below.
            m_Req.Timeout = REBOOT_TIMEOUT

            ' Wraps only the send, so transport exceptions are judged here and not by the outer
            ' Catch.
            Try
                strResponse = m_Req.Request("AppReqReboot", device, eov, requestBody)
            Catch ex As Exception
                ' Any exception from the send returns True: nothing is logged, m_Response keeps
                ' its old value and no ACK check runs.
                Return True
            Finally
                ' Runs on both the normal path and the Return True path, restoring m_Req's earlier
                ' timeout before later calls.
                m_Req.Timeout = prevTimeout
            End Try

            ' Reached only when Request returned without throwing.
            myLogger.XmlLog("RestartDevice_Out", strResponse)
            m_Response = strResponse

            ' return if ACK
            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
            Else
                ' NACK
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                ' An ACK falls through the empty Then branch to Return True; only a NACK stores
                ' the fault and calls GetOpenApiError.
                GetOpenApiError()
                Return False
            End If

        Catch ex As Exception
            ' Handles exceptions from logging, IsAck, GetFault or GetOpenApiError; send exceptions
            ' were already turned into True.
            Return (False)
        End Try
        ' Returns True after an ACK; the inner Catch returns True separately.
        Return (True)
    End Function


    ''' <summary>
    ''' TCP/IP基本 GET処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetNetworkSetting_TcpipGeneral() As Boolean
        ' RequestItem TcpipGeneral; with a key K the body ends in
        ' <AuthKey>K</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>.
        Dim requestBody As String = _
                    String.Format("<AppReqGetDeviceInfoDetail>" & _
                                  "<RequestItem>TcpipGeneral</RequestItem>" & _
                                  "<OperatorInfo>" & _
                                      "<AuthKey>{0}</AuthKey>" & _
                                  "</OperatorInfo>" & _
                               "</AppReqGetDeviceInfoDetail>", _
                    m_AuthKey)

        Dim device As Integer = 0
        Dim eov As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_TcpipGeneral_In", requestBody)
            Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", device, eov, requestBody)
            myLogger.XmlLog("GetNetworkSetting_TcpipGeneral_Out", strResponse)
            ' Kept before the ACK test.
            m_Response = strResponse

            ' return if ACK
            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                ' Copies the TcpipGeneral section into m_targetDevice's NetworkSetting.
                CMessageUtility.SetDeviceNetworkSetting_TcpipGeneral(strResponse, m_MessageNamespace, _
                                                     m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                ' NACK
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

        Catch ex As Exception
            ' False from an exception, leaving m_Fault as it was.
            Return False
        End Try

        Return (True)
    End Function

    ''' <summary>
    ''' ソケット割り当て数
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetNetworkSetting_TcpSocket() As Boolean
        ' RequestItem TcpSocket.
        Dim requestBody As String = _
                    String.Format("<AppReqGetDeviceInfoDetail>" & _
                                  "<RequestItem>TcpSocket</RequestItem>" & _
                                  "<OperatorInfo>" & _
                                      "<AuthKey>{0}</AuthKey>" & _
                                  "</OperatorInfo>" & _
                               "</AppReqGetDeviceInfoDetail>", _
                    m_AuthKey)

        Dim device As Integer = 0
        Dim eov As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_TcpSocket_In", requestBody)
            Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", device, eov, requestBody)
            myLogger.XmlLog("GetNetworkSetting_TcpSocket_Out", strResponse)
            ' Overwrites m_Response for the caller.
            m_Response = strResponse

            ' return if ACK
            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                ' Fills the TcpSocket part of the shared NetworkSetting on ACK.
                CMessageUtility.SetDeviceNetworkSetting_TcpSocket(strResponse, m_MessageNamespace, _
                                                  m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                ' NACK
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                ' m_Fault already holds this reply's fault when GetOpenApiError runs.
                GetOpenApiError()
                Return False
            End If

        Catch ex As Exception
            ' Any exception, from sending or parsing, yields False.
            Return False
        End Try

        Return (True)
    End Function


End Class
End Namespace
