' Pushes the target device's network settings to the device, one request item per method, through
' the AppReqSetDeviceInfoDetail operation or, for single sign-on, AppReqSetDevicePermanentSetting.
' Every method follows the same path: a CMessageUtility builder turns
' m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting into an XML fragment, String.Format
' wraps that fragment with m_AuthKey and m_LockKey into a request, m_Req.Request sends it, and
' IsAck on the reply decides the Boolean result. The methods share state with the rest of the
' partial class: they read m_targetDevice, m_AuthKey, m_LockKey and m_MessageNamespace, and they
' write m_Response and, on a negative reply, m_Fault before calling GetOpenApiError. None of them
' sets the keys or the namespace, so those must be in place before any of these calls. The methods
' never call one another, so a caller can run any subset in any order.
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.OpenAPISDK

Namespace SdkLibV55.ComSequence
Partial Public MustInherit Class CSdkSequence

    ''' <summary>
    ''' MailReceiveSmtp書込みシーケンス
    ''' </summary>
    Public Function WriteNetworkMailReceiveSmtp() As Boolean
        ' retry and interval go to m_Req.Request as zero and nothing in this method changes them;
        ' every writer in this file passes the same two zeros.
        Dim retry As Integer = 0
        Dim interval As Integer = 0
        Dim reqXml As String
        Dim xmlRequest As String
        Dim xmlResult As String
        Try

            ' The fragment is built only from DeviceData's NetworkSetting and the message
            ' namespace. This method adds no wrapper element around it, unlike the NetWare,
            ' RawPort, Snmp and TcpipGeneral writers, so the builder's output is placed directly
            ' after LockKey.
            reqXml = CMessageUtility.GetDeviceNetworkSetting_MailReceiveSmtp(
                m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting,
                m_MessageNamespace)
            ' String.Format inserts the auth key, the lock key and the fragment verbatim, with no
            ' escaping. Each value must therefore already be valid text for its place in the XML.
            xmlRequest = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>MailReceiveSmtp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                                       m_AuthKey,
                                       m_LockKey,
                                       reqXml)
            ' The request is logged before it is sent, so the outgoing XML is on record even when
            ' Request throws.
            myLogger.XmlLog("WriteNetworkMailReceiveSmtp_In", xmlRequest)
            ' Request returns the device's reply as a string. Its first argument names the same
            ' operation as the root element of xmlRequest, and every writer follows that pairing.
            xmlResult = m_Req.Request("AppReqSetDeviceInfoDetail", retry, interval, xmlRequest)
            myLogger.XmlLog("WriteNetworkMailReceiveSmtp_Out", xmlResult)
            ' The reply is stored before the ack test so callers can read it after either result.
            ' If Request throws, this line is never reached and m_Response keeps the reply from
            ' the previous call; the outer catch clears m_Fault.
            m_Response = xmlResult
            ' Only a reply for which IsAck returns True counts as success. Any other reply falls
            ' through to the fault handling below and ends in False.
            If CMessageUtility.IsAck(xmlResult, m_MessageNamespace) = True Then
                ' The summary log uses the tag WriteNetworkMailReceive, without Smtp, while the
                ' XML logs use WriteNetworkMailReceiveSmtp. A search of the logs for this method
                ' has to use both names.
                log("WriteNetworkMailReceive", True)
                Return True
            End If
            ' Fault extraction has its own Try, so a reply that GetFault or GetOpenApiError cannot
            ' handle still ends in a failure log and False rather than reaching the outer catch.
            ' If GetFault throws, m_Fault keeps its earlier value. If only GetOpenApiError throws,
            ' m_Fault already holds the new fault.
            Try
                m_Fault = CMessageUtility.GetFault(xmlResult, m_MessageNamespace)
                GetOpenApiError()
            Catch ex As Exception
            End Try
            ' The same failure entry is written whether or not fault extraction succeeded, so the
            ' log cannot show which case happened.
            log("WriteNetworkMailReceive", False)
            Return False
        Catch ex As Exception
            ' Clearing m_Fault here is specific to this method. The other writers in this file
            ' leave m_Fault as it was in their outer catch.
            m_Fault = Nothing
            ' Only this writer records the exception text. It uses the same _Out tag as a normal
            ' reply, so a reader of the log can tell a thrown error from a reply only by its
            ' content.
            myLogger.XmlLog("WriteNetworkMailReceiveSmtp_Out", ex.ToString())
            log("WriteNetworkMailReceive", False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' MailSend書込みシーケンス
    ''' </summary>
    Public Function WriteNetworkMailSend() As Boolean
        ' Runs the same sequence as WriteNetworkMailReceiveSmtp but with RequestItem MailSend. The
        ' fragment again goes in without a wrapper element.
        Dim retry As Integer = 0
        Dim interval As Integer = 0
        Dim reqXml As String
        Dim xmlRequest As String
        Dim xmlResult As String
        Try

            reqXml = CMessageUtility.GetDeviceNetworkSetting_MailSend(
               m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting,
               m_MessageNamespace)
            xmlRequest = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>MailSend</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                                       m_AuthKey,
                                       m_LockKey,
                                       reqXml)
            myLogger.XmlLog("WriteNetworkMailSend_In", xmlRequest)
            xmlResult = m_Req.Request("AppReqSetDeviceInfoDetail", retry, interval, xmlRequest)
            myLogger.XmlLog("WriteNetworkMailSend_Out", xmlResult)
            ' m_Response is assigned only after a reply arrives. If the builder, the format step
            ' or Request throws, the reply from an earlier call stays in m_Response.
            m_Response = xmlResult
            If CMessageUtility.IsAck(xmlResult, m_MessageNamespace) = True Then
                log("WriteNetworkMailSend", True)
                Return True
            End If
            Try
                m_Fault = CMessageUtility.GetFault(xmlResult, m_MessageNamespace)
                GetOpenApiError()
            Catch ex As Exception
            End Try
            log("WriteNetworkMailSend", False)
        Return False
        Catch ex As Exception
            ' Unlike the MailReceiveSmtp writer, this catch neither clears m_Fault nor logs the
            ' exception. After a thrown error, m_Fault and m_Response can therefore still describe
            ' an earlier call.
            log("WriteNetworkMailSend", False)
        Return False
        End Try
    End Function

    ''' <summary>
    ''' NetWare書込みシーケンス
    ''' </summary>
    Public Function WriteNetworkNetWare() As Boolean
        ' Same sequence with RequestItem NetWare. The request layout differs from the mail
        ' writers, as described at the format call.
        Dim retry As Integer = 0
        Dim interval As Integer = 0
        Dim reqXml As String
        Dim xmlRequest As String
        Dim xmlResult As String
        Try

            reqXml = CMessageUtility.GetDeviceNetworkSetting_NetWare(
                m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting,
                m_MessageNamespace)
            ' Here the format string itself wraps the builder's output in a NetWare element. The
            ' builder must therefore return only that element's content; adding the wrapper in
            ' both places would nest it twice.
            xmlRequest = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>NetWare</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NetWare>{2}</NetWare></AppReqSetDeviceInfoDetail>",
                                       m_AuthKey,
                                       m_LockKey,
                                       reqXml)

            myLogger.XmlLog("WriteNetworkNetWare_In", xmlRequest)
            xmlResult = m_Req.Request("AppReqSetDeviceInfoDetail", retry, interval, xmlRequest)
            myLogger.XmlLog("WriteNetworkNetWare_Out", xmlResult)
            m_Response = xmlResult
            If CMessageUtility.IsAck(xmlResult, m_MessageNamespace) = True Then
                log("WriteNetworkNetWare", True)
                Return True
            End If
            Try
                m_Fault = CMessageUtility.GetFault(xmlResult, m_MessageNamespace)
                GetOpenApiError()
            Catch ex As Exception
            End Try
            log("WriteNetworkNetWare", False)
        Return False
        Catch ex As Exception
            ' An exception leaves only the _In entry, if the format step was reached, and this
            ' summary entry, with no exception detail.
            log("WriteNetworkNetWare", False)
        Return False
        End Try
    End Function

    ''' <summary>
    ''' NetworkFax書込みシーケンス
    ''' </summary>
    Public Function WriteNetworkSetting_NetworkFax() As Boolean
        ' Unlike the other writers, this one never calls log, so neither success nor failure
        ' leaves a summary entry. Only the XmlLog lines, the Boolean result, m_Response and
        ' m_Fault record the outcome.
        Dim retry As Integer = 0
        Dim interval As Integer = 0
        Dim reqXml As String
        Dim xmlRequest As String
        Dim xmlResult As String
        Try
            reqXml = CMessageUtility.GetDeviceNetworkSetting_NetworkFax(
                m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting,
                m_MessageNamespace)
            ' RequestItem is NetworkFax and the fragment is inserted without a wrapper element.
            xmlRequest = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>NetworkFax</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                                       m_AuthKey,
                                       m_LockKey,
                                       reqXml)
            myLogger.XmlLog("WriteNetworkSetting_NetworkFax_In", xmlRequest)
            xmlResult = m_Req.Request("AppReqSetDeviceInfoDetail", retry, interval, xmlRequest)
            myLogger.XmlLog("WriteNetworkSetting_NetworkFax_Out", xmlResult)
            m_Response = xmlResult
            If CMessageUtility.IsAck(xmlResult, m_MessageNamespace) = True Then
            ' Success returns at once with no summary log, so an acknowledged fax write shows only
            ' as its _Out XML entry.
            Return True
            End If
            Try
                m_Fault = CMessageUtility.GetFault(xmlResult, m_MessageNamespace)
                GetOpenApiError()
            Catch ex As Exception
            End Try
        Return False
        Catch ex As Exception
        ' An exception returns False with nothing logged here. If the builder or String.Format
        ' threw, there is no log entry at all; if Request threw, only the _In entry exists.
        Return False
        End Try
    End Function

    ''' <summary>
    ''' Ntp書込みシーケンス
    ''' </summary>
    Public Function WriteNetworkNtp() As Boolean
        ' Same sequence with RequestItem Ntp. The fragment is unwrapped and the summary and XML
        ' logs share the tag WriteNetworkNtp.
        Dim retry As Integer = 0
        Dim interval As Integer = 0
        Dim reqXml As String
        Dim xmlRequest As String
        Dim xmlResult As String
        Try
            reqXml = CMessageUtility.GetDeviceNetworkSetting_Ntp(
                m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting,
                m_MessageNamespace)
            xmlRequest = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ntp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                                       m_AuthKey,
                                       m_LockKey,
                                       reqXml)
            myLogger.XmlLog("WriteNetworkNtp_In", xmlRequest)
            xmlResult = m_Req.Request("AppReqSetDeviceInfoDetail", retry, interval, xmlRequest)
            myLogger.XmlLog("WriteNetworkNtp_Out", xmlResult)
            m_Response = xmlResult
            If CMessageUtility.IsAck(xmlResult, m_MessageNamespace) = True Then
                log("WriteNetworkNtp", True)
                Return True
            End If
            Try
                m_Fault = CMessageUtility.GetFault(xmlResult, m_MessageNamespace)
                GetOpenApiError()
            Catch ex As Exception
            End Try
            log("WriteNetworkNtp", False)
        Return False
        Catch ex As Exception
            ' A thrown error leaves m_Fault and m_Response unchanged from any earlier call, as in
            ' the other writers except MailReceiveSmtp.
            log("WriteNetworkNtp", False)
        Return False
        End Try
    End Function

    ''' <summary>
    ''' OpenApi書込みシーケンス
    ''' </summary>
    Public Function WriteNetworkOpenApi() As Boolean
        ' Same sequence with RequestItem OpenApi, an unwrapped fragment and the tag
        ' WriteNetworkOpenApi for every log entry.
        Dim retry As Integer = 0
        Dim interval As Integer = 0
        Dim reqXml As String
        Dim xmlRequest As String
        Dim xmlResult As String
        Try
            reqXml = CMessageUtility.GetDeviceNetworkSetting_OpenApi(
                m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting,
                m_MessageNamespace)
            xmlRequest = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>OpenApi</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                                       m_AuthKey,
                                       m_LockKey,
                                       reqXml)
            myLogger.XmlLog("WriteNetworkOpenApi_In", xmlRequest)
            xmlResult = m_Req.Request("AppReqSetDeviceInfoDetail", retry, interval, xmlRequest)
            myLogger.XmlLog("WriteNetworkOpenApi_Out", xmlResult)
            m_Response = xmlResult
            If CMessageUtility.IsAck(xmlResult, m_MessageNamespace) = True Then
                log("WriteNetworkOpenApi", True)
                Return True
            End If
            Try
                ' GetOpenApiError runs only after the GetFault assignment has completed. If
                ' GetFault throws, GetOpenApiError is skipped for this reply.
                m_Fault = CMessageUtility.GetFault(xmlResult, m_MessageNamespace)
                GetOpenApiError()
            Catch ex As Exception
            End Try
            log("WriteNetworkOpenApi", False)
        Return False
        Catch ex As Exception
            log("WriteNetworkOpenApi", False)
        Return False
        End Try
    End Function

    ''' <summary>
    ''' RawPort書込みシーケンス
    ''' </summary>
    Public Function WriteNetworkRawPort() As Boolean
        ' Same sequence with RequestItem RawPort. Its request has the deepest nesting of any
        ' writer here.
        Dim retry As Integer = 0
        Dim interval As Integer = 0
        Dim reqXml As String
        Dim xmlRequest As String
        Dim xmlResult As String
        Try
            reqXml = CMessageUtility.GetDeviceNetworkSetting_RawPort(
                m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting,
                m_MessageNamespace)
            ' The fragment is wrapped twice, in RawPort and then PortInfoList. The builder must
            ' therefore return only what belongs inside PortInfoList.
            xmlRequest = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>RawPort</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><RawPort><PortInfoList>{2}</PortInfoList></RawPort></AppReqSetDeviceInfoDetail>",
                                       m_AuthKey,
                                       m_LockKey,
                                       reqXml)
            myLogger.XmlLog("WriteNetworkRawPort_In", xmlRequest)
            xmlResult = m_Req.Request("AppReqSetDeviceInfoDetail", retry, interval, xmlRequest)
            myLogger.XmlLog("WriteNetworkRawPort_Out", xmlResult)
            m_Response = xmlResult
            If CMessageUtility.IsAck(xmlResult, m_MessageNamespace) = True Then
                log("WriteNetworkRawPort", True)
                Return True
            End If
            Try
                m_Fault = CMessageUtility.GetFault(xmlResult, m_MessageNamespace)
                GetOpenApiError()
            Catch ex As Exception
            End Try
            log("WriteNetworkRawPort", False)
        Return False
        Catch ex As Exception
            log("WriteNetworkRawPort", False)
        Return False
        End Try
    End Function

    ''' <summary>
    ''' Slp書込みシーケンス
    ''' </summary>
    Public Function WriteNetworkSlp() As Boolean
        ' Same sequence with RequestItem Slp and an unwrapped fragment. All of its log entries use
        ' the tag WriteNetworkSlp.
        Dim retry As Integer = 0
        Dim interval As Integer = 0
        Dim reqXml As String
        Dim xmlRequest As String
        Dim xmlResult As String
        Try
            reqXml = CMessageUtility.GetDeviceNetworkSetting_Slp(
                m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting,
                m_MessageNamespace)
            xmlRequest = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Slp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                                       m_AuthKey,
                                       m_LockKey,
                                       reqXml)
            myLogger.XmlLog("WriteNetworkSlp_In", xmlRequest)
            xmlResult = m_Req.Request("AppReqSetDeviceInfoDetail", retry, interval, xmlRequest)
            myLogger.XmlLog("WriteNetworkSlp_Out", xmlResult)
            m_Response = xmlResult
            If CMessageUtility.IsAck(xmlResult, m_MessageNamespace) = True Then
                log("WriteNetworkSlp", True)
                Return True
            End If
            Try
                m_Fault = CMessageUtility.GetFault(xmlResult, m_MessageNamespace)
                GetOpenApiError()
            Catch ex As Exception
            End Try
            log("WriteNetworkSlp", False)
        Return False
        Catch ex As Exception
            log("WriteNetworkSlp", False)
        Return False
        End Try
    End Function

    ''' <summary>
    ''' Smime書込みシーケンス
    ''' </summary>
    Public Function WriteNetworkSmime() As Boolean
        ' Same sequence with RequestItem Smime. It is one of two writers whose builder also reads
        ' the permanent security settings.
        Dim retry As Integer = 0
        Dim interval As Integer = 0
        Dim reqXml As String
        Dim xmlRequest As String
        Dim xmlResult As String
        Try
            ' Besides the network settings, the builder receives IsPkiMode from
            ' PermanentSetting.Security. The fragment sent can therefore change with that flag
            ' even when the network settings themselves are unchanged.
            reqXml = CMessageUtility.GetDeviceNetworkSetting_Smime(
                m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting,
                m_MessageNamespace,
                 m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode)
            xmlRequest = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Smime</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                                       m_AuthKey,
                                       m_LockKey,
                                       reqXml)
            myLogger.XmlLog("WriteNetworkSmime_In", xmlRequest)
            xmlResult = m_Req.Request("AppReqSetDeviceInfoDetail", retry, interval, xmlRequest)
            myLogger.XmlLog("WriteNetworkSmime_Out", xmlResult)
            m_Response = xmlResult
            If CMessageUtility.IsAck(xmlResult, m_MessageNamespace) = True Then
                log("WriteNetworkSmime", True)
                Return True
            End If
            Try
                m_Fault = CMessageUtility.GetFault(xmlResult, m_MessageNamespace)
                GetOpenApiError()
            Catch ex As Exception
            End Try
            log("WriteNetworkSmime", False)
        Return False
        Catch ex As Exception
            log("WriteNetworkSmime", False)
        Return False
        End Try
    End Function

    ''' <summary>
    ''' SnmpSetting書込みシーケンス
    ''' </summary>
    Public Function WriteNetworkSnmpSetting() As Boolean
        ' Same sequence, but the RequestItem is Snmp even though the method and its log tags say
        ' SnmpSetting.
        Dim retry As Integer = 0
        Dim interval As Integer = 0
        Dim reqXml As String
        Dim xmlRequest As String
        Dim xmlResult As String
        Try
            ' The builder also receives the result of IsSerurityLevelHigh() from
            ' PermanentSetting.Security. The same SNMP settings can therefore produce a different
            ' fragment when that result changes.
            reqXml = CMessageUtility.GetDeviceNetworkSetting_Snmp(
                m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting,
                m_MessageNamespace,
                 m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh())
            ' The format string wraps the fragment in an Snmp element, so the builder must return
            ' only that element's content.
            xmlRequest = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Snmp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Snmp>{2}</Snmp></AppReqSetDeviceInfoDetail>",
                                       m_AuthKey,
                                       m_LockKey,
                                       reqXml)

            myLogger.XmlLog("WriteNetworkSnmpSetting_In", xmlRequest)
            xmlResult = m_Req.Request("AppReqSetDeviceInfoDetail", retry, interval, xmlRequest)
            myLogger.XmlLog("WriteNetworkSnmpSetting_Out", xmlResult)
            m_Response = xmlResult
            If CMessageUtility.IsAck(xmlResult, m_MessageNamespace) = True Then
                log("WriteNetworkSnmpSetting", True)
                Return True
            End If
            Try
                m_Fault = CMessageUtility.GetFault(xmlResult, m_MessageNamespace)
                GetOpenApiError()
            Catch ex As Exception
            End Try
            log("WriteNetworkSnmpSetting", False)
        Return False
        Catch ex As Exception
            log("WriteNetworkSnmpSetting", False)
        Return False
        End Try
    End Function

    ''' <summary>
    ''' TcpipGeneral書込みシーケンス
    ''' </summary>
    Public Function WriteNetworkTcpipGeneral() As Boolean
        ' Same sequence with RequestItem TcpipGeneral. Its builder reads two settings sources, not
        ' one.
        Dim retry As Integer = 0
        Dim interval As Integer = 0
        Dim reqXml As String
        Dim xmlRequest As String
        Dim xmlResult As String
        Try
            ' The builder receives DeviceData's NetworkSetting and, as a third argument, whatever
            ' Copy() returns for DeviceDataB02's NetworkSetting. It does not receive
            ' DeviceDataB02's object itself, which is what the IPSecPolicy variant passes.
            reqXml = CMessageUtility.GetDeviceNetworkSetting_TcpipGeneral(
                m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting,
                m_MessageNamespace,
                m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Copy())
            ' The format string wraps the fragment in a TcpipGeneral element, and
            ' WriteNetworkTcpipGeneral_IPSecPolicy uses the identical layout.
            xmlRequest = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>TcpipGeneral</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><TcpipGeneral>{2}</TcpipGeneral></AppReqSetDeviceInfoDetail>",
                                       m_AuthKey,
                                       m_LockKey,
                                       reqXml)
            myLogger.XmlLog("WriteNetworkTcpipGeneral_In", xmlRequest)
            xmlResult = m_Req.Request("AppReqSetDeviceInfoDetail", retry, interval, xmlRequest)
            myLogger.XmlLog("WriteNetworkTcpipGeneral_Out", xmlResult)
            m_Response = xmlResult
            If CMessageUtility.IsAck(xmlResult, m_MessageNamespace) = True Then
                log("WriteNetworkTcpipGeneral", True)
                Return True
            End If
            Try
                m_Fault = CMessageUtility.GetFault(xmlResult, m_MessageNamespace)
                GetOpenApiError()
            Catch ex As Exception
            End Try
            log("WriteNetworkTcpipGeneral", False)
        Return False
        Catch ex As Exception
            log("WriteNetworkTcpipGeneral", False)
        Return False
        End Try
    End Function

    ''' <summary>
    ''' TcpipGeneral_IPSecPolicy書込みシーケンス
    ''' </summary>
    Public Function WriteNetworkTcpipGeneral_IPSecPolicy() As Boolean
        ' Sends a TcpipGeneral write whose content comes from a different builder,
        ' GetDeviceNetworkSetting_TcpipGeneral_IPSecPolicy.
        Dim retry As Integer = 0
        Dim interval As Integer = 0
        Dim reqXml As String
        Dim xmlRequest As String
        Dim xmlResult As String
        Try
            ' DeviceDataB02's NetworkSetting is passed directly here, without the Copy() call made
            ' by WriteNetworkTcpipGeneral.
            reqXml = CMessageUtility.GetDeviceNetworkSetting_TcpipGeneral_IPSecPolicy(
                m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting,
                m_MessageNamespace,
                m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            ' The RequestItem and wrapper are the same as in WriteNetworkTcpipGeneral, so the
            ' device receives both as a TcpipGeneral write; only the fragment differs.
            xmlRequest = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>TcpipGeneral</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><TcpipGeneral>{2}</TcpipGeneral></AppReqSetDeviceInfoDetail>",
                                       m_AuthKey,
                                       m_LockKey,
                                       reqXml)
            ' Every log tag here, XML and summary alike, is the same as in
            ' WriteNetworkTcpipGeneral. Entries from the two methods cannot be told apart by tag,
            ' only by their XML content.
            myLogger.XmlLog("WriteNetworkTcpipGeneral_In", xmlRequest)
            xmlResult = m_Req.Request("AppReqSetDeviceInfoDetail", retry, interval, xmlRequest)
            myLogger.XmlLog("WriteNetworkTcpipGeneral_Out", xmlResult)
            m_Response = xmlResult
            If CMessageUtility.IsAck(xmlResult, m_MessageNamespace) = True Then
                log("WriteNetworkTcpipGeneral", True)
                Return True
            End If
            Try
                m_Fault = CMessageUtility.GetFault(xmlResult, m_MessageNamespace)
                GetOpenApiError()
            Catch ex As Exception
            End Try
            log("WriteNetworkTcpipGeneral", False)
            Return False
        Catch ex As Exception
            log("WriteNetworkTcpipGeneral", False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' TcpSocket書込みシーケンス
    ''' </summary>
    Public Function WriteNetworkTcpSocket() As Boolean
        ' Same sequence with RequestItem TcpSocket and an unwrapped fragment. Its log tags match
        ' the method name.
        Dim retry As Integer = 0
        Dim interval As Integer = 0
        Dim reqXml As String
        Dim xmlRequest As String
        Dim xmlResult As String
        Try
            reqXml = CMessageUtility.GetDeviceNetworkSetting_TcpSocket(
                m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting,
                m_MessageNamespace)
            xmlRequest = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>TcpSocket</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                                       m_AuthKey,
                                       m_LockKey,
                                       reqXml)
            myLogger.XmlLog("WriteNetworkTcpSocket_In", xmlRequest)
            xmlResult = m_Req.Request("AppReqSetDeviceInfoDetail", retry, interval, xmlRequest)
            myLogger.XmlLog("WriteNetworkTcpSocket_Out", xmlResult)
            m_Response = xmlResult
            If CMessageUtility.IsAck(xmlResult, m_MessageNamespace) = True Then
                log("WriteNetworkTcpSocket", True)
                Return True
            End If
            Try
                m_Fault = CMessageUtility.GetFault(xmlResult, m_MessageNamespace)
                GetOpenApiError()
            Catch ex As Exception
            End Try
            log("WriteNetworkTcpSocket", False)
        Return False
        Catch ex As Exception
            log("WriteNetworkTcpSocket", False)
        Return False
        End Try
    End Function

    ''' <summary>
    ''' WebService書込みシーケンス
    ''' </summary>
    Public Function WriteNetworkWebService() As Boolean
        ' Same sequence with RequestItem WebService and an unwrapped fragment. Its log tags match
        ' the method name.
        Dim retry As Integer = 0
        Dim interval As Integer = 0
        Dim reqXml As String
        Dim xmlRequest As String
        Dim xmlResult As String
        Try
            reqXml = CMessageUtility.GetDeviceNetworkSetting_WebService(
                m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting,
                m_MessageNamespace)
            xmlRequest = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>WebService</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                                       m_AuthKey,
                                       m_LockKey,
                                       reqXml)
            myLogger.XmlLog("WriteNetworkWebService_In", xmlRequest)
            xmlResult = m_Req.Request("AppReqSetDeviceInfoDetail", retry, interval, xmlRequest)
            myLogger.XmlLog("WriteNetworkWebService_Out", xmlResult)
            m_Response = xmlResult
            If CMessageUtility.IsAck(xmlResult, m_MessageNamespace) = True Then
                log("WriteNetworkWebService", True)
                Return True
            End If
            Try
                m_Fault = CMessageUtility.GetFault(xmlResult, m_MessageNamespace)
                GetOpenApiError()
            Catch ex As Exception
            End Try
            log("WriteNetworkWebService", False)
        Return False
        Catch ex As Exception
            log("WriteNetworkWebService", False)
        Return False
        End Try
    End Function

    ''' <summary>
    ''' SingleSignOn書込みシーケンス
    ''' </summary>
    Public Function WriteNetworkSingleSignOnService() As Boolean
        ' The settings come from NetworkSetting, like every other writer here, but the request
        ' goes to AppReqSetDevicePermanentSetting. That name appears both as the root element and
        ' as Request's first argument.
        Dim retry As Integer = 0
        Dim interval As Integer = 0
        Dim reqXml As String
        Dim xmlRequest As String
        Dim xmlResult As String
        Try
            reqXml = CMessageUtility.GetDeviceNetworkSetting_SingleSignOnService(
                m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting,
                m_MessageNamespace)
            ' RequestItem is SingleSignOnService and the fragment is inserted without a wrapper
            ' element.
            xmlRequest = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>SingleSignOnService</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>",
                                       m_AuthKey,
                                       m_LockKey,
                                       reqXml)
            myLogger.XmlLog("WriteNetworkSingleSignOnService_In", xmlRequest)
            xmlResult = m_Req.Request("AppReqSetDevicePermanentSetting", retry, interval, xmlRequest)
            myLogger.XmlLog("WriteNetworkSingleSignOnService_Out", xmlResult)
            m_Response = xmlResult
            If CMessageUtility.IsAck(xmlResult, m_MessageNamespace) = True Then
                log("WriteNetworkSingleSignOnService", True)
                Return True
            End If
            ' GetFault and GetOpenApiError have no Try of their own here, so if either throws, the
            ' outer catch handles it. The result is still False, but m_Fault already holds the new
            ' fault if only GetOpenApiError threw.
            m_Fault = CMessageUtility.GetFault(xmlResult, m_MessageNamespace)
            GetOpenApiError()
            log("WriteNetworkSingleSignOnService", False)
            Return False
        Catch ex As Exception
            ' A failed send and a failed fault parse both end here with the same summary entry and
            ' no exception detail, so the log cannot show which one happened.
            log("WriteNetworkSingleSignOnService", False)
            Return False
        End Try
    End Function
End Class
End Namespace
