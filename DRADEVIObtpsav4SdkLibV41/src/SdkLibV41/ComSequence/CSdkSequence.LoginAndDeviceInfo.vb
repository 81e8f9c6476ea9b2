' Runs a device session over the OpenAPI message interface: reading the supported protocol version
' from the HTTP device description, logging in as administrator, listing supported messages,
' checking audit log status, taking and releasing a device lock, reading device details into the
' target device model, and writing administrator permanent settings. Each request method builds an
' XML string, sends it with m_Req.Request, stores the raw reply in m_Response, and tests it with
' CMessageUtility.IsAck against m_MessageNamespace; most failure paths store m_Fault and call
' GetOpenApiError. The methods share state through fields: GetOpenApiVersionByHttp sets
' m_OapVersion, m_MessageNamespace, m_Ssl and m_Port, Login sets m_AuthKey, GetSupportMessage
' fills m_SupportApiList, and EnterDeviceLock sets m_LockKey. Later requests read these fields, so
' they depend on the earlier calls having succeeded.
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.BaseLayer.Discovery
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest

Namespace SdkLibV41.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Constractor"

#End Region
#Region "Variable"

#Region "Protected Variable"
        '機器情報
        '機器管理情報

        '例外設定

        'ログ

        'Open APIサポート一覧

        'v6
#End Region

#Region "Shared member"

#End Region

#End Region
#Region "Public Methods"
        ''' <summary>
        ''' GetOpenApiVersion
        ''' </summary>
        Public Function GetOpenApiVersionByHttp() As Boolean

            Dim myDeviceDescription As DeviceDescription = New DeviceDescription
            ' {0} receives HostAddress. The IPv6 form wraps the host in square brackets, which a
            ' literal IPv6 address needs inside a URL so that its colons are not read as a port
            ' separator.
            Dim myDeviceDescriptionV4 As String = "http://{0}/OpenAPI/DeviceDescription/"
            Dim myDeviceDescriptionV6 As String = "http://[{0}]/OpenAPI/DeviceDescription/"
            Dim dd As New XmlDocument
            Try
                'IPv6
                If IsV6Address(HostAddress) Then
                    ' m_Ipv6 is set on both branches, so it always reflects the address family of
                    ' the last lookup, whether or not that lookup succeeds.
                    m_Ipv6 = True
                    dd = DeviceDescription.GetDeviceCapabilityByHttp(String.Format(myDeviceDescriptionV6, HostAddress), m_TimeOut, "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1)")
                Else
                    m_Ipv6 = False
                    dd = DeviceDescription.GetDeviceCapabilityByHttp(String.Format(myDeviceDescriptionV4, HostAddress), m_TimeOut, "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1)")
                End If
                ' A Nothing document is logged as ConnectError and returns at once. No field after
                ' this point is touched, so m_OapVersion, m_Ssl and m_Port keep any earlier
                ' values.
                If dd Is Nothing Then
                    Me.log("ConnectError", False)
                    Return False
                End If
                'Set the namespace
                Dim _myNamespaceManager = New XmlNamespaceManager(dd.NameTable)
                ' Every XPath below uses the ab prefix, so it must be mapped to the UPnP device
                ' namespace first. Without this mapping, queries with an undeclared prefix throw
                ' and would land in the Catch.
                _myNamespaceManager.AddNamespace("ab", "urn:schemas-upnp-org:device-1-0")

                'major
                Dim myxmlnode As System.Xml.XmlNode = dd.SelectSingleNode("//ab:Configuration/ab:Version/ab:Major/text()", _myNamespaceManager)
                If Not myxmlnode Is Nothing Then
                    ' Each setting is read only if its node exists, and a missing node leaves the
                    ' old value. Convert.ToInt16 throws on non-numeric text, which makes the whole
                    ' method return False.
                    CType(m_OapVersion, Version).Major = Convert.ToInt16(myxmlnode.Value)
                End If
                'minor
                myxmlnode = dd.SelectSingleNode("//ab:Configuration/ab:Version/ab:Minor/text()", _myNamespaceManager)
                If Not myxmlnode Is Nothing Then
                    CType(m_OapVersion, Version).Minor = Convert.ToInt16(myxmlnode.Value)
                End If
                'Ssl
                myxmlnode = dd.SelectSingleNode("//ab:Configuration/ab:OpenApiConfiguration/ab:Ssl/text()", _myNamespaceManager)
                If Not myxmlnode Is Nothing Then
                    ' Convert.ToBoolean accepts only True or False text, in any case. Text such as
                    ' 1 throws and fails the method.
                    m_Ssl = Convert.ToBoolean(myxmlnode.Value)
                End If
                'PortNo
                myxmlnode = dd.SelectSingleNode("//ab:Configuration/ab:OpenApiConfiguration/ab:PortNo/text()", _myNamespaceManager)
                If Not myxmlnode Is Nothing Then
                    ' m_Port takes the OpenAPI port from the description, replacing any earlier
                    ' value only when the node is present.
                    m_Port = Convert.ToInt32(myxmlnode.Value)
                End If
                'SupportOpenApiVersionMsg
                Dim bFindVersion As Boolean = False
                ' The version search requires a SupportVersionList entry whose protocol version is
                ' exactly 4.1. If no such entry exists, the method fails even when Major and Minor
                ' were read above.
                myxmlnode = dd.SelectSingleNode("//ab:Configuration", _myNamespaceManager)
                If Not myxmlnode Is Nothing Then
                    Dim count As Integer = 0
                    Dim myxml As System.Xml.XmlNode
                    ' array holds one node per SupportVersion entry, in document order, and the
                    ' loop below walks it with count as the position.
                    Dim array As System.Xml.XmlNodeList = myxmlnode.SelectNodes("//ab:Configuration/ab:SupportVersionList/ab:SupportVersion", _myNamespaceManager)
                    For Each myxml In array
                        ' Because this XPath starts with //, it searches the whole document rather
                        ' than just myxml, so it returns the Major of every entry. Item(count)
                        ' picks the one at the current loop position. For example, with three
                        ' entries where the third is 4.1, the match happens at count 2. If Item
                        ' returns Nothing, .Value throws and the Catch returns False.
                        Dim myVer As String = myxml.SelectNodes("//ab:SupportVersion/ab:OpenApiVersion/ab:ProtocolVersion/ab:Major/text()", _myNamespaceManager).Item(count).Value
                        If "4".Equals(myVer) Then
                            ' Minor is looked up only for entries whose Major is the exact string
                            ' 4, using the same document-wide list and position. A value such as
                            ' 04 would not match.
                            Dim mySUb As String = myxml.SelectNodes("//ab:SupportVersion/ab:OpenApiVersion/ab:ProtocolVersion/ab:Minor/text()", _myNamespaceManager).Item(count).Value
                            If "1".Equals(mySUb) Then
                                ' Setting this flag is what allows the method to succeed. It is
                                ' set only together with the 4.1 assignment below.
                                bFindVersion = True
                                ' This overwrites any Major and Minor read from
                                ' Configuration/Version above. When the method succeeds,
                                ' m_OapVersion is always 4.1.
                                CType(m_OapVersion, Version).Major = Convert.ToInt16("4")
                                CType(m_OapVersion, Version).Minor = Convert.ToInt16("1")
                                ' The loop stops at the first 4.1 entry, so any later entries are
                                ' never examined.
                                Exit For
                            End If
                        End If
                        ' count advances once for each entry that did not match, which keeps it
                        ' equal to the position of myxml within array.
                        count = count + 1
                    Next
                End If
                ' Throwing sends a version mismatch through the same Catch as every other error,
                ' so it is logged as a failed GetISOpenApiVersion and returns False. Values
                ' already stored in m_Ssl, m_Port or m_OapVersion stay changed.
                If bFindVersion = False Then
                    Throw New Exception("OpenAPI Version Miss Much")
                End If
                'CDF
                m_MessageNamespace = String.Format("http://www.dradevio.com/service/OpenAPI-{0}-{1}", CType(m_OapVersion, Version).Major, CType(m_OapVersion, Version).Minor)
                ' The namespace string built just above from m_OapVersion is used by every later
                ' IsAck, GetFault and Extract call in this class. Replies can only be interpreted
                ' after this method has succeeded.
                Me.log("GetISOpenApiVersion", True)
                Return True
            Catch ex As Exception
                ' The inner Try keeps failure logging from raising a second error, so a Nothing or
                ' failing logger still gives a plain False.
                Try
                    If myLogger IsNot Nothing Then
                        Me.log("GetISOpenApiVersion", False)
                    End If
                Catch ex2 As Exception
                End Try
            End Try

            ' This line is reached only through the Catch. Every successful path returns True
            ' earlier.
            Return False
        End Function
        ''' <summary>
        ''' ログイン要求
        ''' </summary>
        Public Function Login() As Boolean

            ' SecurityElement.Escape turns markup characters in the admin password into entities,
            ' so a password such as a<b is sent as a&lt;b and cannot break the XML. The session
            ' TimeOut element is fixed at 60.
            Dim myMessage As String = String.Format("<AppReqLogin><OperatorInfo><UserType>Admin</UserType><Password>{0}</Password></OperatorInfo><TimeOut>{1}</TimeOut></AppReqLogin>", System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password), 60)
            Dim connectedNo As Integer = 0  '接続番号
            Dim count As Integer = 0        'リトライ中のカウント

            Try

                ' Clearing the key before the request means that neither a failed login nor an
                ' exception leaves an earlier session's key for later requests.
                m_AuthKey = ""
                Dim myResponse As String = m_Req.Request("AppReqLogin", connectedNo, count, myMessage)
                ' m_Response keeps the raw reply after the method returns, whether or not it was
                ' acknowledged.
                m_Response = myResponse
                If CMessageUtility.IsAck(myResponse, m_MessageNamespace) Then
                    ' The auth key taken from the reply is placed in the OperatorInfo element of
                    ' every later request in this class.
                    m_AuthKey = CMessageUtility.ExtractAuthKey(m_Response, m_MessageNamespace)
                Else
                    'エラーの場合
                    log("Login", False)
                    ' m_Fault is assigned from this reply before GetOpenApiError runs, so the
                    ' error check sees the current fault rather than an earlier one.
                    m_Fault = CMessageUtility.GetFault(myResponse, m_MessageNamespace)
                    Call GetOpenApiError()
                    Return False
                End If
                ' An acknowledged reply with no auth key still counts as a failed login. No fault
                ' is recorded on this path.
                If m_AuthKey Is Nothing OrElse "".Equals(m_AuthKey) Then
                    log("Login", False)
                    Return False
                End If
                log("Login", True)
                Return True

            Catch ex As Exception
                ' Exceptions return False without logging and without changing m_Fault, so m_Fault
                ' may still hold a fault from an earlier call.
                Return False

            End Try

        End Function
        ''' <summary>
        ''' ログアウト要求
        ''' </summary>
        Public Function Logout() As Boolean

            ' The message carries whatever m_AuthKey holds. After a failed Login that is the empty
            ' string.
            Dim myMessage As String = String.Format("<AppReqLogout><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqLogout>", m_AuthKey)
            Dim connectedNo As Integer = 0 '接続番号
            Dim count As Integer = 0        'リトライ中のカウント

            Try
                ' Any reply that arrives without an exception is logged as a successful logout and
                ' returns True, because the reply is never tested with IsAck. m_AuthKey is left
                ' unchanged.
                Dim myResponse As String = m_Req.Request("AppReqLogout", connectedNo, count, myMessage)
                m_Response = myResponse
                log("Logout", True)
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function
        ''' <summary>
        ''' 対応メッセージ要求
        ''' </summary>
        Public Function GetSupportMessage() As Boolean

            Dim connectedNo As Integer = 0  '接続番号
            Dim count As Integer = 0        'リトライ中のカウント
            Try
                ' The request carries no auth key, only the version from m_OapVersion. After
                ' GetOpenApiVersionByHttp succeeds, that version is 4.1.
                Dim myMessage As String = String.Format("<AppReqGetSupportMessage><Version><Major>{0}</Major><Minor>{1}</Minor></Version></AppReqGetSupportMessage>", CType(m_OapVersion, Version).Major, CType(m_OapVersion, Version).Minor)
                myLogger.XmlLog("GetSupportMessage_In", myMessage)
                Dim myResponse As String = m_Req.Request("AppReqGetSupportMessage", connectedNo, count, myMessage)
                m_Response = myResponse
                myLogger.XmlLog("GetSupportMessage_Out", myResponse)

                If CMessageUtility.IsAck(myResponse, m_MessageNamespace) Then
                    log("GetSupportFunction", True)
                    ' A new list replaces the old one only on acknowledgement. On failure,
                    ' m_SupportApiList keeps its previous contents.
                    m_SupportApiList = New System.Collections.Specialized.StringCollection
                    CMessageUtility.SetSupportMessage(m_Response, m_MessageNamespace, m_SupportApiList)
                Else
                    'エラーの場合
                    log("GetSupportFunction", False)
                    m_Fault = CMessageUtility.GetFault(myResponse, m_MessageNamespace)
                    Call GetOpenApiError()
                    Return False
                End If
                Return True

            Catch ex As Exception
                Return False

            End Try

        End Function
        ''' <summary>
        ''' Returns False when the audit log is full, or when it is near full and
        ''' m_AbortWithAuditLogNearFull is set. A missing API, any other status, or a near-full log
        ''' without the abort flag returns True.
        ''' </summary>
        Public Function GetLogStatus() As Boolean
            '対応メッセージにApiがない場合は取らない
            If Not m_SupportApiList.Contains("AppReqGetLogStatus") Then
                ' A device that does not list AppReqGetLogStatus in m_SupportApiList has its check
                ' skipped, and the check counts as passed.
                Return True
            End If
            Dim connectedNo As Integer = 0  '接続番号
            Dim count As Integer = 0        'リトライ中のカウント
            Try
                Dim myMessage As String = String.Format("<AppReqGetLogStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><Version><Major>{1}</Major><Minor>{2}</Minor></Version></AppReqGetLogStatus>", m_AuthKey, CType(m_OapVersion, Version).Major, CType(m_OapVersion, Version).Minor)
                myLogger.XmlLog("GetLogStatus_In", myMessage)
                Dim myResponse As String = m_Req.Request("AppReqGetLogStatus", connectedNo, count, myMessage)
                myLogger.XmlLog("GetLogStatus_Out", myResponse)
                m_Response = myResponse

                ' The status is parsed before the acknowledgement test, so m_LogStatusString is
                ' updated even when the reply is a fault.
                Dim logStatus As String = CMessageUtility.GetLosStatus(m_Response, m_MessageNamespace)
                m_LogStatusString = logStatus

                If CMessageUtility.IsAck(myResponse, m_MessageNamespace) Then
                    ' Worked cases: Full always fails. NearFull with the abort flag set fails.
                    ' NearFull without the flag returns True but writes no log entry. Any other
                    ' status, such as Normal, logs success.
                    If "Full".Equals(logStatus) Then
                        '監査ログが満杯
                        log("GetLogStatusFull", False)
                        Return False
                    ElseIf (m_AbortWithAuditLogNearFull) AndAlso ("NearFull".Equals(logStatus)) Then
                        '監査ログがニアフル
                        log("GetLogStatusNearFull", False)
                        Return False
                    ElseIf "NearFull".Equals(logStatus) Then
                        ' This branch exists so that a tolerated near-full log returns success
                        ' without being recorded as a normal GetLogStatus.
                        Return True
                    End If
                    log("GetLogStatus", True)
                    Return True
                Else
                    'エラーの場合
                    log("GetLogStatus", False)
                    m_Fault = CMessageUtility.GetFault(myResponse, m_MessageNamespace)
                    Call GetOpenApiError()
                    Return False
                End If

            Catch ex As Exception
                Return False

            End Try

        End Function
        ''' <summary>
        ''' デバイスのロック依頼要求
        ''' </summary>
        Public Function EnterDeviceLock() As Boolean

            ' The lock request is fixed to a download lock for package entry, with a TimeOut of
            ' 60. It sends the auth key obtained by Login.
            Dim myMessage As String = String.Format("<AppReqEnterDeviceLock><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockType>DownloadLock</LockType><PackageEntryFlg>Package</PackageEntryFlg><TimeOut>{1}</TimeOut></AppReqEnterDeviceLock>", m_AuthKey, 60)
            Dim connectedNo As Integer = 0  '接続番号
            Dim count As Integer = 0        'リトライ中のカウント

            Try

                myLogger.XmlLog("EnterDeviceLock_In", myMessage)
                ' Clearing the lock key first means that any failure leaves m_LockKey empty,
                ' rather than holding a key from an earlier lock.
                m_LockKey = ""
                Dim myResponse As String = m_Req.Request("AppReqEnterDeviceLock", connectedNo, count, myMessage)
                myLogger.XmlLog("EnterDeviceLock_Out", myResponse)
                m_Response = myResponse
                If CMessageUtility.IsAck(myResponse, m_MessageNamespace) Then
                    ' The extracted lock key is the one sent by WriteAdminPermanentSetting and
                    ' ExitDeviceLock.
                    m_LockKey = CMessageUtility.ExtractLockKey(m_Response, m_MessageNamespace)
                Else
                    'エラーの場合
                    m_Fault = CMessageUtility.GetFault(myResponse, m_MessageNamespace)
                    ' On this path GetOpenApiError is not called. The fault's ErrorDetails are
                    ' passed to the log instead.
                    log("EnterDeviceLock", False, m_Fault.detail.Result.ErrorDetails)
                    Return False
                End If
                ' An acknowledged reply that carries no lock key is still treated as a failed
                ' lock.
                If m_LockKey Is Nothing OrElse "".Equals(m_LockKey) Then
                    ' m_Fault is not assigned on this path, so no error details are logged.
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
        ''' デバイスのロック依頼解除要求
        ''' </summary>
        Public Function ExitDeviceLock() As Boolean

            ' Both keys from Login and EnterDeviceLock are sent, so this releases the lock taken
            ' by the most recent EnterDeviceLock.
            Dim myMessage As String = String.Format("<AppReqExitDeviceLock><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey></AppReqExitDeviceLock>", m_AuthKey, m_LockKey)
            Dim connectedNo As Integer = 0  '接続番号
            Dim count As Integer = 0        'リトライ中のカウント

            Try
                Dim myResponse As String = m_Req.Request("AppReqExitDeviceLock", connectedNo, count, myMessage)
                m_Response = myResponse
                ' On an error reply, m_Fault is stored but GetOpenApiError is not called, which
                ' differs from most methods here.
                If CMessageUtility.IsAck(myResponse, m_MessageNamespace) Then
                    log("ExitDeviceLock", True)
                Else
                    'エラーの場合
                    m_Fault = CMessageUtility.GetFault(myResponse, m_MessageNamespace)
                    log("ExitDeviceLock", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False

            End Try

        End Function
        ''' <summary>
        ''' 機器情報取得要求(SupportFunction)
        ''' </summary>
        Public Function GetDeviceInfo_SupportFunction() As Boolean

            ' Asks for the SupportFunction item, and the parsed result is written into the target
            ' device's DeviceDataB02 detail info.
            Dim myMessage As String = String.Format("<AppReqGetDeviceInfo><RequestItem>SupportFunction</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfo>", m_AuthKey)
            Dim connectedNo As Integer = 0  '接続番号
            Dim count As Integer = 0        'リトライ中のカウント

            Try
                myLogger.XmlLog("GetDeviceInfo_SupportFunction_In", myMessage)
                Dim myResponse As String = m_Req.Request("AppReqGetDeviceInfo", connectedNo, count, myMessage)
                myLogger.XmlLog("GetDeviceInfo_SupportFunction_Out", myResponse)
                m_Response = myResponse

                If CMessageUtility.IsAck(myResponse, m_MessageNamespace) Then

                    ' SetSupportFunction fills the target object from the reply. Its False result
                    ' fails the method without setting m_Fault or logging.
                    If Not (CMessageUtility.SetSupportFunction(m_Response, m_MessageNamespace, _
                                                               m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction)) Then
                        Return False
                    End If
                Else
                    'エラーの場合
                    m_Fault = CMessageUtility.GetFault(myResponse, m_MessageNamespace)
                    Call GetOpenApiError()
                    Return False
                End If
                Return True

            Catch ex As Exception
                Return False

            End Try

        End Function
        ''' <summary>
        ''' 機器情報取得要求(ExtensionFunction)
        ''' </summary>
        Public Function GetDeviceInfo_ExtensionFunction() As Boolean
            'APIが使用できない場合はFunctionを取らない
            If Not (m_SupportApiList.Contains("AppReqGetEnableFunctionInfo") OrElse m_SupportApiList.Contains("AppReqGetEnableFunctionInfo2")) Then
                ' When neither AppReqGetEnableFunctionInfo nor its 2 variant is supported, the
                ' extension data is not requested, and the step counts as success.
                Return True
            End If

            Dim myMessage As String = String.Format("<AppReqGetDeviceInfo><RequestItem>ExtensionFunction</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfo>", m_AuthKey)
            Dim connectedNo As Integer = 0  '接続番号
            Dim count As Integer = 0        'リトライ中のカウント

            Try
                myLogger.XmlLog("GetDeviceInfo_ExtensionFunction_In", myMessage)
                Dim myResponse As String = m_Req.Request("AppReqGetDeviceInfo", connectedNo, count, myMessage)
                myLogger.XmlLog("GetDeviceInfo_ExtensionFunction_Out", myResponse)

                m_Response = myResponse

                If CMessageUtility.IsAck(myResponse, m_MessageNamespace) Then
                    ' The parsed extension functions go into DeviceDataB02. A parse failure
                    ' returns False with no fault recorded.
                    If Not (CMessageUtility.SetExtensionFunction(m_Response, m_MessageNamespace, _
                                                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction)) Then
                        Return False

                    End If
                Else
                    'エラーの場合
                    m_Fault = CMessageUtility.GetFault(myResponse, m_MessageNamespace)
                    Call GetOpenApiError()
                    Return False
                End If
                Return True

            Catch ex As Exception
                Return False

            End Try

        End Function
        ''' <summary>
        ''' デフォルト設定要求(Send)
        ''' </summary>
        Public Function GetDefault_Send() As Boolean

            ' Reads the device's default Send settings, which are stored under
            ' DeviceDataB02.Address rather than under DeviceAdminSetting.
            Dim myMessage As String = String.Format("<AppReqGetDefaultSetting><RequestItem>Send</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDefaultSetting>", m_AuthKey)
            Dim connectedNo As Integer = 0  '接続番号
            Dim count As Integer = 0        'リトライ中のカウント

            Try
                myLogger.XmlLog("GetDefault_Send_In", myMessage)
                Dim myResponse As String = m_Req.Request("AppReqGetDefaultSetting", connectedNo, count, myMessage)
                myLogger.XmlLog("GetDefault_Send_Out", myResponse)
                m_Response = myResponse
                If CMessageUtility.IsAck(myResponse, m_MessageNamespace) Then
                    ' SetDefaultSendJobSendConfiguration fills the DefaultSendJob object in place.
                    ' Its False result fails the method without setting m_Fault.
                    If Not (CMessageUtility.SetDefaultSendJobSendConfiguration(m_Response, m_MessageNamespace, _
                                                                               m_targetDevice.DeviceDataB02.Address.DefulatAddressSetting.DefaultSendJob)) Then
                        Return False
                    End If
                Else
                    'エラーの場合
                    m_Fault = CMessageUtility.GetFault(myResponse, m_MessageNamespace)
                    Call GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False

            End Try

        End Function
        ''' <summary>
        ''' 機器情報取得要求(Option)
        ''' </summary>
        Public Function GetDeviceInfo_Option() As Boolean

            Dim myMessage As String = String.Format("<AppReqGetDeviceInfo><RequestItem>Option</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfo>", m_AuthKey)
            Dim connectedNo As Integer = 0  '接続番号
            Dim count As Integer = 0        'リトライ中のカウント

            Try
                myLogger.XmlLog("GetDeviceInfo_Option_In", myMessage)
                Dim myResponse As String = m_Req.Request("AppReqGetDeviceInfo", connectedNo, count, myMessage)
                myLogger.XmlLog("GetDeviceInfo_Option_Out", myResponse)

                m_Response = myResponse

                If CMessageUtility.IsAck(myResponse, m_MessageNamespace) Then
                    ' The option data parsed from the reply fills LoadingOption in DeviceDataB02.
                    If Not (CMessageUtility.SetOption(m_Response, m_MessageNamespace, _
                                                      m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption)) Then
                        Return False
                    End If
                Else
                    'エラーの場合
                    m_Fault = CMessageUtility.GetFault(myResponse, m_MessageNamespace)
                    Call GetOpenApiError()
                    Return False
                End If
                Return True

            Catch ex As Exception
                Return False

            End Try

        End Function
        ''' <summary>
        ''' 機器情報詳細取得要求(MarketArea)
        ''' </summary>
        Public Function GetDeviceInfoDetail_MarketArea() As Boolean

            Dim myMessage As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>MarketArea</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim connectedNo As Integer = 0  '接続番号
            Dim count As Integer = 0        'リトライ中のカウント

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_MarketArea_In", myMessage)
                Dim myResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", connectedNo, count, myMessage)
                myLogger.XmlLog("GetDeviceInfoDetail_MarketArea_Out", myResponse)
                m_Response = myResponse
                If CMessageUtility.IsAck(myResponse, m_MessageNamespace) Then
                    ' SetMarketArea writes into DeviceGeneralInfo, the same object that
                    ' GetDeviceInfoDetail_System later fills with the product name.
                    If Not (CMessageUtility.SetMarketArea(m_Response, m_MessageNamespace, _
                                                          m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo)) Then
                        Return False
                    End If
                Else
                    'エラーの場合
                    m_Fault = CMessageUtility.GetFault(myResponse, m_MessageNamespace)
                    Call GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False

            End Try

        End Function
        ''' <summary>
        ''' 機器情報詳細取得要求(System)
        ''' </summary>
        Public Function GetDeviceInfoDetail_System() As Boolean

            Dim myMessage As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>System</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim connectedNo As Integer = 0  '接続番号
            Dim count As Integer = 0        'リトライ中のカウント

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_System_In", myMessage)
                Dim myResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", connectedNo, count, myMessage)
                myLogger.XmlLog("GetDeviceInfoDetail_System_Out", myResponse)
                m_Response = myResponse
                If CMessageUtility.IsAck(myResponse, m_MessageNamespace) Then
                    If Not (CMessageUtility.SetProductName(m_Response, m_MessageNamespace, _
                                                           m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo)) Then
                        Return False
                    Else
                        ' m_ProductName is copied only after parsing succeeds.
                        ' CreateUserPrivateBoxByPackage passes this value to
                        ' MakeUserBoxPackageData, so this call must come first for that package to
                        ' carry a product name.
                        m_ProductName = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.ProductName
                    End If
                Else
                    'エラーの場合
                    m_Fault = CMessageUtility.GetFault(myResponse, m_MessageNamespace)
                    Call GetOpenApiError()
                    Return False
                End If
                Return True

            Catch ex As Exception
                Return False

            End Try

        End Function
        ''' <summary>
        ''' 機器固定設定書込要求(管理者情報)
        ''' </summary>
        Public Function WriteAdminPermanentSetting() As Boolean

            Dim connectedNo As Integer = 0  '接続番号
            Dim count As Integer = 0        'リトライ中のカウント

            '管理者情報データなし時にはスキップする
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Admin Is Nothing Then
                ' Having no administrator data is not an error: nothing is sent, and the method
                ' returns True. This write reads DeviceData, whereas the reads above fill
                ' DeviceDataB02.
                Return True
            End If

            Try
                ' The helper builds the admin settings fragment, taking the S/MIME IsCondition
                ' flag as an extra input. Its result is inserted verbatim after LockKey.
                Dim myFaxSendJobFunction As String = CMessageUtility.GetPermanentSettingAdminMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Admin, _
                                                                                                    m_MessageNamespace, _
                                                                                                    m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Smime.IsCondition)

                ' The write must be sent while the lock from EnterDeviceLock is held, because it
                ' carries m_LockKey together with the auth key.
                Dim myMessage As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Admin</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", _
                                                        m_AuthKey, _
                                                        m_LockKey, _
                                                        myFaxSendJobFunction)
                myLogger.XmlLog("WriteAdminPermanentSetting_In", myMessage)
                Dim myResponse As String = m_Req.Request("AppReqSetDevicePermanentSetting", connectedNo, count, myMessage)
                myLogger.XmlLog("WriteAdminPermanentSetting_Out", myResponse)
                m_Response = myResponse

                If CMessageUtility.IsAck(myResponse, m_MessageNamespace) Then
                    log("WriteAdminPermanentSetting", True)
                Else
                    'エラーの場合
                    m_Fault = CMessageUtility.GetFault(myResponse, m_MessageNamespace)
                    Call GetOpenApiError()
                    log("WriteAdminPermanentSetting", False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                ' Unlike the other methods in this file, this Catch logs the failure before
                ' returning False.
                log("WriteAdminPermanentSetting", False)
                Return False
            End Try
        End Function

#End Region
#Region "Protected Methods"

#End Region
    End Class
End Namespace
