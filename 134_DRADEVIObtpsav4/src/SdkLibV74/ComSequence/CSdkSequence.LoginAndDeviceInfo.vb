' Runs an administrative session against a device through its XML message API.
' GetOpenApiVersionByHttp reads the device description over plain HTTP and sets the protocol
' version, SSL flag, port, IPv6 mode and message namespace. InitAppReq then builds m_Req from
' those values and the host address. Login stores an auth key that later requests embed, and
' GetSupportMessage fills the supported-API list that GetLogStatus and
' GetDeviceInfo_ExtensionFunction check before sending. Each request keeps the raw reply in
' m_Response and tests for an acknowledgement in m_MessageNamespace; on a negative reply it keeps
' the parsed fault for Fault, ErrorDetail and LogStatusString, and an exception inside its Try
' becomes False.
#Region "using"

Imports System.Text
Imports System.Threading
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Collections.Specialized

Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.Common.Logging
Imports DRADEVIO.bt.psa.v4.Data
Imports CardPluginInterface = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Logger
Imports sdkutil = DRADEVIO.bt.psa.v4.SdkLibV74.SDKUtility
#End Region

Namespace SdkLibV74.ComSequence
    Partial Public MustInherit Class CSdkSequence




        Public ReadOnly Property Result() As Boolean
            Get
                Return m_Result
            End Get
        End Property

        ''' <summary>
        ''' Prefers the status string that GetLogStatus stored. When that string is empty, a fault
        ''' whose ErrorDetails equals OPENAPI_ERROR_OverInspectLogLimit is reported as "Full", and
        ''' anything else as "". Because "".Equals(Nothing) is False, a Nothing status is returned
        ''' unchanged rather than being treated as empty.
        ''' </summary>
        Public ReadOnly Property LogStatusString() As String
            Get
                If "".Equals(m_LogStatusString) Then
                    ' Every link of the chain is null-checked before ErrorDetails is read, so the
                    ' property does not throw when there is no fault or the fault has no detail.
                    If Not (m_Fault Is Nothing) AndAlso Not (m_Fault.detail Is Nothing) AndAlso Not (m_Fault.detail.Result Is Nothing) AndAlso OPENAPI_ERROR_OverInspectLogLimit.Equals(m_Fault.detail.Result.ErrorDetails) Then
                        Return "Full"
                    End If
                    Return ""
                Else
                    Return m_LogStatusString
                End If
            End Get
        End Property

        Public ReadOnly Property LastErrorApi() As String
            Get
                Return m_LastErrorApi
            End Get
        End Property

        ''' <summary>
        ''' The value lives in m_DeviceManagementInfo rather than in a field of its own, and both
        ''' discovery and InitAppReq read it from there, so it must be set before either runs.
        ''' </summary>
        Public Property HostAddress() As String
            Set(ByVal value As String)
                m_DeviceManagementInfo.HostAddress = value
            End Set
            Get
                Return m_DeviceManagementInfo.HostAddress
            End Get
        End Property

        Public Property OapUserName() As String
            Set(ByVal value As String)
                m_OapUserName = value
            End Set
            Get
                Return m_OapUserName
            End Get
        End Property

        Public Property OapPassword() As String
            Set(ByVal value As String)
                m_OapPassword = value
            End Set
            Get
                Return m_OapPassword
            End Get
        End Property

        ''' <summary>
        ''' Read only by GetLogStatus: when True, a "NearFull" log status makes that method fail,
        ''' and when False, "NearFull" still passes.
        ''' </summary>
        Public Property AbortWithAuditLogNearFull() As Boolean
            Set(ByVal value As Boolean)
                m_AbortWithAuditLogNearFull = value
            End Set
            Get
                Return m_AbortWithAuditLogNearFull
            End Get
        End Property

        Public ReadOnly Property Fault() As CFault
            Get
                Return m_Fault
            End Get
        End Property

        ''' <summary>
        ''' Reflects the Ssl value from the device description. It stays at its initial value if
        ''' discovery has not run or the node was absent.
        ''' </summary>
        Public ReadOnly Property IsCommunicatedBySSL() As Boolean
            Get
                Return m_Ssl
            End Get
        End Property

        ''' <summary>
        ''' Rebuilds the text on every read from the current m_Fault, in the form "faultcode:X
        ''' faultstring:Y FaultRequest:Z ErrorDetails:W ErrorDescription:V". The faultstring and
        ''' ErrorDescription parts are skipped when they are Nothing; FaultRequest and ErrorDetails
        ''' are always appended.
        ''' </summary>
        Public ReadOnly Property ErrorDetail() As String
            Get
                If m_Fault IsNot Nothing Then
                    Dim builder As New StringBuilder
                    builder.Append("faultcode:")
                    builder.Append(m_Fault.faultcode)
                    If m_Fault.faultstring IsNot Nothing Then
                        builder.Append(" faultstring:")
                        builder.Append(m_Fault.faultstring)
                    End If
                    builder.Append(" FaultRequest:")
                    builder.Append(m_Fault.detail.Result.FaultRequest)
                    builder.Append(" ErrorDetails:")
                    builder.Append(m_Fault.detail.Result.ErrorDetails)
                    If m_Fault.detail.Result.ErrorDescription IsNot Nothing Then
                        builder.Append(" ErrorDescription:")
                        builder.Append(m_Fault.detail.Result.ErrorDescription)
                    End If
                    ' Each read stores the result in m_ErrorDetail, so that field always holds the
                    ' text from the last read, or "" when there was no fault.
                    Me.m_ErrorDetail = builder.ToString
                Else
                    Me.m_ErrorDetail = ""
                End If

                Return Me.m_ErrorDetail
            End Get
        End Property

        ''' <summary>
        ''' Creates the request object that every later API call goes through. It uses the port, SSL
        ''' flag and version that discovery set, so GetOpenApiVersionByHttp should run first. It
        ''' returns False only when no host address is set.
        ''' </summary>
        Public Function InitAppReq() As Boolean
            'ipアドレス未設定ならスルー
            If m_DeviceManagementInfo.HostAddress Is Nothing OrElse ("".Equals(m_DeviceManagementInfo.HostAddress)) Then
                Return False
            End If

            ' The credentials come from m_DeviceManagementInfo.OpenApiInfo, not from the
            ' OapUserName and OapPassword properties.
            m_Req = New DRADEVIO.OpenAPISDK.BaseLayer.AppRequest.AppRequest(m_DeviceManagementInfo.HostAddress, Me.m_Port, Me.m_Ssl, m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName, m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword, m_OapVersion)

            m_Req.Timeout = m_TimeOut

            ' Read here so that FileWriteCount reflects the registry value from the moment the
            ' request object is created.
            m_FileWriteThreshold = GetFileWriteThreshold()

            m_Req.KeepAlive = True
            ' The namespace is built from the version's Major and Minor, for example 7 and 4 give
            ' a suffix of "-7-4". Every IsAck, GetFault and Extract call matches replies against
            ' this namespace.
            m_MessageNamespace = String.Format("http://www.dradevio.com/service/OpenAPI-{0}-{1}", CType(m_OapVersion, DataModels.Version).Major, CType(m_OapVersion, DataModels.Version).Minor)
            ' File logging for the request object is attached only when the debug registry value
            ' parses to a positive integer.
            If IsWriteDebugLog() Then
                m_OpenApiLog = New LoggingToFile
                m_OpenApiLog.BaseFolder = m_LogFolder
                m_Req.Log = m_OpenApiLog
            End If

            Return True
        End Function

        ''' <summary>
        ''' Parses the retry count from the registry and returns -1 when the value is missing or not
        ''' an integer.
        ''' </summary>
        Private Function GetApiRetryCount() As Integer
            Dim count As Integer = -1
            If (Int32.TryParse(CRegUtil.getApiRetryRegistry(), count) = False) Then
                count = -1
            End If
            Return count
        End Function

        ''' <summary>
        ''' Parses the registry value and falls back to 300 when it is not an integer. For example,
        ''' "500" gives 500, while "abc" or Nothing gives 300.
        ''' </summary>
        Private Function GetFileWriteThreshold() As Integer
            Dim count As Integer = -1
            Dim tmp As String = CRegUtil.getFileWriteThresholdRegistry()
            If (Int32.TryParse(tmp, count) = False) Then
                count = 300
            End If
            Return count
        End Function

        ''' <summary>
        ''' Returns -1 whenever discovery found an IPv6 host address, whatever the registry says.
        ''' Otherwise it returns the threshold read by InitAppReq.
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
        ''' Like GetApiRetryCount, this returns -1 when the registry value does not parse.
        ''' </summary>
        Private Function GetApiDelay() As Integer
            Dim delay As Integer = -1
            If (Int32.TryParse(CRegUtil.getApiDelayRegistry(), delay) = False) Then
                delay = -1
            End If
            Return delay
        End Function
        Private Function IsWriteDebugLog() As Boolean
            Dim isDebug As Boolean = False
            Dim strRes As String = ""
            Dim res As Integer = -1
            strRes = CRegUtil.getDebugRegistry()
            ' "1" or "20" turns debug logging on, while "0", "-3", "x" or Nothing leaves it off.
            If Not strRes Is Nothing AndAlso Int32.TryParse(strRes, res) AndAlso (res > 0) Then
                isDebug = True
            End If
            Return isDebug
        End Function

        ''' <summary>
        ''' Fetches the device description over HTTP and fills m_Ipv6, m_OapVersion, m_Ssl, m_Port,
        ''' the authentication device name and m_MessageNamespace. It returns True only when the
        ''' supported-version list contains protocol 7.4. In every other case it returns False: no
        ''' document, no matching version, or any parse exception.
        ''' </summary>
        Public Function GetOpenApiVersionByHttp() As Boolean

            Dim xmlDeviceDescription As New DRADEVIO.OpenAPISDK.BaseLayer.Discovery.DeviceDescription

            ' アドレス設定。
            Dim strFormat As String = "http://{0}/OpenAPI/DeviceDescription/"
            Dim strFormatIpv6 As String = "http://[{0}]/OpenAPI/DeviceDescription/"

            Dim _xmlDoc As New XmlDocument
            Try
                ' IPv6 literals must be wrapped in square brackets inside a URL, so the host is
                ' formatted differently, and m_Ipv6 is recorded for FileWriteCount. A fixed
                ' browser-style user-agent string goes with the request.
                If IsV6Address(Me.HostAddress) Then
                    m_Ipv6 = True
                    _xmlDoc = Discovery.DeviceDescription.GetDeviceCapabilityByHttp(String.Format(strFormatIpv6, Me.HostAddress), Me.m_TimeOut, "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1)")
                Else
                    m_Ipv6 = False
                    _xmlDoc = Discovery.DeviceDescription.GetDeviceCapabilityByHttp(String.Format(strFormat, Me.HostAddress), Me.m_TimeOut, "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1)")
                End If

                ' A Nothing document means the device gave no description, so the method logs a
                ' connect error and stops before touching the version fields.
                If _xmlDoc Is Nothing Then
                    Me.log("ConnectError", False)
                    Return False
                End If

                ' Every XPath below uses the prefix "ab", bound here to the UPnP device schema
                ' namespace; without this binding none of the nodes would match.
                Dim xmlNamespaceMng As XmlNamespaceManager = New XmlNamespaceManager(_xmlDoc.NameTable)
                xmlNamespaceMng.AddNamespace("ab", "urn:schemas-upnp-org:device-1-0")
                Dim node As XmlNode

                '機能/プロトコルバージョンの取得
                '＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝

                node = _xmlDoc.SelectSingleNode("//ab:Configuration/ab:Version/ab:Major/text()", xmlNamespaceMng)
                ' Each configuration value is optional, so a missing node leaves the earlier field
                ' value in place. A present but non-numeric or non-boolean value throws, and the
                ' catch block below turns that into False.
                If Not node Is Nothing Then
                    CType(m_OapVersion, DataModels.Version).Major = Convert.ToInt16(node.Value)
                End If

                node = _xmlDoc.SelectSingleNode("//ab:Configuration/ab:Version/ab:Minor/text()", xmlNamespaceMng)
                If Not node Is Nothing Then
                    CType(m_OapVersion, DataModels.Version).Minor = Convert.ToInt16(node.Value)
                End If

                'Ssl情報の取得
                node = _xmlDoc.SelectSingleNode("//ab:Configuration/ab:OpenApiConfiguration/ab:Ssl/text()", xmlNamespaceMng)
                If Not node Is Nothing Then
                    m_Ssl = Convert.ToBoolean(node.Value)
                End If

                'ポート番号取得
                node = _xmlDoc.SelectSingleNode("//ab:Configuration/ab:OpenApiConfiguration/ab:PortNo/text()", xmlNamespaceMng)
                If Not node Is Nothing Then
                    m_Port = Convert.ToInt32(node.Value)
                End If

                'OpenAPIバージョン情報の取得=======================
                Dim findOapVersion As Boolean = False
                node = _xmlDoc.SelectSingleNode("//ab:Configuration", xmlNamespaceMng)
                If Not node Is Nothing Then
                    ' 固定：ノードコレクション.
                    Dim nodeList As XmlNodeList
                    ' 固定： 一時的に使用するノード.
                    Dim _xmlNode As XmlNode
                    Dim nodeCount As Integer = 0

                    'サポートバージョンループ
                    nodeList = node.SelectNodes("//ab:Configuration/ab:SupportVersionList/ab:SupportVersion", xmlNamespaceMng)
                    ' Each query starts with "//", so it searches the whole document rather than
                    ' the current entry, and nodeCount picks the match that lines up with the
                    ' current iteration. For example, with supported versions 6.2 and 7.4, index 0
                    ' reads "6" and is skipped, then index 1 reads "7" and "4", and the loop sets
                    ' the version to 7.4 and exits.
                    For Each _xmlNode In nodeList
                        '機能/プロトコルバージョンの取得
                        Dim major As String = _xmlNode.SelectNodes("//ab:SupportVersion/ab:OpenApiVersion/ab:ProtocolVersion/ab:Major/text()", xmlNamespaceMng).Item(nodeCount).Value
                        ' Major and minor are compared as strings, so only the exact texts "7" and
                        ' "4" match.
                        If "7".Equals(major) Then
                            Dim minor As String = _xmlNode.SelectNodes("//ab:SupportVersion/ab:OpenApiVersion/ab:ProtocolVersion/ab:Minor/text()", xmlNamespaceMng).Item(nodeCount).Value
                            If "4".Equals(minor) Then
                                findOapVersion = True
                                CType(m_OapVersion, DataModels.Version).Major = Convert.ToInt16("7")
                                CType(m_OapVersion, DataModels.Version).Minor = Convert.ToInt16("4")
                                Exit For
                            End If
                        End If
                        nodeCount += 1
                    Next
                End If
                ' The thrown exception is caught below and leads to a False return. The version
                ' fields may already hold the values read from the Configuration/Version nodes
                ' above.
                If Not findOapVersion Then
                    Throw New Exception("OpenAPI Version Miss Much")
                End If
                '===================================================

                'CardAuthデバイスの取得
                '＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝＝
                ' Discoveryのレスポンスから、ログイン認証デバイスを取得します.
                node = _xmlDoc.SelectSingleNode("//ab:AuthenticationDeviceList", xmlNamespaceMng)
                If Not node Is Nothing Then
                    ' 固定：ノードコレクション.
                    Dim nodeList As XmlNodeList
                    ' 固定： 一時的に使用するノード.
                    Dim _xmlNode As XmlNode
                    Dim nodeCount As Integer = 0

                    nodeList = node.SelectNodes("//ab:AuthenticationDeviceList/ab:AuthenticationDevice", xmlNamespaceMng)
                    ' The same whole-document-plus-index pattern applies here. Each non-empty
                    ' product overwrites LoadAuthDeviceName, so the last authentication device in
                    ' the list wins.
                    For Each _xmlNode In nodeList
                        ' Product.
                        node = _xmlNode.SelectNodes("//ab:AuthenticationDevice/ab:Product/text()", xmlNamespaceMng).Item(nodeCount)
                        If Not node Is Nothing Then
                            Dim tmpProduct As String = node.Value
                            If Not (tmpProduct Is Nothing) AndAlso tmpProduct.Length > 0 Then
                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.LoadAuthDeviceName = tmpProduct
                            End If
                        End If

                        nodeCount += 1
                    Next
                End If
                '===================================================

                m_MessageNamespace = String.Format("http://www.dradevio.com/service/OpenAPI-{0}-{1}", CType(m_OapVersion, DataModels.Version).Major, CType(m_OapVersion, DataModels.Version).Minor)
                Me.log("GetISOpenApiVersion", True)
                Return True
            Catch ex As Exception
                ' A failure is logged only when myLogger exists, and errors from logging itself
                ' are swallowed so that the method still returns False.
                Try
                    If myLogger IsNot Nothing Then
                        Me.log("GetISOpenApiVersion", False)
                    End If
                Catch ignore As Exception
                End Try
            End Try
            Return False

        End Function

        ''' <summary>
        ''' Sends an admin login using the device's admin password and keeps the returned auth key
        ''' in m_AuthKey. Every later request except GetSupportMessage embeds that key. The method
        ''' returns False on a negative reply, a missing key or any exception.
        ''' </summary>
        Public Function Login() As Boolean
            Dim response As String
            Dim request As String

            ' The password is escaped so that characters such as "<" or "&" cannot break the XML.
            ' The TimeOut element is sent as 60.
            request = String.Format("<AppReqLogin><OperatorInfo><UserType>Admin</UserType><Password>{0}</Password></OperatorInfo><TimeOut>{1}</TimeOut></AppReqLogin>", System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password), 60)
            Dim requestretrycount As Integer = 0
            Dim waittime As Integer = 0
            Try
                ' The key is cleared before sending so that a failed login cannot leave an older
                ' key in place for later requests.
                Me.m_AuthKey = ""
                response = Me.m_Req.Request("AppReqLogin", requestretrycount, waittime, request)
                Me.m_Response = response

                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) = True Then
                    Me.m_AuthKey = CMessageUtility.ExtractAuthKey(Me.m_Response, Me.m_MessageNamespace)
                Else
                    Me.log("Login", False)
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If
                ' An acknowledged reply with no key is logged as a failure, but m_Fault is left
                ' unchanged.
                If Me.m_AuthKey Is Nothing OrElse "".Equals(m_AuthKey) = True Then
                    Me.log("Login", False)
                    Return False
                End If

                Me.log("Login", True)

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends a logout with the current auth key. It returns True for any reply that does not
        ''' throw, because the reply is not checked for an acknowledgement.
        ''' </summary>
        Public Function Logout() As Boolean
            Dim response As String
            Dim request As String

            request = String.Format("<AppReqLogout><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqLogout>", Me.m_AuthKey)
            Dim requestretrycount As Integer = 0
            Dim waittime As Integer = 0
            Try
                response = Me.m_Req.Request("AppReqLogout", requestretrycount, waittime, request)
                Me.m_Response = response

                Me.log("Logout", True)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Asks which API messages the device supports for the current version and rebuilds
        ''' m_SupportApiList from the reply. GetLogStatus and GetDeviceInfo_ExtensionFunction read
        ''' that list, so this must succeed before they run.
        ''' </summary>
        Public Function GetSupportMessage() As Boolean
            Dim response As String
            Dim request As String

            Dim requestretrycount As Integer = 0
            Dim waittime As Integer = 0
            Try
                request = String.Format("<AppReqGetSupportMessage><Version><Major>{0}</Major><Minor>{1}</Minor></Version></AppReqGetSupportMessage>", CType(Me.m_OapVersion, DataModels.Version).Major, CType(Me.m_OapVersion, DataModels.Version).Minor)
                myLogger.XmlLog("GetSupportMessage_In", request)
                response = Me.m_Req.Request("AppReqGetSupportMessage", requestretrycount, waittime, request)
                Me.m_Response = response
                myLogger.XmlLog("GetSupportMessage_Out", response)

                If (CMessageUtility.IsAck(response, Me.m_MessageNamespace)) Then
                    Me.log("GetSupportFunction", True)
                    ' A fresh collection is made only on success. On failure, the previous list
                    ' (or Nothing) stays in place.
                    Me.m_SupportApiList = New StringCollection()
                    CMessageUtility.SetSupportMessage(Me.m_Response, Me.m_MessageNamespace, Me.m_SupportApiList)
                Else
                    Me.log("GetSupportFunction", False)
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Checks the audit log status and fails when the log is full, or nearly full if
        ''' AbortWithAuditLogNearFull is set. A device that does not list AppReqGetLogStatus is
        ''' treated as passing without any request.
        ''' </summary>
        Public Function GetLogStatus() As Boolean

            ' m_SupportApiList must already be filled by GetSupportMessage, because this check
            ' sits outside the Try.
            If Not m_SupportApiList.Contains("AppReqGetLogStatus") Then
                Return True
            End If
            Dim response As String
            Dim request As String

            Dim requestretrycount As Integer = 0
            Dim waittime As Integer = 0
            Try
                request = String.Format("<AppReqGetLogStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><Version><Major>{1}</Major><Minor>{2}</Minor></Version></AppReqGetLogStatus>", Me.m_AuthKey, CType(Me.m_OapVersion, DataModels.Version).Major, CType(Me.m_OapVersion, DataModels.Version).Minor)
                myLogger.XmlLog("GetLogStatus_In", request)
                response = Me.m_Req.Request("AppReqGetLogStatus", requestretrycount, waittime, request)
                myLogger.XmlLog("GetLogStatus_Out", response)
                Me.m_Response = response

                ' The status is extracted and stored before the acknowledgement check, so
                ' LogStatusString reflects this reply even when the reply is a fault.
                Dim status As String = CMessageUtility.GetLosStatus(Me.m_Response, Me.m_MessageNamespace)
                Me.m_LogStatusString = status
                If (CMessageUtility.IsAck(response, Me.m_MessageNamespace)) Then
                    ' Outcomes: "Full" gives False; "NearFull" with the abort flag gives False;
                    ' "NearFull" without the flag falls through to the final return with nothing
                    ' logged; any other status is logged as success and returns True.
                    If "Full".Equals(status) Then
                        Me.log("GetLogStatusFull", False)
                        Return False
                    ElseIf (Me.m_AbortWithAuditLogNearFull AndAlso "NearFull".Equals(status)) Then
                        Me.log("GetLogStatusNearFull", False)
                        Return False
                    ElseIf "NearFull".Equals(status) Then
                        ' Attention is required.
                    Else
                        Me.log("GetLogStatus", True)
                        Return True
                    End If
                Else
                    Me.log("GetLogStatus", False)
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                ' Only the "NearFull" case with the abort flag off reaches this line.
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Takes a download lock on the device using the current auth key and keeps the returned
        ''' lock key for ExitDeviceLock. It returns False on a negative reply, an empty lock key or
        ''' any exception.
        ''' </summary>
        Public Function EnterDeviceLock() As Boolean
            Dim response As String
            Dim request As String

            request = String.Format("<AppReqEnterDeviceLock><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockType>DownloadLock</LockType><PackageEntryFlg>Package</PackageEntryFlg><TimeOut>{1}</TimeOut></AppReqEnterDeviceLock>", Me.m_AuthKey, 60)
            Dim requestretrycount As Integer = 0
            Dim waittime As Integer = 0
            Try
                myLogger.XmlLog("EnterDeviceLock_In", request)
                ' The lock key is cleared first, so after a failed attempt ExitDeviceLock would
                ' send an empty key rather than a stale one.
                m_LockKey = ""
                response = Me.m_Req.Request("AppReqEnterDeviceLock", requestretrycount, waittime, request)
                myLogger.XmlLog("EnterDeviceLock_Out", response)
                Me.m_Response = response

                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) = True Then
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    ' Unlike the other requests, a negative reply here logs the fault's
                    ' ErrorDetails directly and does not call GetOpenApiError.
                    Me.log("EnterDeviceLock", False, Me.m_Fault.detail.Result.ErrorDetails)
                    Return False
                End If
                Me.m_LockKey = CMessageUtility.ExtractLockKey(Me.m_Response, Me.m_MessageNamespace)

                If Me.m_LockKey Is Nothing OrElse "".Equals(m_LockKey) = True Then
                    Me.log("EnterDeviceLock", False)
                    Return False
                End If
                Me.log("EnterDeviceLock", True)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Releases the lock that EnterDeviceLock took, sending both the auth key and the lock key.
        ''' On a negative reply it keeps the fault and returns False.
        ''' </summary>
        Public Function ExitDeviceLock() As Boolean
            Dim response As String
            Dim request As String

            request = String.Format("<AppReqExitDeviceLock><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey></AppReqExitDeviceLock>", Me.m_AuthKey, Me.m_LockKey)
            Dim requestretrycount As Integer = 0
            Dim waittime As Integer = 0
            Try
                response = Me.m_Req.Request("AppReqExitDeviceLock", requestretrycount, waittime, request)
                Me.m_Response = response

                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) = True Then
                    Me.log("ExitDeviceLock", True)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    Me.log("ExitDeviceLock", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Requests the SupportFunction item and lets CMessageUtility.SetSupportFunction write it
        ''' into the target device's detail info. The method's result is that parser's result when
        ''' the reply is an acknowledgement.
        ''' </summary>
        Public Function GetDeviceInfo_SupportFunction() As Boolean
            Dim response As String
            Dim request As String

            request = String.Format("<AppReqGetDeviceInfo><RequestItem>SupportFunction</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfo>", Me.m_AuthKey)
            Dim requestretrycount As Integer = 0
            Dim waittime As Integer = 0
            Try
                myLogger.XmlLog("GetDeviceInfo_SupportFunction_In", request)
                response = Me.m_Req.Request("AppReqGetDeviceInfo", requestretrycount, waittime, request)
                myLogger.XmlLog("GetDeviceInfo_SupportFunction_Out", response)
                Me.m_Response = response

                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) = True Then
                    If CMessageUtility.SetSupportFunction(response, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction) Then
                        Return True
                    End If
                    Return False
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' The request is sent only if the device lists either enable-function API; otherwise the
        ''' method returns True and leaves ExtensionFunction as it was. m_SupportApiList must
        ''' already be filled.
        ''' </summary>
        Public Function GetDeviceInfo_ExtensionFunction() As Boolean
            If Not (m_SupportApiList.Contains("AppReqGetEnableFunctionInfo") OrElse m_SupportApiList.Contains("AppReqGetEnableFunctionInfo2")) Then
                Return True
            End If
            Dim response As String
            Dim request As String

            request = String.Format("<AppReqGetDeviceInfo><RequestItem>ExtensionFunction</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfo>", Me.m_AuthKey)
            Dim requestretrycount As Integer = 0
            Dim waittime As Integer = 0
            Try
                myLogger.XmlLog("GetDeviceInfo_ExtensionFunction_In", request)
                response = Me.m_Req.Request("AppReqGetDeviceInfo", requestretrycount, waittime, request)
                myLogger.XmlLog("GetDeviceInfo_ExtensionFunction_Out", response)
                Me.m_Response = response

                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) = True Then
                    ' The parsed extension functions go straight into the target device's detail
                    ' info, and the parser's result becomes this method's result.
                    If CMessageUtility.SetExtensionFunction(response, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction) Then
                        Return True
                    End If
                    Return False
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads the device's default Send settings into the target device's default send job. A
        ''' negative reply falls through to the fault handling below.
        ''' </summary>
        Public Function GetDefault_Send() As Boolean
            Dim response As String
            Dim request As String

            request = String.Format("<AppReqGetDefaultSetting><RequestItem>Send</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDefaultSetting>", Me.m_AuthKey)
            Dim requestretrycount As Integer = 0
            Dim waittime As Integer = 0
            Try
                myLogger.XmlLog("GetDefault_Send_In", request)
                response = Me.m_Req.Request("AppReqGetDefaultSetting", requestretrycount, waittime, request)
                myLogger.XmlLog("GetDefault_Send_Out", response)
                Me.m_Response = response

                If (CMessageUtility.IsAck(response, Me.m_MessageNamespace) = True) Then
                    If (CMessageUtility.SetDefaultSendJobSendConfiguration(response, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Address.DefulatAddressSetting.DefaultSendJob)) Then
                        Return True
                    End If
                    Return False
                End If
                ' Only a negative reply reaches this line, because an acknowledged reply returns
                ' in both branches above.
                Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                Me.GetOpenApiError()
                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Requests the Option item and stores it in the target device's LoadingOption through
        ''' CMessageUtility.SetOption, returning that call's result when the reply is an
        ''' acknowledgement.
        ''' </summary>
        Public Function GetDeviceInfo_Option() As Boolean
            Dim response As String
            Dim request As String

            request = String.Format("<AppReqGetDeviceInfo><RequestItem>Option</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfo>", Me.m_AuthKey)
            Dim requestretrycount As Integer = 0
            Dim waittime As Integer = 0
            Try
                myLogger.XmlLog("GetDeviceInfo_Option_In", request)
                response = Me.m_Req.Request("AppReqGetDeviceInfo", requestretrycount, waittime, request)
                myLogger.XmlLog("GetDeviceInfo_Option_Out", response)
                Me.m_Response = response

                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) = True Then
                    If CMessageUtility.SetOption(response, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption) Then
                        Return True
                    End If
                    Return False
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Requests the MarketArea detail item and writes it into DeviceGeneralInfo. It follows the
        ''' same acknowledge-then-parse pattern, with fault capture when the reply is negative.
        ''' </summary>
        Public Function GetDeviceInfoDetail_MarketArea() As Boolean
            Dim response As String
            Dim request As String

            request = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>MarketArea</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", Me.m_AuthKey)
            Dim requestretrycount As Integer = 0
            Dim waittime As Integer = 0
            Try
                myLogger.XmlLog("GetDeviceInfoDetail_MarketArea_In", request)
                response = Me.m_Req.Request("AppReqGetDeviceInfoDetail", requestretrycount, waittime, request)
                myLogger.XmlLog("GetDeviceInfoDetail_MarketArea_Out", response)
                Me.m_Response = response

                If (CMessageUtility.IsAck(response, Me.m_MessageNamespace)) Then
                    If (CMessageUtility.SetMarketArea(response, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo)) Then
                        Return True
                    End If
                    Return False
                End If
                Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                Me.GetOpenApiError()
                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function

    End Class
End Namespace
