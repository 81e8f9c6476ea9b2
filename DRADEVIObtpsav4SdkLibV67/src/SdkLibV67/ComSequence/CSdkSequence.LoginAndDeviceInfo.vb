' Drives a device session over an XML request protocol. It first probes the device over HTTP for
' its protocol version and connection settings, then builds the request object, logs in, locks,
' reads device details and finally releases the lock and the session. GetOpenApiVersionByHttp
' fills the version, port, SSL and IPv6 fields that InitAppReq and FileWriteCount read, and both
' methods build the message namespace that every reply check matches against. Login stores the
' auth key that later request bodies embed, EnterDeviceLock stores the lock key that
' ExitDeviceLock sends back, and GetSupportMessage fills the request list that GetLogStatus and
' GetDeviceInfo_ExtensionFunction check before sending. The request methods save the raw reply in
' m_Response, and the query methods write parsed data into m_targetDevice; an exception inside
' their request step becomes a False return.
Imports System.Xml
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppException
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.SystemSetting
Imports DRADEVIO.OpenAPISDK.BaseLayer.Discovery
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.Parameter
Imports System.Collections.Specialized
Imports DRADEVIO.OpenAPISDK.Common.Logging

Namespace SdkLibV67.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region "Field"
        '2014.10.10 Boc target info管理所有接口信息

#End Region

#Region "Public Method"
        ''' <summary>
        ''' 初始化通信参数 
        ''' </summary>
        ''' <returns>false: 失败 true:设置成功</returns>
        Public Function InitAppReq() As Boolean
            '2014.10.10 Boc target info管理所有接口信息

            If ((m_DeviceManagementInfo.HostAddress Is Nothing) OrElse ("".Equals(m_DeviceManagementInfo.HostAddress))) Then
                ' An empty or missing host stops here before m_Req is replaced, so any earlier
                ' request object and its settings stay in place.
                Return False
            End If

            'create request building object
            'NO.16714_START
            m_Req = New AppRequest(m_DeviceManagementInfo.HostAddress, m_Port, m_Ssl, _
                                    m_DeviceManagementInfo.OpenApiInfo.OpenApiUserName, _
                                    m_DeviceManagementInfo.OpenApiInfo.OpenApiPassword, _
                                    m_OapVersion)
            'NO.16714_END
            m_Req.Timeout = m_TimeOut

            ' The threshold is read again on every initialisation. FileWriteCount reports it
            ' unless the last version probe found an IPv6 host.
            m_FileWriteThreshold = GetFileWriteThreshold()

            m_Req.KeepAlive = True

            ' create message namespace string for openwe pare
            m_MessageNamespace = String.Format("http://www.dradevio.com/service/OpenAPI-{0}-{1}", m_OapVersion.Major, _
                        m_OapVersion.Minor)

            ' A file logger is attached only when the registry value enables debug logging.
            ' Otherwise m_Req.Log is left as the new AppRequest sets it, and m_OpenApiLog keeps
            ' any earlier instance.
            If Me.IsWriteDebugLog Then

                m_OpenApiLog = New LoggingToFile
                m_OpenApiLog.BaseFolder = m_LogFolder
                m_Req.Log = m_OpenApiLog

            End If
            Return True

        End Function

        ''' <summary>
        ''' 取得接口重驗次數 
        ''' </summary>
        ''' <returns>接口重驗次數 </returns>
        Private Function GetApiRetryCount() As Integer

            Dim output As String = ""
            Dim result As Integer = -1

            output = CRegUtil.getApiRetryRegistry
            ' Integer.TryParse writes 0 into result when it fails, so this reset is what keeps -1
            ' as the marker for an unset or unreadable registry value.
            If Not Integer.TryParse(output, result) Then
                result = -1
            End If

            Return result

        End Function

        ''' <summary>
        ''' ファイル書き込み閾値を取得します 
        ''' </summary>
        ''' <returns>ファイル書き込み閾値 </returns>
        Private Function GetFileWriteThreshold() As Integer

            Dim output As String = ""
            Dim result As Integer = -1

            output = CRegUtil.getFileWriteThresholdRegistry
            If Not Integer.TryParse(output, result) Then
                ' Unlike the retry and delay readers, a missing or non-numeric value falls back to
                ' 300 here instead of -1. Any value that parses, including 0 or a negative number,
                ' is returned unchanged.
                result = 300
            End If

            Return result

        End Function

        ''' <summary>
        ''' Returns -1 for a host that GetOpenApiVersionByHttp flagged as IPv6, and otherwise the
        ''' threshold stored by InitAppReq. Both values are whatever those calls last stored.
        ''' </summary>
        Public ReadOnly Property FileWriteCount() As Integer
            Get
                If m_Ipv6 Then
                    Return -1
                End If

                Return m_FileWriteThreshold
            End Get
        End Property

        Private Function GetApiDelay() As Integer

            Dim output As String = ""
            Dim result As Integer = -1

            output = CRegUtil.getApiDelayRegistry
            ' Uses the same -1 fallback as the retry count. For example, a registry value of "abc"
            ' or Nothing gives -1, and "250" gives 250.
            If Not Integer.TryParse(output, result) Then
                result = -1
            End If

            Return result

        End Function

        ''' <summary>
        ''' デバックログ出力するかをレジストリで制御します
        ''' </summary>
        ''' <returns>デバックログ出力するかを </returns>
        Private Function IsWriteDebugLog() As Boolean

            Dim result As Boolean = False
            Dim resultInt As Integer
            Dim output As String = ""

            resultInt = -1

            output = CRegUtil.getDebugRegistry
            ' Only a value that parses to a positive integer turns logging on. "1" or "5" gives
            ' True, while "0", "-1", "yes" or Nothing gives False.
            If (Not output Is Nothing) AndAlso (Integer.TryParse(output, resultInt)) AndAlso resultInt > 0 Then
                result = True
            End If

            Return result

        End Function

        '2016/01/12 NO.18779 「PrinterInfoDetail」の”Administrator Password NG の改善を行う
        ''' <summary>
        ''' 接続を確認する為 HTTP より Open API バージョンを取得する 
        ''' </summary>
        ''' <returns>True 取得成功 false 取得失敗 </returns>
        Public Function GetOpenApiVersionByHttp() As Boolean

            ' The description is fetched by a shared DeviceDescription call rather than through
            ' m_Req, so this probe does not need InitAppReq to have run. It supplies the version,
            ' port and SSL values that InitAppReq passes to the request object.
            Dim device As New DeviceDescription
            Dim doc As XmlDocument
            ' Two URL templates are kept. The one that wraps the host in brackets is used when the
            ' host is an IPv6 literal, as IPv6 addresses in URLs must be bracketed; the other is
            ' used for all other hosts.
            Dim strHttpfmtv6 As String = "http://{0}/OpenAPI/DeviceDescription/"
            Dim strHttpfmtv4 As String = "http://[{0}]/OpenAPI/DeviceDescription/"

            doc = New XmlDocument

            Try

                ' m_Ipv6 is set on every call before the fetch, so it reflects the last probed
                ' host even if the probe later fails.
                If IsV6Address(Me.HostAddress) Then
                    ' IPv6
                    m_Ipv6 = True
                    doc = DeviceDescription.GetDeviceCapabilityByHttp( _
                        String.Format(strHttpfmtv4, Me.HostAddress), m_TimeOut, "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1)")
                Else
                    ' IPv4
                    m_Ipv6 = False

                    'AGENT
                    doc = DeviceDescription.GetDeviceCapabilityByHttp( _
                        String.Format(strHttpfmtv6, Me.HostAddress), m_TimeOut, "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1)")
                End If

                ' A Nothing document counts as a connection failure and is logged under its own
                ' key, separate from the parse and version failures that the Catch handles.
                If (doc Is Nothing) Then
                    log("ConnectError", False)
                    Return False
                End If

                ' Every element of the description sits in the UPnP device namespace, so all
                ' queries below use the ab prefix bound here.
                Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
                nsmgr.AddNamespace("ab", "urn:schemas-upnp-org:device-1-0")

                ' These fields are written as they are read. Text that Convert.ToInt16 cannot
                ' parse throws into the Catch, but values stored before the throw remain changed;
                ' an absent element just leaves the current value.
                Dim n As XmlNode = doc.SelectSingleNode("//ab:Configuration/ab:Version/ab:Major/text()", nsmgr)
                If (Not n Is Nothing) Then
                    m_OapVersion.Major = Convert.ToInt16(n.Value)
                End If

                n = doc.SelectSingleNode("//ab:Configuration/ab:Version/ab:Minor/text()", nsmgr)
                If (Not n Is Nothing) Then
                    m_OapVersion.Minor = Convert.ToInt16(n.Value)
                End If

                n = doc.SelectSingleNode("//ab:Configuration/ab:OpenApiConfiguration/ab:Ssl/text()", nsmgr)
                If (Not n Is Nothing) Then
                    ' Convert.ToBoolean accepts only "True" or "False" text, in any letter case.
                    ' Text such as "1" or "yes" throws, and the probe returns False.
                    m_Ssl = Convert.ToBoolean(n.Value)
                End If

                n = doc.SelectSingleNode("//ab:Configuration/ab:OpenApiConfiguration/ab:PortNo/text()", nsmgr)
                If (Not n Is Nothing) Then
                    ' The port, like the SSL flag, is left at its earlier value when the element
                    ' is absent.
                    m_Port = Convert.ToInt32(n.Value)
                End If

                '2015.03.06 BOC NO.16406 対応
                Dim bflg As Boolean = False

                ' bflg records whether protocol 6.7 appears among the listed supported versions.
                n = doc.SelectSingleNode("//ab:Configuration", nsmgr)
                If (Not n Is Nothing) Then
                    Dim idx As Integer = 0
                    Dim nList As XmlNodeList = n.SelectNodes("//ab:Configuration/ab:SupportVersionList/ab:SupportVersion/ab:OpenApiVersion/ab:ProtocolVersion", nsmgr)
                    ' Exit For stops at the first 6.7 entry, so later entries are never read.
                    For Each nNode As XmlNode In nList

                        ' Each ProtocolVersion is read on its own, so Major and Minor come from
                        ' the same entry. A missing element gives Nothing and matches no version.
                        Dim Major As String = nNode.SelectSingleNode("ab:Major/text()", nsmgr)?.Value
                        ' The comparison is on exact text, so "06" or " 6" does not match 6.
                        If ("6").Equals(Major) Then

                            Dim Minor As String = nNode.SelectSingleNode("ab:Minor/text()", nsmgr)?.Value
                            If ("7").Equals(Minor) Then

                                bflg = True

                                ' When 6.7 is listed, it replaces the Major and Minor read from
                                ' Configuration/Version above.
                                m_OapVersion.Major = Convert.ToInt16("6")
                                m_OapVersion.Minor = Convert.ToInt16("7")

                                Exit For
                            End If

                        End If

                        idx += 1

                    Next
                End If

                ' Only protocol 6.7 is accepted. Any other list, an empty list or a missing
                ' Configuration ends here, and the Catch below turns this into a False return
                ' after logging.
                If (Not bflg) Then
                    Throw New Exception("OpenAPI Version Miss Much")
                End If
                'EOC

                n = doc.SelectSingleNode("//ab:AuthenticationDeviceList", nsmgr)
                ' The authentication device list is optional. When it is absent, the stored device
                ' name is left unchanged.
                If (Not n Is Nothing) Then
                    Dim isIndex As Integer = 0
                    Dim nList As XmlNodeList = n.SelectNodes("//ab:AuthenticationDeviceList/ab:AuthenticationDevice", nsmgr)
                    For Each nNode As XmlNode In nList
                        ' The query starts with // rather than from nNode, so the i-th Product
                        ' text in the whole document is taken for the i-th device.
                        Dim i_Product As XmlNode = nNode.SelectNodes("//ab:AuthenticationDevice/ab:Product/text()", nsmgr).Item(isIndex)
                        If (Not i_Product Is Nothing) Then
                            Dim strProduct As String = i_Product.Value
                            ' Every non-empty Product overwrites the same LoadAuthDeviceName. With
                            ' Products "A" then "B", the stored name ends as "B"; an empty Product
                            ' leaves the earlier value.
                            If ((Not strProduct Is Nothing) AndAlso (strProduct.Length > 0)) Then
                                '2014.10.10 Boc target info管理所有接口信息
                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.LoadAuthDeviceName = strProduct
                                '2014.10.10 Eoc target info管理所有接口信息
                            End If
                        End If
                        ' isIndex holds the position that the next pass uses to pick its Product
                        ' text.
                        isIndex = isIndex + 1
                    Next
                End If

                ' The namespace is rebuilt after the version is settled; for 6.7 it ends in
                ' "OpenAPI-6-7". Every IsAck, GetFault and extraction call matches elements
                ' against this string.
                m_MessageNamespace = String.Format("http://www.dradevio.com/service/OpenAPI-{0}-{1}", m_OapVersion.Major, _
                        m_OapVersion.Minor)

                log("GetISOpenApiVersion", True)

                ' 成功
                Return True

            Catch ex As Exception

                Try
                    ' The logging call has its own Try so that a logging failure cannot escape.
                    ' Either way, the method falls through to return False.
                    If Not myLogger Is Nothing Then
                        log("GetISOpenApiVersion", False)
                    End If

                Catch ex2 As Exception

                End Try

            End Try

            Return False
            'EOC

        End Function

        ''' <summary>
        ''' 登录 
        ''' </summary>
        ''' <returns>true:成功 false:失败</returns>
        Public Function Login() As Boolean

            ' The password is escaped with SecurityElement.Escape so that characters such as < or
            ' & become entities and cannot break the XML. The user type is always Admin, and the
            ' timeout value sent is 60.
            Dim xmlbody As String

            'build the message body
            xmlbody = String.Format("<AppReqLogin>" + _
                  "<OperatorInfo>" + _
                  "<UserType>{0}</UserType>" + _
                  "<Password>{1}</Password>" + _
                  "</OperatorInfo>" + _
                  "<TimeOut>{2}</TimeOut>" + _
                  "</AppReqLogin>", _
                    "Admin", System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password), 60)

            Dim retryCount As Integer
            retryCount = 0

            Dim rLoginApiRetryCount As Integer
            rLoginApiRetryCount = 0

            ' m_AuthKey is cleared before the request, so every failure path leaves it empty
            ' rather than holding an earlier session's key. Later request bodies would then carry
            ' an empty AuthKey.
            Try

                ' 内部保持の　セッションKey を初期化
                m_AuthKey = ""

                ' 　処理する
                Dim response As String = m_Req.Request("AppReqLogin", retryCount, rLoginApiRetryCount, xmlbody)

                ' save the response ack message
                m_Response = response

                ' check IsAck
                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then

                    ' Extract Auth Key and Lock Key
                    m_AuthKey = CMessageUtility.ExtractAuthKey(m_Response, m_MessageNamespace)

                Else
                    'NO4094
                    log("Login", False)
                    ' The parsed fault is stored in m_Fault before GetOpenApiError is called.
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                    'NO4094

                End If

                '登录不成功的场合
                If (m_AuthKey Is Nothing) OrElse ("".Equals(m_AuthKey)) Then
                    ' An ack reply from which no key can be extracted still counts as a failed
                    ' login.
                    log("Login", False)
                    Return False
                End If

                log("Login", True)

            Catch AppEx As Exception
                ' An exception from the request or from parsing returns False without a log entry,
                ' unlike the reply-based failures above.
                Return False
            End Try

            '　本处理
            Return True
        End Function


        ''' <summary>
        ''' 登出 
        ''' </summary>
        ''' <returns>true:成功 false:失败</returns>
        Public Function Logout() As Boolean

            ' The body carries the AuthKey stored by Login, which is empty if Login failed.
            Dim xmlbody As String

            ' build the message body
            xmlbody = String.Format("<AppReqLogout>" + _
                "<OperatorInfo>" + _
                "<AuthKey>{0}</AuthKey>" + _
                "</OperatorInfo>" + _
                "</AppReqLogout>", _
                  m_AuthKey)

            Dim apiRetryCount As Integer
            apiRetryCount = 0

            Dim logoutApiRetryCount As Integer
            logoutApiRetryCount = 0

            Try
                ' cal log out API
                Dim response = m_Req.Request("AppReqLogout", apiRetryCount, logoutApiRetryCount, xmlbody)
                m_Response = response

                log("Logout", True)

            Catch ex As Exception

                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' 取得関数アドミニストレート 
        ''' </summary>
        ''' <returns>true:成功 false:失败</returns>
        Public Function GetSupportMessage() As Boolean

            Dim apiRetryCount As Integer = 0
            Dim rAdminApiRetryCount As Integer = 0

            Try
                '二、商品型番を取得するが、機能制限関数利用範囲を判断する為 
                Dim xmlBody As String
                ' CType to Version reads Major and Minor from m_OapVersion as the version probe
                ' left it. For 6.7 the body holds Major 6 and Minor 7. This body carries no
                ' AuthKey.
                xmlBody = String.Format("<AppReqGetSupportMessage>" + _
                            "<Version>" + _
                                "<Major>{0}</Major>" + _
                                "<Minor>{1}</Minor>" + _
                            "</Version>" + _
                        "</AppReqGetSupportMessage>", CType(m_OapVersion, Version).Major, _
                        CType(m_OapVersion, Version).Minor)

                ' Both the outgoing body and the raw reply go to the XML log, under _In and _Out
                ' keys, giving a paired trace for each request.
                myLogger.XmlLog("GetSupportMessage_In", xmlBody)

                Dim response = m_Req.Request("AppReqGetSupportMessage", apiRetryCount, rAdminApiRetryCount, xmlBody)

                m_Response = response

                myLogger.XmlLog("GetSupportMessage_Out", response)

                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then

                    log("GetSupportFunction", True)

                    ' A fresh collection replaces the earlier list only on an ack. On a fault or
                    ' an exception, the previous list, or Nothing, stays in place.
                    m_SupportApiList = New StringCollection
                    CMessageUtility.SetSupportMessage(m_Response, m_MessageNamespace, m_SupportApiList)

                Else

                    log("GetSupportFunction", False)
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False

                End If

            Catch ex As Exception
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' 取得ログステータス 
        ''' </summary>
        ''' <returns>true:成功 false:失败</returns>
        Public Function GetLogStatus() As Boolean

            ' m_SupportApiList must already be filled by GetSupportMessage, because this check
            ' runs outside the Try. A device that does not list this request skips the check, and
            ' the call counts as success.
            If Not (m_SupportApiList.Contains("AppReqGetLogStatus")) Then

                ' 2014.12.07 port(support function not listed, just return true)
                Return True

            End If

            Dim apiRetryCount As Integer = 0
            Dim rAdminApiRetryCount As Integer = 0

            Try
                '二、商品型番を取得するが、機能制限関数利用範囲を判断する為 
                Dim xmlBody As String
                xmlBody = String.Format("<AppReqGetLogStatus>" + _
                            "<OperatorInfo>" + _
                                "<AuthKey>{0}</AuthKey>" + _
                            "</OperatorInfo>" + _
                            "<Version>" + _
                                "<Major>{1}</Major>" + _
                                "<Minor>{2}</Minor>" + _
                            "</Version>" + _
                        "</AppReqGetLogStatus>", m_AuthKey, CType(m_OapVersion, Version).Major, _
                        CType(m_OapVersion, Version).Minor)

                myLogger.XmlLog("GetLogStatus_In", xmlBody)

                Dim response = m_Req.Request("AppReqGetLogStatus", apiRetryCount, rAdminApiRetryCount, xmlBody)

                myLogger.XmlLog("GetLogStatus_Out", response)

                m_Response = response

                ' Extract logStatus from response
                Dim logStatus As String = CMessageUtility.GetLosStatus(m_Response, m_MessageNamespace)
                ' The status is parsed and stored before the ack test, so m_LogStatusString is
                ' updated even for a fault reply.
                m_LogStatusString = logStatus

                ' check IsAck
                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                    ' Full always fails. NearFull fails only when m_AbortWithAuditLogNearFull is
                    ' set; otherwise it falls through to the final True without a log entry. Any
                    ' other status text logs success and returns True.
                    If "Full".Equals(logStatus) Then

                        log("GetLogStatusFull", False)
                        Return False

                    ElseIf (m_AbortWithAuditLogNearFull AndAlso "NearFull".Equals(logStatus)) Then

                        log("GetLogStatusNearFull", False)
                        Return False

                    ElseIf "NearFull".Equals(logStatus) Then
                        ' NearFull without abort: continue
                    Else

                        log("GetLogStatus", True)
                        Return True

                    End If

                Else

                    log("GetLogStatus", False)
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False

                End If

            Catch ex As Exception
                Return False
            End Try

            ' Only the NearFull case without the abort flag reaches this line.
            Return True

        End Function

        ''' <summary>
        ''' ロックする 
        ''' </summary>
        ''' <returns>true:成功 false:失败</returns>
        Public Function EnterDeviceLock() As Boolean
            ' Requests a download lock in package mode with a timeout value of 60, using the
            ' session key from Login.
            Dim xmlbody As String

            ' build the message body
            xmlbody = String.Format("<AppReqEnterDeviceLock>" + _
            "<OperatorInfo>" + _
            "<AuthKey>{0}</AuthKey>" + _
            "</OperatorInfo>" + _
            "<LockType>DownloadLock</LockType>" + _
            "<PackageEntryFlg>Package</PackageEntryFlg>" + _
            "<TimeOut>{1}</TimeOut>" + _
            "</AppReqEnterDeviceLock>", _
              m_AuthKey, 60)

            Dim apiRetryCount As Integer
            apiRetryCount = 0

            Dim lockApiRetryCount As Integer
            lockApiRetryCount = 0

            ' m_LockKey is cleared before the request, so after any failure here a later
            ' ExitDeviceLock sends an empty lock key.
            Try
                myLogger.XmlLog("EnterDeviceLock_In", xmlbody)

                ' 内部保持の　Key を初期化
                m_LockKey = ""

                ' 　処理する
                Dim response As String = m_Req.Request("AppReqEnterDeviceLock", apiRetryCount, lockApiRetryCount, xmlbody)
                myLogger.XmlLog("EnterDeviceLock_Out", response)

                ' save the response ack message
                m_Response = response

                ' check IsAck
                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then

                    ' Extract Auth Key and Lock Key
                    m_LockKey = CMessageUtility.ExtractLockKey(m_Response, m_MessageNamespace)

                Else

                    ' The fault's error details are passed to the log. Unlike Login, this path
                    ' does not call GetOpenApiError.
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    log("EnterDeviceLock", False, m_Fault.detail.Result.ErrorDetails)

                    Return False

                End If

                ' An ack reply without an extractable lock key is still a failure.
                If (m_LockKey Is Nothing) OrElse ("".Equals(m_LockKey)) Then
                    log("EnterDeviceLock", False)
                    Return False
                End If

                log("EnterDeviceLock", True)

            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function


        ''' <summary>
        ''' アンロックする 
        ''' </summary>
        ''' <returns>true:成功 false:失败</returns>
        Public Function ExitDeviceLock() As Boolean
            ' The body sends back both the session key and the lock key from EnterDeviceLock, and
            ' neither key is cleared afterwards.
            Dim xmlbody As String

            ' build the message body
            xmlbody = String.Format("<AppReqExitDeviceLock>" + _
             "<OperatorInfo>" + _
             "<AuthKey>{0}</AuthKey>" + _
             "</OperatorInfo>" + _
             "<LockKey>{1}</LockKey>" + _
             "</AppReqExitDeviceLock>", _
               m_AuthKey, m_LockKey)

            Dim apiRetryCount As Integer
            apiRetryCount = 0

            Dim lockApiRetryCount As Integer
            lockApiRetryCount = 0

            Try

                ' 　処理する
                Dim response As String = m_Req.Request("AppReqExitDeviceLock", apiRetryCount, lockApiRetryCount, xmlbody)

                ' save the response ack message
                m_Response = response

                ' check IsAck
                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                    log("ExitDeviceLock", True)
                Else
                    ' A fault reply is stored in m_Fault and logged, without calling
                    ' GetOpenApiError.
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    log("ExitDeviceLock", False)
                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function


        ''' <summary>
        ''' 機器情報取得(SupportFunction) 
        ''' </summary>
        ''' <returns>true:成功 false:失败</returns>
        Public Function GetDeviceInfo_SupportFunction() As Boolean

            Dim xmlbody As String

            ' RequestItem selects which part of the device information the shared
            ' AppReqGetDeviceInfo request returns. The option and extension queries send the same
            ' request name with a different item.
            xmlbody = String.Format("<AppReqGetDeviceInfo>" + _
                "<RequestItem>SupportFunction</RequestItem>" + _
                "<OperatorInfo>" + _
                "<AuthKey>{0}</AuthKey>" + _
                "</OperatorInfo>" + _
                "</AppReqGetDeviceInfo>" _
                              , m_AuthKey)
            Dim apiRetryCount As Integer
            apiRetryCount = 0

            Dim rAdminApiRetryCount As Integer
            rAdminApiRetryCount = 0

            Try

                myLogger.XmlLog("GetDeviceInfo_SupportFunction_In", xmlbody)


                Dim response As String = m_Req.Request("AppReqGetDeviceInfo", apiRetryCount, rAdminApiRetryCount, xmlbody)
                myLogger.XmlLog("GetDeviceInfo_SupportFunction_Out", response)
                m_Response = response

                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then

                    '2014.10.10 Boc target info管理所有接口信息
                    If (CMessageUtility.SetSupportFunction(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction) = False) Then
                        ' A parse failure returns False without setting m_Fault, so m_Fault keeps
                        ' whatever an earlier call stored.
                        Return False
                    End If
                    '2014.10.10 Eoc target info管理所有接口信息
                Else

                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()

                    Return False
                End If

            Catch ex As Exception

                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' 機器情報取得(ExtensionFunction) 
        ''' </summary>
        ''' <returns>true:成功 false:失败</returns>
        Public Function GetDeviceInfo_ExtensionFunction() As Boolean
            ' The request is skipped, and counts as success, only when neither
            ' AppReqGetEnableFunctionInfo nor AppReqGetEnableFunctionInfo2 is listed; either one
            ' is enough to send it. As in GetLogStatus, m_SupportApiList must be filled first.
            If Not (m_SupportApiList.Contains("AppReqGetEnableFunctionInfo")) AndAlso Not (m_SupportApiList.Contains("AppReqGetEnableFunctionInfo2")) Then
                ' 2014.12.07 port(support function not listed, just return true)
                Return True
            End If
            Dim xmlbody As String

            xmlbody = String.Format("<AppReqGetDeviceInfo>" + _
                "<RequestItem>ExtensionFunction</RequestItem>" + _
                "<OperatorInfo>" + _
                "<AuthKey>{0}</AuthKey>" + _
                "</OperatorInfo>" + _
                "</AppReqGetDeviceInfo>" _
                              , m_AuthKey)
            Dim apiRetryCount As Integer
            apiRetryCount = 0

            Dim rAdminApiRetryCount As Integer
            rAdminApiRetryCount = 0

            Try

                myLogger.XmlLog("GetDeviceInfo_ExtensionFunction_In", xmlbody)

                Dim response As String = m_Req.Request("AppReqGetDeviceInfo", apiRetryCount, rAdminApiRetryCount, xmlbody)
                myLogger.XmlLog("GetDeviceInfo_ExtensionFunction_Out", response)
                m_Response = response
                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                    '2014.10.10 Boc target info管理所有接口信息
                    If (CMessageUtility.SetExtensionFunction(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction) = False) Then
                        ' As with the support function query, a parse failure here leaves m_Fault
                        ' untouched.
                        Return False
                    End If
                    '2014.10.10 Eoc target info管理所有接口信息
                Else

                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False

                End If

            Catch ex As Exception
                Return False
            End Try

            Return True

        End Function

        '2015.01.22 BOC NO.16051 for SEND 
        ''' <summary>
        ''' 機器情報取得(Send) 
        ''' </summary>
        ''' <returns>true:成功 false:失败</returns>
        Public Function GetDefault_Send() As Boolean

            Dim xmlbody As String

            ' Uses the AppReqGetDefaultSetting request with the Send item. The parsed result goes
            ' into the default send job of the target device's address settings.
            xmlbody = String.Format("<AppReqGetDefaultSetting>" + _
                "<RequestItem>Send</RequestItem>" + _
                "<OperatorInfo>" + _
                "<AuthKey>{0}</AuthKey>" + _
                "</OperatorInfo>" + _
                "</AppReqGetDefaultSetting>" _
                              , m_AuthKey)

            Dim apiRetryCount As Integer
            apiRetryCount = 0

            Dim rAdminApiRetryCount As Integer
            rAdminApiRetryCount = 0

            Try

                myLogger.XmlLog("GetDefault_Send_In", xmlbody)

                Dim response As String = m_Req.Request("AppReqGetDefaultSetting", apiRetryCount, rAdminApiRetryCount, xmlbody)
                myLogger.XmlLog("GetDefault_Send_Out", response)
                m_Response = response
                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then

                    ' A False from the parser ends the call without recording a fault.
                    If (CMessageUtility.SetDefaultSendJobSendConfiguration(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.DefulatAddressSetting.DefaultSendJob) = False) Then
                        Return False
                    End If
                Else

                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False

                End If

            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function
        'EOC NO.16051 for SEND 

        ''' <summary>
        ''' 機器情報取得(option) 
        ''' </summary>
        ''' <returns>true:成功 false:失败</returns>
        Public Function GetDeviceInfo_Option() As Boolean

            Dim xmlbody As String

            ' The Option item's reply is parsed into the target device's LoadingOption.
            xmlbody = String.Format("<AppReqGetDeviceInfo>" + _
                "<RequestItem>Option</RequestItem>" + _
                "<OperatorInfo>" + _
                "<AuthKey>{0}</AuthKey>" + _
                "</OperatorInfo>" + _
                "</AppReqGetDeviceInfo>" _
                              , m_AuthKey)
            Dim apiRetryCount As Integer
            apiRetryCount = 0

            Dim rAdminApiRetryCount As Integer
            rAdminApiRetryCount = 0

            Try

                myLogger.XmlLog("GetDeviceInfo_Option_In", xmlbody)

                Dim response As String = m_Req.Request("AppReqGetDeviceInfo", apiRetryCount, rAdminApiRetryCount, xmlbody)
                myLogger.XmlLog("GetDeviceInfo_Option_Out", response)
                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then

                    If (CMessageUtility.SetOption(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption) = False) Then
                        Return False
                    End If
                Else

                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False

                End If

            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

        '2016/01/19 NO.18776 対応
        ''' <summary>
        ''' 機器情報取得 2(markeArea)
        ''' </summary>
        ''' <returns>true:成功 false:失败</returns>
        Public Function GetDeviceInfoDetail_MarketArea() As Boolean

            Dim xmlbody As String

            ' The MarketArea reply is written into DeviceGeneralInfo, the same object that the
            ' System query fills with the product name.
            xmlbody = String.Format("<AppReqGetDeviceInfoDetail>" + _
                "<RequestItem>MarketArea</RequestItem>" + _
                "<OperatorInfo>" + _
                "<AuthKey>{0}</AuthKey>" + _
                "</OperatorInfo>" + _
                "</AppReqGetDeviceInfoDetail>" _
                              , m_AuthKey)
            Dim apiRetryCount As Integer
            apiRetryCount = 0

            Dim rAdminApiRetryCount As Integer
            rAdminApiRetryCount = 0

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_MarketArea_In", xmlbody)

                Dim response As String = m_Req.Request("AppReqGetDeviceInfoDetail", apiRetryCount, rAdminApiRetryCount, xmlbody)
                myLogger.XmlLog("GetDeviceInfoDetail_MarketArea_Out", response)

                m_Response = response

                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                    '2014.10.13 Boc target info管理所有接口信息
                    If (CMessageUtility.SetMarketArea(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo) = False) Then
                        Return False
                    End If

                    '2014.10.13 Eoc target info管理所有接口信息
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False

                End If

            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' 機器情報取得 2(System) 
        ''' </summary>
        ''' <returns>true:成功 false:失败</returns>
        Public Function GetDeviceInfoDetail_System() As Boolean

            Dim xmlbody As String

            xmlbody = String.Format("<AppReqGetDeviceInfoDetail>" + _
                "<RequestItem>System</RequestItem>" + _
                "<OperatorInfo>" + _
                "<AuthKey>{0}</AuthKey>" + _
                "</OperatorInfo>" + _
                "</AppReqGetDeviceInfoDetail>" _
                              , m_AuthKey)
            Dim apiRetryCount As Integer
            apiRetryCount = 0

            Dim rAdminApiRetryCount As Integer
            rAdminApiRetryCount = 0

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_System_In", xmlbody)

                Dim response As String = m_Req.Request("AppReqGetDeviceInfoDetail", apiRetryCount, rAdminApiRetryCount, xmlbody)
                myLogger.XmlLog("GetDeviceInfoDetail_System_Out", response)
                m_Response = response

                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                    ' Extract DeviceCapabilities from response
                    '2014.10.10 Boc target info管理所有接口信息
                    If (CMessageUtility.SetProductName(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo) = False) Then
                        Return False
                    End If


                    ' The product name is copied only after SetProductName succeeds, so on any
                    ' failure m_ProductName keeps its earlier value.
                    m_ProductName = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.ProductName
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False

                End If

            Catch ex As Exception
                Return False
            End Try

            ' Success here means the ack was received and the product name was parsed and copied.
            Return True
        End Function

#End Region

    End Class

End Namespace
