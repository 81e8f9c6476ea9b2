' Drives the opening exchange with a device over its XML request interface. The device description
' is fetched over plain HTTP to settle the protocol version, SSL flag, port and message namespace;
' after that the caller logs in, lists the supported messages, may take a device lock, reads
' device details and may write admin settings. Each request method builds an XML string, sends it
' through m_Req.Request, keeps the reply in m_Response and tests it with CMessageUtility.IsAck
' against m_MessageNamespace; on a negative reply it stores m_Fault and usually calls
' GetOpenApiError. Read results are copied into m_targetDevice.DeviceDataB02, while writes are
' built from m_targetDevice.DeviceData. The order matters: GetOpenApiVersionByHttp sets the
' namespace, Login sets m_AuthKey, GetSupportMessage fills m_SupportApiList, and EnterDeviceLock
' sets the m_LockKey that the write calls send.
Imports System.Xml
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataManagerV65
Imports DRADEVIO.bt.psa.v4.SdkLibV65.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV65.ComSequence
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.ConstValue
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.Discovery



Namespace SdkLibV65.ComSequence

    Partial Public MustInherit Class CSdkSequence

        ''' <summary>
        ''' Turns the registry debug value into a flag. Only text that parses as an integer above
        ''' zero gives True, so "1" or "3" turn it on, while Nothing, "0", "-1" or non-numeric text
        ''' such as "on" all give False.
        ''' </summary>
        Private Function IsWriteDebugLog() As Boolean
            Dim ret As Boolean = False
            Dim ivalue As Integer
            Dim svalue As String = ""

            ivalue = -1
            svalue = CRegUtil.getDebugRegistry()

            If svalue IsNot Nothing Then
                If (Integer.TryParse(svalue, ivalue) AndAlso (ivalue > 0)) Then
                    ret = True
                End If
            End If
            Return ret
        End Function

        ''' <summary>
        ''' Reads the device description and fixes the protocol version for this session. Returns
        ''' True only when the description lists a ProtocolVersion with Major 6 and Minor 5. A
        ''' failed fetch, a conversion error or a missing 6.5 entry all return False. Fields set
        ''' before the failure point, such as m_Ipv6, m_OapVersion, m_Ssl and m_Port, may already
        ''' have changed by then. On success the load authentication device name and
        ''' m_MessageNamespace are also set, and every later request depends on that namespace.
        ''' </summary>
        Public Function GetOpenApiVersionByHttp() As Boolean
            Dim description As New DeviceDescription
            Dim uriDes As String = "http://{0}/OpenAPI/DeviceDescription/"
            Dim uriDesIpv6 As String = "http://[{0}]/OpenAPI/DeviceDescription/"
            Dim oDescriptionDoc As New XmlDocument
            Dim nsmgr As XmlNamespaceManager
            Try
                ' An IPv6 literal has to sit in square brackets inside the URL, so the host is
                ' tested first. A host name fails the IP parse and takes the unbracketed form, as
                ' does an IPv4 address.
                If IsV6Address(HostAddress) Then
                    m_Ipv6 = True
                    oDescriptionDoc = DeviceDescription.GetDeviceCapabilityByHttp(String.Format(uriDesIpv6, HostAddress), m_TimeOut, "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1)")
                Else
                    m_Ipv6 = False
                    oDescriptionDoc = DeviceDescription.GetDeviceCapabilityByHttp(String.Format(uriDes, HostAddress), m_TimeOut, "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1)")
                End If
                ' A Nothing document means the fetch gave nothing usable. This path logs
                ' ConnectError rather than the version failure that the Catch logs.
                If (oDescriptionDoc Is Nothing) Then
                    log("ConnectError", False)
                    Return False
                End If

                ' The description's elements are in the UPnP device namespace, so XPath needs the
                ' ab prefix bound to it; without the binding every SelectSingleNode below would
                ' return Nothing.
                nsmgr = New XmlNamespaceManager(oDescriptionDoc.NameTable)
                nsmgr.AddNamespace("ab", "urn:schemas-upnp-org:device-1-0")

                'get OpenAPI version
                Dim value As XmlNode = oDescriptionDoc.SelectSingleNode("//ab:Configuration/ab:Version/ab:Major/text()", nsmgr)
                If value IsNot Nothing Then
                    ' Convert.ToInt16 throws on non-numeric text, which lands in the Catch and
                    ' returns False. A missing node leaves the earlier value in place.
                    m_OapVersion.Major = Convert.ToInt16(value.Value)
                End If
                value = oDescriptionDoc.SelectSingleNode("//ab:Configuration/ab:Version/ab:Minor/text()", nsmgr)
                If value IsNot Nothing Then
                    m_OapVersion.Minor = Convert.ToInt16(value.Value)
                End If

                'get ssl enable from device description
                value = oDescriptionDoc.SelectSingleNode("//ab:Configuration/ab:OpenApiConfiguration/ab:Ssl/text()", nsmgr)
                If value IsNot Nothing Then
                    ' Convert.ToBoolean accepts only true or false text, in any case; anything
                    ' else throws to the Catch.
                    m_Ssl = Convert.ToBoolean(value.Value)
                End If
                'get port number from device description
                value = oDescriptionDoc.SelectSingleNode("//ab:Configuration/ab:OpenApiConfiguration/ab:PortNo/text()", nsmgr)
                If value IsNot Nothing Then
                    m_Port = Convert.ToInt32(value.Value)
                End If

                ' The Major and Minor read above are only provisional: the loop below either
                ' overwrites them with 6 and 5 or the method fails.
                Dim IsExistV65 As Boolean = False

                value = oDescriptionDoc.SelectSingleNode("//ab:Configuration", nsmgr)
                If (value IsNot Nothing) Then
                    Dim Numver65 As Integer = 0
                    Dim itemvalue65 As String
                    Dim descValue As String
                    For Each Child As XmlNode In value.SelectNodes("//ab:Configuration/ab:SupportVersionList/ab:SupportVersion/ab:OpenApiVersion/ab:ProtocolVersion", nsmgr)
                        ' Each ProtocolVersion is read on its own, so Major and Minor come from
                        ' the same entry. A missing element gives Nothing and matches no version.
                        itemvalue65 = Child.SelectSingleNode("ab:Major/text()", nsmgr)?.Value
                        ' The values are compared as exact strings, so "06" or " 6" do not match.
                        ' The first 6.5 entry found ends the loop.
                        If ("6".Equals(itemvalue65)) Then
                            descValue = Child.SelectSingleNode("ab:Minor/text()", nsmgr)?.Value
                            If ("5".Equals(descValue)) Then
                                IsExistV65 = True
                                m_OapVersion.Major = Convert.ToInt16("6")
                                m_OapVersion.Minor = Convert.ToInt16("5")
                                Exit For
                            End If
                        End If
                        Numver65 = Numver65 + 1
                    Next
                End If
                If Not IsExistV65 Then
                    ' A device that does not list 6.5 lands in the Catch below. It logs a failure
                    ' and returns False, and m_MessageNamespace is never set.
                    Throw New Exception("OpenAPI Version Miss Much")
                End If
                'get authentication device from device description
                value = oDescriptionDoc.SelectSingleNode("//ab:AuthenticationDeviceList", nsmgr)
                If value IsNot Nothing Then
                    Dim authDevNamenode As Integer = 0
                    Dim itemvalue As String
                    For Each Child As XmlNode In value.SelectNodes("//ab:AuthenticationDeviceList/ab:AuthenticationDevice", nsmgr)
                        'Get AuthDeviceLoadInfo
                        value = Child.SelectNodes("//ab:AuthenticationDevice/ab:Product/text()", nsmgr).Item(authDevNamenode)
                        If (value IsNot Nothing) Then
                            itemvalue = value.Value

                            If (itemvalue IsNot Nothing) AndAlso (itemvalue.Length > 0) Then
                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.LoadAuthDeviceName = itemvalue
                            End If
                        End If
                        authDevNamenode = authDevNamenode + 1
                    Next
                End If

                ' At this point m_OapVersion is always 6 and 5, so the namespace ends in
                ' OpenAPI-6-5. IsAck, GetFault and the CMessageUtility parsers use this namespace
                ' to find elements in every reply.
                m_MessageNamespace = String.Format("http://www.dradevio.com/service/OpenAPI-{0}-{1}", m_OapVersion.Major, m_OapVersion.Minor)

                log("GetISOpenApiVersion", True)
                Return True
            Catch ex As Exception
                ' Logging failures are swallowed so the method still returns False. The null check
                ' covers a call made before myLogger exists.
                Try
                    If myLogger IsNot Nothing Then
                        log("GetISOpenApiVersion", False)
                    End If
                Catch ex2 As Exception
                End Try
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Logs in as Admin and stores the authentication key that every later request sends. The
        ''' password goes through SecurityElement.Escape, so characters such as &lt; and &amp;
        ''' become entities and keep the XML well-formed. The 60 is the TimeOut value sent to the
        ''' device. Needs m_MessageNamespace from GetOpenApiVersionByHttp, because IsAck and
        ''' ExtractAuthKey find reply elements by it.
        ''' </summary>
        Public Function Login() As Boolean
            Dim inmsg As String = String.Format("<AppReqLogin><OperatorInfo><UserType>Admin</UserType><Password>{0}</Password></OperatorInfo><TimeOut>{1}</TimeOut></AppReqLogin>", System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password), 60)
            Dim sessionId As Integer = 0
            Dim requestId As Integer = 0

            Try
                ' Cleared before the request, so a failed or throwing login never leaves a key
                ' from an earlier session in place.
                m_AuthKey = ""

                Dim result As String = m_Req.Request("AppReqLogin", sessionId, requestId, inmsg)
                m_Response = result
                If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                    m_AuthKey = CMessageUtility.ExtractAuthKey(m_Response, m_MessageNamespace)
                Else
                    log("Login", False)
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                ' An acknowledged reply without a usable key still counts as a failure, for
                ' example one with an empty AuthKey element.
                If m_AuthKey Is Nothing OrElse "".Equals(m_AuthKey) Then
                    log("Login", False)
                    Return False
                End If

                log("Login", True)
                Return True

            Catch ex As Exception
                ' Exceptions from the transport or from parsing return False without logging or
                ' setting m_Fault.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Sends the logout for m_AuthKey and returns True whenever the request itself does not
        ''' throw. The reply is kept in m_Response but is not checked for an acknowledgement, and
        ''' m_AuthKey is not cleared.
        ''' </summary>
        Public Function Logout() As Boolean
            Dim inmsg As String = String.Format("<AppReqLogout><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqLogout>", m_AuthKey)
            Dim sessionId As Integer = 0
            Dim requestId As Integer = 0

            Try
                Dim result As String = m_Req.Request("AppReqLogout", sessionId, requestId, inmsg)
                m_Response = result
                log("Logout", True)
                Return True
            Catch ex As Exception
                Return False
            End Try


        End Function

        ''' <summary>
        ''' Asks which request messages the device accepts for version m_OapVersion, then fills
        ''' m_SupportApiList from the reply. No AuthKey is sent, so only m_MessageNamespace is
        ''' needed. It must run before GetLogStatus, GetDeviceInfo_ExtensionFunction,
        ''' GetEnableFunctionInfo2, GetDeviceInfoDetail_Bmlinks and GetDeviceInfoDetail_Ssdp, which
        ''' all consult that list. On a negative reply any earlier list is left as it was.
        ''' </summary>
        Public Function GetSupportMessage() As Boolean
            Dim sessionId As Integer = 0
            Dim requestId As Integer = 0
            Dim requestString As String
            Try
                requestString = String.Format("<AppReqGetSupportMessage><Version><Major>{0}</Major><Minor>{1}</Minor></Version></AppReqGetSupportMessage>", m_OapVersion.Major, m_OapVersion.Minor)

                myLogger.XmlLog("GetSupportMessage_In", requestString)
                Dim result As String = m_Req.Request("AppReqGetSupportMessage", sessionId, requestId, requestString)
                m_Response = result
                myLogger.XmlLog("GetSupportMessage_Out", result)
                If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                    log("GetSupportFunction", True)
                    ' A new collection is created on each success, so entries from an earlier call
                    ' do not carry over.
                    m_SupportApiList = New StringCollection
                    CMessageUtility.SetSupportMessage(m_Response, m_MessageNamespace, m_SupportApiList)
                Else
                    log("GetSupportFunction", False)
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try


        End Function

        'New for V2 begin 
        Public Function GetLogStatus() As Boolean
            'GetSupportFunction
            'function : GetSupportMessage abstract function ,get logstatus function whether or not supported, muust be executed before
            'return True  : get logstatus function is not supportd OR get logstatus function is supportd and its status is non-Full
            'return False : get logstatus function is supportd and its status is Full 
            Dim sessionId As Integer = 0
            Dim requestId As Integer = 0
            Dim requestString As String
            ' This check sits outside the Try, so if m_SupportApiList was never filled, the
            ' Nothing reference throws to the caller instead of returning False. A device that
            ' lacks this message is treated as having room in its log.
            If Not m_SupportApiList.Contains("AppReqGetLogStatus") Then
                Return True
            End If
            Try
                requestString = String.Format("<AppReqGetLogStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><Version><Major>{1}</Major><Minor>{2}</Minor></Version></AppReqGetLogStatus>", _
                       m_AuthKey, m_OapVersion.Major, m_OapVersion.Minor)
                myLogger.XmlLog("GetLogStatus_In", requestString)
                Dim result As String = m_Req.Request("AppReqGetLogStatus", sessionId, requestId, requestString)
                myLogger.XmlLog("GetLogStatus_Out", result)
                m_Response = result
                Dim strLogStatus As String
                ' The status is read and saved to m_LogStatusString before the reply is checked,
                ' so a fault reply also overwrites it with whatever GetLosStatus finds.
                strLogStatus = CMessageUtility.GetLosStatus(m_Response, m_MessageNamespace)
                m_LogStatusString = strLogStatus
                If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                    ' Outcome table: Full gives False. NearFull gives False only when
                    ' m_AbortWithAuditLogNearFull is set, and otherwise True with no log entry.
                    ' Any other status, including an empty one, gives True.
                    If "Full".Equals(strLogStatus) Then
                        log("GetLogStatusFull", False)
                        Return False
                    ElseIf (m_AbortWithAuditLogNearFull AndAlso "NearFull".Equals(strLogStatus)) Then
                        log("GetLogStatusNearFull", False)
                        Return False
                    ElseIf "NearFull".Equals(strLogStatus) Then
                        Return True
                    Else
                        log("GetLogStatus", True)
                        Return True
                    End If
                Else
                    log("GetLogStatus", False)
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Takes a download lock on the device in package mode with a TimeOut of 60 and stores the
        ''' returned key in m_LockKey. The write methods and ExitDeviceLock send that key, so this
        ''' call must succeed first. It also needs m_AuthKey from Login.
        ''' </summary>
        Public Function EnterDeviceLock() As Boolean
            Dim inmsg As String = String.Format("<AppReqEnterDeviceLock><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockType>DownloadLock</LockType><PackageEntryFlg>Package</PackageEntryFlg><TimeOut>{1}</TimeOut></AppReqEnterDeviceLock>", m_AuthKey, 60)
            Dim sessionId As Integer = 0
            Dim requestId As Integer = 0

            Try
                myLogger.XmlLog("EnterDeviceLock_In", inmsg)
                ' Cleared first, so a failed attempt cannot leave a stale key for the writes to
                ' use.
                m_LockKey = ""
                Dim result As String = m_Req.Request("AppReqEnterDeviceLock", sessionId, requestId, inmsg)
                myLogger.XmlLog("EnterDeviceLock_Out", result)
                m_Response = result
                If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                    m_LockKey = CMessageUtility.ExtractLockKey(m_Response, m_MessageNamespace)
                Else
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    ' Unlike most failure paths here, this one logs the error details directly and
                    ' does not call GetOpenApiError, so the LastOapError fields keep their earlier
                    ' values. If the fault has no detail or Result, the access throws and the
                    ' Catch returns False.
                    log("EnterDeviceLock", False, m_Fault.detail.Result.ErrorDetails)
                    Return False
                End If

                If m_LockKey Is Nothing OrElse "".Equals(m_LockKey) Then
                    log("EnterDeviceLock", False)
                    Return False
                End If

                log("EnterDeviceLock", True)
                Return True

            Catch ex As Exception
                Return False
            End Try


        End Function

        ''' <summary>
        ''' Releases the lock by sending m_AuthKey and m_LockKey, and m_LockKey keeps its value
        ''' afterwards. On a fault, m_Fault is stored but GetOpenApiError is not called, so the
        ''' LastOapError fields are not updated.
        ''' </summary>
        Public Function ExitDeviceLock() As Boolean
            Dim inmsg As String = String.Format("<AppReqExitDeviceLock><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey></AppReqExitDeviceLock>", m_AuthKey, m_LockKey)
            Dim sessionId As Integer = 0
            Dim requestId As Integer = 0

            Try
                Dim result As String = m_Req.Request("AppReqExitDeviceLock", sessionId, requestId, inmsg)
                m_Response = result
                If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                    log("ExitDeviceLock", True)
                Else
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    log("ExitDeviceLock", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads the device's SupportFunction block into DeviceDetailInfo.SupportFunction. When
        ''' SetSupportFunction reports a parse failure, the method returns False and leaves m_Fault
        ''' as it was, so m_Fault alone does not tell this case apart from a device fault.
        ''' </summary>
        Public Function GetDeviceInfo_SupportFunction() As Boolean
            Dim inmsg As String = String.Format("<AppReqGetDeviceInfo><RequestItem>SupportFunction</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfo>", m_AuthKey)
            Dim sessionId As Integer = 0
            Dim requestId As Integer = 0

            Try
                myLogger.XmlLog("GetDeviceInfo_SupportFunction_In", inmsg)
                Dim result As String = m_Req.Request("AppReqGetDeviceInfo", sessionId, requestId, inmsg)
                myLogger.XmlLog("GetDeviceInfo_SupportFunction_Out", result)
                m_Response = result
                If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                    'get device information
                    If Not CMessageUtility.SetSupportFunction(m_Response, _
                                                              m_MessageNamespace, _
                                                              m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction) Then

                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    Call GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try


        End Function

        Public Function GetDeviceInfo_ExtensionFunction() As Boolean
            ' Skipped with True unless the device lists AppReqGetEnableFunctionInfo or
            ' AppReqGetEnableFunctionInfo2. This check also runs outside the Try and needs the
            ' list from GetSupportMessage.
            If (Not m_SupportApiList.Contains("AppReqGetEnableFunctionInfo")) AndAlso _
                (Not m_SupportApiList.Contains("AppReqGetEnableFunctionInfo2")) Then
                Return True
            End If
            Dim inmsg As String = String.Format("<AppReqGetDeviceInfo><RequestItem>ExtensionFunction</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfo>", m_AuthKey)
            Dim sessionId As Integer = 0
            Dim requestId As Integer = 0
            Try
                myLogger.XmlLog("GetDeviceInfo_ExtensionFunction_In", inmsg)
                Dim result As String = m_Req.Request("AppReqGetDeviceInfo", sessionId, requestId, inmsg)
                myLogger.XmlLog("GetDeviceInfo_ExtensionFunction_Out", result)
                m_Response = result
                If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                    'get device information
                    If Not CMessageUtility.SetExtensionFunction(m_Response, _
                                                              m_MessageNamespace, _
                                                              m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction) Then

                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    Call GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function


        ''' <summary>
        ''' Reads the device's default send-job settings into the address data's DefaultSendJob. It
        ''' follows the same steps as the device-info reads: log the request, send it, check the
        ''' acknowledgement, then parse or record the fault.
        ''' </summary>
        Public Function GetDefault_Send() As Boolean
            Dim inmsg As String = String.Format("<AppReqGetDefaultSetting><RequestItem>Send</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDefaultSetting>", m_AuthKey)
            Dim sessionId As Integer = 0
            Dim requestId As Integer = 0

            Try
                myLogger.XmlLog("GetDefault_Send_In", inmsg)
                Dim result As String = m_Req.Request("AppReqGetDefaultSetting", sessionId, requestId, inmsg)
                myLogger.XmlLog("GetDefault_Send_Out", result)
                m_Response = result
                If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                    'get default send settings
                    If Not CMessageUtility.SetDefaultSendJobSendConfiguration(m_Response, _
                                                                      m_MessageNamespace, _
                                                                      m_targetDevice.DeviceDataB02.Address.DefulatAddressSetting.DefaultSendJob) Then

                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try


        End Function

        ''' <summary>
        ''' Reads the installed option information into DeviceDetailInfo.LoadingOption.
        ''' </summary>
        Public Function GetDeviceInfo_Option() As Boolean
            Dim inmsg As String = String.Format("<AppReqGetDeviceInfo><RequestItem>Option</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfo>", m_AuthKey)
            Dim sessionId As Integer = 0
            Dim requestId As Integer = 0
            Try
                myLogger.XmlLog("GetDeviceInfo_Option_In", inmsg)
                Dim result As String = m_Req.Request("AppReqGetDeviceInfo", sessionId, requestId, inmsg)
                myLogger.XmlLog("GetDeviceInfo_Option_Out", result)
                m_Response = result
                If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                    'get device information

                    If Not CMessageUtility.SetOption(m_Response, _
                                                              m_MessageNamespace, _
                                                              m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption) Then

                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Fills the market area into the same DeviceGeneralInfo object that
        ''' GetDeviceInfoDetail_System fills with the product name.
        ''' </summary>
        Public Function GetDeviceInfoDetail_MarketArea() As Boolean
            Dim inmsg As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>MarketArea</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim sessionId As Integer = 0
            Dim requestId As Integer = 0

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_MarketArea_In", inmsg)
                Dim result As String = m_Req.Request("AppReqGetDeviceInfoDetail", sessionId, requestId, inmsg)
                myLogger.XmlLog("GetDeviceInfoDetail_MarketArea_Out", result)
                m_Response = result
                If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                    'get device information
                    If Not CMessageUtility.SetMarketArea(m_Response, _
                                                              m_MessageNamespace, _
                                                              m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo) Then

                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try


        End Function

        Public Function GetDeviceInfoDetail_System() As Boolean
            Dim inmsg As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>System</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim sessionId As Integer = 0
            Dim requestId As Integer = 0

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_System_In", inmsg)
                Dim result As String = m_Req.Request("AppReqGetDeviceInfoDetail", sessionId, requestId, inmsg)
                myLogger.XmlLog("GetDeviceInfoDetail_System_Out", result)
                m_Response = result
                If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                    'get device information
                    If CMessageUtility.SetProductName(m_Response, _
                                                              m_MessageNamespace, _
                                                              m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo) Then
                        ' The product name is also kept in m_ProductName, but only when
                        ' SetProductName reports success.
                        m_ProductName = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.ProductName
                    Else
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        'Im-193 begin

        Public Function WriteAdminPermanentSetting() As Boolean
            ' Writes the admin permanent setting taken from m_targetDevice.DeviceData, not from
            ' the DeviceDataB02 copy that the reads fill. Needs m_AuthKey and the m_LockKey from
            ' EnterDeviceLock, and both are sent in the request.
            Dim sessionId As Integer = 0
            Dim requestId As Integer = 0
            ' A Nothing Admin block means there is nothing to write, so the method succeeds
            ' without sending a request.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Admin Is Nothing Then
                Return True
            End If
            Try
                ' The S/MIME IsCondition flag is passed to the message builder, so the body can
                ' depend on the network S/MIME setting as well as on the Admin block.
                Dim settingtext As String = _
                                CMessageUtility.GetPermanentSettingAdminMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Admin, _
                                                        m_MessageNamespace, _
                                                        m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Smime.IsCondition)

                ' The built setting text goes in unescaped after LockKey, so it must already be
                ' well-formed XML for the message namespace.
                Dim inmsg As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Admin</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, settingtext)
                myLogger.XmlLog("WriteAdminPermanentSetting_In", inmsg)
                Dim result As String = m_Req.Request("AppReqSetDevicePermanentSetting", sessionId, requestId, inmsg)
                myLogger.XmlLog("WriteAdminPermanentSetting_Out", result)
                m_Response = result
                If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                    log("WriteAdminPermanentSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteAdminPermanentSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("WriteAdminPermanentSetting", False)
                Return False
            End Try

        End Function


    End Class

End Namespace
