' Runs a device's OpenAPI session and copies what the device reports into m_targetDevice.
' GetOpenApiVersionByHttp reads the device description over HTTP and sets m_Ipv6, m_OapVersion,
' m_Ssl, m_Port, m_MessageNamespace and the authentication device name. InitAppReq then builds
' m_Req from those values, and Login stores the auth key that later request bodies embed.
' GetSupportMessage fills m_SupportApiList, which GetLogStatus and GetDeviceInfo_ExtensionFunction
' read, so it has to run before them. Each request method catches its own exceptions and returns
' False, stores the raw reply in m_Response, and on a non-ack reply keeps the parsed fault in
' m_Fault for ErrorDetail.
Imports System.Text
Imports System.Xml
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.Discovery
Imports DRADEVIO.OpenAPISDK.Common.Logging
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Data
Namespace SdkLibV613.ComSequence
Partial Public MustInherit Class CSdkSequence

    'デバイス情報

    'デバイス管理情報

    'Openapi用セッター

    '現在の認証キーを保持するための変数

    'ロックキーを保持するための変数

    'OpenApiのバージョン

    'メソッドで発生したエラー情報

    Public ReadOnly Property ErrorDetail() As String
        Get
            ' Rebuilds the text from the latest m_Fault on every read and caches it in
            ' m_ErrorDetail. faultstring and ErrorDescription are left out when they are Nothing,
            ' giving for example "faultcode:A FaultRequest:B ErrorDetails:C". With no fault
            ' stored, the result is an empty string.
            If Not (m_Fault Is Nothing) Then
                Dim sb As StringBuilder = New StringBuilder
                sb.Append("faultcode:")
                sb.Append(m_Fault.faultcode)
                If Not (m_Fault.faultstring Is Nothing) Then
                    sb.Append(" faultstring:")
                    sb.Append(m_Fault.faultstring)
                End If
                sb.Append(" FaultRequest:")
                sb.Append(m_Fault.detail.Result.FaultRequest)
                sb.Append(" ErrorDetails:")
                sb.Append(m_Fault.detail.Result.ErrorDetails)
                If Not (m_Fault.detail.Result.ErrorDescription Is Nothing) Then
                    sb.Append(" ErrorDescription:")
                    sb.Append(m_Fault.detail.Result.ErrorDescription)
                End If
                m_ErrorDetail = sb.ToString()
            Else
                m_ErrorDetail = ""
            End If

            Return m_ErrorDetail
        End Get
    End Property

    ''' <summary>
    ''' Returns False without creating m_Req when the host address is Nothing or empty. Port, SSL
    ''' flag and version come from fields that GetOpenApiVersionByHttp fills in, so that discovery
    ''' step normally runs before this one.
    ''' </summary>
    Public Function InitAppReq() As Boolean

        If (m_DeviceManagementInfo.HostAddress Is Nothing OrElse "".Equals(m_DeviceManagementInfo.HostAddress)) Then
            Return (False)
        End If

        m_Req = New AppRequest(m_DeviceManagementInfo.HostAddress, m_Port, m_Ssl, m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName, m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword, m_OapVersion)
        m_Req.Timeout = m_TimeOut
        ' The threshold is read from the registry here, so FileWriteCount reports the value in
        ' effect when the request object was built.
        m_FileWriteThreshold = GetFileWriteThreshold()
        m_Req.KeepAlive = True
        m_MessageNamespace = String.Format("http://www.dradevio.com/service/OpenAPI-{0}-{1}", m_OapVersion.Major, m_OapVersion.Minor)
        ' A file logger is attached to the request only when the debug registry value parses to a
        ' positive integer.
        If IsWriteDebugLog() Then
            m_OpenApiLog = New LoggingToFile
            m_OpenApiLog.BaseFolder = m_LogFolder
            m_Req.Log = m_OpenApiLog
        End If
        Return (True)
    End Function

    ''' <summary>
    ''' Int32.TryParse sets iCount to 0 when it fails, so -1 is assigned again to mark a registry
    ''' value that is missing or not numeric.
    ''' </summary>
    Private Function GetApiRetryCount() As Integer
        Dim iCount As Integer
        Dim sCount As String = ""
        iCount = -1
        sCount = CRegUtil.getApiRetryRegistry()
        If Not Int32.TryParse(sCount, iCount) Then
            iCount = -1
        End If
        Return iCount
    End Function

    ''' <summary>
    ''' Falls back to 300 when the registry text does not parse. "abc" or Nothing gives 300, and
    ''' "50" gives 50. A parsed value is returned as-is, even zero or a negative number.
    ''' </summary>
    Private Function GetFileWriteThreshold() As Integer
        Dim iCount As Integer
        Dim sCount As String = ""
        iCount = -1
        sCount = CRegUtil.getFileWriteThresholdRegistry()
        If Not Int32.TryParse(sCount, iCount) Then
            iCount = 300
        End If
        Return iCount
    End Function

    ''' <summary>
    ''' For an IPv6 host it returns -1 instead of the threshold. m_Ipv6 is set only by
    ''' GetOpenApiVersionByHttp, so before that call the threshold is returned.
    ''' </summary>
    Public ReadOnly Property FileWriteCount() As Integer
        Get
            If m_Ipv6 Then
                Return -1
            Else
                Return m_FileWriteThreshold
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns -1 when the registry value is missing or not an integer, in the same way as
    ''' GetApiRetryCount.
    ''' </summary>
    Private Function GetApiDelay() As Integer
        Dim iDelay As Integer
        Dim sDelay As String = ""
        iDelay = -1
        sDelay = CRegUtil.getApiDelayRegistry()
        If Not Int32.TryParse(sDelay, iDelay) Then
            iDelay = -1
        End If
        Return iDelay
    End Function

    ''' <summary>
    ''' Only a string that parses to an integer above zero turns debug logging on. "1" gives True,
    ''' while "0", "-3" or "on" give False.
    ''' </summary>
    Private Function IsWriteDebugLog() As Boolean
        Dim bDebug As Boolean = False
        Dim iDebug As Integer
        Dim sDebug As String = ""
        iDebug = -1
        sDebug = CRegUtil.getDebugRegistry()
        If Not (sDebug Is Nothing) Then
            If (Int32.TryParse(sDebug, iDebug)) Then
                If iDebug > 0 Then
                    bDebug = True
                End If
            End If
        End If
        Return (bDebug)
    End Function
    ''' <summary>
    ''' Discovers the protocol version, SSL flag and port from the device's UPnP-style description
    ''' document over plain HTTP. It returns True only when a supported version 6 entry is found.
    ''' Every exception, including failed number or Boolean conversions, ends in the catch block and
    ''' a False result.
    ''' </summary>
    Public Function GetOpenApiVersionByHttp() As Boolean
        Dim devDesc As New DeviceDescription()
        Dim fomatAddressV4 As String = "http://{0}/OpenAPI/DeviceDescription/"
        Dim fomatAddresssV6 As String = "http://[{0}]/OpenAPI/DeviceDescription/"

        Dim cap As XmlDocument = New XmlDocument
        Try
            ' An IPv6 literal must be wrapped in brackets inside a URL, which is why two format
            ' strings exist. The flag set here also changes what FileWriteCount returns.
            If (IsV6Address(HostAddress)) Then
                m_Ipv6 = True
                cap = DeviceDescription.GetDeviceCapabilityByHttp(String.Format(fomatAddresssV6, HostAddress), m_TimeOut, "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1)")
            Else
                m_Ipv6 = False
                cap = DeviceDescription.GetDeviceCapabilityByHttp(String.Format(fomatAddressV4, HostAddress), m_TimeOut, "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1)")
            End If
            ' A missing description document is treated as a connection failure and logged as
            ' such.
            If (cap Is Nothing) Then
                log("ConnectError", False)
                Return False
            End If
            ' The description elements use a default namespace, so XPath can only match them
            ' through a registered prefix. "ab" is bound to that namespace here.
            Dim nsm As XmlNamespaceManager = New XmlNamespaceManager(cap.NameTable)
            nsm.AddNamespace("ab", "urn:schemas-upnp-org:device-1-0")
            ' Each of the four settings is overwritten only when its node exists, so a missing
            ' element keeps the field's earlier value.
            Dim node As XmlNode = cap.SelectSingleNode("//ab:Configuration/ab:Version/ab:Major/text()", nsm)
            If (Not (node Is Nothing)) Then
                m_OapVersion.Major = Convert.ToInt16(node.Value)
            End If
            node = cap.SelectSingleNode("//ab:Configuration/ab:Version/ab:Minor/text()", nsm)
            If (Not (node Is Nothing)) Then
                m_OapVersion.Minor = Convert.ToInt16(node.Value)
            End If
            node = cap.SelectSingleNode("//ab:Configuration/ab:OpenApiConfiguration/ab:Ssl/text()", nsm)
            If (Not (node Is Nothing)) Then
                m_Ssl = Convert.ToBoolean(node.Value)
            End If
            node = cap.SelectSingleNode("//ab:Configuration/ab:OpenApiConfiguration/ab:PortNo/text()", nsm)
            If (Not (node Is Nothing)) Then
                m_Port = Convert.ToInt32(node.Value)
            End If
            ' Only a SupportVersion entry whose protocol version is 6 with the minor equal to
            ' OPENAPI_MINOR_VERSION sets this flag.
            Dim bVersionOk As Boolean = False

            'SupportVersionListの取得
            node = cap.SelectSingleNode("//ab:Configuration", nsm)
            If (Not (node Is Nothing)) Then
                Dim i As Integer = 0
                ' The inner queries below begin with "//", so they search the whole document
                ' rather than versionNode. Item(i) picks the i-th match in document order, which
                ' lines each Major and Minor up with the loop's position.
                Dim nodelist As XmlNodeList = node.SelectNodes("//ab:Configuration/ab:SupportVersionList/ab:SupportVersion", nsm)

                For Each versionNode As XmlNode In nodelist
                    Dim protocolVersionMajor As String = versionNode.SelectNodes("//ab:SupportVersion/ab:OpenApiVersion/ab:ProtocolVersion/ab:Major/text()", nsm).Item(i).Value()
                    If ("6".Equals(protocolVersionMajor)) Then
                        Dim protocolVersionMinor As String = versionNode.SelectNodes("//ab:SupportVersion/ab:OpenApiVersion/ab:ProtocolVersion/ab:Minor/text()", nsm).Item(i).Value()
                        If (OPENAPI_MINOR_VERSION.Equals(protocolVersionMinor)) Then
                            bVersionOk = True
                            ' Once a match is found, the version parsed from Configuration/Version
                            ' is replaced by the supported one, and the loop stops at the first
                            ' match.
                            m_OapVersion.Major = Convert.ToInt16("6")
                            m_OapVersion.Minor = Convert.ToInt16(OPENAPI_MINOR_VERSION)
                            Exit For
                        End If
                    End If
                    i += 1
                Next
            End If

            ' The exception is caught by the outer handler, so an unsupported device is logged and
            ' gets a False result instead of an exception.
            If (bVersionOk = False) Then
                Throw New Exception("OpenAPI Version Miss Much")
            End If


            'AuthenticationDeviceListの内容をReadする
            node = cap.SelectSingleNode("//ab:AuthenticationDeviceList", nsm)
            ' Each AuthenticationDevice with a non-empty Product overwrites LoadAuthDeviceName, so
            ' the last such entry in document order wins. The same positional Item(i) pairing as
            ' above is used here.
            If (Not (node Is Nothing)) Then
                Dim i As Integer = 0
                Dim nodelist As XmlNodeList = node.SelectNodes("//ab:AuthenticationDeviceList/ab:AuthenticationDevice", nsm)
                For Each authDeviceNode As XmlNode In nodelist
                    node = authDeviceNode.SelectNodes("//ab:AuthenticationDevice/ab:Product/text()", nsm).Item(i)

                    ' XmlNodeList.Item returns Nothing for an index past the end, so an entry
                    ' without a Product text node is skipped.
                    If (Not (node) Is Nothing) Then
                        Dim product As String = node.Value()
                        If Not (product Is Nothing) Then
                            If (product.Length > 0) Then
                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.LoadAuthDeviceName = product
                            End If
                        End If
                    End If
                    i += 1
                Next
            End If
            ' The namespace is recomputed from the final version so that later replies are parsed
            ' against it; InitAppReq derives it again from the same fields.
            m_MessageNamespace = String.Format("http://www.dradevio.com/service/OpenAPI-{0}-{1}", m_OapVersion.Major, m_OapVersion.Minor)
            log("GetISOpenApiVersion", True)
            Return (True)
        Catch ex As Exception
            Try
                If (Not (myLogger) Is Nothing) Then
                    log("GetISOpenApiVersion", False)
                End If
            Catch exlog As Exception
            End Try

        End Try
        Return (False)
    End Function

    ''' <summary>
    ''' The admin password is passed through SecurityElement.Escape, so characters such as "&lt;" or
    ''' "&amp;" become XML entities and cannot break the request body. The session timeout is fixed
    ''' at 60.
    ''' </summary>
    Public Function Login() As Boolean
        Dim message As String = String.Format("<AppReqLogin><OperatorInfo><UserType>Admin</UserType><Password>{0}</Password></OperatorInfo><TimeOut>{1}</TimeOut></AppReqLogin>", _
                                              System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password), 60)
        Try
            Dim nErrorCode As Integer = 0
            Dim nRetryCode As Integer = 0
            ' The auth key is cleared before the request, so a failed or interrupted login leaves
            ' no key from an earlier session.
            m_AuthKey = ""
            Dim strResponse As String = m_Req.Request("AppReqLogin", nErrorCode, nRetryCode, message)

            m_Response = strResponse
            If Not (CMessageUtility.IsAck(strResponse, m_MessageNamespace)) Then
                log("Login", False)
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                Return (False)
            Else
                m_AuthKey = CMessageUtility.ExtractAuthKey(m_Response, m_MessageNamespace)
            End If
            ' An ack reply that carries no auth key still counts as a failed login.
            If (m_AuthKey Is Nothing OrElse "".Equals(m_AuthKey)) Then
                log("Login", False)
                Return (False)
            End If
            log("Login", True)
            Return (True)
        Catch ex As Exception
            Return (False)
        End Try
    End Function
    ''' <summary>
    ''' Reports success whenever the request returns without throwing, whatever the reply says.
    ''' m_AuthKey is not cleared here.
    ''' </summary>
    Public Function Logout() As Boolean
        Dim message As String = String.Format("<AppReqLogout><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqLogout>", m_AuthKey)
        Try
            Dim nErrorCode As Integer = 0
            Dim nRetryCode As Integer = 0
            Dim strResponse As String = m_Req.Request("AppReqLogout", nErrorCode, nRetryCode, message)
            m_Response = strResponse
            log("Logout", True)
            Return (True)
        Catch ex As Exception
            Return (False)
        End Try
    End Function
    ''' <summary>
    ''' Sends only the version, with no auth key. On an ack a new collection replaces
    ''' m_SupportApiList and is filled from the reply; on a failure the previous list, if any, stays
    ''' in place.
    ''' </summary>
    Public Function GetSupportMessage() As Boolean
        Dim nErrorCode As Integer = 0
        Dim nRetryCode As Integer = 0
        Try
            Dim message As String = String.Format("<AppReqGetSupportMessage><Version><Major>{0}</Major><Minor>{1}</Minor></Version></AppReqGetSupportMessage>", m_OapVersion.Major, m_OapVersion.Minor)
            myLogger.XmlLog("GetSupportMessage_In", message)

            Dim strResponse As String = m_Req.Request("AppReqGetSupportMessage", nErrorCode, nRetryCode, message)
            m_Response = strResponse
            myLogger.XmlLog("GetSupportMessage_Out", strResponse)

            If (CMessageUtility.IsAck(strResponse, m_MessageNamespace)) Then
                log("GetSupportFunction", True)
                m_SupportApiList = New System.Collections.Specialized.StringCollection
                CMessageUtility.SetSupportMessage(m_Response, m_MessageNamespace, m_SupportApiList)
            Else
                log("GetSupportFunction", False)
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                Return (False)
            End If

            Return (True)
        Catch ex As Exception
            Return (False)
        End Try

    End Function

    ''' <summary>
    ''' A device that does not list AppReqGetLogStatus among its supported messages is treated as
    ''' passing the check. This requires GetSupportMessage to have filled m_SupportApiList first.
    ''' </summary>
    Public Function GetLogStatus() As Boolean
        If Not m_SupportApiList.Contains("AppReqGetLogStatus") Then
            Return True
        End If
        Dim nErrorCode As Integer = 0
        Dim nRetryCode As Integer = 0

        Try
            Dim message As String = String.Format("<AppReqGetLogStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><Version><Major>{1}</Major><Minor>{2}</Minor></Version></AppReqGetLogStatus>", m_AuthKey, m_OapVersion.Major, m_OapVersion.Minor)
            myLogger.XmlLog("GetLogStatus_In", message)

            Dim strResponse As String = m_Req.Request("AppReqGetLogStatus", nErrorCode, nRetryCode, message)
            myLogger.XmlLog("GetLogStatus_Out", strResponse)

            m_Response = strResponse
            ' The status is extracted and stored in m_LogStatusString before the ack check, so it
            ' is updated even when the reply is a fault.
            Dim logStatus As String = CMessageUtility.GetLosStatus(m_Response, m_MessageNamespace)
            m_LogStatusString = logStatus
            If (CMessageUtility.IsAck(strResponse, m_MessageNamespace)) Then
                ' "Full" always fails. "NearFull" fails only when m_AbortWithAuditLogNearFull is
                ' set; otherwise it drops through to the final return True without logging. Any
                ' other status is logged as success.
                If "Full".Equals(logStatus) Then
                    log("GetLogStatusFull", False)
                    Return False
                Else
                    If Me.m_AbortWithAuditLogNearFull AndAlso "NearFull".Equals(logStatus) Then
                        log("GetLogStatusNearFull", False)
                        Return False
                    ElseIf "NearFull".Equals(logStatus) Then
                    Else
                        log("GetLogStatus", True)
                        Return True
                    End If
                End If
            Else
                log("GetLogStatus", False)
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                Return (False)
            End If
            ' Reached only by the "NearFull" branch when aborting on a near-full log is not
            ' requested.
            Return (True)
        Catch ex As Exception
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' Requests a DownloadLock in Package mode with a fixed timeout of 60. Success needs both an
    ''' ack and a non-empty lock key, which ExitDeviceLock later sends back.
    ''' </summary>
    Public Function EnterDeviceLock() As Boolean
        Dim message As String = String.Format("<AppReqEnterDeviceLock><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockType>DownloadLock</LockType><PackageEntryFlg>Package</PackageEntryFlg><TimeOut>{1}</TimeOut></AppReqEnterDeviceLock>", m_AuthKey, 60)
        Dim nErrorCode As Integer = 0
        Dim nRetryCode As Integer = 0
        Try
            myLogger.XmlLog("EnterDeviceLock_In", message)

            ' Cleared first so that a failed attempt leaves no lock key from an earlier lock.
            m_LockKey = ""
            Dim strResponse As String = m_Req.Request("AppReqEnterDeviceLock", nErrorCode, nRetryCode, message)
            myLogger.XmlLog("EnterDeviceLock_Out", strResponse)
            m_Response = strResponse
            If (CMessageUtility.IsAck(strResponse, m_MessageNamespace)) Then
                m_LockKey = CMessageUtility.ExtractLockKey(m_Response, m_MessageNamespace)
            Else
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                ' Unlike most request methods here, a fault is logged with its ErrorDetails but
                ' GetOpenApiError is not called.
                log("EnterDeviceLock", False, m_Fault.detail.Result.ErrorDetails)
                Return (False)
            End If
            ' An ack reply without a lock key is still treated as failure.
            If (m_LockKey Is Nothing OrElse "".Equals(m_LockKey)) Then
                log("EnterDeviceLock", False, m_Fault.detail.Result.ErrorDetails)
                Return (False)
            End If
            log("EnterDeviceLock", True)
            Return (True)
        Catch ex As Exception
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' Sends back the auth key and the lock key taken by EnterDeviceLock. m_LockKey is not cleared
    ''' afterwards, and a fault is stored without calling GetOpenApiError.
    ''' </summary>
    Public Function ExitDeviceLock() As Boolean

        Dim message As String = String.Format("<AppReqExitDeviceLock><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey></AppReqExitDeviceLock>", m_AuthKey, m_LockKey)
        Dim nErrorCode As Integer = 0
        Dim nRetryCode As Integer = 0
        Try

            Dim strResponse As String = m_Req.Request("AppReqExitDeviceLock", nErrorCode, nRetryCode, message)
            m_Response = strResponse
            If Not (CMessageUtility.IsAck(strResponse, m_MessageNamespace)) Then
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                log("ExitDeviceLock", False)
                Return (False)
            Else
                log("ExitDeviceLock", True)
            End If

            Return (True)
        Catch ex As Exception
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' Fills the SupportFunction part of m_targetDevice from an ack reply. When SetSupportFunction
    ''' returns False, the method fails without touching m_Fault, so ErrorDetail still shows
    ''' whatever fault was stored before.
    ''' </summary>
    Public Function GetDeviceInfo_SupportFunction() As Boolean
        Dim message As String = String.Format("<AppReqGetDeviceInfo><RequestItem>SupportFunction</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfo>", m_AuthKey)
        Dim nErrorCode As Integer = 0
        Dim nRetryCode As Integer = 0
        Try
            myLogger.XmlLog("GetDeviceInfo_SupportFunction_In", message)
            Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfo", nErrorCode, nRetryCode, message)
            myLogger.XmlLog("GetDeviceInfo_SupportFunction_Out", strResponse)

            m_Response = strResponse
            If (CMessageUtility.IsAck(strResponse, m_MessageNamespace)) Then

                If (CMessageUtility.SetSupportFunction(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction) = False) Then
                    Return (False)
                End If
            Else
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                Return (False)
            End If
            Return (True)
        Catch ex As Exception
            Return (False)
        End Try
    End Function
    ''' <summary>
    ''' Skipped with a True result when the device supports neither AppReqGetEnableFunctionInfo nor
    ''' AppReqGetEnableFunctionInfo2, which relies on m_SupportApiList from GetSupportMessage.
    ''' </summary>
    Public Function GetDeviceInfo_ExtensionFunction() As Boolean
        If Not (m_SupportApiList.Contains("AppReqGetEnableFunctionInfo") OrElse m_SupportApiList.Contains("AppReqGetEnableFunctionInfo2")) Then
            Return True
        End If
        Dim message As String = String.Format("<AppReqGetDeviceInfo><RequestItem>ExtensionFunction</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfo>", m_AuthKey)
        Dim nErrorCode As Integer = 0
        Dim nRetryCode As Integer = 0
        Try
            myLogger.XmlLog("GetDeviceInfo_ExtensionFunction_In", message)
            Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfo", nErrorCode, nRetryCode, message)
            myLogger.XmlLog("GetDeviceInfo_ExtensionFunction_Out", strResponse)
            m_Response = strResponse
            If (CMessageUtility.IsAck(strResponse, m_MessageNamespace)) Then
                ' The parsed extension functions are written into the ExtensionFunction part of
                ' m_targetDevice. A parse failure returns False while leaving m_Fault unchanged.
                If (CMessageUtility.SetExtensionFunction(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction) = False) Then
                    Return (False)
                End If
            Else
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                Return (False)
            End If
            Return (True)
        Catch ex As Exception
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' Reads the device's default Send settings into the DefaultSendJob of m_targetDevice's address
    ''' settings, following the same ack-check, fault and parse pattern as the device info queries.
    ''' </summary>
    Public Function GetDefault_Send() As Boolean
        Dim message As String = String.Format("<AppReqGetDefaultSetting><RequestItem>Send</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDefaultSetting>", m_AuthKey)
        Dim nErrorCode As Integer = 0
        Dim nRetryCode As Integer = 0
        Try


            myLogger.XmlLog("GetDefault_Send_In", message)
            Dim strResponse As String = m_Req.Request("AppReqGetDefaultSetting", nErrorCode, nRetryCode, message)
            myLogger.XmlLog("GetDefault_Send_Out", strResponse)

            m_Response = strResponse
            If (CMessageUtility.IsAck(strResponse, m_MessageNamespace)) Then
                If (CMessageUtility.SetDefaultSendJobSendConfiguration(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.DefulatAddressSetting.DefaultSendJob) = False) Then
                    Return (False)
                End If
            Else
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                Return (False)
            End If

            Return (True)
        Catch ex As Exception
            Return (False)
        End Try
    End Function


    ''' <summary>
    ''' Reads installed option information into LoadingOption. A non-ack reply stores the fault,
    ''' while a parse failure returns False without a new fault.
    ''' </summary>
    Public Function GetDeviceInfo_Option() As Boolean
        Dim message As String = String.Format("<AppReqGetDeviceInfo><RequestItem>Option</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfo>", m_AuthKey)
        Dim nErrorCode As Integer = 0
        Dim nRetryCode As Integer = 0
        Try
            myLogger.XmlLog("GetDeviceInfo_Option_In", message)
            Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfo", nErrorCode, nRetryCode, message)

            myLogger.XmlLog("GetDeviceInfo_Option_Out", strResponse)

            m_Response = strResponse

            If (CMessageUtility.IsAck(strResponse, m_MessageNamespace)) Then

                If (CMessageUtility.SetOption(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption) = False) Then
                    Return (False)
                End If
            Else
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                Return (False)
            End If
            Return (True)
        Catch ex As Exception
            Return (False)
        End Try
    End Function
    ''' <summary>
    ''' Uses AppReqGetDeviceInfoDetail rather than AppReqGetDeviceInfo, and stores the market area
    ''' in DeviceGeneralInfo of m_targetDevice.
    ''' </summary>
    Public Function GetDeviceInfoDetail_MarketArea() As Boolean
        Dim message As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>MarketArea</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        Dim nErrorCode As Integer = 0
        Dim nRetryCode As Integer = 0
        Try
            myLogger.XmlLog("GetDeviceInfoDetail_MarketArea_In", message)
            Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", nErrorCode, nRetryCode, message)
            myLogger.XmlLog("GetDeviceInfoDetail_MarketArea_Out", strResponse)

            m_Response = strResponse

            If (CMessageUtility.IsAck(strResponse, m_MessageNamespace)) Then
                If (CMessageUtility.SetMarketArea(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo) = False) Then
                    Return (False)
                End If
            Else
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                Return (False)
            End If
            Return (True)
        Catch ex As Exception
            Return (False)
        End Try
    End Function

End Class
End Namespace
