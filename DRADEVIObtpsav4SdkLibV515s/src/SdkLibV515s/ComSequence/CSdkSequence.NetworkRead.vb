' Reads one block of a device's network settings per call, such as AppleTalk, FTP, LDAP or mail,
' and stores the parsed result on the target device object. Every method builds the same
' AppReqGetDeviceInfoDetail XML message, which differs only in its RequestItem text, and adds the
' shared m_AuthKey. It sends the message through m_Req.Request and logs both the request and the
' reply. On an acknowledgement, the matching CMessageUtility setter writes into
' m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting. Otherwise the fault goes to
' m_Fault and GetOpenApiError is called. No method calls another, but all of them overwrite the
' same m_Response and m_Fault fields.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Logger
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV515s.ComSequence

Partial Public MustInherit Class CSdkSequence

    ''' <summary>
    ''' Networkのデバイス情報の取得/更新：AppleTalkのパラメータ取得用メソッド
    ''' </summary>
    ''' <returns>取得処理結果（true：成功/false：失敗）</returns>
    ''' <remarks></remarks>
    Public Function GetNetworkSetting_AppleTalk() As Boolean
        ' strRes stays unassigned until m_Req.Request returns; if that call throws, control jumps
        ' straight to the Catch and the variable is never read.
        Dim strReq As String
        Dim strRes As String
        Dim timeout As Integer

        ' The message is built by plain concatenation in a fixed order: root element, one
        ' RequestItem naming the block, then OperatorInfo with the key. Here it yields
        ' <AppReqGetDeviceInfoDetail><RequestItem>AppleTalk</RequestItem><OperatorInfo><AuthKey>key</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>.
        strReq = ""
        strReq = strReq & "<AppReqGetDeviceInfoDetail>"
        strReq = strReq & "<RequestItem>"
        strReq = strReq & "AppleTalk"
        strReq = strReq & "</RequestItem>"
        strReq = strReq & "<OperatorInfo>"
        ' m_AuthKey is read from the shared field each time the method runs and inserted verbatim,
        ' so whatever it holds at that moment is what the device receives.
        strReq = strReq & "<AuthKey>" & m_AuthKey & "</AuthKey>"
        strReq = strReq & "</OperatorInfo>"
        strReq = strReq & "</AppReqGetDeviceInfoDetail>"

        ' Both timeout and retry are passed to m_Req.Request as 0; what that value means is
        ' decided inside Request.
        timeout = 0
        Dim retry As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_AppleTalk_In", strReq)
            ' The first argument repeats the root element name of the request body, and the reply
            ' comes back as a plain string for the checks below.
            strRes = m_Req.Request("AppReqGetDeviceInfoDetail", timeout, retry, strReq)
            myLogger.XmlLog("GetNetworkSetting_AppleTalk_Out", strRes)
            ' The raw reply is kept before it is checked, so callers can inspect it after both an
            ' acknowledgement and a fault. If Request throws, this line is skipped and m_Response
            ' keeps the reply of the previous call.
            m_Response = strRes
            If (CMessageUtility.IsAck(strRes, m_MessageNamespace)) Then
                ' The parsed values go into the NetworkSetting object reached through
                ' m_targetDevice. If any link in that chain is Nothing, the NullReferenceException
                ' is caught below and the method returns False even though the device
                ' acknowledged.
                CMessageUtility.SetDeviceNetworkSetting_Appletalk(strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                ' m_Fault is assigned before GetOpenApiError runs, so the fault from this very
                ' reply is already in place during that call.
                m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            ' Any exception ends here as False without setting m_Fault, whether it comes from the
            ' request, the logging, the parsing or GetOpenApiError. In that case m_Fault may still
            ' hold a fault from an earlier call.
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Networkのデバイス情報の取得/更新：Bonjourのパラメータ取得用メソッド
    ''' </summary>
    ''' <returns>取得処理結果（true：成功/false：失敗）</returns>
    ''' <remarks></remarks>
    Public Function GetNetworkSetting_Bonjour() As Boolean
        Dim strReq As String
        Dim strRes As String
        Dim timeout As Integer

        strReq = ""
        strReq = strReq & "<AppReqGetDeviceInfoDetail>"
        strReq = strReq & "<RequestItem>"
        ' Only this item text, the two log tags and the setter differ from the AppleTalk method;
        ' the rest of the message and the flow are identical.
        strReq = strReq & "Bonjour"
        strReq = strReq & "</RequestItem>"
        strReq = strReq & "<OperatorInfo>"
        strReq = strReq & "<AuthKey>" & m_AuthKey & "</AuthKey>"
        strReq = strReq & "</OperatorInfo>"
        strReq = strReq & "</AppReqGetDeviceInfoDetail>"

        timeout = 0
        Dim retry As Integer = 0

        Try
            ' The _In and _Out tags pair each request with its reply in the XML log; the _Out
            ' entry is never written when Request throws.
            myLogger.XmlLog("GetNetworkSetting_Bonjour_In", strReq)
            strRes = m_Req.Request("AppReqGetDeviceInfoDetail", timeout, retry, strReq)
            myLogger.XmlLog("GetNetworkSetting_Bonjour_Out", strRes)
            m_Response = strRes
            ' IsAck decides the outcome from the reply text and m_MessageNamespace alone; any
            ' reply it rejects goes to the fault branch.
            If (CMessageUtility.IsAck(strRes, m_MessageNamespace)) Then
                CMessageUtility.SetDeviceNetworkSetting_Bonjour(strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            ' True is reached only after an acknowledged reply was parsed without an exception.
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Networkのデバイス情報の取得/更新：Filteringのパラメータ取得用メソッド
    ''' </summary>
    ''' <returns>取得処理結果（true：成功/false：失敗）</returns>
    ''' <remarks></remarks>
    Public Function GetNetworkSetting_Filtering() As Boolean
        Dim strReq As String
        Dim strRes As String
        Dim timeout As Integer

        strReq = ""
        strReq = strReq & "<AppReqGetDeviceInfoDetail>"
        strReq = strReq & "<RequestItem>"
        ' The device is told which block to return only through this RequestItem text; the message
        ' type is the same one used for every other block.
        strReq = strReq & "Filtering"
        strReq = strReq & "</RequestItem>"
        strReq = strReq & "<OperatorInfo>"
        strReq = strReq & "<AuthKey>" & m_AuthKey & "</AuthKey>"
        strReq = strReq & "</OperatorInfo>"
        strReq = strReq & "</AppReqGetDeviceInfoDetail>"

        timeout = 0
        Dim retry As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_Filtering_In", strReq)
            strRes = m_Req.Request("AppReqGetDeviceInfoDetail", timeout, retry, strReq)
            myLogger.XmlLog("GetNetworkSetting_Filtering_Out", strRes)
            ' Because the reply is stored first, an exception thrown while parsing on the next
            ' line still leaves this Filtering reply in m_Response for diagnosis.
            m_Response = strRes
            If (CMessageUtility.IsAck(strRes, m_MessageNamespace)) Then
                CMessageUtility.SetDeviceNetworkSetting_Filtering(strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                ' GetFault reads the fault out of the same reply, using the same namespace that
                ' IsAck used.
                m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            ' Exceptions are swallowed without logging, so the XmlLog entries are the only trace
            ' of how far the call got. For example, an _In entry with no matching _Out entry means
            ' Request itself failed.
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Networkのデバイス情報の取得/更新：FtpClientのパラメータ取得用メソッド
    ''' </summary>
    ''' <returns>取得処理結果（true：成功/false：失敗）</returns>
    ''' <remarks></remarks>
    Public Function GetNetworkSetting_FtpClient() As Boolean
        Dim strReq As String
        Dim strRes As String
        Dim timeout As Integer

        strReq = ""
        strReq = strReq & "<AppReqGetDeviceInfoDetail>"
        strReq = strReq & "<RequestItem>"
        ' FtpClient and Ftpd are separate items with separate setters, so reading both needs two
        ' calls and two round trips.
        strReq = strReq & "FtpClient"
        strReq = strReq & "</RequestItem>"
        strReq = strReq & "<OperatorInfo>"
        strReq = strReq & "<AuthKey>" & m_AuthKey & "</AuthKey>"
        strReq = strReq & "</OperatorInfo>"
        strReq = strReq & "</AppReqGetDeviceInfoDetail>"

        timeout = 0
        Dim retry As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_FtpClient_In", strReq)
            strRes = m_Req.Request("AppReqGetDeviceInfoDetail", timeout, retry, strReq)
            myLogger.XmlLog("GetNetworkSetting_FtpClient_Out", strRes)
            m_Response = strRes
            ' The setter is reached only in this branch, so a rejected reply writes nothing to
            ' NetworkSetting, and values stored by earlier calls are left as they were.
            If (CMessageUtility.IsAck(strRes, m_MessageNamespace)) Then
                CMessageUtility.SetDeviceNetworkSetting_FtpClient(strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                GetOpenApiError()
                ' This is the only path that both returns False and leaves a fault from the
                ' current reply in m_Fault.
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Networkのデバイス情報の取得/更新：Ftpdのパラメータ取得用メソッド
    ''' </summary>
    ''' <returns>取得処理結果（true：成功/false：失敗）</returns>
    ''' <remarks></remarks>
    Public Function GetNetworkSetting_Ftpd() As Boolean
        Dim strReq As String
        Dim strRes As String
        ' timeout is declared without a value and set to 0 just before use, while retry is
        ' declared and set in one step; both end up as 0.
        Dim timeout As Integer

        strReq = ""
        strReq = strReq & "<AppReqGetDeviceInfoDetail>"
        strReq = strReq & "<RequestItem>"
        strReq = strReq & "Ftpd"
        strReq = strReq & "</RequestItem>"
        strReq = strReq & "<OperatorInfo>"
        strReq = strReq & "<AuthKey>" & m_AuthKey & "</AuthKey>"
        strReq = strReq & "</OperatorInfo>"
        strReq = strReq & "</AppReqGetDeviceInfoDetail>"

        timeout = 0
        Dim retry As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_Ftpd_In", strReq)
            ' The message name handed to Request equals the root element written above; both are
            ' AppReqGetDeviceInfoDetail.
            strRes = m_Req.Request("AppReqGetDeviceInfoDetail", timeout, retry, strReq)
            myLogger.XmlLog("GetNetworkSetting_Ftpd_Out", strRes)
            m_Response = strRes
            If (CMessageUtility.IsAck(strRes, m_MessageNamespace)) Then
                ' Like every setter in this file, the Ftpd setter takes the reply, the namespace
                ' and the shared NetworkSetting object.
                CMessageUtility.SetDeviceNetworkSetting_Ftpd(strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Networkのデバイス情報の取得/更新：Ippのパラメータ取得用メソッド
    ''' </summary>
    ''' <returns>取得処理結果（true：成功/false：失敗）</returns>
    ''' <remarks></remarks>
    Public Function GetNetworkSetting_Ipp() As Boolean
        Dim strReq As String
        Dim strRes As String
        Dim timeout As Integer

        strReq = ""
        strReq = strReq & "<AppReqGetDeviceInfoDetail>"
        strReq = strReq & "<RequestItem>"
        ' The item text is case-sensitive as written here and goes to the device unchanged.
        strReq = strReq & "Ipp"
        strReq = strReq & "</RequestItem>"
        strReq = strReq & "<OperatorInfo>"
        strReq = strReq & "<AuthKey>" & m_AuthKey & "</AuthKey>"
        strReq = strReq & "</OperatorInfo>"
        strReq = strReq & "</AppReqGetDeviceInfoDetail>"

        timeout = 0
        Dim retry As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_Ipp_In", strReq)
            strRes = m_Req.Request("AppReqGetDeviceInfoDetail", timeout, retry, strReq)
            myLogger.XmlLog("GetNetworkSetting_Ipp_Out", strRes)
            m_Response = strRes
            If (CMessageUtility.IsAck(strRes, m_MessageNamespace)) Then
                ' True from this method means the Ipp values have been written to NetworkSetting.
                ' False alone does not show whether the device refused or an exception occurred;
                ' only m_Response and the log entries can tell these apart.
                CMessageUtility.SetDeviceNetworkSetting_Ipp(strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Networkのデバイス情報の取得/更新：Httpのパラメータ取得用メソッド
    ''' </summary>
    ''' <returns>取得処理結果（true：成功/false：失敗）</returns>
    ''' <remarks></remarks>
    Public Function GetNetworkSetting_Http() As Boolean
        Dim strReq As String
        Dim strRes As String
        Dim timeout As Integer

        strReq = ""
        strReq = strReq & "<AppReqGetDeviceInfoDetail>"
        strReq = strReq & "<RequestItem>"
        strReq = strReq & "Http"
        strReq = strReq & "</RequestItem>"
        strReq = strReq & "<OperatorInfo>"
        strReq = strReq & "<AuthKey>" & m_AuthKey & "</AuthKey>"
        strReq = strReq & "</OperatorInfo>"
        strReq = strReq & "</AppReqGetDeviceInfoDetail>"

        timeout = 0
        Dim retry As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_Http_In", strReq)
            strRes = m_Req.Request("AppReqGetDeviceInfoDetail", timeout, retry, strReq)
            ' The reply is logged before the acknowledgement check, so fault replies for Http
            ' appear in the log just like successful ones.
            myLogger.XmlLog("GetNetworkSetting_Http_Out", strRes)
            m_Response = strRes
            If (CMessageUtility.IsAck(strRes, m_MessageNamespace)) Then
                CMessageUtility.SetDeviceNetworkSetting_Http(strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                ' GetOpenApiError runs for every reply that is not acknowledged; an exception
                ' thrown inside it is still caught below and turns into False.
                m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Networkのデバイス情報の取得/更新：Ldapのパラメータ取得用メソッド
    ''' </summary>
    ''' <returns>取得処理結果（true：成功/false：失敗）</returns>
    ''' <remarks></remarks>
    Public Function GetNetworkSetting_Ldap() As Boolean
        Dim strReq As String
        Dim strRes As String
        Dim timeout As Integer

        strReq = ""
        strReq = strReq & "<AppReqGetDeviceInfoDetail>"
        strReq = strReq & "<RequestItem>"
        ' The requested block is named only here; the method name, the log tags and the setter
        ' must be changed together with this text to stay consistent.
        strReq = strReq & "Ldap"
        strReq = strReq & "</RequestItem>"
        strReq = strReq & "<OperatorInfo>"
        strReq = strReq & "<AuthKey>" & m_AuthKey & "</AuthKey>"
        strReq = strReq & "</OperatorInfo>"
        strReq = strReq & "</AppReqGetDeviceInfoDetail>"

        timeout = 0
        Dim retry As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_Ldap_In", strReq)
            strRes = m_Req.Request("AppReqGetDeviceInfoDetail", timeout, retry, strReq)
            myLogger.XmlLog("GetNetworkSetting_Ldap_Out", strRes)
            m_Response = strRes
            If (CMessageUtility.IsAck(strRes, m_MessageNamespace)) Then
                ' Parsing runs only after IsAck accepts the reply, so the Ldap setter never
                ' receives a fault reply.
                CMessageUtility.SetDeviceNetworkSetting_Ldap(strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Networkのデバイス情報の取得/更新：Lprのパラメータ取得用メソッド
    ''' </summary>
    ''' <returns>取得処理結果（true：成功/false：失敗）</returns>
    ''' <remarks></remarks>
    Public Function GetNetworkSetting_Lpr() As Boolean
        Dim strReq As String
        Dim strRes As String
        Dim timeout As Integer

        strReq = ""
        strReq = strReq & "<AppReqGetDeviceInfoDetail>"
        strReq = strReq & "<RequestItem>"
        strReq = strReq & "Lpr"
        strReq = strReq & "</RequestItem>"
        strReq = strReq & "<OperatorInfo>"
        strReq = strReq & "<AuthKey>" & m_AuthKey & "</AuthKey>"
        strReq = strReq & "</OperatorInfo>"
        strReq = strReq & "</AppReqGetDeviceInfoDetail>"

        timeout = 0
        Dim retry As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_Lpr_In", strReq)
            strRes = m_Req.Request("AppReqGetDeviceInfoDetail", timeout, retry, strReq)
            myLogger.XmlLog("GetNetworkSetting_Lpr_Out", strRes)
            ' m_Response is shared, so the next call to any method in this file overwrites this
            ' Lpr reply; read it before issuing another request.
            m_Response = strRes
            If (CMessageUtility.IsAck(strRes, m_MessageNamespace)) Then
                CMessageUtility.SetDeviceNetworkSetting_Lpr(strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Networkのデバイス情報の取得/更新：MailReceiveのパラメータ取得用メソッド
    ''' </summary>
    ''' <returns>取得処理結果（true：成功/false：失敗）</returns>
    ''' <remarks></remarks>
    Public Function GetNetworkSetting_MailReceive() As Boolean
        Dim strReq As String
        Dim strRes As String
        Dim timeout As Integer

        strReq = ""
        strReq = strReq & "<AppReqGetDeviceInfoDetail>"
        strReq = strReq & "<RequestItem>"
        ' Each method sends exactly one RequestItem, so MailReceive and MailReceiveSmtp are
        ' fetched by separate requests and parsed by separate setters.
        strReq = strReq & "MailReceive"
        strReq = strReq & "</RequestItem>"
        strReq = strReq & "<OperatorInfo>"
        strReq = strReq & "<AuthKey>" & m_AuthKey & "</AuthKey>"
        strReq = strReq & "</OperatorInfo>"
        strReq = strReq & "</AppReqGetDeviceInfoDetail>"

        timeout = 0
        Dim retry As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_MailReceive_In", strReq)
            strRes = m_Req.Request("AppReqGetDeviceInfoDetail", timeout, retry, strReq)
            myLogger.XmlLog("GetNetworkSetting_MailReceive_Out", strRes)
            m_Response = strRes
            If (CMessageUtility.IsAck(strRes, m_MessageNamespace)) Then
                CMessageUtility.SetDeviceNetworkSetting_MailReceive(strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Networkのデバイス情報の取得/更新：MailReceiveSmtpのパラメータ取得用メソッド
    ''' </summary>
    ''' <returns>取得処理結果（true：成功/false：失敗）</returns>
    ''' <remarks></remarks>
    Public Function GetNetworkSetting_MailReceiveSmtp() As Boolean
        Dim strReq As String
        Dim strRes As String
        Dim timeout As Integer

        strReq = ""
        strReq = strReq & "<AppReqGetDeviceInfoDetail>"
        strReq = strReq & "<RequestItem>"
        strReq = strReq & "MailReceiveSmtp"
        strReq = strReq & "</RequestItem>"
        strReq = strReq & "<OperatorInfo>"
        strReq = strReq & "<AuthKey>" & m_AuthKey & "</AuthKey>"
        strReq = strReq & "</OperatorInfo>"
        strReq = strReq & "</AppReqGetDeviceInfoDetail>"

        timeout = 0
        Dim retry As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_MailReceiveSmtp_In", strReq)
            strRes = m_Req.Request("AppReqGetDeviceInfoDetail", timeout, retry, strReq)
            myLogger.XmlLog("GetNetworkSetting_MailReceiveSmtp_Out", strRes)
            ' The reply is kept even when the Smtp block is rejected, so the fault text can be
            ' read from m_Response as well as from m_Fault.
            m_Response = strRes
            If (CMessageUtility.IsAck(strRes, m_MessageNamespace)) Then
                CMessageUtility.SetDeviceNetworkSetting_MailReceiveSmtp(strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Networkのデバイス情報の取得/更新：MailSendのパラメータ取得用メソッド
    ''' </summary>
    ''' <returns>取得処理結果（true：成功/false：失敗）</returns>
    ''' <remarks></remarks>
    Public Function GetNetworkSetting_MailSend() As Boolean
        Dim strReq As String
        Dim strRes As String
        Dim timeout As Integer

        strReq = ""
        strReq = strReq & "<AppReqGetDeviceInfoDetail>"
        strReq = strReq & "<RequestItem>"
        ' MailSend uses the same envelope as the receive items; only this text selects the
        ' send-side block.
        strReq = strReq & "MailSend"
        strReq = strReq & "</RequestItem>"
        strReq = strReq & "<OperatorInfo>"
        strReq = strReq & "<AuthKey>" & m_AuthKey & "</AuthKey>"
        strReq = strReq & "</OperatorInfo>"
        strReq = strReq & "</AppReqGetDeviceInfoDetail>"

        timeout = 0
        Dim retry As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_MailSend_In", strReq)
            strRes = m_Req.Request("AppReqGetDeviceInfoDetail", timeout, retry, strReq)
            myLogger.XmlLog("GetNetworkSetting_MailSend_Out", strRes)
            m_Response = strRes
            If (CMessageUtility.IsAck(strRes, m_MessageNamespace)) Then
                CMessageUtility.SetDeviceNetworkSetting_MailSend(strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                GetOpenApiError()
                ' After a refusal, the caller gets only False; details of the refusal are left in
                ' m_Fault and in whatever GetOpenApiError records.
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Networkのデバイス情報の取得/更新：NetWareのパラメータ取得用メソッド
    ''' </summary>
    ''' <returns>取得処理結果（true：成功/false：失敗）</returns>
    ''' <remarks></remarks>
    Public Function GetNetworkSetting_NetWare() As Boolean
        Dim strReq As String
        Dim strRes As String
        Dim timeout As Integer

        strReq = ""
        strReq = strReq & "<AppReqGetDeviceInfoDetail>"
        strReq = strReq & "<RequestItem>"
        strReq = strReq & "NetWare"
        strReq = strReq & "</RequestItem>"
        strReq = strReq & "<OperatorInfo>"
        strReq = strReq & "<AuthKey>" & m_AuthKey & "</AuthKey>"
        strReq = strReq & "</OperatorInfo>"
        strReq = strReq & "</AppReqGetDeviceInfoDetail>"

        timeout = 0
        Dim retry As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_NetWare_In", strReq)
            strRes = m_Req.Request("AppReqGetDeviceInfoDetail", timeout, retry, strReq)
            myLogger.XmlLog("GetNetworkSetting_NetWare_Out", strRes)
            ' This reply replaces the previous m_Response before the acknowledgement check, even
            ' when the device refuses the NetWare request.
            m_Response = strRes
            If (CMessageUtility.IsAck(strRes, m_MessageNamespace)) Then
                CMessageUtility.SetDeviceNetworkSetting_NetWare(strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Networkのデバイス情報の取得/更新：NetworkFaxのパラメータ取得用メソッド
    ''' </summary>
    ''' <returns>取得処理結果（true：成功/false：失敗）</returns>
    ''' <remarks></remarks>
    Public Function GetNetworkSetting_NetworkFax() As Boolean
        Dim strReq As String
        Dim strRes As String
        Dim timeout As Integer

        strReq = ""
        strReq = strReq & "<AppReqGetDeviceInfoDetail>"
        strReq = strReq & "<RequestItem>"
        strReq = strReq & "NetworkFax"
        strReq = strReq & "</RequestItem>"
        strReq = strReq & "<OperatorInfo>"
        strReq = strReq & "<AuthKey>" & m_AuthKey & "</AuthKey>"
        strReq = strReq & "</OperatorInfo>"
        strReq = strReq & "</AppReqGetDeviceInfoDetail>"

        timeout = 0
        Dim retry As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_NetworkFax_In", strReq)
            strRes = m_Req.Request("AppReqGetDeviceInfoDetail", timeout, retry, strReq)
            myLogger.XmlLog("GetNetworkSetting_NetworkFax_Out", strRes)
            ' Every failure path of this method, whether a refusal or an exception, leaves
            ' NetworkSetting untouched by this call.
            m_Response = strRes
            If (CMessageUtility.IsAck(strRes, m_MessageNamespace)) Then
                CMessageUtility.SetDeviceNetworkSetting_NetworkFax(strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Networkのデバイス情報の取得/更新：Ntpのパラメータ取得用メソッド
    ''' </summary>
    ''' <returns>取得処理結果（true：成功/false：失敗）</returns>
    ''' <remarks></remarks>
    Public Function GetNetworkSetting_Ntp() As Boolean
        Dim strReq As String
        Dim strRes As String
        Dim timeout As Integer

        strReq = ""
        strReq = strReq & "<AppReqGetDeviceInfoDetail>"
        strReq = strReq & "<RequestItem>"
        strReq = strReq & "Ntp"
        strReq = strReq & "</RequestItem>"
        strReq = strReq & "<OperatorInfo>"
        strReq = strReq & "<AuthKey>" & m_AuthKey & "</AuthKey>"
        strReq = strReq & "</OperatorInfo>"
        strReq = strReq & "</AppReqGetDeviceInfoDetail>"

        timeout = 0
        Dim retry As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_Ntp_In", strReq)
            strRes = m_Req.Request("AppReqGetDeviceInfoDetail", timeout, retry, strReq)
            myLogger.XmlLog("GetNetworkSetting_Ntp_Out", strRes)
            m_Response = strRes
            If (CMessageUtility.IsAck(strRes, m_MessageNamespace)) Then
                ' Ntp values reach NetworkSetting only through this setter call; nothing else in
                ' the method writes to the device object.
                CMessageUtility.SetDeviceNetworkSetting_Ntp(strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Networkのデバイス情報の取得/更新：OpenApiのパラメータ取得用メソッド
    ''' </summary>
    ''' <returns>取得処理結果（true：成功/false：失敗）</returns>
    ''' <remarks></remarks>
    Public Function GetNetworkSetting_OpenApi() As Boolean
        Dim strReq As String
        Dim strRes As String
        Dim timeout As Integer

        strReq = ""
        strReq = strReq & "<AppReqGetDeviceInfoDetail>"
        strReq = strReq & "<RequestItem>"
        ' The item requested here shares its name with the fault handler below, but that handler
        ' is called on the failure path of every method in this file.
        strReq = strReq & "OpenApi"
        strReq = strReq & "</RequestItem>"
        strReq = strReq & "<OperatorInfo>"
        strReq = strReq & "<AuthKey>" & m_AuthKey & "</AuthKey>"
        strReq = strReq & "</OperatorInfo>"
        strReq = strReq & "</AppReqGetDeviceInfoDetail>"

        timeout = 0
        Dim retry As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_OpenApi_In", strReq)
            strRes = m_Req.Request("AppReqGetDeviceInfoDetail", timeout, retry, strReq)
            myLogger.XmlLog("GetNetworkSetting_OpenApi_Out", strRes)
            m_Response = strRes
            If (CMessageUtility.IsAck(strRes, m_MessageNamespace)) Then
                CMessageUtility.SetDeviceNetworkSetting_OpenApi(strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                ' GetOpenApiError is called without arguments, so whatever it needs from this
                ' reply must come from fields already set here, such as m_Fault and m_Response.
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

End Class

End Namespace
