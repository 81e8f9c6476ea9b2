' Reads a device's network settings one area at a time and stores each parsed reply in the target
' device's NetworkSetting object. The parameterless GetNetworkSetting runs the per-area steps in a
' fixed order and stops at the first one that returns False. The overload that takes a collection
' appends the names of those same steps, in the same order. Each step builds an
' AppReqGetDeviceInfoDetail request naming one RequestItem and carrying m_AuthKey, sends it
' through m_Req, logs the request and the reply, and keeps the reply in m_Response. An
' acknowledged reply goes to a matching CMessageUtility setter, while any other reply is read into
' m_Fault and followed by GetOpenApiError, so after a run m_Response and m_Fault describe the last
' step that ran.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Logger
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV53.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Member"


#End Region

        ''' <summary>
        ''' Appends the names of the 28 steps that the parameterless overload runs, in the same
        ''' order, and returns True. The collection is only appended to, never cleared or replaced,
        ''' so any entries already in it stay in front. StringCollection keeps duplicates, so
        ''' calling this twice on one collection lists every name twice, and a Nothing collection
        ''' throws at the first Add.
        ''' </summary>
        Protected Function GetNetworkSetting(ByRef appNameList As Specialized.StringCollection) As Boolean
            appNameList.Add("GetNetworkSetting_AppleTalk")
            appNameList.Add("GetNetworkSetting_Bonjour")
            appNameList.Add("GetNetworkSetting_Filtering")
            appNameList.Add("GetNetworkSetting_FtpClient")
            appNameList.Add("GetNetworkSetting_Ftpd")
            appNameList.Add("GetNetworkSetting_Ipp")
            appNameList.Add("GetNetworkSetting_Http")
            appNameList.Add("GetNetworkSetting_Ldap")
            appNameList.Add("GetNetworkSetting_Lpr")
            appNameList.Add("GetNetworkSetting_MailReceive")
            appNameList.Add("GetNetworkSetting_MailReceiveSmtp")
            appNameList.Add("GetNetworkSetting_MailSend")
            appNameList.Add("GetNetworkSetting_NetWare")
            appNameList.Add("GetNetworkSetting_NetworkFax")
            appNameList.Add("GetNetworkSetting_Ntp")
            appNameList.Add("GetNetworkSetting_OpenApi")
            appNameList.Add("GetNetworkSetting_RawPort")
            appNameList.Add("GetNetworkSetting_Slp")
            appNameList.Add("GetNetworkSetting_Smime")
            appNameList.Add("GetNetworkSetting_Snmp")
            appNameList.Add("GetNetworkSetting_TcpipGeneral")
            appNameList.Add("GetNetworkSetting_TcpSocket")
            appNameList.Add("GetNetworkSetting_WebService")
            appNameList.Add("GetNetworkSetting_WindowsNetwork")
            ' These two GetDeviceInfoDetail_ names sit at positions 25 and 26 among the network
            ' names, the same places where the parameterless overload calls them. If either list
            ' is reordered or extended, the other must change with it to stay aligned.
            appNameList.Add("GetDeviceInfoDetail_WebDav")
            appNameList.Add("GetDeviceInfoDetail_FaxSetting")
            appNameList.Add("GetNetworkSetting_SingleSignOnService")
            appNameList.Add("GetNetworkSetting_AndroidPanel")

            ' Nothing above can fail short of an exception from Add, so the result carries no
            ' information.
            Return (True)
        End Function

        ''' <summary>
        ''' Each step fills in its own area, and the first False ends the run, so NetworkSetting
        ''' then holds only the areas read before that step. For example, if Ldap (the 8th step)
        ''' fails, AppleTalk through Http have been stored and Lpr onward are never requested.
        ''' </summary>
        Protected Function GetNetworkSetting() As Boolean
            '※ユーザーガイド上AppleTalk/NetWareは「ネットワーク」→「ネットワークの設定」で設定可.
            If (GetNetworkSetting_AppleTalk() = False) Then
                ' A False here covers two cases that this log entry does not tell apart. A device
                ' fault leaves m_Fault set, while an exception inside the step sets no new fault
                ' in m_Fault.
                log("GetNetworkSetting", False)
                ' The same log entry is written whichever step fails. For the steps in this file,
                ' the failing step is the one whose *_In XmlLog entry comes last.
                Return (False)
            End If
            ' Bonjour is requested only after AppleTalk has returned True. The same rule holds for
            ' every later step, so each call here assumes that all earlier ones succeeded.
            If (GetNetworkSetting_Bonjour() = False) Then
                log("GetNetworkSetting", False)
                Return (False)
            End If
            If (GetNetworkSetting_Filtering() = False) Then
                log("GetNetworkSetting", False)
                Return (False)
            End If
            If (GetNetworkSetting_FtpClient() = False) Then
                log("GetNetworkSetting", False)
                Return (False)
            End If
            If (GetNetworkSetting_Ftpd() = False) Then
                log("GetNetworkSetting", False)
                Return (False)
            End If
            If (GetNetworkSetting_Ipp() = False) Then
                log("GetNetworkSetting", False)
                Return (False)
            End If
            If (GetNetworkSetting_Http() = False) Then
                log("GetNetworkSetting", False)
                Return (False)
            End If
            If (GetNetworkSetting_Ldap() = False) Then
                log("GetNetworkSetting", False)
                Return (False)
            End If
            If (GetNetworkSetting_Lpr() = False) Then
                log("GetNetworkSetting", False)
                Return (False)
            End If
            If (GetNetworkSetting_MailReceive() = False) Then
                log("GetNetworkSetting", False)
                Return (False)
            End If
            If (GetNetworkSetting_MailReceiveSmtp() = False) Then
                log("GetNetworkSetting", False)
                Return (False)
            End If
            If (GetNetworkSetting_MailSend() = False) Then
                log("GetNetworkSetting", False)
                Return (False)
            End If
            ' NetWare is the 13th step and the last one whose body appears in this file.
            If (GetNetworkSetting_NetWare() = False) Then
                log("GetNetworkSetting", False)
                Return (False)
            End If
            If (GetNetworkSetting_NetworkFax() = False) Then
                log("GetNetworkSetting", False)
                Return (False)
            End If
            If (GetNetworkSetting_Ntp() = False) Then
                log("GetNetworkSetting", False)
                Return (False)
            End If
            If (GetNetworkSetting_OpenApi() = False) Then
                log("GetNetworkSetting", False)
                Return (False)
            End If
            If (GetNetworkSetting_RawPort() = False) Then
                log("GetNetworkSetting", False)
                Return (False)
            End If
            If (GetNetworkSetting_Slp() = False) Then
                log("GetNetworkSetting", False)
                Return (False)
            End If
            If (GetNetworkSetting_Smime() = False) Then
                log("GetNetworkSetting", False)
                Return (False)
            End If
            If (GetNetworkSetting_Snmp() = False) Then
                log("GetNetworkSetting", False)
                Return (False)
            End If
            If (GetNetworkSetting_TcpipGeneral() = False) Then
                log("GetNetworkSetting", False)
                Return (False)
            End If
            If (GetNetworkSetting_TcpSocket() = False) Then
                log("GetNetworkSetting", False)
                Return (False)
            End If
            If (GetNetworkSetting_WebService() = False) Then
                log("GetNetworkSetting", False)
                Return (False)
            End If
            If (GetNetworkSetting_WindowsNetwork() = False) Then
                log("GetNetworkSetting", False)
                Return (False)
            End If
            ' The order here must match the name list in the overload above, where these two steps
            ' also sit between WindowsNetwork and SingleSignOnService.
            If (GetDeviceInfoDetail_WebDav() = False) Then
                log("GetNetworkSetting", False)
                Return (False)
            End If
            If (GetDeviceInfoDetail_FaxSetting() = False) Then
                log("GetNetworkSetting", False)
                Return (False)
            End If
            If (GetNetworkSetting_SingleSignOnService() = False) Then
                log("GetNetworkSetting", False)
                Return (False)
            End If
            If (GetNetworkSetting_AndroidPanel() = False) Then
                log("GetNetworkSetting", False)
                Return (False)
            End If

            ' This success entry is written only when all 28 steps have returned True.
            log("GetNetworkSetting", True)
            Return True

        End Function

        ''' <summary>
        ''' Returns True only when the reply is an ack and parsing it into NetworkSetting raised no
        ''' exception. Its Catch logs the exception and clears m_Fault, which no other step in this
        ''' file does.
        ''' </summary>
        Public Function GetNetworkSetting_AppleTalk() As Boolean

            ' RequestItem selects the settings area and m_AuthKey fills the AuthKey element
            ' through String.Format. Only the RequestItem text differs between the steps in this
            ' file.
            Dim strReq As String = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                                    "<RequestItem>AppleTalk</RequestItem>" & _
                                                    "<OperatorInfo>" & _
                                                        "<AuthKey>{0}</AuthKey>" & _
                                                    "</OperatorInfo>" & _
                                                 "</AppReqGetDeviceInfoDetail>", m_AuthKey)

            'Set timeout for long tasks.
            Dim iReceiveTimeout As Integer = 0
            ' Every step in this file passes these zero values unchanged to m_Req.Request, which
            ' decides what they mean.
            Dim iSendTimeout As Integer = 0

            Dim strResp As String
            Try
                ' The request is logged before it is sent, so an In entry exists even when Request
                ' throws.
                myLogger.XmlLog("GetNetworkSetting_AppleTalk_In", strReq)
                ' Every step sends the same action name. The XML body alone tells the device which
                ' area to return.
                strResp = m_Req.Request("AppReqGetDeviceInfoDetail", iReceiveTimeout, iSendTimeout, strReq)
                myLogger.XmlLog("GetNetworkSetting_AppleTalk_Out", strResp)
                ' m_Response is set before the ack check, so it holds the reply whether it is an
                ' ack or a fault. It also stays set if the parse below throws.
                Me.m_Response = strResp

                ' IsAck, the setter and GetFault are all given m_MessageNamespace, so all three
                ' read the reply under the same namespace.
                If (CMessageUtility.IsAck(strResp, m_MessageNamespace)) Then
                    ' The target is reached through
                    ' m_targetDevice.DeviceDataB02.DeviceAdminSetting. If any link in that chain
                    ' is Nothing, the NullReferenceException lands in the Catch below and the step
                    ' returns False.
                    CMessageUtility.SetDeviceNetworkSetting_Appletalk(strResp, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    ' m_Fault is replaced first and GetOpenApiError is called after it.
                    ' NetworkSetting is left untouched for this area.
                    m_Fault = Utility.CMessageUtility.GetFault(strResp, m_MessageNamespace)
                    GetOpenApiError()
                    Return (False)
                End If
            Catch ex As Exception
                ' Any exception ends here, whether from the request, the ack check or the parse
                ' into NetworkSetting. ex is logged and m_Fault is cleared, so the caller does not
                ' read an earlier fault.
                myLogger.XmlLog("GetNetworkSetting_AppleTalk_Error", ex.ToString())
                m_Fault = Nothing
                Return (False)
            End Try
            ' This is reached only after the setter has run without an exception.
            Return (True)

        End Function
        ''' <summary>
        ''' Sends RequestItem Bonjour and parses an ack with SetDeviceNetworkSetting_Bonjour. Apart
        ''' from its Catch, it follows the same pattern as the AppleTalk step.
        ''' </summary>
        Public Function GetNetworkSetting_Bonjour() As Boolean

            Dim strReq As String = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                                    "<RequestItem>Bonjour</RequestItem>" & _
                                                    "<OperatorInfo>" & _
                                                        "<AuthKey>{0}</AuthKey>" & _
                                                    "</OperatorInfo>" & _
                                                 "</AppReqGetDeviceInfoDetail>", m_AuthKey)

            'Set timeout for long tasks.
            Dim iReceiveTimeout As Integer = 0
            Dim iSendTimeout As Integer = 0

            Dim strResp As String
            Try
                myLogger.XmlLog("GetNetworkSetting_Bonjour_In", strReq)
                strResp = m_Req.Request("AppReqGetDeviceInfoDetail", iReceiveTimeout, iSendTimeout, strReq)
                ' The Out entry is written only if Request returned. An In entry with no matching
                ' Out therefore means the send itself threw.
                myLogger.XmlLog("GetNetworkSetting_Bonjour_Out", strResp)
                Me.m_Response = strResp

                If (CMessageUtility.IsAck(strResp, m_MessageNamespace)) Then
                    ' Values stored by the AppleTalk step stay in NetworkSetting. This setter is
                    ' handed the same object and fills only the Bonjour area.
                    CMessageUtility.SetDeviceNetworkSetting_Bonjour(strResp, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(strResp, m_MessageNamespace)
                    GetOpenApiError()
                    ' Returning False here makes the sequence stop before Filtering is requested.
                    Return (False)
                End If
            Catch ex As Exception
                ' The exception is discarded with no log entry, and m_Fault keeps whatever value
                ' it held before this step.
                Return (False)
            End Try
            Return (True)

        End Function
        ''' <summary>
        ''' Sends RequestItem Filtering. An ack is parsed by SetDeviceNetworkSetting_Filtering into
        ''' the shared NetworkSetting.
        ''' </summary>
        Public Function GetNetworkSetting_Filtering() As Boolean

            Dim strReq As String = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                                    "<RequestItem>Filtering</RequestItem>" & _
                                                    "<OperatorInfo>" & _
                                                        "<AuthKey>{0}</AuthKey>" & _
                                                    "</OperatorInfo>" & _
                                                 "</AppReqGetDeviceInfoDetail>", m_AuthKey)

            'Set timeout for long tasks.
            Dim iReceiveTimeout As Integer = 0
            Dim iSendTimeout As Integer = 0

            Dim strResp As String
            Try
                myLogger.XmlLog("GetNetworkSetting_Filtering_In", strReq)
                strResp = m_Req.Request("AppReqGetDeviceInfoDetail", iReceiveTimeout, iSendTimeout, strReq)
                myLogger.XmlLog("GetNetworkSetting_Filtering_Out", strResp)
                ' If the parse below throws, m_Response still holds this reply, while the step
                ' reports False.
                Me.m_Response = strResp

                If (CMessageUtility.IsAck(strResp, m_MessageNamespace)) Then
                    ' Each step writes through its own setter, so a failure here leaves the
                    ' AppleTalk and Bonjour results in place.
                    CMessageUtility.SetDeviceNetworkSetting_Filtering(strResp, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(strResp, m_MessageNamespace)
                    GetOpenApiError()
                    Return (False)
                End If
            Catch ex As Exception
                ' The exception object is unused. Callers learn only that the step failed, not
                ' why.
                Return (False)
            End Try
            Return (True)

        End Function
        ''' <summary>
        ''' Sends RequestItem FtpClient. It returns False on a non-ack reply or on any exception.
        ''' </summary>
        Public Function GetNetworkSetting_FtpClient() As Boolean

            Dim strReq As String = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                                    "<RequestItem>FtpClient</RequestItem>" & _
                                                    "<OperatorInfo>" & _
                                                        "<AuthKey>{0}</AuthKey>" & _
                                                    "</OperatorInfo>" & _
                                                 "</AppReqGetDeviceInfoDetail>", m_AuthKey)

            'Set timeout for long tasks.
            Dim iReceiveTimeout As Integer = 0
            Dim iSendTimeout As Integer = 0

            Dim strResp As String
            Try
                myLogger.XmlLog("GetNetworkSetting_FtpClient_In", strReq)
                strResp = m_Req.Request("AppReqGetDeviceInfoDetail", iReceiveTimeout, iSendTimeout, strReq)
                ' Callers reading m_Response after the sequence see the reply of the last step
                ' that sent a request. After a full run, that is not this one.
                myLogger.XmlLog("GetNetworkSetting_FtpClient_Out", strResp)
                Me.m_Response = strResp

                If (CMessageUtility.IsAck(strResp, m_MessageNamespace)) Then
                    ' The setter receives the whole reply string and the namespace. Extracting the
                    ' FtpClient values is left to it.
                    CMessageUtility.SetDeviceNetworkSetting_FtpClient(strResp, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(strResp, m_MessageNamespace)
                    ' GetOpenApiError runs with m_Fault already set from this reply.
                    GetOpenApiError()
                    Return (False)
                End If
            Catch ex As Exception
                ' After an exception, m_Fault keeps its previous value. It is not the fault of
                ' this reply.
                Return (False)
            End Try
            Return (True)

        End Function
        ''' <summary>
        ''' Sends RequestItem Ftpd and parses an ack with SetDeviceNetworkSetting_Ftpd. It is the
        ''' 5th step of the sequence.
        ''' </summary>
        Public Function GetNetworkSetting_Ftpd() As Boolean

            Dim strReq As String = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                                    "<RequestItem>Ftpd</RequestItem>" & _
                                                    "<OperatorInfo>" & _
                                                        "<AuthKey>{0}</AuthKey>" & _
                                                    "</OperatorInfo>" & _
                                                 "</AppReqGetDeviceInfoDetail>", m_AuthKey)

            'Set timeout for long tasks.
            Dim iReceiveTimeout As Integer = 0
            Dim iSendTimeout As Integer = 0

            Dim strResp As String
            Try
                myLogger.XmlLog("GetNetworkSetting_Ftpd_In", strReq)
                strResp = m_Req.Request("AppReqGetDeviceInfoDetail", iReceiveTimeout, iSendTimeout, strReq)
                ' Both In and Out entries are written before the ack check, so fault replies
                ' appear in the log as well.
                myLogger.XmlLog("GetNetworkSetting_Ftpd_Out", strResp)
                Me.m_Response = strResp

                If (CMessageUtility.IsAck(strResp, m_MessageNamespace)) Then
                    ' This runs only for an acknowledged reply. A fault reply never reaches the
                    ' setter.
                    CMessageUtility.SetDeviceNetworkSetting_Ftpd(strResp, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(strResp, m_MessageNamespace)
                    GetOpenApiError()
                    Return (False)
                End If
            Catch ex As Exception
                ' Nothing is logged here, so the exception can only be told apart from a device
                ' fault through the log entries around it.
                Return (False)
            End Try
            Return (True)

        End Function
        ''' <summary>
        ''' Sends RequestItem Ipp. An ack is parsed by SetDeviceNetworkSetting_Ipp.
        ''' </summary>
        Public Function GetNetworkSetting_Ipp() As Boolean

            Dim strReq As String = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                                    "<RequestItem>Ipp</RequestItem>" & _
                                                    "<OperatorInfo>" & _
                                                        "<AuthKey>{0}</AuthKey>" & _
                                                    "</OperatorInfo>" & _
                                                 "</AppReqGetDeviceInfoDetail>", m_AuthKey)

            'Set timeout for long tasks.
            Dim iReceiveTimeout As Integer = 0
            Dim iSendTimeout As Integer = 0

            Dim strResp As String
            Try
                myLogger.XmlLog("GetNetworkSetting_Ipp_In", strReq)
                strResp = m_Req.Request("AppReqGetDeviceInfoDetail", iReceiveTimeout, iSendTimeout, strReq)
                myLogger.XmlLog("GetNetworkSetting_Ipp_Out", strResp)
                ' m_Response is overwritten on each step. Earlier replies are kept only in the
                ' log.
                Me.m_Response = strResp

                If (CMessageUtility.IsAck(strResp, m_MessageNamespace)) Then
                    CMessageUtility.SetDeviceNetworkSetting_Ipp(strResp, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    ' A fault reply ends the step here, so Http and the later areas are not
                    ' requested in the same run.
                    m_Fault = Utility.CMessageUtility.GetFault(strResp, m_MessageNamespace)
                    GetOpenApiError()
                    Return (False)
                End If
            Catch ex As Exception
                ' An exception thrown by the setter can leave the Ipp area only partly filled,
                ' since this Catch does not roll anything back.
                Return (False)
            End Try
            Return (True)

        End Function
        ''' <summary>
        ''' Sends RequestItem Http and parses an ack with SetDeviceNetworkSetting_Http.
        ''' </summary>
        Public Function GetNetworkSetting_Http() As Boolean

            Dim strReq As String = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                                    "<RequestItem>Http</RequestItem>" & _
                                                    "<OperatorInfo>" & _
                                                        "<AuthKey>{0}</AuthKey>" & _
                                                    "</OperatorInfo>" & _
                                                 "</AppReqGetDeviceInfoDetail>", m_AuthKey)

            'Set timeout for long tasks.
            Dim iReceiveTimeout As Integer = 0
            Dim iSendTimeout As Integer = 0

            Dim strResp As String
            Try
                myLogger.XmlLog("GetNetworkSetting_Http_In", strReq)
                strResp = m_Req.Request("AppReqGetDeviceInfoDetail", iReceiveTimeout, iSendTimeout, strReq)
                ' A reply is logged in full as returned by m_Req.Request, before it is checked or
                ' parsed.
                myLogger.XmlLog("GetNetworkSetting_Http_Out", strResp)
                Me.m_Response = strResp

                If (CMessageUtility.IsAck(strResp, m_MessageNamespace)) Then
                    ' The shared NetworkSetting is reached through the same member chain in every
                    ' step. Changing that chain means changing each step.
                    CMessageUtility.SetDeviceNetworkSetting_Http(strResp, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(strResp, m_MessageNamespace)
                    GetOpenApiError()
                    Return (False)
                End If
            Catch ex As Exception
                ' The result is False without a log entry, unlike the AppleTalk step, which logs
                ' the exception text.
                Return (False)
            End Try
            Return (True)

        End Function
        ''' <summary>
        ''' Sends RequestItem Ldap and parses an ack with SetDeviceNetworkSetting_Ldap. It is the
        ''' 8th step of the sequence.
        ''' </summary>
        Public Function GetNetworkSetting_Ldap() As Boolean

            Dim strReq As String = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                                    "<RequestItem>Ldap</RequestItem>" & _
                                                    "<OperatorInfo>" & _
                                                        "<AuthKey>{0}</AuthKey>" & _
                                                    "</OperatorInfo>" & _
                                                 "</AppReqGetDeviceInfoDetail>", m_AuthKey)

            'Set timeout for long tasks.
            Dim iReceiveTimeout As Integer = 0
            Dim iSendTimeout As Integer = 0

            Dim strResp As String
            Try
                myLogger.XmlLog("GetNetworkSetting_Ldap_In", strReq)
                strResp = m_Req.Request("AppReqGetDeviceInfoDetail", iReceiveTimeout, iSendTimeout, strReq)
                myLogger.XmlLog("GetNetworkSetting_Ldap_Out", strResp)
                ' The reply is kept before it is checked, so a caller can inspect a fault reply
                ' through m_Response after a False.
                Me.m_Response = strResp

                If (CMessageUtility.IsAck(strResp, m_MessageNamespace)) Then
                    ' This runs only when IsAck accepts the reply under m_MessageNamespace.
                    CMessageUtility.SetDeviceNetworkSetting_Ldap(strResp, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(strResp, m_MessageNamespace)
                    GetOpenApiError()
                    ' On this path both m_Fault and m_Response describe the Ldap reply when the
                    ' sequence returns False.
                    Return (False)
                End If
            Catch ex As Exception
                ' The step returns False, and m_Fault is not cleared, unlike in the AppleTalk
                ' step.
                Return (False)
            End Try
            Return (True)

        End Function
        ''' <summary>
        ''' Sends RequestItem Lpr. An ack is parsed by SetDeviceNetworkSetting_Lpr into the shared
        ''' NetworkSetting.
        ''' </summary>
        Public Function GetNetworkSetting_Lpr() As Boolean

            Dim strReq As String = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                                    "<RequestItem>Lpr</RequestItem>" & _
                                                    "<OperatorInfo>" & _
                                                        "<AuthKey>{0}</AuthKey>" & _
                                                    "</OperatorInfo>" & _
                                                 "</AppReqGetDeviceInfoDetail>", m_AuthKey)

            'Set timeout for long tasks.
            Dim iReceiveTimeout As Integer = 0
            Dim iSendTimeout As Integer = 0

            Dim strResp As String
            Try
                myLogger.XmlLog("GetNetworkSetting_Lpr_In", strReq)
                strResp = m_Req.Request("AppReqGetDeviceInfoDetail", iReceiveTimeout, iSendTimeout, strReq)
                myLogger.XmlLog("GetNetworkSetting_Lpr_Out", strResp)
                ' This assignment runs only if Request returned. After an exception in Request,
                ' m_Response keeps the previous step's reply.
                Me.m_Response = strResp

                If (CMessageUtility.IsAck(strResp, m_MessageNamespace)) Then
                    ' Values parsed by the eight earlier steps stay in NetworkSetting whatever
                    ' this setter does.
                    CMessageUtility.SetDeviceNetworkSetting_Lpr(strResp, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(strResp, m_MessageNamespace)
                    GetOpenApiError()
                    Return (False)
                End If
            Catch ex As Exception
                ' An exception anywhere in the Try ends here with False and no trace in the log.
                Return (False)
            End Try
            Return (True)

        End Function
        ''' <summary>
        ''' Sends RequestItem MailReceive and parses an ack with
        ''' SetDeviceNetworkSetting_MailReceive. The request text matches the other steps, and only
        ''' its line indentation differs.
        ''' </summary>
        Public Function GetNetworkSetting_MailReceive() As Boolean

            Dim strReq As String = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                                     "<RequestItem>MailReceive</RequestItem>" & _
                                                     "<OperatorInfo>" & _
                                                         "<AuthKey>{0}</AuthKey>" & _
                                                     "</OperatorInfo>" & _
                                                  "</AppReqGetDeviceInfoDetail>", m_AuthKey)

            'Set timeout for long tasks.
            Dim iReceiveTimeout As Integer = 0
            Dim iSendTimeout As Integer = 0

            Dim strResp As String
            Try
                myLogger.XmlLog("GetNetworkSetting_MailReceive_In", strReq)
                strResp = m_Req.Request("AppReqGetDeviceInfoDetail", iReceiveTimeout, iSendTimeout, strReq)
                myLogger.XmlLog("GetNetworkSetting_MailReceive_Out", strResp)
                ' m_Response is set here, before the ack check, so it holds the MailReceive reply
                ' even when that reply is a fault.
                Me.m_Response = strResp

                If (CMessageUtility.IsAck(strResp, m_MessageNamespace)) Then
                    ' Only the MailReceive area is written. MailReceiveSmtp is requested
                    ' separately by the next step.
                    CMessageUtility.SetDeviceNetworkSetting_MailReceive(strResp, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(strResp, m_MessageNamespace)
                    GetOpenApiError()
                    Return (False)
                End If
            Catch ex As Exception
                ' After an exception, the caller gets False, and m_Fault may still hold a value
                ' from an earlier step.
                Return (False)
            End Try
            Return (True)

        End Function
        ''' <summary>
        ''' Sends RequestItem MailReceiveSmtp and parses an ack with
        ''' SetDeviceNetworkSetting_MailReceiveSmtp. It runs right after MailReceive.
        ''' </summary>
        Public Function GetNetworkSetting_MailReceiveSmtp() As Boolean

            Dim strReq As String = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                                     "<RequestItem>MailReceiveSmtp</RequestItem>" & _
                                                     "<OperatorInfo>" & _
                                                         "<AuthKey>{0}</AuthKey>" & _
                                                     "</OperatorInfo>" & _
                                                  "</AppReqGetDeviceInfoDetail>", m_AuthKey)

            'Set timeout for long tasks.
            Dim iReceiveTimeout As Integer = 0
            Dim iSendTimeout As Integer = 0

            Dim strResp As String
            Try
                myLogger.XmlLog("GetNetworkSetting_MailReceiveSmtp_In", strReq)
                strResp = m_Req.Request("AppReqGetDeviceInfoDetail", iReceiveTimeout, iSendTimeout, strReq)
                myLogger.XmlLog("GetNetworkSetting_MailReceiveSmtp_Out", strResp)
                ' The reply stays in m_Response until the next step sends its own request.
                Me.m_Response = strResp

                If (CMessageUtility.IsAck(strResp, m_MessageNamespace)) Then
                    ' The setter gets the same NetworkSetting object that the MailReceive step has
                    ' just filled.
                    CMessageUtility.SetDeviceNetworkSetting_MailReceiveSmtp(strResp, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(strResp, m_MessageNamespace)
                    GetOpenApiError()
                    ' A False here stops the sequence before MailSend.
                    Return (False)
                End If
            Catch ex As Exception
                ' No log entry is written, so only the In and Out entries show how far this step
                ' got.
                Return (False)
            End Try
            Return (True)

        End Function
        ''' <summary>
        ''' Sends RequestItem MailSend and parses an ack with SetDeviceNetworkSetting_MailSend. It
        ''' is the 12th step.
        ''' </summary>
        Public Function GetNetworkSetting_MailSend() As Boolean

            Dim strReq As String = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                                     "<RequestItem>MailSend</RequestItem>" & _
                                                     "<OperatorInfo>" & _
                                                         "<AuthKey>{0}</AuthKey>" & _
                                                     "</OperatorInfo>" & _
                                                  "</AppReqGetDeviceInfoDetail>", m_AuthKey)

            'Set timeout for long tasks.
            Dim iReceiveTimeout As Integer = 0
            Dim iSendTimeout As Integer = 0

            Dim strResp As String
            Try
                myLogger.XmlLog("GetNetworkSetting_MailSend_In", strReq)
                strResp = m_Req.Request("AppReqGetDeviceInfoDetail", iReceiveTimeout, iSendTimeout, strReq)
                myLogger.XmlLog("GetNetworkSetting_MailSend_Out", strResp)
                ' Both ack and fault replies are kept here before the branch below.
                Me.m_Response = strResp

                If (CMessageUtility.IsAck(strResp, m_MessageNamespace)) Then
                    ' This runs only for an ack. A fault reply leaves the MailSend area as it was
                    ' before the step.
                    CMessageUtility.SetDeviceNetworkSetting_MailSend(strResp, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(strResp, m_MessageNamespace)
                    GetOpenApiError()
                    Return (False)
                End If
            Catch ex As Exception
                ' Any exception, including one from the setter, yields False with m_Fault left
                ' unchanged.
                Return (False)
            End Try
            Return (True)

        End Function
        ''' <summary>
        ''' Sends RequestItem NetWare. An ack is parsed by SetDeviceNetworkSetting_NetWare into the
        ''' shared NetworkSetting.
        ''' </summary>
        Public Function GetNetworkSetting_NetWare() As Boolean

            Dim strReq As String = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                                    "<RequestItem>NetWare</RequestItem>" & _
                                                    "<OperatorInfo>" & _
                                                        "<AuthKey>{0}</AuthKey>" & _
                                                    "</OperatorInfo>" & _
                                                 "</AppReqGetDeviceInfoDetail>", m_AuthKey)

            'Set timeout for long tasks.
            Dim iReceiveTimeout As Integer = 0
            Dim iSendTimeout As Integer = 0

            Dim strResp As String
            Try
                myLogger.XmlLog("GetNetworkSetting_NetWare_In", strReq)
                strResp = m_Req.Request("AppReqGetDeviceInfoDetail", iReceiveTimeout, iSendTimeout, strReq)
                myLogger.XmlLog("GetNetworkSetting_NetWare_Out", strResp)
                ' After this step, m_Response holds the NetWare reply until a later step replaces
                ' it.
                Me.m_Response = strResp

                If (CMessageUtility.IsAck(strResp, m_MessageNamespace)) Then
                    ' As in every step here, the setter is reached only after IsAck has accepted
                    ' the reply.
                    CMessageUtility.SetDeviceNetworkSetting_NetWare(strResp, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(strResp, m_MessageNamespace)
                    GetOpenApiError()
                    ' m_Fault and the GetOpenApiError call come from this reply, and the sequence
                    ' then stops before NetworkFax.
                    Return (False)
                End If
            Catch ex As Exception
                ' The step returns False without logging the exception or changing m_Fault.
                Return (False)
            End Try
            ' True means the reply was an ack and the NetWare values were parsed without an
            ' exception.
            Return (True)

        End Function

    End Class
End Namespace
