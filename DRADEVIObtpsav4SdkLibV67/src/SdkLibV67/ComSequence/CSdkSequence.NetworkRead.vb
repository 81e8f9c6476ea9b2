' Reads one network-settings item at a time from the device, and can also ask the device to
' reboot. Each getter follows one cycle. It builds an XML request that carries m_AuthKey, logs it,
' sends it through m_Req.Request and logs the reply. It then stores the raw reply in m_Response
' and checks it with CMessageUtility.IsAck. On an ack, a CMessageUtility setter parses the reply
' into m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting. Otherwise the fault goes to
' m_Fault, GetOpenApiError is called and the method returns False. All getters share m_Req,
' m_AuthKey, m_MessageNamespace, m_Response, m_Fault and the target NetworkSetting object, so each
' call overwrites the previous call's reply. RestartDeviceMessage also sends m_LockKey, masks that
' key in the log, changes m_Req.Timeout, and counts a failed send as success.
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataConvertV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Logger

Namespace SdkLibV67.ComSequence
    Partial Public MustInherit Class CSdkSequence

        ''' <summary>
        ''' Asks the device for its MailReceive detail item and, on an ack, copies the parsed values
        ''' into the target device's NetworkSetting object. It returns True only when the reply is
        ''' an ack and nothing threw along the way.
        ''' </summary>
        Public Function GetNetworkSetting_MailReceive() As Boolean
            Dim str_request As String = String.Empty
            Dim str_response As String = String.Empty

            ' The request names a single RequestItem and carries the operator key from m_AuthKey,
            ' concatenated as-is. The root element here must match the request type string passed
            ' to m_Req.Request below.
            str_request = "<AppReqGetDeviceInfoDetail><RequestItem>MailReceive</RequestItem>" & _
                            "<OperatorInfo><AuthKey>" & _
                            m_AuthKey & _
                            "</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>"

            ' Both timeout values go to m_Req.Request as zero, and this method never reads them
            ' afterwards.
            Dim timeOutLV1 As Integer = 0
            Dim timeOutLV2 As Integer = 0

            Try

                ' The full request, auth key included, is written to the XML log under a tag
                ' ending in _In, and the reply under the matching _Out tag.
                Me.myLogger.XmlLog("GetNetworkSetting_MailReceive_In", str_request)
                ' If this call throws, control jumps to the catch below. In that case m_Response
                ' keeps the reply of whatever earlier call set it, and no _Out log entry is
                ' written.
                str_response = m_Req.Request("AppReqGetDeviceInfoDetail", timeOutLV1, timeOutLV2, str_request)
                Me.myLogger.XmlLog("GetNetworkSetting_MailReceive_Out", str_response)

                ' m_Response is updated before the ack check, so after a fault reply the caller
                ' can still read the raw XML the device sent.
                m_Response = str_response

                'レスポンス解析
                If CMessageUtility.IsAck(str_response, m_MessageNamespace) Then
                    ' The parsed values are written into the shared NetworkSetting object reached
                    ' through m_targetDevice. This setter's result is not checked, so success
                    ' depends only on IsAck and on nothing throwing.
                    CMessageUtility.SetDeviceNetworkSetting_MailReceive(str_response, m_MessageNamespace, _
                                                                   m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    ' The fault is stored in m_Fault before GetOpenApiError is invoked, and the
                    ' method then reports False. Every fault branch in this file keeps this order.
                    m_Fault = CMessageUtility.GetFault(str_response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True '取得成功

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Runs the same request-and-parse cycle for the MailReceiveSmtp item, parsed by its own
        ''' setter into the same NetworkSetting object.
        ''' </summary>
        Public Function GetNetworkSetting_MailReceiveSmtp() As Boolean
            Dim str_request As String = String.Empty
            Dim str_response As String = String.Empty

            str_request = "<AppReqGetDeviceInfoDetail><RequestItem>MailReceiveSmtp</RequestItem>" & _
                            "<OperatorInfo><AuthKey>" & _
                            m_AuthKey & _
                            "</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>"

            Dim timeOutLV1 As Integer = 0
            Dim timeOutLV2 As Integer = 0

            Try

                Me.myLogger.XmlLog("GetNetworkSetting_MailReceiveSmtp_In", str_request)
                ' The request type is the same AppReqGetDeviceInfoDetail used by the other detail
                ' getters; only the RequestItem text differs.
                str_response = m_Req.Request("AppReqGetDeviceInfoDetail", timeOutLV1, timeOutLV2, str_request)
                Me.myLogger.XmlLog("GetNetworkSetting_MailReceiveSmtp_Out", str_response)

                m_Response = str_response

                'レスポンス解析
                If CMessageUtility.IsAck(str_response, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_MailReceiveSmtp(str_response, m_MessageNamespace, _
                                                                   m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(str_response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True '取得成功

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Fetches the MailSend item with the same cycle. It returns False on a fault reply or any
        ''' exception, and True on an ack.
        ''' </summary>
        Public Function GetNetworkSetting_MailSend() As Boolean
            Dim str_request As String = String.Empty
            Dim str_response As String = String.Empty

            str_request = "<AppReqGetDeviceInfoDetail><RequestItem>MailSend</RequestItem>" & _
                            "<OperatorInfo><AuthKey>" & _
                            m_AuthKey & _
                            "</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>"

            Dim timeOutLV1 As Integer = 0
            Dim timeOutLV2 As Integer = 0

            Try

                Me.myLogger.XmlLog("GetNetworkSetting_MailSend_In", str_request)
                str_response = m_Req.Request("AppReqGetDeviceInfoDetail", timeOutLV1, timeOutLV2, str_request)
                Me.myLogger.XmlLog("GetNetworkSetting_MailSend_Out", str_response)

                m_Response = str_response

                'レスポンス解析
                If CMessageUtility.IsAck(str_response, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_MailSend(str_response, m_MessageNamespace, _
                                                                   m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(str_response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True '取得成功

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Fetches the NetworkFax item and hands an acked reply to the NetworkFax setter.
        ''' </summary>
        Public Function GetNetworkSetting_NetworkFax() As Boolean
            Dim str_request As String = String.Empty
            Dim str_response As String = String.Empty

            str_request = "<AppReqGetDeviceInfoDetail><RequestItem>NetworkFax</RequestItem>" & _
                            "<OperatorInfo><AuthKey>" & _
                            m_AuthKey & _
                            "</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>"

            Dim timeOutLV1 As Integer = 0
            Dim timeOutLV2 As Integer = 0

            Try

                Me.myLogger.XmlLog("GetNetworkSetting_NetworkFax_In", str_request)
                str_response = m_Req.Request("AppReqGetDeviceInfoDetail", timeOutLV1, timeOutLV2, str_request)
                Me.myLogger.XmlLog("GetNetworkSetting_NetworkFax_Out", str_response)

                m_Response = str_response

                'レスポンス解析
                If CMessageUtility.IsAck(str_response, m_MessageNamespace) Then
                    ' Calling several getters in sequence fills the same NetworkSetting object
                    ' item by item. m_Response is overwritten by each call, so it holds only the
                    ' reply of the latest one.
                    CMessageUtility.SetDeviceNetworkSetting_NetworkFax(str_response, m_MessageNamespace, _
                                                                   m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(str_response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True '取得成功

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Fetches the Ntp item. The flow and the meaning of the return value match the other
        ''' detail getters.
        ''' </summary>
        Public Function GetNetworkSetting_Ntp() As Boolean
            Dim str_request As String = String.Empty
            Dim str_response As String = String.Empty

            str_request = "<AppReqGetDeviceInfoDetail><RequestItem>Ntp</RequestItem>" & _
                            "<OperatorInfo><AuthKey>" & _
                            m_AuthKey & _
                            "</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>"

            Dim timeOutLV1 As Integer = 0
            Dim timeOutLV2 As Integer = 0

            Try

                Me.myLogger.XmlLog("GetNetworkSetting_Ntp_In", str_request)
                str_response = m_Req.Request("AppReqGetDeviceInfoDetail", timeOutLV1, timeOutLV2, str_request)
                Me.myLogger.XmlLog("GetNetworkSetting_Ntp_Out", str_response)

                m_Response = str_response

                'レスポンス解析
                If CMessageUtility.IsAck(str_response, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_Ntp(str_response, m_MessageNamespace, _
                                                                   m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(str_response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True '取得成功

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Fetches the OpenApi item and parses an acked reply into NetworkSetting.
        ''' </summary>
        Public Function GetNetworkSetting_OpenApi() As Boolean
            Dim str_request As String = String.Empty
            Dim str_response As String = String.Empty

            str_request = "<AppReqGetDeviceInfoDetail><RequestItem>OpenApi</RequestItem>" & _
                            "<OperatorInfo><AuthKey>" & _
                            m_AuthKey & _
                            "</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>"

            Dim timeOutLV1 As Integer = 0
            Dim timeOutLV2 As Integer = 0

            Try

                Me.myLogger.XmlLog("GetNetworkSetting_OpenApi_In", str_request)
                str_response = m_Req.Request("AppReqGetDeviceInfoDetail", timeOutLV1, timeOutLV2, str_request)
                Me.myLogger.XmlLog("GetNetworkSetting_OpenApi_Out", str_response)

                m_Response = str_response

                'レスポンス解析
                If CMessageUtility.IsAck(str_response, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_OpenApi(str_response, m_MessageNamespace, _
                                                                   m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(str_response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True '取得成功

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Fetches the RawPort item with the shared request-and-parse cycle.
        ''' </summary>
        Public Function GetNetworkSetting_RawPort() As Boolean
            Dim str_request As String = String.Empty
            Dim str_response As String = String.Empty

            str_request = "<AppReqGetDeviceInfoDetail><RequestItem>RawPort</RequestItem>" & _
                            "<OperatorInfo><AuthKey>" & _
                            m_AuthKey & _
                            "</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>"

            Dim timeOutLV1 As Integer = 0
            Dim timeOutLV2 As Integer = 0

            Try

                Me.myLogger.XmlLog("GetNetworkSetting_RawPort_In", str_request)
                str_response = m_Req.Request("AppReqGetDeviceInfoDetail", timeOutLV1, timeOutLV2, str_request)
                Me.myLogger.XmlLog("GetNetworkSetting_RawPort_Out", str_response)

                m_Response = str_response

                'レスポンス解析
                If CMessageUtility.IsAck(str_response, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_RawPort(str_response, m_MessageNamespace, _
                                                                   m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(str_response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True '取得成功

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Fetches the Slp item. A fault reply leaves NetworkSetting as it was and fills m_Fault.
        ''' </summary>
        Public Function GetNetworkSetting_Slp() As Boolean
            Dim str_request As String = String.Empty
            Dim str_response As String = String.Empty

            str_request = "<AppReqGetDeviceInfoDetail><RequestItem>Slp</RequestItem>" & _
                            "<OperatorInfo><AuthKey>" & _
                            m_AuthKey & _
                            "</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>"

            Dim timeOutLV1 As Integer = 0
            Dim timeOutLV2 As Integer = 0

            Try

                Me.myLogger.XmlLog("GetNetworkSetting_Slp_In", str_request)
                str_response = m_Req.Request("AppReqGetDeviceInfoDetail", timeOutLV1, timeOutLV2, str_request)
                Me.myLogger.XmlLog("GetNetworkSetting_Slp_Out", str_response)

                m_Response = str_response

                'レスポンス解析
                If CMessageUtility.IsAck(str_response, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_Slp(str_response, m_MessageNamespace, _
                                                                   m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(str_response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True '取得成功

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Fetches the Smime item and parses an acked reply with the Smime setter.
        ''' </summary>
        Public Function GetNetworkSetting_Smime() As Boolean
            Dim str_request As String = String.Empty
            Dim str_response As String = String.Empty

            str_request = "<AppReqGetDeviceInfoDetail><RequestItem>Smime</RequestItem>" & _
                            "<OperatorInfo><AuthKey>" & _
                            m_AuthKey & _
                            "</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>"

            Dim timeOutLV1 As Integer = 0
            Dim timeOutLV2 As Integer = 0

            Try

                Me.myLogger.XmlLog("GetNetworkSetting_Smime_In", str_request)
                str_response = m_Req.Request("AppReqGetDeviceInfoDetail", timeOutLV1, timeOutLV2, str_request)
                Me.myLogger.XmlLog("GetNetworkSetting_Smime_Out", str_response)

                m_Response = str_response

                'レスポンス解析
                If CMessageUtility.IsAck(str_response, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_Smime(str_response, m_MessageNamespace, _
                                                                   m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(str_response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True '取得成功

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Fetches the Snmp item using the same AppReqGetDeviceInfoDetail request and the same
        ''' handling of faults and exceptions.
        ''' </summary>
        Public Function GetNetworkSetting_Snmp() As Boolean
            Dim str_request As String = String.Empty
            Dim str_response As String = String.Empty

            str_request = "<AppReqGetDeviceInfoDetail><RequestItem>Snmp</RequestItem>" & _
                            "<OperatorInfo><AuthKey>" & _
                            m_AuthKey & _
                            "</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>"

            Dim timeOutLV1 As Integer = 0
            Dim timeOutLV2 As Integer = 0

            Try

                Me.myLogger.XmlLog("GetNetworkSetting_Snmp_In", str_request)
                str_response = m_Req.Request("AppReqGetDeviceInfoDetail", timeOutLV1, timeOutLV2, str_request)
                Me.myLogger.XmlLog("GetNetworkSetting_Snmp_Out", str_response)

                m_Response = str_response

                'レスポンス解析
                If CMessageUtility.IsAck(str_response, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_Snmp(str_response, m_MessageNamespace, _
                                                                   m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(str_response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True '取得成功

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Sends a reboot request that carries both the auth key and the lock key. It returns True
        ''' on an ack or when the send itself throws, and False on a fault reply or on any other
        ''' exception.
        ''' </summary>
        Public Function RestartDeviceMessage() As Boolean
            Dim str_response As String = String.Empty
            Try
                ' The request is built inside the outer Try, so a failure while composing it
                ' returns False.
                Dim str_request As String = "<AppReqReboot><OperatorInfo><AuthKey>" & _
                                      m_AuthKey & _
                                      "</AuthKey></OperatorInfo><LockKey>" & _
                                      m_LockKey & _
                                      "</LockKey></AppReqReboot>"
                Dim timeOutLV1 As Integer = 0
                Dim timeOutLV2 As Integer = 0

                '再起動要求
                Me.myLogger.XmlLog("RestartDevice_In", "<AppReqReboot><OperatorInfo><AuthKey>" & _
                                      m_AuthKey & _
                                      "</AuthKey></OperatorInfo><LockKey>****</LockKey></AppReqReboot>")
                ' The timeout on the shared m_Req object is set to REBOOT_TIMEOUT and is not
                ' restored in this method. Any request sent through m_Req afterwards runs with
                ' that value.
                m_Req.Timeout = REBOOT_TIMEOUT
                ' The inner Try treats any exception from the send, a timeout included, as a
                ' successful reboot. It returns True at once, without logging a reply or changing
                ' m_Response or m_Fault.
                Try
                    str_response = m_Req.Request("AppReqReboot", timeOutLV1, timeOutLV2, str_request)
                Catch ex As Exception
                    Return True
                End Try
                Me.myLogger.XmlLog("RestartDevice_Out", str_response)

                m_Response = str_response

                ' An ack needs no parsing, so the empty branch falls through to the final Return
                ' True. A non-ack reply goes through the same fault handling as the getters.
                If CMessageUtility.IsAck(str_response, m_MessageNamespace) Then
                Else
                    m_Fault = CMessageUtility.GetFault(str_response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Fetches the TcpipGeneral item and parses an acked reply into NetworkSetting.
        ''' </summary>
        Public Function GetNetworkSetting_TcpipGeneral() As Boolean
            Dim str_request As String = String.Empty
            Dim str_response As String = String.Empty

            str_request = "<AppReqGetDeviceInfoDetail><RequestItem>TcpipGeneral</RequestItem>" & _
                            "<OperatorInfo><AuthKey>" & _
                            m_AuthKey & _
                            "</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>"

            Dim timeOutLV1 As Integer = 0
            Dim timeOutLV2 As Integer = 0

            Try

                Me.myLogger.XmlLog("GetNetworkSetting_TcpipGeneral_In", str_request)
                str_response = m_Req.Request("AppReqGetDeviceInfoDetail", timeOutLV1, timeOutLV2, str_request)
                Me.myLogger.XmlLog("GetNetworkSetting_TcpipGeneral_Out", str_response)

                m_Response = str_response

                'レスポンス解析
                If CMessageUtility.IsAck(str_response, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_TcpipGeneral(str_response, m_MessageNamespace, _
                                                                   m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(str_response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True '取得成功

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Fetches the TcpSocket item with the shared cycle. A failing setter surfaces only as an
        ''' exception caught below.
        ''' </summary>
        Public Function GetNetworkSetting_TcpSocket() As Boolean
            Dim str_request As String = String.Empty
            Dim str_response As String = String.Empty

            str_request = "<AppReqGetDeviceInfoDetail><RequestItem>TcpSocket</RequestItem>" & _
                            "<OperatorInfo><AuthKey>" & _
                            m_AuthKey & _
                            "</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>"

            Dim timeOutLV1 As Integer = 0
            Dim timeOutLV2 As Integer = 0

            Try

                Me.myLogger.XmlLog("GetNetworkSetting_TcpSocket_In", str_request)
                str_response = m_Req.Request("AppReqGetDeviceInfoDetail", timeOutLV1, timeOutLV2, str_request)
                Me.myLogger.XmlLog("GetNetworkSetting_TcpSocket_Out", str_response)

                m_Response = str_response

                'レスポンス解析
                If CMessageUtility.IsAck(str_response, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_TcpSocket(str_response, m_MessageNamespace, _
                                                                   m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(str_response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True '取得成功

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Reads the SingleSignOnService item through the permanent-setting request type instead of
        ''' the detail request used by most getters in this file.
        ''' </summary>
        Public Function GetNetworkSetting_SingleSignOnService() As Boolean
            Dim str_request As String = String.Empty
            Dim str_response As String = String.Empty

            ' This request puts OperatorInfo before RequestItem under the root
            ' AppReqGetDevicePermanentSetting, the reverse of the element order in the detail
            ' requests.
            str_request = "<AppReqGetDevicePermanentSetting>" & _
                            "<OperatorInfo><AuthKey>" & _
                            m_AuthKey & _
                            "</AuthKey></OperatorInfo>" & _
                            "<RequestItem>SingleSignOnService</RequestItem>" & _
                            "</AppReqGetDevicePermanentSetting>"

            Dim timeOutLV1 As Integer = 0
            Dim timeOutLV2 As Integer = 0

            Try

                ' Log tags here use the GetDevicePermanentSetting prefix rather than the method
                ' name, so search for that text when tracing these calls.
                Me.myLogger.XmlLog("GetDevicePermanentSetting_SingleSignOnService_In", str_request)
                str_response = m_Req.Request("AppReqGetDevicePermanentSetting", timeOutLV1, timeOutLV2, str_request)
                Me.myLogger.XmlLog("GetDevicePermanentSetting_SingleSignOnService_Out", str_response)

                m_Response = str_response

                'レスポンス解析
                If CMessageUtility.IsAck(str_response, m_MessageNamespace) Then
                    ' Here the setter's Boolean result matters: if it returns False, the method
                    ' returns False even though the reply was an ack. m_Fault and GetOpenApiError
                    ' are left alone in that case, so m_Fault may still describe an earlier call.
                    If Not CMessageUtility.SetDeviceNetworkSetting_SingleSignOnService(str_response, m_MessageNamespace, _
                                                                   m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting) Then
                        Return False '取得失敗
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(str_response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True '取得成功

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Reads the permanent-setting item named Network, not AndroidPanel, and passes an acked
        ''' reply to the AndroidPanel setter.
        ''' </summary>
        Public Function GetNetworkSetting_AndroidPanel() As Boolean
            Dim str_request As String = String.Empty
            Dim str_response As String = String.Empty

            str_request = "<AppReqGetDevicePermanentSetting>" & _
                            "<OperatorInfo><AuthKey>" & _
                            m_AuthKey & _
                            "</AuthKey></OperatorInfo>" & _
                            "<RequestItem>Network</RequestItem>" & _
                            "</AppReqGetDevicePermanentSetting>"

            Dim timeOutLV1 As Integer = 0
            Dim timeOutLV2 As Integer = 0

            Try

                ' The log tags say AndroidPanel while the requested item is Network, so the tag
                ' and the RequestItem text do not match.
                Me.myLogger.XmlLog("GetDevicePermanentSetting_AndroidPanel_In", str_request)
                str_response = m_Req.Request("AppReqGetDevicePermanentSetting", timeOutLV1, timeOutLV2, str_request)
                Me.myLogger.XmlLog("GetDevicePermanentSetting_AndroidPanel_Out", str_response)

                m_Response = str_response

                'レスポンス解析
                If CMessageUtility.IsAck(str_response, m_MessageNamespace) Then
                    ' As with SingleSignOnService, a False result from the setter makes the whole
                    ' call fail without recording a fault.
                    If Not CMessageUtility.SetDeviceNetworkSetting_AndroidPanel(str_response, m_MessageNamespace, _
                                                                   m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting) Then
                        Return False '取得失敗
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(str_response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True '取得成功

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Fetches the WebService item through AppReqGetDeviceInfoDetail.
        ''' </summary>
        Public Function GetNetworkSetting_WebService() As Boolean
            Dim str_request As String = String.Empty
            Dim str_response As String = String.Empty

            str_request = "<AppReqGetDeviceInfoDetail><RequestItem>WebService</RequestItem>" & _
                            "<OperatorInfo><AuthKey>" & _
                            m_AuthKey & _
                            "</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>"

            Dim timeOutLV1 As Integer = 0
            Dim timeOutLV2 As Integer = 0

            Try

                Me.myLogger.XmlLog("GetNetworkSetting_WebService_In", str_request)
                str_response = m_Req.Request("AppReqGetDeviceInfoDetail", timeOutLV1, timeOutLV2, str_request)
                Me.myLogger.XmlLog("GetNetworkSetting_WebService_Out", str_response)

                m_Response = str_response

                'レスポンス解析
                If CMessageUtility.IsAck(str_response, m_MessageNamespace) Then
                    ' As with most detail getters, the setter result is ignored; only
                    ' SingleSignOnService and AndroidPanel check theirs.
                    CMessageUtility.SetDeviceNetworkSetting_WebService(str_response, m_MessageNamespace, _
                                                                   m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(str_response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True '取得成功

            Catch ex As Exception
                Return False
            End Try

        End Function
    End Class
End Namespace
