' Reads the device's network settings one section at a time, with each public function asking the
' device for a single named item. Every function builds the same AppReqGetDeviceInfoDetail message
' around m_AuthKey, logs it with the key masked, and sends it through m_Req.Request. It then logs
' the reply, keeps it in m_Response and branches on CMessageUtility.IsAck. An acknowledged reply
' goes, with m_MessageNamespace, to the matching CMessageUtility setter together with the target
' device's NetworkSetting object; any other reply becomes m_Fault and is passed on through
' GetOpenApiError. The functions share only class state and need no call order among themselves,
' but all of them read m_AuthKey, m_Req and m_MessageNamespace, and the ack path also walks
' m_targetDevice.DeviceDataB02.DeviceAdminSetting.
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Logger
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device

Namespace SdkLibV422.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Member"

#End Region


#Region "Method"
#Region "Device Information Setting"
        ''' <summary>
        ''' デバイスItems情報取得
        ''' </summary>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Http() As Boolean

            '取得要求用Messageの生成
            Dim request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Http</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>" _
                                                  , m_AuthKey)


            'DeviceへのRequestMessage送信
            Dim bindingidx As Integer = 0
            ' Both indexes stay zero here and in every other function in this file, and are passed
            ' to m_Req.Request with each request.
            Dim blockidx As Integer = 0
            Dim response As String


            Try

                ' The key is masked only when it is non-empty, because String.Replace throws on an
                ' empty or Nothing old value; an empty or missing key is logged exactly as built.
                ' With a key of abc, the log shows <AuthKey>********</AuthKey> while the request
                ' actually sent still carries abc.
                Me.myLogger.XmlLog("GetNetworkSetting_Http_In", If(String.IsNullOrEmpty(m_AuthKey), request, request.Replace(m_AuthKey, "********")))
                ' The message type argument is the same for every section read, so the device
                ' learns which section is wanted only from the RequestItem text inside the XML,
                ' here Http.
                response = m_Req.Request("AppReqGetDeviceInfoDetail", bindingidx, blockidx, request)
                ' The reply is logged as received, before it is checked for an ack or a fault.
                Me.myLogger.XmlLog("GetNetworkSetting_Http_Out", response)
                ' m_Response is assigned only after Request returns, so if Request throws, the
                ' previous call's reply stays there. When Request does return, the raw reply is
                ' kept for the caller even if it turns out to be a fault.
                Me.m_Response = response

                ' An acknowledged reply is handed to SetDeviceNetworkSetting_Http together with
                ' the NetworkSetting object reached through m_targetDevice; this function keeps no
                ' copy of the parsed values itself.
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_Http(response, _
                                m_MessageNamespace, _
                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    ' m_Fault is built from the same reply and stored before GetOpenApiError runs.
                    ' Because m_Fault is written only on this path, after a True result it may
                    ' still hold a fault from an earlier call.
                    Me.m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                ' True means only that the device acknowledged and that the setter returned
                ' without throwing.
                Return True

            Catch ex As System.Exception
                ' Any exception ends here with False and is dropped, whether it comes from the
                ' transport, the logger, the setter or a Nothing in the m_targetDevice chain.
                ' Unlike the non-ack path, this path neither updates m_Fault nor calls
                ' GetOpenApiError.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' デバイスItems情報取得
        ''' </summary>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Ldap() As Boolean

            '取得要求用Messageの生成
            Dim request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ldap</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>" _
                                                  , m_AuthKey)


            'DeviceへのRequestMessage送信
            Dim bindingidx As Integer = 0
            Dim blockidx As Integer = 0
            Dim response As String


            Try

                ' Same masking rule as in the Http read. The log tag ends in Ldap so that each
                ' section's traffic can be told apart in the XML log.
                Me.myLogger.XmlLog("GetNetworkSetting_Ldap_In", If(String.IsNullOrEmpty(m_AuthKey), request, request.Replace(m_AuthKey, "********")))
                response = m_Req.Request("AppReqGetDeviceInfoDetail", bindingidx, blockidx, request)
                Me.myLogger.XmlLog("GetNetworkSetting_Ldap_Out", response)
                Me.m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' Only the RequestItem text, the log tags and this setter differ from the
                    ' other section reads; all sixteen functions in this file hand over the same
                    ' NetworkSetting object.
                    CMessageUtility.SetDeviceNetworkSetting_Ldap(response, _
                                m_MessageNamespace, _
                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As System.Exception
                ' m_Fault is left as it was, so after a False result it describes this call only
                ' when the reply was not an ack.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' デバイスItems情報取得
        ''' </summary>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Lpr() As Boolean

            '取得要求用Messageの生成
            Dim request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Lpr</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>" _
                                                  , m_AuthKey)


            'DeviceへのRequestMessage送信
            Dim bindingidx As Integer = 0
            ' Fixed at zero like the binding index; no function in this file varies either index.
            Dim blockidx As Integer = 0
            Dim response As String


            Try

                Me.myLogger.XmlLog("GetNetworkSetting_Lpr_In", If(String.IsNullOrEmpty(m_AuthKey), request, request.Replace(m_AuthKey, "********")))
                ' The Lpr item is requested under the shared message type, and whatever the reply
                ' is, it is logged and stored before IsAck is checked.
                response = m_Req.Request("AppReqGetDeviceInfoDetail", bindingidx, blockidx, request)
                Me.myLogger.XmlLog("GetNetworkSetting_Lpr_Out", response)
                Me.m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_Lpr(response, _
                                m_MessageNamespace, _
                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    ' The Lpr fault path matches the others: m_Fault is taken from this reply,
                    ' GetOpenApiError follows, and False is returned without the NetworkSetting
                    ' object being handed to any setter.
                    Me.m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As System.Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' デバイスItems情報取得
        ''' </summary>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_MailReceive() As Boolean

            '取得要求用Messageの生成
            Dim request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>MailReceive</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>" _
                                                  , m_AuthKey)


            'DeviceへのRequestMessage送信
            Dim bindingidx As Integer = 0
            Dim blockidx As Integer = 0
            Dim response As String


            Try

                ' The tag pair GetNetworkSetting_MailReceive_In and _Out brackets exactly one
                ' round trip, which keeps request and reply paired in the log.
                Me.myLogger.XmlLog("GetNetworkSetting_MailReceive_In", If(String.IsNullOrEmpty(m_AuthKey), request, request.Replace(m_AuthKey, "********")))
                response = m_Req.Request("AppReqGetDeviceInfoDetail", bindingidx, blockidx, request)
                Me.myLogger.XmlLog("GetNetworkSetting_MailReceive_Out", response)
                Me.m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' MailReceive and MailReceiveSmtp are separate items with separate setters, so
                    ' a successful call here does not fetch the SMTP receive section.
                    CMessageUtility.SetDeviceNetworkSetting_MailReceive(response, _
                                m_MessageNamespace, _
                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As System.Exception
                ' A failure here leaves the other sections untouched, since each section read is
                ' an independent round trip with its own result.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' デバイスItems情報取得
        ''' </summary>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_MailReceiveSmtp() As Boolean

            '取得要求用Messageの生成
            Dim request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>MailReceiveSmtp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>" _
                                                  , m_AuthKey)


            'DeviceへのRequestMessage送信
            Dim bindingidx As Integer = 0
            Dim blockidx As Integer = 0
            Dim response As String


            Try

                Me.myLogger.XmlLog("GetNetworkSetting_MailReceiveSmtp_In", If(String.IsNullOrEmpty(m_AuthKey), request, request.Replace(m_AuthKey, "********")))
                ' Each call makes one round trip. Reading every section means calling each
                ' function in turn, and one section's failure does not stop the others.
                response = m_Req.Request("AppReqGetDeviceInfoDetail", bindingidx, blockidx, request)
                Me.myLogger.XmlLog("GetNetworkSetting_MailReceiveSmtp_Out", response)
                Me.m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' On ack, the SMTP receive part of the reply is handed to its own setter
                    ' rather than to the MailReceive one.
                    CMessageUtility.SetDeviceNetworkSetting_MailReceiveSmtp(response, _
                                m_MessageNamespace, _
                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    ' As in the other reads, a non-ack reply sets m_Fault before GetOpenApiError,
                    ' and the function then returns False.
                    Me.m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As System.Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' デバイスItems情報取得
        ''' </summary>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_MailSend() As Boolean

            '取得要求用Messageの生成
            Dim request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>MailSend</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>" _
                                                  , m_AuthKey)


            'DeviceへのRequestMessage送信
            Dim bindingidx As Integer = 0
            Dim blockidx As Integer = 0
            Dim response As String


            Try

                ' The request logged under the MailSend tag differs from the other sections only
                ' in the RequestItem text and the possibly masked key.
                Me.myLogger.XmlLog("GetNetworkSetting_MailSend_In", If(String.IsNullOrEmpty(m_AuthKey), request, request.Replace(m_AuthKey, "********")))
                response = m_Req.Request("AppReqGetDeviceInfoDetail", bindingidx, blockidx, request)
                Me.myLogger.XmlLog("GetNetworkSetting_MailSend_Out", response)
                Me.m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' The MailSend section goes to its dedicated setter, again with the same
                    ' namespace that IsAck and GetFault use for this reply.
                    CMessageUtility.SetDeviceNetworkSetting_MailSend(response, _
                                m_MessageNamespace, _
                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                ' Reached only when IsAck was true and SetDeviceNetworkSetting_MailSend did not
                ' throw.
                Return True

            Catch ex As System.Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' デバイスItems情報取得
        ''' </summary>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_NetWare() As Boolean

            '取得要求用Messageの生成
            Dim request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>NetWare</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>" _
                                                  , m_AuthKey)


            'DeviceへのRequestMessage送信
            Dim bindingidx As Integer = 0
            Dim blockidx As Integer = 0
            Dim response As String


            Try

                ' The masking check is repeated per call, so a key that changes between calls is
                ' masked with its current value.
                Me.myLogger.XmlLog("GetNetworkSetting_NetWare_In", If(String.IsNullOrEmpty(m_AuthKey), request, request.Replace(m_AuthKey, "********")))
                response = m_Req.Request("AppReqGetDeviceInfoDetail", bindingidx, blockidx, request)
                Me.myLogger.XmlLog("GetNetworkSetting_NetWare_Out", response)
                Me.m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' The NetWare section of an acknowledged reply is passed on with the shared
                    ' NetworkSetting object as its target.
                    CMessageUtility.SetDeviceNetworkSetting_NetWare(response, _
                                m_MessageNamespace, _
                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As System.Exception
                ' An exception here returns False with m_Response possibly already holding this
                ' call's reply, since m_Response is set before the ack check and the setter call.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' デバイスItems情報取得
        ''' </summary>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_NetworkFax() As Boolean

            '取得要求用Messageの生成
            Dim request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>NetworkFax</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>" _
                                                  , m_AuthKey)


            'DeviceへのRequestMessage送信
            Dim bindingidx As Integer = 0
            Dim blockidx As Integer = 0
            Dim response As String


            Try

                Me.myLogger.XmlLog("GetNetworkSetting_NetworkFax_In", If(String.IsNullOrEmpty(m_AuthKey), request, request.Replace(m_AuthKey, "********")))
                response = m_Req.Request("AppReqGetDeviceInfoDetail", bindingidx, blockidx, request)
                Me.myLogger.XmlLog("GetNetworkSetting_NetworkFax_Out", response)
                ' The stored reply is the raw XML string, so a caller that wants more than the
                ' Boolean can inspect the NetworkFax reply from m_Response.
                Me.m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' NetworkFax has its own setter, and a True result means this setter
                    ' completed.
                    CMessageUtility.SetDeviceNetworkSetting_NetworkFax(response, _
                                m_MessageNamespace, _
                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    Me.GetOpenApiError()
                    ' False here always follows a non-ack reply that has already been turned into
                    ' m_Fault and passed through GetOpenApiError.
                    Return False
                End If

                Return True

            Catch ex As System.Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' デバイスItems情報取得
        ''' </summary>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Ntp() As Boolean

            '取得要求用Messageの生成
            Dim request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ntp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>" _
                                                  , m_AuthKey)


            'DeviceへのRequestMessage送信
            Dim bindingidx As Integer = 0
            Dim blockidx As Integer = 0
            Dim response As String


            Try

                ' The Ntp read uses the same If expression as every other function, so a blank key
                ' is logged and sent as an empty AuthKey element.
                Me.myLogger.XmlLog("GetNetworkSetting_Ntp_In", If(String.IsNullOrEmpty(m_AuthKey), request, request.Replace(m_AuthKey, "********")))
                response = m_Req.Request("AppReqGetDeviceInfoDetail", bindingidx, blockidx, request)
                Me.myLogger.XmlLog("GetNetworkSetting_Ntp_Out", response)
                Me.m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' The Ntp section of an acknowledged reply goes to SetDeviceNetworkSetting_Ntp
                    ' with the device's NetworkSetting object.
                    CMessageUtility.SetDeviceNetworkSetting_Ntp(response, _
                                m_MessageNamespace, _
                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As System.Exception
                ' Like its siblings, the Ntp read reports an exception only as False, without a
                ' logged fault.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' デバイスItems情報取得
        ''' </summary>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_OpenApi() As Boolean

            '取得要求用Messageの生成
            Dim request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>OpenApi</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>" _
                                                  , m_AuthKey)


            'DeviceへのRequestMessage送信
            Dim bindingidx As Integer = 0
            Dim blockidx As Integer = 0
            Dim response As String


            Try

                Me.myLogger.XmlLog("GetNetworkSetting_OpenApi_In", If(String.IsNullOrEmpty(m_AuthKey), request, request.Replace(m_AuthKey, "********")))
                response = m_Req.Request("AppReqGetDeviceInfoDetail", bindingidx, blockidx, request)
                Me.myLogger.XmlLog("GetNetworkSetting_OpenApi_Out", response)
                ' m_Response is overwritten by each section read, so after several calls it holds
                ' only the OpenApi reply if this call was last.
                Me.m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' The OpenApi section has its own item name and setter, like every other
                    ' section in this file.
                    CMessageUtility.SetDeviceNetworkSetting_OpenApi(response, _
                                m_MessageNamespace, _
                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    ' GetOpenApiError is always preceded by the m_Fault assignment from this same
                    ' reply on the non-ack path.
                    Me.GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As System.Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' デバイスItems情報取得
        ''' </summary>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_RawPort() As Boolean

            '取得要求用Messageの生成
            Dim request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>RawPort</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>" _
                                                  , m_AuthKey)


            'DeviceへのRequestMessage送信
            Dim bindingidx As Integer = 0
            Dim blockidx As Integer = 0
            Dim response As String


            Try

                ' Logged under the RawPort tag with the key masked only when non-empty, for the
                ' same Replace reason given in the Http read.
                Me.myLogger.XmlLog("GetNetworkSetting_RawPort_In", If(String.IsNullOrEmpty(m_AuthKey), request, request.Replace(m_AuthKey, "********")))
                response = m_Req.Request("AppReqGetDeviceInfoDetail", bindingidx, blockidx, request)
                Me.myLogger.XmlLog("GetNetworkSetting_RawPort_Out", response)
                Me.m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' The RawPort section of an acknowledged reply is passed to its setter, and
                    ' the result is True unless that setter throws.
                    CMessageUtility.SetDeviceNetworkSetting_RawPort(response, _
                                m_MessageNamespace, _
                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    Me.GetOpenApiError()
                    ' A non-ack RawPort reply returns False after the fault is recorded; the
                    ' NetworkSetting object is not handed to any setter.
                    Return False
                End If

                Return True

            Catch ex As System.Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' デバイスItems情報取得
        ''' </summary>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Slp() As Boolean

            '取得要求用Messageの生成
            Dim request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Slp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>" _
                                                  , m_AuthKey)


            'DeviceへのRequestMessage送信
            Dim bindingidx As Integer = 0
            Dim blockidx As Integer = 0
            Dim response As String


            Try

                Me.myLogger.XmlLog("GetNetworkSetting_Slp_In", If(String.IsNullOrEmpty(m_AuthKey), request, request.Replace(m_AuthKey, "********")))
                ' The Slp request goes out under the shared message type with both indexes at
                ' zero.
                response = m_Req.Request("AppReqGetDeviceInfoDetail", bindingidx, blockidx, request)
                Me.myLogger.XmlLog("GetNetworkSetting_Slp_Out", response)
                Me.m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' Only on ack does SetDeviceNetworkSetting_Slp receive the reply, together
                    ' with m_MessageNamespace and the device's NetworkSetting object.
                    CMessageUtility.SetDeviceNetworkSetting_Slp(response, _
                                m_MessageNamespace, _
                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As System.Exception
                ' False without a fault entry; m_Response may be stale if the transport threw
                ' before it was assigned.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' デバイスItems情報取得
        ''' </summary>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Smime() As Boolean

            '取得要求用Messageの生成
            Dim request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Smime</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>" _
                                                  , m_AuthKey)


            'DeviceへのRequestMessage送信
            Dim bindingidx As Integer = 0
            Dim blockidx As Integer = 0
            Dim response As String


            Try

                Me.myLogger.XmlLog("GetNetworkSetting_Smime_In", If(String.IsNullOrEmpty(m_AuthKey), request, request.Replace(m_AuthKey, "********")))
                ' A single Smime request and reply per call, each stored in m_Response on return.
                response = m_Req.Request("AppReqGetDeviceInfoDetail", bindingidx, blockidx, request)
                Me.myLogger.XmlLog("GetNetworkSetting_Smime_Out", response)
                Me.m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' The Smime setter gets the same three arguments as every other setter: the
                    ' raw reply, the message namespace and the NetworkSetting object.
                    CMessageUtility.SetDeviceNetworkSetting_Smime(response, _
                                m_MessageNamespace, _
                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    Me.GetOpenApiError()
                    ' The fault is recorded from this reply and handled before False is returned,
                    ' exactly as for the other sections.
                    Return False
                End If

                Return True

            Catch ex As System.Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' デバイスItems情報取得
        ''' </summary>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Snmp() As Boolean

            '取得要求用Messageの生成
            Dim request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Snmp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>" _
                                                  , m_AuthKey)


            'DeviceへのRequestMessage送信
            Dim bindingidx As Integer = 0
            Dim blockidx As Integer = 0
            Dim response As String


            Try

                ' The raw Snmp reply is kept, and it is the string that both IsAck and, on
                ' failure, GetFault read.
                Me.myLogger.XmlLog("GetNetworkSetting_Snmp_In", If(String.IsNullOrEmpty(m_AuthKey), request, request.Replace(m_AuthKey, "********")))
                response = m_Req.Request("AppReqGetDeviceInfoDetail", bindingidx, blockidx, request)
                Me.myLogger.XmlLog("GetNetworkSetting_Snmp_Out", response)
                Me.m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' An acknowledged Snmp reply goes to SetDeviceNetworkSetting_Snmp; no value is
                    ' parsed in this function itself.
                    CMessageUtility.SetDeviceNetworkSetting_Snmp(response, _
                                m_MessageNamespace, _
                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                ' True only after both the ack check and the Snmp setter have succeeded.
                Return True

            Catch ex As System.Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' デバイスItems情報取得
        ''' </summary>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_TcpipGeneral() As Boolean

            '取得要求用Messageの生成
            Dim request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>TcpipGeneral</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>" _
                                                  , m_AuthKey)


            'DeviceへのRequestMessage送信
            Dim bindingidx As Integer = 0
            Dim blockidx As Integer = 0
            Dim response As String


            Try

                Me.myLogger.XmlLog("GetNetworkSetting_TcpipGeneral_In", If(String.IsNullOrEmpty(m_AuthKey), request, request.Replace(m_AuthKey, "********")))
                ' The TcpipGeneral item travels under the same message type, told apart from other
                ' sections only by its RequestItem text.
                response = m_Req.Request("AppReqGetDeviceInfoDetail", bindingidx, blockidx, request)
                Me.myLogger.XmlLog("GetNetworkSetting_TcpipGeneral_Out", response)
                Me.m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' The general TCP/IP section has its own setter, separate from the TcpSocket
                    ' one below.
                    CMessageUtility.SetDeviceNetworkSetting_TcpipGeneral(response, _
                                m_MessageNamespace, _
                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                ' Returned once the general TCP/IP section has been passed on without error.
                Return True

            Catch ex As System.Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' デバイスItems情報取得
        ''' </summary>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_TcpSocket() As Boolean

            '取得要求用Messageの生成
            Dim request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>TcpSocket</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>" _
                                                  , m_AuthKey)


            'DeviceへのRequestMessage送信
            Dim bindingidx As Integer = 0
            Dim blockidx As Integer = 0
            Dim response As String


            Try

                Me.myLogger.XmlLog("GetNetworkSetting_TcpSocket_In", If(String.IsNullOrEmpty(m_AuthKey), request, request.Replace(m_AuthKey, "********")))
                ' The TcpSocket reply is logged and kept exactly as returned, before any parsing.
                response = m_Req.Request("AppReqGetDeviceInfoDetail", bindingidx, blockidx, request)
                Me.myLogger.XmlLog("GetNetworkSetting_TcpSocket_Out", response)
                Me.m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' TcpSocket is read and passed to its own setter, independent of the
                    ' TcpipGeneral read above.
                    CMessageUtility.SetDeviceNetworkSetting_TcpSocket(response, _
                                m_MessageNamespace, _
                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As System.Exception
                ' As in every function here, an exception collapses to False, with no fault
                ' recorded and no GetOpenApiError call.
                Return False
            End Try

        End Function

#End Region


#End Region


    End Class

End Namespace
