' Discovers a device's OpenAPI settings over HTTP, opens a request session with them, and then
' runs login, lock and device-information requests whose replies are parsed into the shared device
' model. GetOpenApiVersionByHttp fills m_OapVersion, m_Ssl, m_Port, m_Ipv6 and m_MessageNamespace,
' which InitAppReq then uses to build m_Req. Login stores m_AuthKey, which every later request
' embeds; GetSupportMessage fills m_SupportApiList, which GetLogStatus and
' GetDeviceInfo_ExtensionFunction consult before sending anything. EnterDeviceLock stores
' m_LockKey for ExitDeviceLock. Each request leaves its raw reply in m_Response, and a negative
' acknowledgement is parsed into m_Fault.
Option Explicit On
Option Strict On

Imports System.Xml
Imports DRADEVIO.OpenAPISDK.BaseLayer.Discovery
Imports DRADEVIO.OpenAPISDK.Common.Logging
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace SdkLibV69.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Function"
        ''========================================================================
        '' メソッド：　<Public Function InitAppReq() As Boolean>
        '' 　機能：　AppRequestの初期化
        '' 　引数:    なし
        '' 　戻値：　成功：True, 失敗：False
        '' 　機能説明：
        '' -----------------
        '' 備考：
        ''========================================================================
        Public Function InitAppReq() As Boolean
            ' A Nothing or empty host address ends initialisation with False before m_Req is
            ' replaced, so any earlier request object stays in place.
            If m_DeviceManagementInfo.HostAddress Is Nothing OrElse
                    "".Equals(m_DeviceManagementInfo.HostAddress) Then
                Debug.Print("DeviceManagementInfo.HostAddress = nothing")
                Return False
            End If
            Debug.Print("DeviceManagementInfo.HostAddress = " + m_DeviceManagementInfo.HostAddress)
            ' Port, SSL flag and protocol version are read from fields that
            ' GetOpenApiVersionByHttp overwrites from the device description, so the session uses
            ' discovered values only if discovery ran first; otherwise it uses whatever those
            ' fields already hold.
            m_Req = New DRADEVIO.OpenAPISDK.BaseLayer.AppRequest.AppRequest(m_DeviceManagementInfo.HostAddress,
                                                                                 m_Port, m_Ssl,
                                                                                 m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName,
                                                                                 m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword,
                                                                                 m_OapVersion)
            ' The same m_TimeOut value is also the timeout for the HTTP discovery request, so one
            ' setting governs both phases.
            m_Req.Timeout = m_TimeOut
            ' The threshold is re-read from the registry on every initialisation and is exposed
            ' through FileWriteCount.
            m_FileWriteThreshold = GetFileWriteThreshold()
            ' #11230 
            m_Req.KeepAlive = True

            ' The namespace is derived from the version, so version 6.9 yields a URI ending in
            ' "OpenAPI-6-9". The IsAck, GetFault and extraction helpers all receive this string,
            ' so it must match the version the device answers with.
            m_MessageNamespace = String.Format(
                        "http://www.dradevio.com/service/OpenAPI-{0}-{1}",
                        m_OapVersion.Major, m_OapVersion.Minor)

            ' A file logger is attached to the request object only when the debug registry value
            ' is a positive integer; otherwise m_Req.Log is not assigned here.
            If IsWriteDebugLog() = True Then
                m_OpenApiLog = New LoggingToFile
                m_OpenApiLog.BaseFolder = m_LogFolder
                m_Req.Log = m_OpenApiLog
            End If
            Return True
        End Function
        ''========================================================================
        '' メソッド：　<Private Function GetApiRetryCount() As Integer>
        '' 　機能：　レジストリキーのAPIのリトライ回数を取得する
        '' 　引数:    なし
        '' 　戻値：　レジストリキーのAPIリタイア回数
        '' 　機能説明：
        '' -----------------
        '' 備考：
        ''========================================================================
        Private Function GetApiRetryCount() As Integer

            ' -1 is the result whenever the registry text is not an integer, so callers can treat
            ' a negative count as "not configured".
            Dim value As String = ""
            Dim ret As Integer = -1

            ' Integer.TryParse sets ret to 0 when it fails, so the explicit reset to -1 below is
            ' what makes the sentinel value hold.
            value = Utility.CRegUtil.getApiRetryRegistry()
            If Integer.TryParse(value, ret) = False Then
                ret = -1
            End If

            Return ret
        End Function
        ''========================================================================
        '' メソッド：　<Private Function GetFileWriteThreshold() As Integer>
        '' 　機能：　レジストリキーのFileWrite回数を取得する
        '' 　引数:    なし
        '' 　戻値：　レジストリキーのFileWrite回数
        '' 　機能説明：
        '' -----------------
        '' 備考：
        ''========================================================================
        Private Function GetFileWriteThreshold() As Integer

            Dim value As String = ""
            Dim ret As Integer = -1

            ' An unparsable registry value, for example "abc", gives 300. A parsable value such as
            ' "0" or "-5" is returned unchanged, so zero or negative thresholds can reach
            ' FileWriteCount.
            value = Utility.CRegUtil.getFileWriteThresholdRegistry()
            If Integer.TryParse(value, ret) = False Then
                ' defalt300
                ret = 300
            End If

            Return ret
        End Function
        ''========================================================================
        '' メソッド：　<Public ReadOnly Property FileWriteCount As Integer>
        '' 　機能：　m_FileWriteThreshold
        '' 　引数:    
        '' 　戻値：　m_FileWriteThreshold
        '' 　機能説明：
        '' -----------------
        '' 備考：
        ''========================================================================
        Public ReadOnly Property FileWriteCount As Integer
            Get
                ' m_Ipv6 is set during discovery, so for an IPv6 host this property reports -1
                ' whatever threshold the registry holds. Before discovery runs it reflects the
                ' field's current value.
                If m_Ipv6 Then
                    Return -1
                Else
                    Return m_FileWriteThreshold
                End If
            End Get
        End Property
        ''========================================================================
        '' メソッド：　<Private Function GetApiDelay() As Integer>
        '' 　機能：　レジストリキーのApiDelay回数を取得する
        '' 　引数:    なし
        '' 　戻値：　レジストリキーのApiDelay秒数
        '' 　機能説明：
        '' -----------------
        '' 備考：
        ''========================================================================
        Private Function GetApiDelay() As Integer

            Dim value As String = ""
            Dim ret As Integer = -1

            ' As with the retry count, a non-integer registry value returns -1, which callers can
            ' read as "no delay configured".
            value = Utility.CRegUtil.getApiDelayRegistry()
            If Integer.TryParse(value, ret) = False Then
                ret = -1
            End If

            Return ret
        End Function
        ''========================================================================
        '' メソッド：　<Private Function IsWriteDebugLog() As Boolean>
        '' 　機能：　デバッグログを出力するかをレジストリから判定する
        '' 　引数:    なし
        '' 　戻値：　出力する：True, 出力しない：False
        '' 　機能説明：
        '' -----------------
        '' 備考：
        ''========================================================================
        Private Function IsWriteDebugLog() As Boolean
            ' Debug logging is on only for a positive integer: "1" or "5" gives True, while "0",
            ' "-1", "abc" or Nothing gives False.
            Dim res As Boolean = False

            Dim value As String = ""
            Dim ret As Integer = -1
            value = Utility.CRegUtil.getDebugRegistry()
            If Not value Is Nothing AndAlso Integer.TryParse(value, ret) Then
                If ret > 0 Then
                    res = True
                End If
            End If

            Return res
        End Function
        ''========================================================================
        '' メソッド：　<Public Function GetOpenApiVersionByHttp() As Boolean>
        '' 　機能：　現在のOpenApiを取得する(http)
        '' 　引数:    なし
        '' 　戻値：　現在のOpenApiVersion
        '' 　機能説明：
        '' -----------------
        '' 備考：
        ''========================================================================
        Public Function GetOpenApiVersionByHttp() As Boolean

            ' Fetches the device description XML, reads the protocol version, SSL flag and port,
            ' then accepts the device only if its support list includes version 6.9. Any
            ' exception, including parse failures from Convert or a missing node, lands in the
            ' Catch block and yields False.
            Dim dse As New DeviceDescription
            Dim nxt As XmlNode

            Dim url As String = "http://{0}/OpenAPI/DeviceDescription/"
            Dim urlv6 As String = "http://[{0}]/OpenAPI/DeviceDescription/"

            Dim xml As New XmlDocument
            Try
                ' An IPv6 literal is wrapped in square brackets so that its colons are not taken
                ' for a host:port separator. The flag recorded here also drives FileWriteCount.
                If IsV6Address(HostAddress) Then
                    m_Ipv6 = True
                    ' The request is sent with a fixed browser-style user-agent string and the
                    ' same timeout that the later OpenAPI session uses.
                    xml = DeviceDescription.GetDeviceCapabilityByHttp(String.Format(urlv6, HostAddress), m_TimeOut, "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1)")          '2011.08.12 接続設定＿タイムアウト処理追加対応
                Else
                    m_Ipv6 = False
                    xml = DeviceDescription.GetDeviceCapabilityByHttp(String.Format(url, HostAddress), m_TimeOut, "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1)")          '2011.08.12 接続設定＿タイムアウト処理追加対応
                End If

                ' A Nothing document means the description could not be fetched. This path logs
                ' and returns without going through the Catch block.
                If xml Is Nothing Then
                    log("ConnectError", False)
                    Return False
                End If


                ' The description's elements belong to the UPnP device namespace, so every XPath
                ' below needs the "ab" prefix bound here to match anything.
                Dim mgr As New XmlNamespaceManager(xml.NameTable)
                mgr.AddNamespace("ab", "urn:schemas-upnp-org:device-1-0")

                ' Each field is overwritten only when its node is present, so an absent element
                ' keeps the value the field held before the call. Non-numeric text makes
                ' Convert.ToInt16 throw, which ends in False.
                nxt = xml.SelectSingleNode("//ab:Configuration/ab:Version/ab:Major/text()", mgr)
                If Not nxt Is Nothing Then
                    m_OapVersion.Major = Convert.ToInt16(nxt.Value)
                End If
                nxt = xml.SelectSingleNode("//ab:Configuration/ab:Version/ab:Minor/text()", mgr)
                If Not nxt Is Nothing Then
                    m_OapVersion.Minor = Convert.ToInt16(nxt.Value)
                End If

                ' Convert.ToBoolean accepts only "True" or "False" in any letter case; text such
                ' as "1" throws and makes discovery return False.
                nxt = xml.SelectSingleNode("//ab:Configuration/ab:OpenApiConfiguration/ab:Ssl/text()", mgr)
                If Not nxt Is Nothing Then
                    m_Ssl = Convert.ToBoolean(nxt.Value)
                End If

                ' The port read here is what InitAppReq passes to the request object.
                nxt = xml.SelectSingleNode("//ab:Configuration/ab:OpenApiConfiguration/ab:PortNo/text()", mgr)
                If Not nxt Is Nothing Then
                    m_Port = Convert.ToInt32(nxt.Value)
                End If

                ' Tracks whether version 6.9 is in the device's support list. The version read
                ' above is replaced by 6.9 when it is found, so every True return leaves
                ' m_OapVersion at 6.9.
                Dim b_versionchange As Boolean = False
                nxt = xml.SelectSingleNode("//ab:Configuration", mgr)
                If Not nxt Is Nothing Then
                    Dim i As Integer = 0


                    Dim supportMajor As String
                    Dim supportMinor As String

                    ' nodeList has one entry per SupportVersion element, and the index i counts
                    ' those entries.
                    Dim nodeList As XmlNodeList = nxt.SelectNodes("//ab:Configuration/ab:SupportVersionList/ab:SupportVersion", mgr)
                    For Each node As XmlNode In nodeList
                        ' The "//" path searches the whole document rather than only the current
                        ' node, so Item(i) selects the i-th Major value in document order and
                        ' pairs it with the i-th SupportVersion. If that item is missing, .Value
                        ' throws and the method returns False.
                        supportMajor = node.SelectNodes("//ab:SupportVersion/ab:OpenApiVersion/ab:ProtocolVersion/ab:Major/text()", mgr).Item(i).Value
                        ' Support Major Version
                        If ("6".Equals(supportMajor)) Then
                            ' Minor is looked up by the same index i, so it comes from the same
                            ' SupportVersion entry as the Major value just matched.
                            supportMinor = node.SelectNodes("//ab:SupportVersion/ab:OpenApiVersion/ab:ProtocolVersion/ab:Minor/text()", mgr).Item(i).Value
                            If ("9".Equals(supportMinor))
                                b_versionchange = True
                                ' Setting the version explicitly means the session speaks 6.9 even
                                ' if the Configuration/Version element reported another version.
                                m_OapVersion.Major = Convert.ToInt16("6")
                                m_OapVersion.Minor = Convert.ToInt16("9")
                                Exit For
                            End If
                        End If
                        i = i + 1
                    Next
                End If
                ' When no entry matches 6.9, the thrown exception is caught below, so the caller
                ' sees False. By then m_Ssl, m_Port and possibly m_OapVersion may already have
                ' been updated from this document.
                If Not b_versionchange Then
                    Throw New Exception("OpenAPI Version Miss Much")
                End If

                ' The authentication device list is optional; when it is absent,
                ' LoadAuthDeviceName is left untouched.
                nxt = xml.SelectSingleNode("//ab:AuthenticationDeviceList", mgr)
                If Not nxt Is Nothing Then
                    Dim i As Integer = 0

                    Dim nodeList As XmlNodeList = nxt.SelectNodes("//ab:AuthenticationDeviceList/ab:AuthenticationDevice", mgr)
                    For Each node As XmlNode In nodeList
                        Dim hlogin As XmlNode
                        ' This uses the same whole-document index pairing as the version loop.
                        ' XmlNodeList.Item returns Nothing for an index past the end, and the
                        ' check below guards against that.
                        hlogin = node.SelectNodes("//ab:AuthenticationDevice/ab:Product/text()", mgr).Item(i)
                        If Not hlogin Is Nothing Then
                            Dim sAuthName As String = hlogin.Value
                            If (Not sAuthName Is Nothing) AndAlso (0 < sAuthName.Length) Then
                                ' There is no Exit For, so each non-empty product name overwrites
                                ' the previous one and the last one wins. With products "A" then
                                ' "B", the stored name is "B".
                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.LoadAuthDeviceName = sAuthName
                            End If
                        End If
                        i = i + 1
                    Next
                End If

                ' The namespace is rebuilt from the negotiated version so that replies parsed
                ' after InitAppReq are matched against the 6.9 namespace.
                m_MessageNamespace = String.Format(
                        "http://www.dradevio.com/service/OpenAPI-{0}-{1}",
                        m_OapVersion.Major, m_OapVersion.Minor)

                log("GetISOpenApiVersion", True)
                Return True
            Catch ex As Exception
                Try
                    If Not myLogger Is Nothing Then
                        log("GetISOpenApiVersion", False)
                    End If
                Catch ex2 As Exception
                    ' Nop
                End Try

            End Try

            Return False
        End Function

        ''========================================================================
        '' メソッド：　<Public Function Login() As Boolean>
        '' 　機能：　デバイスにログインするべく<AppReqLogin>要求を行う
        '' 　引数:    なし
        '' 　戻値：　成功：True, 失敗：False
        '' 　機能説明：
        '' -----------------
        '' 備考：
        ''========================================================================
        Public Function Login() As Boolean
            ' SecurityElement.Escape replaces the XML special characters in the password, so
            ' "a<b&c" is sent as "a&lt;b&amp;c" and cannot break the request markup. The session
            ' timeout sent to the device is fixed at 60.
            Dim req As String = String.Format(
               "<AppReqLogin>" _
                & "<OperatorInfo>" _
                & "<UserType>Admin</UserType>" _
                & "<Password>{0}</Password>" _
                & "</OperatorInfo>" _
                & "<TimeOut>{1}</TimeOut>" _
                & "</AppReqLogin>", System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password), 60)

            ' The two counters start at zero on each call and are passed to Request together with
            ' the message name.
            Dim ictry As Integer = 0
            Dim tctry As Integer = 0

            Try
                ' The key is cleared before the request, so any failure path leaves an empty key
                ' rather than one from an earlier session.
                m_AuthKey = ""
                Dim ret As String = m_Req.Request("AppReqLogin", ictry, tctry, req)
                m_Response = ret
                ' On a positive reply the key is extracted from the stored response; every later
                ' request in this class embeds it in its OperatorInfo.
                If Utility.CMessageUtility.IsAck(ret, m_MessageNamespace) = True Then
                    m_AuthKey = Utility.CMessageUtility.ExtractAuthKey(m_Response, m_MessageNamespace)
                Else
                    log("Login", False)
                    ' m_Fault holds the parsed negative reply, and GetOpenApiError is called right
                    ' after it is set, here and in the other request methods that call it.
                    m_Fault = Utility.CMessageUtility.GetFault(ret, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                ' A positive reply that carries no usable key is still treated as a failed login.
                If m_AuthKey Is Nothing OrElse "".Equals(m_AuthKey) Then
                    log("Login", False)
                    Return False
                End If

                log("Login", True)
            Catch ex As Exception
                ' Exceptions from the transport or from parsing return False without a log entry,
                ' unlike the acknowledgement paths above.
                Return False
            End Try

            Return True
        End Function
        ''========================================================================
        '' メソッド：　<Public Function Logout() As Boolean>
        '' 　機能：　デバイスからログアウトするべく<AppReqLogout>要求を行う
        '' 　引数:    なし
        '' 　戻値：　成功：True, 失敗：False
        '' 　機能説明：
        '' -----------------
        '' 備考：
        ''========================================================================
        Public Function Logout() As Boolean

            ' 要求文字列の組み立て
            Dim reqstr As String = String.Format(
                        "<AppReqLogout>" _
                            & "<OperatorInfo>" _
                                & "<AuthKey>{0}</AuthKey>" _
                            & "</OperatorInfo>" _
                        & "</AppReqLogout>", m_AuthKey)

            ' AppReqLogoutの呼出し
            Dim ictry As Integer = 0
            Dim tctry As Integer = 0

            Try
                ' The reply is stored, but its content is not checked for acknowledgement, so True
                ' here means only that a response arrived without an exception.
                Dim reqret As String = m_Req.Request("AppReqLogout", ictry, tctry, reqstr)
                m_Response = reqret


                ' 成功失敗に関わらず応答をもらった場合の処理
                log("Logout", True)
            Catch ex As Exception
                ' False comes only from an exception raised while sending or receiving.
                Return False
            End Try

            Return True
        End Function

        ''========================================================================
        '' メソッド：　<Public Function GetSupportMessage() As Boolean>
        '' 　機能：　サポートしているAPIをデバイスに問い合せる
        '' 　引数:    なし
        '' 　戻値：　成功：True, 失敗：False
        '' 　機能説明：　
        '' -----------------
        '' 備考：
        ''========================================================================
        Public Function GetSupportMessage() As Boolean

            Dim ictry As Integer = 0
            Dim tctry As Integer = 0

            ' The request carries the negotiated version, and both the request and reply XML are
            ' written through myLogger, so myLogger must be set before this runs.
            Try
                ' 要求文字列の組み立て
                Dim reqstr As String = String.Format("<AppReqGetSupportMessage><Version><Major>{0}</Major><Minor>{1}</Minor></Version></AppReqGetSupportMessage>", m_OapVersion.Major, m_OapVersion.Minor)
                myLogger.XmlLog("GetSupportMessage_In", reqstr)

                ' AppReqGetSupportMessageの呼出し
                Dim reqret As String = m_Req.Request("AppReqGetSupportMessage", ictry, tctry, reqstr)
                m_Response = reqret
                myLogger.XmlLog("GetSupportMessage_Out", reqret)

                ' NG/PASSの振り分け
                If Utility.CMessageUtility.IsAck(reqret, m_MessageNamespace) Then
                    ' ACK/
                    log("GetSupportFunction", True)

                    ' 情報の抽出
                    m_SupportApiList = New System.Collections.Specialized.StringCollection

                    ' A new collection is created for each positive reply, so the list reflects
                    ' only this device's answer. On a negative reply or an exception, the previous
                    ' list, or Nothing, is kept.
                    Utility.CMessageUtility.SetSupportMessage(m_Response, m_MessageNamespace, m_SupportApiList)
                Else
                    ' NACK/
                    log("GetSupportFunction", False)
                    ' The fault is stored for callers, and the method returns False without
                    ' touching m_SupportApiList.
                    m_Fault = Utility.CMessageUtility.GetFault(reqret, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

        ''========================================================================
        '' メソッド：　<Function GetLogStatus() As Boolean>
        '' 　機能：　ログステータスの取得
        '' 　引数:    なし
        '' 　戻値：　成功：True, 失敗：False
        '' 　機能説明：　
        '' -----------------
        '' 備考：
        ''========================================================================
        Public Function GetLogStatus() As Boolean

            ' The check happens before the Try block and relies on GetSupportMessage having filled
            ' m_SupportApiList. A device that does not list AppReqGetLogStatus is treated as
            ' passing.
            If Not m_SupportApiList.Contains("AppReqGetLogStatus") Then
                Return True
            End If

            Dim ictry As Integer = 0
            Dim tctry As Integer = 0

            Try
                Dim reqstr As String = String.Format("<AppReqGetLogStatus>" &
                                                            "<OperatorInfo>" &
                                                        "<AuthKey>{0}</AuthKey>" &
                                                            "</OperatorInfo>" &
                                                            "<Version>" &
                                                                "<Major>{1}</Major>" &
                                                                "<Minor>{2}</Minor>" &
                                                            "</Version>" &
                                                        "</AppReqGetLogStatus>", m_AuthKey, m_OapVersion.Major, m_OapVersion.Minor)
                myLogger.XmlLog("GetLogStatus_In", reqstr)

                Dim reqret As String = m_Req.Request("AppReqGetLogStatus", ictry, tctry, reqstr)
                myLogger.XmlLog("GetLogStatus_Out", reqret)
                m_Response = reqret

                ' The status text is extracted before the acknowledgement is checked, so
                ' m_LogStatusString is updated even when the device answers negatively.
                Dim logStatus As String = Utility.CMessageUtility.GetLosStatus(m_Response, m_MessageNamespace)

                m_LogStatusString = logStatus


                ' NG/PASSの振り分け
                If Utility.CMessageUtility.IsAck(reqret, m_MessageNamespace) Then
                    ' ACK/

                    If StringComparer.Ordinal.Compare("Full", logStatus) = 0 Then
                        ' The comparisons are ordinal and case-sensitive, so only the exact text
                        ' "Full" blocks here; "full" falls through to the success branch.
                        log("GetLogStatusFull", False)
                        Return False
                    ElseIf (m_AbortWithAuditLogNearFull = True) AndAlso
                            (StringComparer.Ordinal.Compare("NearFull", logStatus) = 0) Then
                        'near
                        If m_AbortWithAuditLogNearFull Then
                            ' NearFull blocks only when m_AbortWithAuditLogNearFull is set;
                            ' otherwise the next branch accepts NearFull silently, without a log
                            ' entry.
                            log("GetLogStatusNearFull", False)
                            Return False
                        End If
                    ElseIf StringComparer.Ordinal.Compare("NearFull", logStatus) = 0 Then
                        ' near
                    Else
                        ' Any status other than "Full" or "NearFull", including an empty string,
                        ' is logged as success.
                        log("GetLogStatus", True)
                    End If
                Else
                    ' NACK/
                    log("GetLogStatus", False)
                    ' A negative reply stores the fault, calls GetOpenApiError and returns False,
                    ' so callers cannot tell this from a full log except through m_Fault.
                    m_Fault = Utility.CMessageUtility.GetFault(reqret, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try

            Return True

        End Function
        ''========================================================================
        '' メソッド：　<Function EnterDeviceLock() As Boolean>
        '' 　機能：　デバイスにEnterDeviceLock要求を行う
        '' 　引数:    なし
        '' 　戻値：　True:成功/False:失敗
        '' 　機能説明：　
        '' -----------------
        '' 備考：
        ''========================================================================
        Public Function EnterDeviceLock() As Boolean


            ' The lock is requested as a download lock with a package entry flag and a fixed 60
            ' timeout, authenticated by the key from Login.
            Dim reqstr As String = String.Format("<AppReqEnterDeviceLock>" & _
                                                            "<OperatorInfo>" & _
                                                            "<AuthKey>{0}</AuthKey>" & _
                                                            "</OperatorInfo>" &
                                                            "<LockType>DownloadLock</LockType>" &
                                                            "<PackageEntryFlg>Package</PackageEntryFlg>" &
                                                            "<TimeOut>{1}</TimeOut>" &
                                                        "</AppReqEnterDeviceLock>", m_AuthKey, 60)

            ' AppReqEnterDeviceLockの呼出し
            Dim ictry As Integer = 0
            Dim wctry As Integer = 0
            Dim reqret As String

            Try
                myLogger.XmlLog("EnterDeviceLock_In", reqstr)
                ' Clearing the lock key first means a failed attempt leaves ExitDeviceLock with an
                ' empty key rather than a stale one.
                m_LockKey = ""
                '
                ' <AppReqEnterDeviceLock>は『電源OFF decline』リトライ対象
                ' 
                reqret = m_Req.Request("AppReqEnterDeviceLock", ictry, wctry, reqstr)
                ' Both directions of the lock exchange are written through myLogger for
                ' troubleshooting.
                myLogger.XmlLog("EnterDeviceLock_Out", reqret)
                m_Response = reqret

                ' NG/PASSの振り分け
                If Utility.CMessageUtility.IsAck(reqret, m_MessageNamespace) = True Then
                    ' ACK/」
                    m_LockKey = Utility.CMessageUtility.ExtractLockKey(m_Response, m_MessageNamespace)
                Else
                    ' This method passes the fault's error details to log instead of calling
                    ' GetOpenApiError. If the fault has no detail structure, the resulting
                    ' exception is caught and False is returned.
                    m_Fault = Utility.CMessageUtility.GetFault(reqret, m_MessageNamespace)
                    log("EnterDeviceLock", False, m_Fault.detail.Result.ErrorDetails)
                    Return False
                End If

                ' A positive reply without a lock key counts as failure, since ExitDeviceLock
                ' needs that key.
                If m_LockKey Is Nothing OrElse "".Equals(m_LockKey) Then
                    log("EnterDeviceLock", False)
                    Return False
                End If

                log("EnterDeviceLock", True)
            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

        ''========================================================================
        '' メソッド：　<Function ExitDeviceLock() As Boolean>
        '' 　機能：　デバイスにExitDeviceLock要求を行う
        '' 　引数:    なし
        '' 　戻値：　True:成功/False:失敗
        '' 　機能説明：　
        '' -----------------
        '' 備考：
        ''========================================================================
        Public Function ExitDeviceLock() As Boolean

            ' 要求文字列の組み立て
            Dim reqstr As String = String.Format("<AppReqExitDeviceLock>" & _
                                                            "<OperatorInfo>" & _
                                                            "<AuthKey>{0}</AuthKey>" & _
                                                            "</OperatorInfo>" &
                                                            "<LockKey>{1}</LockKey>" &
                                                        "</AppReqExitDeviceLock>", m_AuthKey, m_LockKey)

            ' AppReqExitDeviceLockの呼出し
            Dim ictry As Integer = 0
            Dim wctry As Integer = 0

            Try
                ' The release request sends the auth key and the lock key from EnterDeviceLock.
                Dim reqret As String = m_Req.Request("AppReqExitDeviceLock", ictry, wctry, reqstr)
                m_Response = reqret

                ' NG/PASSの振り分け
                If Utility.CMessageUtility.IsAck(reqret, m_MessageNamespace) = True Then
                    ' ACK/」
                    log("ExitDeviceLock", True)
                Else
                    '「NACK/」
                    m_Fault = Utility.CMessageUtility.GetFault(reqret, m_MessageNamespace)
                    ' On a negative reply the fault is stored and logged, but GetOpenApiError is
                    ' not called here.
                    log("ExitDeviceLock", False)
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function
        ''========================================================================
        '' メソッド：　<Function GetDeviceInfo_SupportFunction() As Boolean>
        '' 　機能：　デバイスデバイス情報【機能条件】を再取得する。
        '' 　引数:    なし
        '' 　戻値：　True:成功/False:失敗
        '' 　機能説明：　200_E00一致対応
        '' -----------------
        '' 備考：
        ''========================================================================
        Public Function GetDeviceInfo_SupportFunction() As Boolean

                ' 要求文字列の組み立て
                Dim reqstr As String = String.Format(
                        "<AppReqGetDeviceInfo>" _
                            & "<RequestItem>SupportFunction</RequestItem>" _
                            & "<OperatorInfo>" _
                                & "<AuthKey>{0}</AuthKey>" _
                            & "</OperatorInfo>" _
                        & "</AppReqGetDeviceInfo>", m_AuthKey)

            ' AppReqGetDeviceInfoの呼出し
            Dim ictry As Integer = 0
            Dim tctry As Integer = 0

            Try
                myLogger.XmlLog("GetDeviceInfo_SupportFunction_In", reqstr)
                ' The device is asked only for the SupportFunction item, and the reply is parsed
                ' into the target device's detail info.
                Dim reqret As String = m_Req.Request("AppReqGetDeviceInfo", ictry, tctry, reqstr)
                myLogger.XmlLog("GetDeviceInfo_SupportFunction_Out", reqret)
                m_Response = reqret

                If Utility.CMessageUtility.IsAck(reqret, m_MessageNamespace) Then
                    ' ACK/」
                    If Utility.CMessageUtility.SetSupportFunction(reqret, m_MessageNamespace,
                                                                  m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction) = False Then
                        ' A parse failure returns False without setting m_Fault, so callers can
                        ' tell it from a device refusal only by checking m_Fault.
                        Return False
                    End If
                Else
                    ' NACK/」
                    m_Fault = Utility.CMessageUtility.GetFault(reqret, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
           
            Return True
        End Function

        ''========================================================================
        '' メソッド：　<Function GetDeviceInfo_ExtensionFunction() As Boolean>
        '' 　機能：　デバイスデバイス情報【拡張機能】を取得する。
        '' 　引数:    なし
        '' 　戻値：　True:成功/False:失敗
        '' 　機能説明：　
        '' -----------------
        '' 備考：
        ''========================================================================
        Public Function GetDeviceInfo_ExtensionFunction() As Boolean
            ' The extension-function query is skipped, and counts as success, unless the support
            ' list contains either AppReqGetEnableFunctionInfo or its "2" variant.
            If Not (m_SupportApiList.Contains("AppReqGetEnableFunctionInfo") OrElse
                    m_SupportApiList.Contains("AppReqGetEnableFunctionInfo2")) Then
                Return True
            End If
            Dim reqstr As String = String.Format(
                        "<AppReqGetDeviceInfo>" _
                            & "<RequestItem>ExtensionFunction</RequestItem>" _
                            & "<OperatorInfo>" _
                        & "<AuthKey>{0}</AuthKey>" _
                            & "</OperatorInfo>" _
                        & "</AppReqGetDeviceInfo>", m_AuthKey)

            Dim ictry As Integer = 0
            Dim tctry As Integer = 0

            Try
                myLogger.XmlLog("GetDeviceInfo_ExtensionFunction_In", reqstr)
                Dim reqret As String = m_Req.Request("AppReqGetDeviceInfo", ictry, tctry, reqstr)
                myLogger.XmlLog("GetDeviceInfo_ExtensionFunction_Out", reqret)
                m_Response = reqret

                If Utility.CMessageUtility.IsAck(reqret, m_MessageNamespace) Then
                    ' The ExtensionFunction reply is written into the target device's detail info;
                    ' a parser result of False becomes this method's result.
                    If Utility.CMessageUtility.SetExtensionFunction(reqret, m_MessageNamespace,
                                                                  m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction) = False Then
                        Return False
                    End If
                Else
                    ' NACK/」
                    m_Fault = Utility.CMessageUtility.GetFault(reqret, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
           
            Return True
        End Function
        ''========================================================================
        '' メソッド：　<Function GetDefault_Send() As Boolean>
        '' 　機能：　送信のデフォルト設定を取得する。
        '' 　引数:    なし
        '' 　戻値：　True:成功/False:失敗
        '' 　機能説明：　
        '' -----------------
        '' 備考：
        ''========================================================================
        Public Function GetDefault_Send() As Boolean
            ' 要求文字列の組み立て
            Dim reqstr As String = String.Format(
                        "<AppReqGetDefaultSetting>" _
                            & "<RequestItem>Send</RequestItem>" _
                            & "<OperatorInfo>" _
                                & "<AuthKey>{0}</AuthKey>" _
                            & "</OperatorInfo>" _
                        & "</AppReqGetDefaultSetting>", m_AuthKey)

            ' AppReqGetDefaultSettingの呼出し
            Dim ictry As Integer = 0
            Dim tctry As Integer = 0

            Try
                myLogger.XmlLog("GetDefault_Send_In", reqstr)
                Dim reqret As String = m_Req.Request("AppReqGetDefaultSetting", ictry, tctry, reqstr)
                myLogger.XmlLog("GetDefault_Send_Out", reqret)
                m_Response = reqret

                ' The Send default settings are parsed into the target device's default send job.
                ' As in the other queries, parse failure and device refusal both return False, and
                ' only refusal sets m_Fault.
                If Utility.CMessageUtility.IsAck(reqret, m_MessageNamespace) Then
                    ' ACK/」
                    If Utility.CMessageUtility.SetDefaultSendJobSendConfiguration(reqret, m_MessageNamespace,
                                                                                  m_targetDevice.DeviceDataB02.Address.DefulatAddressSetting.DefaultSendJob) = False Then
                        ' Parse failure does not set m_Fault, so a stale fault from an earlier
                        ' call may still be present.
                        Return False
                    End If
                Else
                    ' NACK/」
                    m_Fault = Utility.CMessageUtility.GetFault(reqret, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function
        ''========================================================================
        '' メソッド：　<Function GetDeviceInfo_Option() As Boolean>
        '' 　機能：　デバイスデバイス情報【オプション条件】を再取得する。
        '' 　引数:    なし
        '' 　戻値：　True:成功/False:失敗
        '' 　機能説明：　
        '' -----------------
        '' 備考：
        ''========================================================================
        Public Function GetDeviceInfo_Option() As Boolean

            ' 要求文字列の組み立て
            Dim reqstr As String = String.Format(
                        "<AppReqGetDeviceInfo>" _
                            & "<RequestItem>Option</RequestItem>" _
                            & "<OperatorInfo>" _
                                & "<AuthKey>{0}</AuthKey>" _
                            & "</OperatorInfo>" _
                        & "</AppReqGetDeviceInfo>", m_AuthKey)

            ' AppReqGetDeviceInfoの呼出し
            Dim ictry As Integer = 0
            Dim tctry As Integer = 0

            Try
                myLogger.XmlLog("GetDeviceInfo_Option_In", reqstr)
                Dim reqret As String = m_Req.Request("AppReqGetDeviceInfo", ictry, tctry, reqstr)
                myLogger.XmlLog("GetDeviceInfo_Option_Out", reqret)
                m_Response = reqret

                ' The Option reply fills LoadingOption in the target device's detail info.
                If Utility.CMessageUtility.IsAck(reqret, m_MessageNamespace) Then
                    ' ACK/」
                    If Utility.CMessageUtility.SetOption(reqret, m_MessageNamespace,
                                                                  m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption) = False Then
                        ' A parse failure returns False without recording a fault.
                        Return False
                    End If
                Else
                    ' NACK/」
                    m_Fault = Utility.CMessageUtility.GetFault(reqret, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try

            Return True


        End Function
        ''========================================================================
        '' メソッド：　<Function GetDeviceInfoDetail_MarketArea() As Boolean>
        '' 　機能：　デバイスデバイス情報【マーケットエリア】を取得する。
        '' 　引数:    なし
        '' 　戻値：　True:成功/False:失敗
        '' 　機能説明：　
        '' -----------------
        '' 備考：
        ''========================================================================
        Public Function GetDeviceInfoDetail_MarketArea() As Boolean

            ' 要求文字列の組み立て
            Dim reqstr As String = String.Format(
                        "<AppReqGetDeviceInfoDetail>" _
                              & "<RequestItem>MarketArea</RequestItem>" _
                              & "<OperatorInfo>" _
                              & "<AuthKey>{0}</AuthKey>" _
                                & "</OperatorInfo>" _
                                    & "</AppReqGetDeviceInfoDetail>", m_AuthKey)

            ' AppReqGetDeviceInfoDetailの呼出し
            Dim ictry As Integer = 0
            Dim tctry As Integer = 0

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_MarketArea_In", reqstr)
                Dim reqret As String = m_Req.Request("AppReqGetDeviceInfoDetail", ictry, tctry, reqstr)
                myLogger.XmlLog("GetDeviceInfoDetail_MarketArea_Out", reqret)
                m_Response = reqret

                ' MarketArea and System both write into the same DeviceGeneralInfo object, so each
                ' fills its own fields of a shared structure.
                If Utility.CMessageUtility.IsAck(reqret, m_MessageNamespace) Then
                    ' ACK/」
                    If Utility.CMessageUtility.SetMarketArea(reqret, m_MessageNamespace,
                                                                  m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo) = False Then
                        ' A parse failure returns False without recording a fault.
                        Return False
                    End If
                Else
                    ' NACK/」
                    m_Fault = Utility.CMessageUtility.GetFault(reqret, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function
        ''========================================================================
        '' メソッド：　<Function GetDeviceInfoDetail_System() As Boolean>
        '' 　機能：　デバイスデバイス情報【システム環境】を取得する。
        '' 　引数:    なし
        '' 　戻値：　True:成功/False:失敗
        '' 　機能説明：　
        '' -----------------
        '' 備考：
        ''========================================================================
        Public Function GetDeviceInfoDetail_System() As Boolean

            ' 要求文字列の組み立て
            Dim reqstr As String = String.Format(
                        "<AppReqGetDeviceInfoDetail>" _
                              & "<RequestItem>System</RequestItem>" _
                              & "<OperatorInfo>" _
                              & "<AuthKey>{0}</AuthKey>" _
                                & "</OperatorInfo>" _
                                    & "</AppReqGetDeviceInfoDetail>", m_AuthKey)

            ' AppReqGetDeviceInfoDetailの呼出し
            Dim ictry As Integer = 0
            Dim tctry As Integer = 0

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_System_In", reqstr)
                Dim reqret As String = m_Req.Request("AppReqGetDeviceInfoDetail", ictry, tctry, reqstr)
                myLogger.XmlLog("GetDeviceInfoDetail_System_Out", reqret)
                m_Response = reqret


                ' The System reply provides the product name. After a successful parse, the name
                ' is also copied into m_ProductName so other code can read it without going
                ' through the device model.
                If Utility.CMessageUtility.IsAck(reqret, m_MessageNamespace) Then
                    ' ACK/」
                    If Utility.CMessageUtility.SetProductName(reqret, m_MessageNamespace,
                                                                  m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo) = False Then
                        ' When parsing fails, m_ProductName keeps its previous value.
                        Return False
                    End If

                    ' ProductNameの保存
                    m_ProductName = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.ProductName
                Else
                    ' NACK/」

                    m_Fault = Utility.CMessageUtility.GetFault(reqret, m_MessageNamespace)

                    ' A refused request stores the fault and reports through GetOpenApiError, as
                    ' the other device-information queries do.
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try

            ' True means the device acknowledged the request and the product name was parsed and
            ' copied.
            Return True
        End Function

#End Region


    End Class
End Namespace
