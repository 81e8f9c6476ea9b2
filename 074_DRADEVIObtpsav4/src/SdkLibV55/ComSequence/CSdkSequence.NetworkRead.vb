' Reads a device's network configuration one section at a time through m_Req and stores each
' parsed section in the target device's NetworkSetting object. Each per-section function sends an
' AppReqGetDeviceInfoDetail message that names one RequestItem and records the raw reply in
' m_Response. An acknowledged reply goes to a CMessageUtility setter; a fault reply fills m_Fault
' and calls GetOpenApiError. The parameterless GetNetworkSetting runs the sections in a fixed
' order and stops at the first failure. The overload taking a StringCollection only lists the same
' step names in that same order.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer

Namespace SdkLibV55.ComSequence

    Partial Public MustInherit Class CSdkSequence


        ''' <summary>
        ''' Appends the names of the 28 steps that the parameterless overload runs, in the same
        ''' order; when a section is added, removed or reordered, both lists have to change
        ''' together. The collection is not cleared first, so the names follow whatever it already
        ''' holds, and a second call adds all 28 again as duplicates. The function always returns
        ''' True.
        ''' </summary>
        Protected Function GetNetworkSetting(ByRef appNameList As System.Collections.Specialized.StringCollection) As Boolean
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
            ' These two entries use the GetDeviceInfoDetail_ prefix, matching the method names
            ' called at the same positions in the parameterless overload.
            appNameList.Add("GetDeviceInfoDetail_WebDav")
            appNameList.Add("GetDeviceInfoDetail_FaxSetting")
            appNameList.Add("GetNetworkSetting_SingleSignOnService")
            appNameList.Add("GetNetworkSetting_AndroidPanel")

            Return True

        End Function

        ''' <summary>
        ''' Runs every section read in the order listed above and stops at the first step that
        ''' returns False. In that case it writes one summary log line with False and requests no
        ''' later section. Sections read before the failure stay written into NetworkSetting, so a
        ''' False result can leave that object partly refreshed. For example, if Ldap, the eighth
        ''' step, fails, AppleTalk through Http have been updated while Lpr onward keep their
        ''' earlier values.
        ''' </summary>
        Protected Function GetNetworkSetting() As Boolean


            If Not GetNetworkSetting_AppleTalk() Then
                ' Every failure branch logs the same name with False, so this line does not say
                ' which step failed; the _In and _Out XML log entries written by the per-section
                ' functions show the last section attempted.
                log("GetNetworkSetting", False)
                Return False
            End If

            If Not GetNetworkSetting_Bonjour() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_Filtering() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_FtpClient() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_Ftpd() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_Ipp() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_Http() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_Ldap() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_Lpr() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_MailReceive() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_MailReceiveSmtp() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_MailSend() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_NetWare() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_NetworkFax() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_Ntp() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_OpenApi() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_RawPort() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_Slp() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_Smime() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_Snmp() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_TcpipGeneral() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_TcpSocket() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_WebService() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_WindowsNetwork() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            ' Despite their GetDeviceInfoDetail_ prefix, these two steps belong to this sequence,
            ' and a failure in either skips the remaining steps like any other.
            If Not GetDeviceInfoDetail_WebDav() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetDeviceInfoDetail_FaxSetting() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_SingleSignOnService() Then
                log("GetNetworkSetting", False)
                Return False
            End If
            If Not GetNetworkSetting_AndroidPanel() Then
                log("GetNetworkSetting", False)
                Return False
            End If

            ' Reached only when all 28 steps returned True; this is the only place the summary is
            ' logged as success.
            log("GetNetworkSetting", True)
            Return True


        End Function

        ''' <summary>
        ''' Fetches the AppleTalk section. It builds the request XML, sends it through m_Req and, on
        ''' an acknowledged reply, parses it into the target device's NetworkSetting. It returns
        ''' True only after that parse completes; a fault reply or any exception yields False. Every
        ''' function below has this same shape and differs only in the RequestItem text, the log
        ''' tags and the CMessageUtility setter it calls.
        ''' </summary>
        Public Function GetNetworkSetting_AppleTalk() As Boolean
            Dim req As String
            Dim res As String
            Dim requestOption As Integer
            Dim namespacePrefix As Integer

            ' The RequestItem value selects which section the device returns, and m_AuthKey is
            ' placed as given inside AuthKey; every section read in this file builds the same
            ' message shape.
            req = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>AppleTalk</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            ' Both request parameters are 0 for every section read in this file and are passed to
            ' m_Req.Request together with the message name.
            namespacePrefix = 0
            requestOption = 0

            Try
                ' The request goes through MaskAuthKeyForLog before logging, while the reply is
                ' logged as received.
                myLogger.XmlLog("GetNetworkSetting_AppleTalk_In", MaskAuthKeyForLog(req))
                res = m_Req.Request("AppReqGetDeviceInfoDetail", namespacePrefix, requestOption, req)
                myLogger.XmlLog("GetNetworkSetting_AppleTalk_Out", res)

                ' m_Response is overwritten before the Ack check, so after a fault it holds the
                ' fault reply. If Request throws, this line is never reached and m_Response keeps
                ' the reply from the previous call.
                m_Response = res
                ' On acknowledgement, the setter receives the NetworkSetting object reached
                ' through m_targetDevice.DeviceDataB02.DeviceAdminSetting, which is where every
                ' section read in this file puts its results.
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_Appletalk(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                Else
                    ' m_Fault is filled from the fault reply before GetOpenApiError runs; the
                    ' function then returns False without passing the reply to any setter.
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Reads the Bonjour section with the same request, logging and Ack/fault handling as the
        ''' AppleTalk read. It is the second step of the parameterless sequence, so a False here
        ''' stops that sequence after AppleTalk has already been stored.
        ''' </summary>
        Public Function GetNetworkSetting_Bonjour() As Boolean

            Dim req As String
            Dim res As String
            Dim requestOption As Integer
            Dim namespacePrefix As Integer

            req = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Bonjour</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            namespacePrefix = 0
            requestOption = 0
            Try

                myLogger.XmlLog("GetNetworkSetting_Bonjour_In", MaskAuthKeyForLog(req))
                res = m_Req.Request("AppReqGetDeviceInfoDetail", namespacePrefix, requestOption, req)
                myLogger.XmlLog("GetNetworkSetting_Bonjour_Out", res)


                m_Response = res
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_Bonjour(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Third step, requesting the Filtering item. A False return leaves AppleTalk and Bonjour
        ''' already written to NetworkSetting, and the sequence then requests none of the later
        ''' sections.
        ''' </summary>
        Public Function GetNetworkSetting_Filtering() As Boolean

            Dim res As String
            Dim req As String
            Dim requestOption As Integer
            Dim namespacePrefix As Integer

            req = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Filtering</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            namespacePrefix = 0
            requestOption = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_Filtering_In", MaskAuthKeyForLog(req))
                res = m_Req.Request("AppReqGetDeviceInfoDetail", namespacePrefix, requestOption, req)
                myLogger.XmlLog("GetNetworkSetting_Filtering_Out", res)


                m_Response = res
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_Filtering(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                Else

                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Fourth step, reading the FtpClient item. The Ftpd read that follows uses its own
        ''' RequestItem and setter, so these two sections are fetched and parsed independently and
        ''' can fail independently.
        ''' </summary>
        Public Function GetNetworkSetting_FtpClient() As Boolean

            Dim res As String
            Dim req As String
            Dim requestOption As Integer
            Dim namespacePrefix As Integer

            req = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>FtpClient</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            namespacePrefix = 0
            requestOption = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_FtpClient_In", MaskAuthKeyForLog(req))
                res = m_Req.Request("AppReqGetDeviceInfoDetail", namespacePrefix, requestOption, req)
                myLogger.XmlLog("GetNetworkSetting_FtpClient_Out", res)


                m_Response = res
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_FtpClient(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Fifth step, requesting the Ftpd item. Because the reply is stored before the Ack test,
        ''' m_Response after a False holds this section's fault reply, unless Request itself threw.
        ''' </summary>
        Public Function GetNetworkSetting_Ftpd() As Boolean

            Dim req As String
            Dim res As String
            Dim requestOption As Integer
            Dim namespacePrefix As Integer

            req = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ftpd</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            namespacePrefix = 0
            requestOption = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_Ftpd_In", MaskAuthKeyForLog(req))
                res = m_Req.Request("AppReqGetDeviceInfoDetail", namespacePrefix, requestOption, req)
                myLogger.XmlLog("GetNetworkSetting_Ftpd_Out", res)

                m_Response = res
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_Ftpd(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Sixth step, requesting Ipp and parsing it with SetDeviceNetworkSetting_Ipp. A new
        ''' section follows this same shape, and its call and name must go at matching positions in
        ''' the parameterless overload and the StringCollection overload.
        ''' </summary>
        Public Function GetNetworkSetting_Ipp() As Boolean

            Dim req As String
            Dim res As String
            Dim requestOption As Integer
            Dim namespacePrefix As Integer

            req = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ipp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            namespacePrefix = 0
            requestOption = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_Ipp_In", MaskAuthKeyForLog(req))
                res = m_Req.Request("AppReqGetDeviceInfoDetail", namespacePrefix, requestOption, req)
                myLogger.XmlLog("GetNetworkSetting_Ipp_Out", res)

                m_Response = res
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_Ipp(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Seventh step, for the Http item. The GetNetworkSetting_Http_In and _Out tags pair the
        ''' masked request with its reply, which is how the XML log shows that the sequence reached
        ''' this step.
        ''' </summary>
        Public Function GetNetworkSetting_Http() As Boolean

            Dim req As String
            Dim res As String
            Dim requestOption As Integer
            Dim namespacePrefix As Integer

            req = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Http</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            namespacePrefix = 0
            requestOption = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_Http_In", MaskAuthKeyForLog(req))
                res = m_Req.Request("AppReqGetDeviceInfoDetail", namespacePrefix, requestOption, req)
                myLogger.XmlLog("GetNetworkSetting_Http_Out", res)

                m_Response = res
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_Http(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                Else

                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Eighth step, for Ldap. Because the exception path logs nothing, an exception thrown by
        ''' Request leaves only the _In entry in the XML log, while one thrown by the setter leaves
        ''' both _In and _Out.
        ''' </summary>
        Public Function GetNetworkSetting_Ldap() As Boolean

            Dim req As String
            Dim res As String
            Dim requestOption As Integer
            Dim namespacePrefix As Integer

            req = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ldap</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            namespacePrefix = 0
            requestOption = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_Ldap_In", MaskAuthKeyForLog(req))
                res = m_Req.Request("AppReqGetDeviceInfoDetail", namespacePrefix, requestOption, req)
                myLogger.XmlLog("GetNetworkSetting_Ldap_Out", res)

                m_Response = res
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_Ldap(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Ninth step, requesting Lpr. m_MessageNamespace is used only when reading the reply,
        ''' through IsAck, GetFault and the setter; the request string itself carries no namespace.
        ''' </summary>
        Public Function GetNetworkSetting_Lpr() As Boolean

            Dim req As String
            Dim res As String
            Dim requestOption As Integer
            Dim namespacePrefix As Integer

            req = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Lpr</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            namespacePrefix = 0
            requestOption = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_Lpr_In", MaskAuthKeyForLog(req))
                res = m_Req.Request("AppReqGetDeviceInfoDetail", namespacePrefix, requestOption, req)
                myLogger.XmlLog("GetNetworkSetting_Lpr_Out", res)


                m_Response = res
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_Lpr(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Tenth step, for MailReceive. It is separate from MailReceiveSmtp, which follows
        ''' immediately with its own RequestItem and is parsed by its own setter.
        ''' </summary>
        Public Function GetNetworkSetting_MailReceive() As Boolean

            Dim req As String
            Dim res As String
            Dim requestOption As Integer
            Dim namespacePrefix As Integer

            req = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>MailReceive</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            namespacePrefix = 0
            requestOption = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_MailReceive_In", MaskAuthKeyForLog(req))
                res = m_Req.Request("AppReqGetDeviceInfoDetail", namespacePrefix, requestOption, req)
                myLogger.XmlLog("GetNetworkSetting_MailReceive_Out", res)

                m_Response = res
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_MailReceive(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Eleventh step, for MailReceiveSmtp. If it fails, MailReceive has already been written
        ''' while this section has not, so the two mail-receive sections may come from different
        ''' reads after a False result.
        ''' </summary>
        Public Function GetNetworkSetting_MailReceiveSmtp() As Boolean

            Dim req As String
            Dim res As String
            Dim requestOption As Integer
            Dim namespacePrefix As Integer


            req = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>MailReceiveSmtp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            namespacePrefix = 0
            requestOption = 0

            Try

                myLogger.XmlLog("GetNetworkSetting_MailReceiveSmtp_In", MaskAuthKeyForLog(req))
                res = m_Req.Request("AppReqGetDeviceInfoDetail", namespacePrefix, requestOption, req)
                myLogger.XmlLog("GetNetworkSetting_MailReceiveSmtp_Out", res)


                m_Response = res
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_MailReceiveSmtp(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Twelfth step, requesting MailSend and parsing it with SetDeviceNetworkSetting_MailSend.
        ''' On a fault it sets m_Fault and calls GetOpenApiError, like every other section read
        ''' here.
        ''' </summary>
        Public Function GetNetworkSetting_MailSend() As Boolean

            Dim req As String
            Dim res As String
            Dim requestOption As Integer
            Dim namespacePrefix As Integer

            req = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>MailSend</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            namespacePrefix = 0
            requestOption = 0

            Try

                myLogger.XmlLog("GetNetworkSetting_MailSend_In", MaskAuthKeyForLog(req))
                res = m_Req.Request("AppReqGetDeviceInfoDetail", namespacePrefix, requestOption, req)
                myLogger.XmlLog("GetNetworkSetting_MailSend_Out", res)


                m_Response = res
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_MailSend(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Thirteenth step, requesting NetWare. Like every read here, it uses m_AuthKey, m_Req,
        ''' m_MessageNamespace and m_targetDevice, so these must be set before the call. The
        ''' DeviceDataB02 chain is dereferenced only after an Ack, and an exception raised there is
        ''' caught and returned as False.
        ''' </summary>
        Public Function GetNetworkSetting_NetWare() As Boolean

            Dim req As String
            Dim res As String
            Dim requestOption As Integer
            Dim namespacePrefix As Integer

            req = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>NetWare</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            namespacePrefix = 0
            requestOption = 0

            Try

                myLogger.XmlLog("GetNetworkSetting_NetWare_In", MaskAuthKeyForLog(req))
                res = m_Req.Request("AppReqGetDeviceInfoDetail", namespacePrefix, requestOption, req)
                myLogger.XmlLog("GetNetworkSetting_NetWare_Out", res)

                m_Response = res
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_NetWare(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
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
