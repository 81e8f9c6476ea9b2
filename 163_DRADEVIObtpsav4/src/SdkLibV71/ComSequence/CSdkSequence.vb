' Drives a device's request API through a fixed sequence of calls and turns each reply into
' Boolean results, stored device data and fault details. GetOpenApiVersionByHttp reads the device
' description and sets the version, port, SSL and IPv6 fields that InitAppReq then uses to build
' the shared request object and message namespace. Login stores the auth key that every later
' request embeds. GetSupportMessage fills the supported-message list that GetLogStatus and
' GetDeviceInfo_ExtensionFunction check, and EnterDeviceLock stores the lock key that
' ExitDeviceLock sends back. Each call leaves its raw reply in m_Response, and failures record
' m_Fault for Fault, ErrorDetail and LogStatusString to report.
Imports System.Xml
Imports System.Security
Imports System.Collections.Specialized
Imports System.Text
Imports System.Threading
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.BaseLayer.Discovery
Imports DRADEVIO.OpenAPISDK.Common.Logging
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Logger
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Resources
Imports System.IO


Namespace SdkLibV71.ComSequence
Partial Public MustInherit Class CSdkSequence


#Region "Member"
    Protected b As String
#End Region
#Region "Property"
    Public ReadOnly Property LogFileName() As String
        Get
            Return Me.b
        End Get
    End Property
    Public ReadOnly Property Result() As Boolean
        Get
            Return m_Result
        End Get
    End Property
    ''' <summary>
    ''' An empty stored status falls back to the last fault: if its ErrorDetails equals
    ''' OPENAPI_ERROR_OverInspectLogLimit the result is "Full", otherwise "". A stored status of
    ''' "NearFull" is returned as is, and a stored Nothing also passes through unchanged, because
    ''' "".Equals(Nothing) is False.
    ''' </summary>
    Public ReadOnly Property LogStatusString() As String
        Get
            If "".Equals(Me.m_LogStatusString) Then
                If Me.m_Fault IsNot Nothing AndAlso Me.m_Fault.detail IsNot Nothing AndAlso
                    Me.m_Fault.detail.Result IsNot Nothing AndAlso
                    CSdkSequence.OPENAPI_ERROR_OverInspectLogLimit.Equals(Me.m_Fault.detail.Result.ErrorDetails) Then
                    Return "Full"
                Else
                    Return ""
                End If
            Else
                Return Me.m_LogStatusString
            End If
        End Get
    End Property

    Public ReadOnly Property LastErrorApi() As String
        Get
            Return m_LastErrorApi
        End Get
    End Property
    ''' <summary>
    ''' Reads and writes the host on m_DeviceManagementInfo, so the value InitAppReq checks and
    ''' GetOpenApiVersionByHttp connects to is the same one.
    ''' </summary>
    Public Property HostAddress() As String
        Get
            Return m_DeviceManagementInfo.HostAddress
        End Get
        Set(ByVal value As String)
            m_DeviceManagementInfo.HostAddress = value
        End Set
    End Property
    Public Property OapUserName() As String
        Get
            Return m_OapUserName
        End Get
        Set(ByVal value As String)
            m_OapUserName = value
        End Set
    End Property
    Public Property OapPassword() As String
        Get
            Return m_OapPassword
        End Get
        Set(ByVal value As String)
            m_OapPassword = value
        End Set
    End Property
    Public Property AbortWithAuditLogNearFull As Boolean
        Get
            Return Me.m_AbortWithAuditLogNearFull
        End Get
        Set(ByVal value As Boolean)
            Me.m_AbortWithAuditLogNearFull = value
        End Set
    End Property
    Public ReadOnly Property Fault() As Data.CFault
        Get
            Return Me.m_Fault
        End Get
    End Property

    Public ReadOnly Property IsCommunicatedBySSL() As Boolean
        Get
            Return m_Ssl
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds the text on every read from the current m_Fault and caches it in m_ErrorDetail, for
    ''' example "faultcode:C faultstring:S FaultRequest:R ErrorDetails:D ErrorDescription:E".
    ''' faultstring and ErrorDescription are left out when they are Nothing, but detail.Result is
    ''' read without a check once a fault exists.
    ''' </summary>
    Public ReadOnly Property ErrorDetail() As String
        Get
            If Me.m_Fault IsNot Nothing Then
                Dim messages As New StringBuilder()
                messages.Append("faultcode:")
                messages.Append(Me.m_Fault.faultcode)
                If Me.m_Fault.faultstring IsNot Nothing Then
                    messages.Append(" faultstring:")
                    messages.Append(Me.m_Fault.faultstring)
                End If
                messages.Append(" FaultRequest:")
                messages.Append(Me.m_Fault.detail.Result.FaultRequest)
                messages.Append(" ErrorDetails:")
                messages.Append(Me.m_Fault.detail.Result.ErrorDetails)
                If Me.m_Fault.detail.Result.ErrorDescription IsNot Nothing Then
                    messages.Append(" ErrorDescription:")
                    messages.Append(Me.m_Fault.detail.Result.ErrorDescription)
                End If
                m_ErrorDetail = messages.ToString()
            Else
                m_ErrorDetail = ""
            End If
            Return m_ErrorDetail
        End Get
    End Property


#End Region
#Region "AppReq Function"
    ''' <summary>
    ''' Returns False without building anything when the host is Nothing or "". Otherwise it takes
    ''' the port, SSL flag and version from fields that GetOpenApiVersionByHttp sets, so that call
    ''' should come first for the request object to use the discovered values. Credentials come from
    ''' m_DeviceManagementInfo.OpenApiInfo.
    ''' </summary>
    Public Function InitAppReq() As Boolean
        If m_DeviceManagementInfo.HostAddress Is Nothing OrElse "".Equals(m_DeviceManagementInfo.HostAddress) Then
            Return False
        End If
        m_Req = New AppRequest.AppRequest(m_DeviceManagementInfo.HostAddress, m_Port, m_Ssl,
                                        m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName,
                                        m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword, m_OapVersion)

        m_Req.Timeout = Me.m_TimeOut
        ' The threshold is read once here and later exposed through FileWriteCount.
        m_FileWriteThreshold = GetFileWriteThreshold()
        m_Req.KeepAlive = True
        ' The namespace string ends with the major and minor numbers joined by hyphens, so version
        ' 7.1 gives a suffix of "-7-1". CMessageUtility uses this namespace to parse every reply.
        m_MessageNamespace = String.Format("http://www.dradevio.com/service/OpenAPI-{0}-{1}", m_OapVersion.Major, m_OapVersion.Minor)
        ' Set Log Directory
        If IsWriteDebugLog() Then
            ' The file logger is created and attached only when the debug registry level is above
            ' zero; otherwise m_OpenApiLog is not assigned here.
            m_OpenApiLog = New LoggingToFile()
            m_OpenApiLog.BaseFolder = m_LogFolder
            m_Req.Log = Me.m_OpenApiLog
        End If
        Return True
    End Function

    ''' <summary>
    ''' Integer.TryParse writes 0 into Count when parsing fails, so the explicit reset is what makes
    ''' an unparsable registry value come back as -1.
    ''' </summary>
    Private Function GetApiRetryCount() As Integer
        Dim Count As Integer = -1
        If Not Integer.TryParse(CRegUtil.getApiRetryRegistry(), Count) Then
            Count = -1
        End If
        Return Count
    End Function

    ''' <summary>
    ''' Falls back to 300 when the registry value does not parse, for example a value of "abc"
    ''' yields 300 rather than the 0 that TryParse leaves behind. A value that parses, including "0"
    ''' or a negative number, is returned as given.
    ''' </summary>
    Private Function GetFileWriteThreshold() As Integer
        Dim Count As Integer = -1
        If Not Integer.TryParse(CRegUtil.getFileWriteThresholdRegistry(), Count) Then
            Count = 300
        End If
        Return Count
    End Function

    ''' <summary>
    ''' IPv6 hosts always report -1 here. m_Ipv6 is set only by GetOpenApiVersionByHttp, so before
    ''' that call it keeps its initial value.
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
    ''' Same pattern as GetApiRetryCount: any value that does not parse becomes -1.
    ''' </summary>
    Private Function GetApiDelay() As Integer
        Dim Count As Integer = -1
        If Not Integer.TryParse(CRegUtil.getApiDelayRegistry(), Count) Then
            Count = -1
        End If
        Return Count
    End Function

    ''' <summary>
    ''' The debug switch counts as on only when the registry string parses to a number above zero,
    ''' so "2" enables logging while "0", "-1", "abc" or Nothing leave it off.
    ''' </summary>
    Private Function IsWriteDebugLog() As Boolean
        Dim writeLog As Boolean = False
        Dim Switch As String = ""
        Dim levelNum As Integer = -1
        Switch = CRegUtil.getDebugRegistry()
        If Switch IsNot Nothing Then
            If Integer.TryParse(Switch, levelNum) Then
                If levelNum > 0 Then
                    writeLog = True
                End If
            End If
        End If
        Return writeLog
    End Function

    ''' <summary>
    ''' Fetches the device description over plain HTTP and fills the connection fields from it. Any
    ''' exception, including a value that will not convert or the missing-version throw below, is
    ''' caught, logged as a failure when myLogger exists, and turned into False.
    ''' </summary>
    Public Function GetOpenApiVersionByHttp() As Boolean

        Dim deviceDescriptionByHttp As New DeviceDescription()
        Const urlr As String = "http://{0}/OpenAPI/DeviceDescription/"
        Const urlrIPV6 As String = "http://[{0}]/OpenAPI/DeviceDescription/"

        Dim xml As New XmlDocument()
        Dim sendXmlNode As XmlNode
        Try
            ' IPv6 hosts must be wrapped in brackets inside the URL, and the flag set here also
            ' makes FileWriteCount return -1.
            If IsV6Address(HostAddress) Then
                m_Ipv6 = True
                xml = DeviceDescription.GetDeviceCapabilityByHttp(String.Format(urlrIPV6, HostAddress), m_TimeOut, "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1)")
            Else
                m_Ipv6 = False
                xml = DeviceDescription.GetDeviceCapabilityByHttp(String.Format(urlr, HostAddress), m_TimeOut, "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1)")
            End If
            ' A Nothing document means the description could not be fetched; this is reported as a
            ' connection error rather than through the catch.
            If xml Is Nothing Then
                log("ConnectError", False)
                Return False
            End If

            Dim nameMgr As XmlNamespaceManager
            nameMgr = New XmlNamespaceManager(xml.NameTable)
            ' Every query below uses the "ab" prefix bound to the UPnP device schema namespace.
            ' Without this mapping the XPath expressions would not match the namespaced elements.
            nameMgr.AddNamespace("ab", "urn:schemas-upnp-org:device-1-0")

            '-- Get Major
            sendXmlNode = xml.SelectSingleNode("//ab:Configuration/ab:Version/ab:Major/text()", nameMgr)
            If sendXmlNode IsNot Nothing Then
                ' The top-level Major and Minor are read first, but on success the support-list
                ' check below always replaces them with 7 and 1.
                m_OapVersion.Major = Convert.ToInt16(sendXmlNode.Value)
            End If

            '-- Get Minor
            sendXmlNode = xml.SelectSingleNode("//ab:Configuration/ab:Version/ab:Minor/text()", nameMgr)
            If sendXmlNode IsNot Nothing Then
                m_OapVersion.Minor = Convert.ToInt16(sendXmlNode.Value)
            End If

            '-- Get Ssl
            sendXmlNode = xml.SelectSingleNode("//ab:Configuration/ab:OpenApiConfiguration/ab:Ssl/text()", nameMgr)
            If sendXmlNode IsNot Nothing Then
                ' Convert.ToBoolean accepts only "True" or "False" in any case; other text throws
                ' and makes the whole method return False.
                m_Ssl = Convert.ToBoolean(sendXmlNode.Value)
            End If

            '-- Get PortNo
            sendXmlNode = xml.SelectSingleNode("//ab:Configuration/ab:OpenApiConfiguration/ab:PortNo/text()", nameMgr)
            If sendXmlNode IsNot Nothing Then
                m_Port = Convert.ToInt32(sendXmlNode.Value)
            End If
            Dim IsSet As Boolean = False
            sendXmlNode = xml.SelectSingleNode("//ab:Configuration", nameMgr)
            If sendXmlNode IsNot Nothing Then
                Dim sendXmlNodes As XmlNodeList
                Dim sendXmlNode2 As XmlNode
                Dim major As String
                Dim minor As String
                Dim key As Integer = 0
                ' Each inner XPath starts with "//", so it searches the whole document rather than
                ' the current SupportVersion node. Indexing that document-wide result by key picks
                ' the entry that lines up with the loop position. For example, with entries 6.0
                ' and 7.1, key 1 reads Major "7" and Minor "1" and the loop stops.
                sendXmlNodes = sendXmlNode.SelectNodes("//ab:Configuration/ab:SupportVersionList/ab:SupportVersion", nameMgr)
                For Each sendXmlNode2 In sendXmlNodes
                    major = sendXmlNode2.SelectNodes("//ab:SupportVersion/ab:OpenApiVersion/ab:ProtocolVersion/ab:Major/text()", nameMgr).Item(key).Value
                    If "7".Equals(major) Then
                        minor = sendXmlNode2.SelectNodes("//ab:SupportVersion/ab:OpenApiVersion/ab:ProtocolVersion/ab:Minor/text()", nameMgr).Item(key).Value
                        If "1".Equals(minor) Then
                            IsSet = True
                            m_OapVersion.Major = Convert.ToInt16("7")
                            m_OapVersion.Minor = Convert.ToInt16("1")
                            Exit For
                        End If
                    End If
                    key = key + 1
                Next
            End If
            ' Only a listed 7.1 version is accepted. Any other list, or no list at all, throws, so
            ' the method returns False through the catch.
            If IsSet = False Then
                Throw New Exception("OpenAPI Version Miss Much")
            End If

            sendXmlNode = xml.SelectSingleNode("//ab:AuthenticationDeviceList", nameMgr)
            If sendXmlNode IsNot Nothing Then
                Dim sendXmlNodes As XmlNodeList
                Dim sendXmlNode2 As XmlNode
                Dim name As String
                Dim key As Integer = 0
                ' Uses the same document-wide XPath plus key indexing as the version loop. Each
                ' non-empty product name overwrites LoadAuthDeviceName, so the last one in the
                ' list is the one kept.
                sendXmlNodes = sendXmlNode.SelectNodes("//ab:AuthenticationDeviceList/ab:AuthenticationDevice", nameMgr)
                For Each sendXmlNode2 In sendXmlNodes
                    sendXmlNode = sendXmlNode2.SelectNodes("//ab:AuthenticationDevice/ab:Product/text()", nameMgr).Item(key)
                    If sendXmlNode IsNot Nothing Then
                        name = sendXmlNode.Value
                        If name IsNot Nothing AndAlso name.Length > 0 Then
                            m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.LoadAuthDeviceName = name
                        End If
                    End If
                    key = key + 1
                Next
            End If

            ' The namespace is rebuilt here because the version has just changed. InitAppReq also
            ' builds it from the same fields.
            m_MessageNamespace = String.Format("http://www.dradevio.com/service/OpenAPI-{0}-{1}", m_OapVersion.Major, m_OapVersion.Minor)
            log("GetISOpenApiVersion", True)
            Return True

        Catch ex As Exception
            Try
                If Me.myLogger IsNot Nothing Then
                    log("GetISOpenApiVersion", False)
                End If
            Catch
            End Try
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Sends the admin password, escaped for XML by SecurityElement.Escape, with a 60 second
    ''' timeout in the request body. The auth key is cleared first, so any failure leaves it empty
    ''' rather than stale. Success needs both an ack and a non-empty extracted key.
    ''' </summary>
    Public Function Login() As Boolean

        Const operationName As String = "AppReqLogin"
        Dim timeOut As Integer = 60
        Dim request As String = String.Format("<AppReqLogin><OperatorInfo><UserType>Admin</UserType><Password>{0}</Password></OperatorInfo><TimeOut>{1}</TimeOut></AppReqLogin>", System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password), timeOut)
        Dim retryCount As Integer = 0
        Dim retryDelay As Integer = 0
        Dim result As String
        Try
            m_AuthKey = ""
            result = m_Req.Request(operationName, retryCount, retryDelay, request)
            m_Response = result

            If CMessageUtility.IsAck(result, Me.m_MessageNamespace) Then
                m_AuthKey = CMessageUtility.ExtractAuthKey(m_Response, Me.m_MessageNamespace)
            Else
                log("Login", False)
                m_Fault = CMessageUtility.GetFault(result, Me.m_MessageNamespace)
                ' On a rejected login the fault is parsed and GetOpenApiError is called. The
                ' empty-key case below returns False without setting m_Fault.
                GetOpenApiError()
                Return False
            End If

            If m_AuthKey Is Nothing OrElse "".Equals(m_AuthKey) Then
                log("Login", False)
                Return False
            End If

            log("Login", True)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns True whenever the request does not throw; the reply is stored but never checked for
    ''' an ack, and m_AuthKey is not cleared.
    ''' </summary>
    Public Function Logout() As Boolean

        Const operationName As String = "AppReqLogout"
        Dim request As String = String.Format("<AppReqLogout><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqLogout>", m_AuthKey)
        Dim retryCount As Integer = 0
        Dim retryDelay As Integer = 0
        Dim result As String
        Try
            result = m_Req.Request(operationName, retryCount, retryDelay, request)
            m_Response = result
            log("Logout", True)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''<summary>
    ''Get supporting MessageType that is supported by fw
    ''</summary>
    Public Function GetSupportMessage() As Boolean

        ' Asks for the messages supported at the current version. On an ack it replaces
        ' m_SupportApiList with a fresh collection filled from the reply. GetLogStatus and
        ' GetDeviceInfo_ExtensionFunction call Contains on this list, so this method has to
        ' succeed before either of them runs.
        Const operationName As String = "AppReqGetSupportMessage"
        Dim retryCount As Integer = 0
        Dim retryDelay As Integer = 0

        Dim result As String
        Dim request As String
        Try
            request = String.Format("<AppReqGetSupportMessage><Version><Major>{0}</Major><Minor>{1}</Minor></Version></AppReqGetSupportMessage>", m_OapVersion.Major, m_OapVersion.Minor)
            myLogger.XmlLog("GetSupportMessage_In", request)
            result = m_Req.Request(operationName, retryCount, retryDelay, request)
            m_Response = result
            myLogger.XmlLog("GetSupportMessage_Out", result)
            If (CMessageUtility.IsAck(result, Me.m_MessageNamespace)) Then
                log("GetSupportFunction", True)
                m_SupportApiList = New StringCollection()
                CMessageUtility.SetSupportMessage(m_Response, Me.m_MessageNamespace, m_SupportApiList)
            Else
                log("GetSupportFunction", False)
                m_Fault = CMessageUtility.GetFault(result, Me.m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''<summary>
    ''Get LogStatus From MFP
    ''</summary>
    Public Function GetLogStatus() As Boolean
        ' This check sits outside the Try, so a list that was never filled raises an exception to
        ' the caller instead of returning False. When the device does not list the message, the
        ' step counts as passed.
        If Not m_SupportApiList.Contains("AppReqGetLogStatus") Then
            Return True
        End If
        Const operationName As String = "AppReqGetLogStatus"
        Dim retryCount As Integer = 0
        Dim retryDelay As Integer = 0
        Dim result As String
        Dim request As String
        Dim status As String
        Try
            request = String.Format("<AppReqGetLogStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><Version><Major>{1}</Major><Minor>{2}</Minor></Version></AppReqGetLogStatus>", m_AuthKey, m_OapVersion.Major, m_OapVersion.Minor)
            myLogger.XmlLog("GetLogStatus_In", request)
            result = m_Req.Request(operationName, retryCount, retryDelay, request)
            myLogger.XmlLog("GetLogStatus_Out", result)
            m_Response = result
            ' The status is stored before the ack check, so LogStatusString reflects this reply
            ' even when the reply is a fault.
            status = CMessageUtility.GetLosStatus(m_Response, Me.m_MessageNamespace)
            m_LogStatusString = status
            If (CMessageUtility.IsAck(result, Me.m_MessageNamespace)) Then
                ' The outcome depends on the status and AbortWithAuditLogNearFull: "Full" always
                ' fails, "NearFull" fails only when the flag is True and otherwise returns True
                ' without a success log entry, and any other acked status logs success.
                If "Full".Equals(status) Then
                    log("GetLogStatusFull", False)
                    Return False
                End If

                If (Me.m_AbortWithAuditLogNearFull AndAlso "NearFull".Equals(status)) Then
                    log("GetLogStatusNearFull", False)
                    Return False
                End If

                If "NearFull".Equals(status) Then
                    'Continue
                    Return True
                End If

                log("GetLogStatus", True)
            Else
                log("GetLogStatus", False)
                m_Fault = CMessageUtility.GetFault(result, Me.m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''<summary>
    ''EnterDeviceLock From MFP
    ''</summary>
    Public Function EnterDeviceLock() As Boolean
        ' Requests a download lock of package type with a 60 second timeout. The lock key is
        ' cleared before sending, so a failed attempt cannot leave an old key for ExitDeviceLock
        ' to send.
        Const operationName As String = "AppReqEnterDeviceLock"
        Dim timeOut As Integer = 60
        Dim request As String = String.Format("<AppReqEnterDeviceLock><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockType>DownloadLock</LockType><PackageEntryFlg>Package</PackageEntryFlg><TimeOut>{1}</TimeOut></AppReqEnterDeviceLock>", m_AuthKey, timeOut)
        Dim retryCount As Integer = 0
        Dim retryDelay As Integer = 0
        Dim result As String
        Try
            myLogger.XmlLog("EnterDeviceLock_In", request)
            m_LockKey = ""
            result = m_Req.Request(operationName, retryCount, retryDelay, request)
            myLogger.XmlLog("EnterDeviceLock_Out", result)
            m_Response = result
            If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                m_LockKey = CMessageUtility.ExtractLockKey(m_Response, m_MessageNamespace)
            Else
                m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                ' Unlike the other calls, this failure path logs the fault's ErrorDetails directly
                ' and does not call GetOpenApiError. A fault without detail or Result throws here
                ' and ends in the catch as False.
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

    ''<summary>
    ''ExitDeviceLock From MFP
    ''</summary>
    Public Function ExitDeviceLock() As Boolean
        ' Sends back the auth key and the lock key stored by EnterDeviceLock. A rejected reply
        ' sets m_Fault and logs failure without calling GetOpenApiError.
        Const operationName As String = "AppReqExitDeviceLock"
        Dim request As String = String.Format("<AppReqExitDeviceLock><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey></AppReqExitDeviceLock>", m_AuthKey, m_LockKey)
        Dim retryCount As Integer = 0
        Dim retryDelay As Integer = 0
        Dim result As String
        Try
            result = m_Req.Request(operationName, retryCount, retryDelay, request)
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
#End Region

#Region "DeviceInfo"
    ''<summary>
    ''Get SupportFunctionInfo
    ''</summary>
    Public Function GetDeviceInfo_SupportFunction() As Boolean
        ' An acked reply is parsed into the target device's SupportFunction data. If that parsing
        ' returns False, the method fails without touching m_Fault, so Fault may still describe an
        ' earlier error.
        Const operationName As String = "AppReqGetDeviceInfo"
        Dim request As String = String.Format("<AppReqGetDeviceInfo><RequestItem>SupportFunction</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfo>", m_AuthKey)
        Dim retryCount As Integer = 0
        Dim retryDelay As Integer = 0
        Dim result As String
        Try
            myLogger.XmlLog("GetDeviceInfo_SupportFunction_In", request)
            result = m_Req.Request(operationName, retryCount, retryDelay, request)
            myLogger.XmlLog("GetDeviceInfo_SupportFunction_Out", result)
            m_Response = result
            If (CMessageUtility.IsAck(result, Me.m_MessageNamespace)) Then

                If (Not CMessageUtility.SetSupportFunction(result, Me.m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction)) Then
                    Return False
                End If
            Else
                m_Fault = CMessageUtility.GetFault(result, Me.m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''<summary>
    ''Get ExtensionFunctionInfo
    ''</summary>
    Public Function GetDeviceInfo_ExtensionFunction() As Boolean
        ' Queried only when the device lists either of the two enable-function messages. Otherwise
        ' the step passes with True and the ExtensionFunction data is left as it was.
        If (Not m_SupportApiList.Contains("AppReqGetEnableFunctionInfo")) AndAlso (Not m_SupportApiList.Contains("AppReqGetEnableFunctionInfo2")) Then
            Return True
        End If

        Const operationName As String = "AppReqGetDeviceInfo"
        Dim request As String = String.Format("<AppReqGetDeviceInfo><RequestItem>ExtensionFunction</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfo>", m_AuthKey)
        Dim retryCount As Integer = 0
        Dim retryDelay As Integer = 0
        Dim result As String
        Try
            myLogger.XmlLog("GetDeviceInfo_ExtensionFunction_In", request)
            result = m_Req.Request(operationName, retryCount, retryDelay, request)
            myLogger.XmlLog("GetDeviceInfo_ExtensionFunction_Out", result)
            m_Response = result
            If (CMessageUtility.IsAck(result, Me.m_MessageNamespace)) Then

                If (Not CMessageUtility.SetExtensionFunction(result, Me.m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction)) Then
                    Return False
                End If
            Else
                m_Fault = CMessageUtility.GetFault(result, Me.m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''<summary>
    ''Get DefaultSend
    ''</summary>
    Public Function GetDefault_Send() As Boolean
        ' Fills the default send-job configuration under the target device's address settings. A
        ' parse failure returns False with m_Fault unchanged, as in the other device-info calls.
        Const operationName As String = "AppReqGetDefaultSetting"
        Dim request As String = String.Format("<AppReqGetDefaultSetting><RequestItem>Send</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDefaultSetting>", m_AuthKey)
        Dim retryCount As Integer = 0
        Dim retryDelay As Integer = 0
        Dim result As String
        Try
            myLogger.XmlLog("GetDefault_Send_In", request)
            result = m_Req.Request(operationName, retryCount, retryDelay, request)
            myLogger.XmlLog("GetDefault_Send_Out", result)
            m_Response = result
            If (CMessageUtility.IsAck(result, Me.m_MessageNamespace)) Then
                If (Not CMessageUtility.SetDefaultSendJobSendConfiguration(result, Me.m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.DefulatAddressSetting.DefaultSendJob)) Then
                    Return False
                End If
            Else
                m_Fault = CMessageUtility.GetFault(result, Me.m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Copies the installed options into LoadingOption. A fault reply sets m_Fault and calls
    ''' GetOpenApiError before returning False.
    ''' </summary>
    Public Function GetDeviceInfo_Option() As Boolean
        Const operationName As String = "AppReqGetDeviceInfo"
        Dim request As String = String.Format("<AppReqGetDeviceInfo><RequestItem>Option</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfo>", m_AuthKey)
        Dim retryCount As Integer = 0
        Dim retryDelay As Integer = 0
        Dim result As String
        Try
            myLogger.XmlLog("GetDeviceInfo_Option_In", request)
            result = m_Req.Request(operationName, retryCount, retryDelay, request)
            myLogger.XmlLog("GetDeviceInfo_Option_Out", result)
            m_Response = result
            If (CMessageUtility.IsAck(result, Me.m_MessageNamespace)) Then
                If (Not CMessageUtility.SetOption(result, Me.m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption)) Then
                    Return False
                End If
            Else
                m_Fault = CMessageUtility.GetFault(result, Me.m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Uses the detail variant of the device-info request to read the market area into
    ''' DeviceGeneralInfo. Success needs both an ack and a successful parse by SetMarketArea.
    ''' </summary>
    Public Function GetDeviceInfoDetail_MarketArea() As Boolean
        Const operationName As String = "AppReqGetDeviceInfoDetail"
        Dim request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>MarketArea</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        Dim retryCount As Integer = 0
        Dim retryDelay As Integer = 0
        Dim result As String
        Try
            myLogger.XmlLog("GetDeviceInfoDetail_MarketArea_In", request)
            result = m_Req.Request(operationName, retryCount, retryDelay, request)
            myLogger.XmlLog("GetDeviceInfoDetail_MarketArea_Out", result)
            m_Response = result
            If (CMessageUtility.IsAck(result, Me.m_MessageNamespace)) Then

                If (Not CMessageUtility.SetMarketArea(result, Me.m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo)) Then
                    Return False
                End If
            Else
                m_Fault = CMessageUtility.GetFault(result, Me.m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

#End Region

End Class
End Namespace
