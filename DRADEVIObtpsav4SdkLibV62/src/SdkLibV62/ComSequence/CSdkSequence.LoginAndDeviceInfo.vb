' Runs the admin-side OpenAPI conversation with a device. It first discovers the protocol version,
' SSL flag and port over HTTP, then logs in, locks the device, queries device information and
' writes admin settings. The methods share state through fields. GetOpenApiVersionByHttp must run
' first, because the later methods pass m_MessageNamespace to CMessageUtility. Login fills
' m_AuthKey, which the session requests embed, and EnterDeviceLock fills m_LockKey for
' ExitDeviceLock and WriteAdminPermanentSetting. GetSupportMessage fills m_SupportApiList, which
' GetLogStatus and GetDeviceInfo_ExtensionFunction read to decide whether to skip, and each
' request method keeps the raw reply in m_Response.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.Discovery
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports System.Collections.Specialized
Imports System.Xml

Namespace SdkLibV62.ComSequence
    ''' <summary>
    ''' SDK	シーケンスを表すクラス
    ''' </summary>
    ''' <remarks>SDK 	シーケンスを表すクラス</remarks>
    Partial Public MustInherit Class CSdkSequence
#Region "Field"
        '機器に関する情報
        '機器の捜査に必要な情報

        'Openapiについての情報
        '通信に用いるリクエスト
        'ポート番号
        'SSL利用
        'タイムアウト
        'レスポンス格納用
        '認証情報
        '利用するOAPバージョン
        'エラー処理
        'Logger
        '機器が対応しているAPIListが格納されます。

        '機種名（ログ出力用に使います）

        '監査ログ保存前警告を受けてログの取得をスキップする機能は添付機能のため仮実装

#End Region

        ''' <summary>
        ''' Fetches the device description XML over plain HTTP and copies its version, SSL flag and
        ''' port into fields. It returns True only when SupportVersionList holds a 6.2 entry;
        ''' m_OapVersion is then forced to 6.2 and m_MessageNamespace is built from it. Any
        ''' exception, including a conversion error on the Version, Ssl or PortNo text, yields
        ''' False. Fields assigned before the failure keep their new values.
        ''' </summary>
        Public Function GetOpenApiVersionByHttp() As Boolean
            Dim discription As New DeviceDescription

            Dim urlTemp1 As String = "http://{0}/OpenAPI/DeviceDescription/"
            ' The bracketed template is used for IPv6 literals, because an IPv6 address in a URL
            ' host must be wrapped in square brackets to separate its colons from a port. The
            ' branch taken is also recorded in m_Ipv6.
            Dim urlTemp2 As String = "http://[{0}]/OpenAPI/DeviceDescription/"
            Dim personalModels As New XmlDocument
            Dim namespaceMgr As XmlNamespaceManager

            Try
                If IsV6Address(Me.HostAddress) Then
                    m_Ipv6 = True
                    personalModels = DeviceDescription.GetDeviceCapabilityByHttp(String.Format(urlTemp2, Me.HostAddress), m_TimeOut, "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1)")
                Else
                    m_Ipv6 = False
                    personalModels = DeviceDescription.GetDeviceCapabilityByHttp(String.Format(urlTemp1, Me.HostAddress), m_TimeOut, "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1)")
                End If

                ' A Nothing document means the description could not be fetched. This path returns
                ' before any field other than m_Ipv6 has changed.
                If personalModels Is Nothing Then
                    '取得に失敗
                    log("ConnectError", False)
                    Return False
                End If

                Dim node As XmlNode

                ' Every XPath below uses the ab prefix because the description elements live in
                ' the UPnP device namespace. Unprefixed paths would match nothing.
                namespaceMgr = New XmlNamespaceManager(personalModels.NameTable)
                namespaceMgr.AddNamespace("ab", "urn:schemas-upnp-org:device-1-0")
                node = personalModels.SelectSingleNode("//ab:Configuration/ab:Version/ab:Major/text()", namespaceMgr)
                If Not node Is Nothing Then
                    ' Convert.ToInt16 throws on non-numeric text, which ends in the Catch as
                    ' False. On success both parts are replaced with 6.2 further down.
                    m_OapVersion.Major = Convert.ToInt16(node.Value)
                End If
                node = personalModels.SelectSingleNode("//ab:Configuration/ab:Version/ab:Minor/text()", namespaceMgr)
                If Not node Is Nothing Then
                    m_OapVersion.Minor = Convert.ToInt16(node.Value)
                End If

                ' SSL
                node = personalModels.SelectSingleNode("//ab:Configuration/ab:OpenApiConfiguration/ab:Ssl/text()", namespaceMgr)
                If Not node Is Nothing Then
                    ' Convert.ToBoolean accepts only True or False text, in any case and with
                    ' surrounding spaces. Text such as 1 throws and ends the method with False.
                    m_Ssl = Convert.ToBoolean(node.Value)
                End If

                ' ポート番号
                node = personalModels.SelectSingleNode("//ab:Configuration/ab:OpenApiConfiguration/ab:PortNo/text()", namespaceMgr)
                If Not node Is Nothing Then
                    ' The port text must parse as a 32-bit integer. Empty or non-numeric text
                    ' throws into the Catch.
                    m_Port = Convert.ToInt32(node.Value)
                End If
                ' Set only when a SupportVersion with Major "6" and Minor "2" is found, and it
                ' decides whether the version-mismatch exception below is thrown.
                Dim openapi_Result As Boolean = False
                ''V6.2 version
                node = personalModels.SelectSingleNode("//ab:Configuration", namespaceMgr)
                If Not node Is Nothing Then
                    Dim supportVersionIndex As Integer = 0
                    Dim supportVersionListMajor As String
                    Dim supportVersionListMinor As String

                    ' The path begins with //, so SelectNodes searches the whole document rather
                    ' than only below the Configuration node.
                    Dim nList As XmlNodeList = node.SelectNodes("//ab:Configuration/ab:SupportVersionList/ab:SupportVersion", namespaceMgr)
                    For Each n As XmlNode In nList
                        ' This inner XPath also begins with //, so it returns the Major of every
                        ' SupportVersion in the document, and supportVersionIndex picks the one
                        ' for the current entry. This holds only while each SupportVersion has
                        ' exactly one Major. Otherwise Item can return Nothing, and reading .Value
                        ' on it throws into the Catch.
                        supportVersionListMajor = n.SelectNodes("//ab:SupportVersion/ab:OpenApiVersion/ab:ProtocolVersion/ab:Major/text()", namespaceMgr).Item(supportVersionIndex).Value
                        ' Major and Minor are compared as text, so only exactly "6" and "2" match.
                        ' For example "06" or " 6" does not count as 6.2.
                        If "6".Equals(supportVersionListMajor) Then
                            ' Minor is looked up the same way and under the same one-per-entry
                            ' condition, only after Major has matched.
                            supportVersionListMinor = n.SelectNodes("//ab:SupportVersion/ab:OpenApiVersion/ab:ProtocolVersion/ab:Minor/text()", namespaceMgr).Item(supportVersionIndex).Value
                            If "2".Equals(supportVersionListMinor) Then
                                openapi_Result = True
                                ' Overwrites whatever Configuration/Version held with 6.2, so on
                                ' success the namespace is always built for 6.2.
                                m_OapVersion.Major = Convert.ToInt16("6")
                                m_OapVersion.Minor = Convert.ToInt16("2")
                                ' The first 6.2 entry ends the scan, so entries after it are never
                                ' read.
                                Exit For
                            End If
                        End If
                        ' The index advances for every non-matching entry, including a 6 with
                        ' another Minor. For example, entries 5.1, 6.1, 6.2 give index 0 (Major 5,
                        ' skip), index 1 (Minor 1, skip) and index 2 (Minor 2, match).
                        supportVersionIndex = supportVersionIndex + 1
                    Next
                End If

                ' Without 6.2 in SupportVersionList this throws, the Catch below turns it into
                ' False, and m_MessageNamespace stays unset.
                If openapi_Result = False Then
                    Throw New Exception("OpenAPI Version Miss Much")
                End If

                ' AuthenticationDeviceList is optional. When it is absent, the stored auth device
                ' name is left unchanged.
                node = personalModels.SelectSingleNode("//ab:AuthenticationDeviceList", namespaceMgr)
                If Not node Is Nothing Then
                    Dim AuthenticationDeviceIndex As Integer = 0
                    Dim AuthenticationDeviceListProduct As String

                    Dim nList As XmlNodeList = node.SelectNodes("//ab:AuthenticationDeviceList/ab:AuthenticationDevice", namespaceMgr)
                    For Each n As XmlNode In nList
                        ' As above, the //-rooted path lists Product text across the whole
                        ' document and the running index selects this entry's value. An index past
                        ' the end gives Nothing, and that entry is skipped.
                        node = n.SelectNodes("//ab:AuthenticationDevice/ab:Product/text()", namespaceMgr).Item(AuthenticationDeviceIndex)
                        If Not node Is Nothing Then
                            AuthenticationDeviceListProduct = node.Value
                            If AuthenticationDeviceListProduct IsNot Nothing AndAlso AuthenticationDeviceListProduct.Length > 0 Then
                                ' Each non-empty Product overwrites the same field, so when
                                ' several devices are listed, the last non-empty one wins.
                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.LoadAuthDeviceName = AuthenticationDeviceListProduct
                            End If
                        End If
                        AuthenticationDeviceIndex = AuthenticationDeviceIndex + 1
                    Next
                End If

                'メッセージのネームスペースを決定
                m_MessageNamespace = String.Format("http://www.dradevio.com/service/OpenAPI-{0}-{1}", m_OapVersion.Major, m_OapVersion.Minor)

                ' Reached only after a 6.2 match, so the namespace formatted just above always
                ' carries the 6-2 suffix.
                log("GetISOpenApiVersion", True)
                Return True

                '失敗した場合
            Catch ex As Exception
                ' The failure log is guarded by a Nothing check and by its own Try, so a missing
                ' or failing logger cannot turn the False result into an exception.
                Try
                    If myLogger IsNot Nothing Then
                        log("GetISOpenApiVersion", False)
                    End If
                Catch
                End Try
                Return False
            End Try
        End Function

        'ログイン（管理者ログイン）
        Public Function Login() As Boolean
            'OperatorInfo
            '<OperatorInfo>
            '  <AuthKey/>
            '  <UserType>Admin</UserType>
            '  <Password>********</Password>
            '</OperatorInfo>

            '<TimeOut>session_timeout</TimeOut>

            Dim str As String _
                                = "<AppReqLogin><OperatorInfo><UserType>Admin</UserType><Password>" & System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password) & "</Password></OperatorInfo><TimeOut>" & _
                                  "60" & "</TimeOut></AppReqLogin>"
            ' Logs in as Admin with the stored password and a fixed session timeout of 60.
            ' SecurityElement.Escape keeps characters such as < or & in the password from breaking
            ' the XML body. Success needs both an Ack and a non-empty AuthKey in the reply.
            Dim maxErrorRetry As Integer = 0
            Dim maxErrorCount As Integer = 0

            Try
                ' Clearing the key first means every failure path, including an exception, leaves
                ' m_AuthKey empty instead of holding an earlier session's key.
                m_AuthKey = ""
                Dim res As String = m_Req.Request("AppReqLogin", maxErrorRetry, maxErrorCount, str)
                m_Response = res


                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    '正常動作
                    m_AuthKey = CMessageUtility.ExtractAuthKey(m_Response, m_MessageNamespace)

                Else
                    '異常動作
                    log("Login", False)
                    ' On a non-Ack reply the fault is parsed into m_Fault before GetOpenApiError
                    ' runs. The query methods below repeat this order.
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                ' An Ack whose AuthKey is missing or empty still counts as a failed login.
                If m_AuthKey Is Nothing OrElse "".Equals(m_AuthKey) Then
                    log("Login", False)
                    Return False
                End If

                log("Login", True)
                Return True
            Catch ex As Exception
                ' Exceptions from the request or from parsing the reply return False without
                ' logging.
                Return False
            End Try
        End Function

        'ログアウト（管理者ログアウト）
        Public Function Logout() As Boolean
            ' The current m_AuthKey is embedded as is. The reply is stored but not checked for an
            ' Ack, so this returns True whenever the request returns without throwing, and
            ' m_AuthKey keeps its value afterwards.
            Dim str As String = "<AppReqLogout><OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo></AppReqLogout>"
            Dim maxErrorRetry As Integer = 0
            Dim maxErrorCount As Integer = 0

            Try
                Dim res As String = m_Req.Request("AppReqLogout", maxErrorRetry, maxErrorCount, str)
                m_Response = res

                log("Logout", True)
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function
        ''' <summary>
        ''' Asks the device which request names it supports at the version fixed by discovery. This
        ''' request carries no AuthKey.
        ''' </summary>
        Public Function GetSupportMessage() As Boolean
            Dim maxErrorRetry As Integer = 0
            Dim maxErrorCount As Integer = 0
            Try
                ' The m_OapVersion parts are concatenated as numbers, so after a successful
                ' discovery this sends Major 6 and Minor 2.
                Dim str As String = "<AppReqGetSupportMessage><Version><Major>" & m_OapVersion.Major & "</Major><Minor>" & m_OapVersion.Minor & "</Minor></Version></AppReqGetSupportMessage>"

                myLogger.XmlLog("GetSupportMessage_In", str)
                Dim res As String = m_Req.Request("AppReqGetSupportMessage", maxErrorRetry, maxErrorCount, str)
                m_Response = res
                myLogger.XmlLog("GetSupportMessage_Out", res)

                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    '正常動作
                    log("GetSupportFunction", True)
                    ' A fresh collection is created before filling, so names from an earlier call
                    ' never linger. On a non-Ack reply the previous list, or Nothing, stays in
                    ' place.
                    m_SupportApiList = New StringCollection
                    CMessageUtility.SetSupportMessage(m_Response, m_MessageNamespace, m_SupportApiList)

                Else
                    '異常動作
                    log("GetSupportFunction", False)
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
        ''' Checks the audit log state. It returns False when the log is Full, or when it is
        ''' NearFull and m_AbortWithAuditLogNearFull is set; otherwise it returns True.
        ''' </summary>
        Public Function GetLogStatus() As Boolean
            ' A device that does not list AppReqGetLogStatus skips the check, and the skip counts
            ' as passing. This test sits outside the Try, so m_SupportApiList must already be
            ' filled by GetSupportMessage, or a NullReferenceException reaches the caller.
            If Not m_SupportApiList.Contains("AppReqGetLogStatus") Then
                Return True
            End If

            Dim maxErrorRetry As Integer = 0
            Dim maxErrorCount As Integer = 0
            Try

                Dim str As String = "<AppReqGetLogStatus><OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey>" & _
                                    "</OperatorInfo>" & _
                                    "<Version><Major>" & m_OapVersion.Major & "</Major><Minor>" & m_OapVersion.Minor & "</Minor></Version></AppReqGetLogStatus>"

                myLogger.XmlLog("GetLogStatus_In", str)
                Dim res As String = m_Req.Request("AppReqGetLogStatus", maxErrorRetry, maxErrorCount, str)
                myLogger.XmlLog("GetLogStatus_Out", res)
                m_Response = res

                ' The status is extracted and stored in m_LogStatusString before the Ack check, so
                ' the field is updated even when the reply is a fault.
                Dim logstatus As String = CMessageUtility.GetLosStatus(m_Response, m_MessageNamespace)
                m_LogStatusString = logstatus
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    '正常動作
                    If "Full".Equals(logstatus) Then
                        ' Full fails regardless of the abort flag.
                        log("GetLogStatusFull", False)
                        Return False
                    ElseIf m_AbortWithAuditLogNearFull AndAlso "NearFull".Equals(logstatus) Then
                        log("GetLogStatusNearFull", False)
                        Return False
                    ElseIf "NearFull".Equals(logstatus) Then
                        ' For example, NearFull with the abort flag False lands here and returns
                        ' True without a success log; with the flag True, the previous branch
                        ' returns False instead.
                        Return True
                    Else
                        log("GetLogStatus", True)
                        Return True
                    End If

                Else
                    '異常動作
                    log("GetLogStatus", False)
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try

        End Function


        'デバイスロック（管理者モード）
        Public Function EnterDeviceLock() As Boolean
            'OperatorInfo
            '<OperatorInfo>
            '  <AuthKey/>
            '  <UserType>Admin</UserType>
            '  <Password>********</Password>
            '</OperatorInfo>

            '<TimeOut>session_timeout</TimeOut>

            Dim str As String _
                                = "<AppReqEnterDeviceLock><OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo><LockType>DownloadLock</LockType><PackageEntryFlg>Package</PackageEntryFlg><TimeOut>60</TimeOut></AppReqEnterDeviceLock>"
            ' Requests a DownloadLock for package entry with a timeout of 60 under the current
            ' AuthKey. Success needs an Ack plus a non-empty LockKey, which ExitDeviceLock and
            ' WriteAdminPermanentSetting then send.
            Dim maxErrorRetry As Integer = 0
            Dim maxErrorCount As Integer = 0

            Try
                myLogger.XmlLog("EnterDeviceLock_In", str)
                ' Cleared before the request so that no failure path leaves a stale lock key
                ' behind.
                m_LockKey = ""
                Dim res As String = m_Req.Request("AppReqEnterDeviceLock", maxErrorRetry, maxErrorCount, str)
                myLogger.XmlLog("EnterDeviceLock_Out", res)
                m_Response = res


                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    '正常動作
                    m_LockKey = CMessageUtility.ExtractLockKey(m_Response, m_MessageNamespace)

                Else
                    '異常動作
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    ' This fault path logs the fault's error details and does not call
                    ' GetOpenApiError. It reads m_Fault.detail.Result, so a fault lacking those
                    ' parts throws into the Catch and still returns False.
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


        'デバイスアンロック（管理者モード）
        Public Function ExitDeviceLock() As Boolean
            ' Releases the lock using the current AuthKey and LockKey, and m_LockKey is not
            ' cleared afterwards. A non-Ack reply stores m_Fault and logs, without calling
            ' GetOpenApiError.
            Dim str As String = "<AppReqExitDeviceLock><OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo><LockKey>" & m_LockKey & "</LockKey></AppReqExitDeviceLock>"
            Dim maxErrorRetry As Integer = 0
            Dim maxErrorCount As Integer = 0

            Try
                Dim res As String = m_Req.Request("AppReqExitDeviceLock", maxErrorRetry, maxErrorCount, str)
                m_Response = res

                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    '正常動作
                    log("ExitDeviceLock", True)

                Else
                    '異常動作
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    log("ExitDeviceLock", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Requests SupportFunction info and passes the reply to SetSupportFunction, which fills
        ''' the SupportFunction of the target device's DeviceDataB02 detail info.
        ''' </summary>
        Public Function GetDeviceInfo_SupportFunction() As Boolean

            Dim maxErrorRetry As Integer = 0
            Dim maxErrorCount As Integer = 0
            Try
                Dim str As String = "<AppReqGetDeviceInfo><RequestItem>SupportFunction</RequestItem>" & _
                                    "<OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo></AppReqGetDeviceInfo>"

                myLogger.XmlLog("GetDeviceInfo_SupportFunction_In", str)
                Dim res As String = m_Req.Request("AppReqGetDeviceInfo", maxErrorRetry, maxErrorCount, str)
                myLogger.XmlLog("GetDeviceInfo_SupportFunction_Out", res)
                m_Response = res

                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    '正常動作
                    If Not CMessageUtility.SetSupportFunction(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction) Then
                        ' A parser failure after an Ack returns False without logging and without
                        ' touching m_Fault.
                        Return False
                    End If

                Else
                    '異常動作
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
        ''' Runs only when the device lists AppReqGetEnableFunctionInfo or
        ''' AppReqGetEnableFunctionInfo2; if neither is listed, the step counts as success. Like
        ''' GetLogStatus, this check is outside the Try and needs m_SupportApiList to be filled.
        ''' </summary>
        Public Function GetDeviceInfo_ExtensionFunction() As Boolean
            If Not m_SupportApiList.Contains("AppReqGetEnableFunctionInfo") AndAlso Not m_SupportApiList.Contains("AppReqGetEnableFunctionInfo2") Then
                Return True
            End If

            Dim maxErrorRetry As Integer = 0
            Dim maxErrorCount As Integer = 0
            Try
                Dim str As String = "<AppReqGetDeviceInfo><RequestItem>ExtensionFunction</RequestItem>" & _
                          "<OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo></AppReqGetDeviceInfo>"

                myLogger.XmlLog("GetDeviceInfo_ExtensionFunction_In", str)
                Dim res As String = m_Req.Request("AppReqGetDeviceInfo", maxErrorRetry, maxErrorCount, str)
                myLogger.XmlLog("GetDeviceInfo_ExtensionFunction_Out", res)
                m_Response = res

                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    '正常動作
                    If Not CMessageUtility.SetExtensionFunction(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction) Then
                        Return False
                    End If

                Else
                    '異常動作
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
        ''' Reads the default Send job configuration into DefaultSendJob under the target device's
        ''' address settings. It follows the same Ack, parse and fault steps as the device info
        ''' queries.
        ''' </summary>
        Public Function GetDefault_Send() As Boolean

            Dim maxErrorRetry As Integer = 0
            Dim maxErrorCount As Integer = 0
            Try
                Dim str As String = "<AppReqGetDefaultSetting><RequestItem>Send</RequestItem>" & _
                                     "<OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo></AppReqGetDefaultSetting>"

                myLogger.XmlLog("GetDefault_Send_In", str)
                Dim res As String = m_Req.Request("AppReqGetDefaultSetting", maxErrorRetry, maxErrorCount, str)
                myLogger.XmlLog("GetDefault_Send_Out", res)
                m_Response = res

                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    '正常動作
                    If Not CMessageUtility.SetDefaultSendJobSendConfiguration(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.DefulatAddressSetting.DefaultSendJob) Then
                        Return False
                    End If

                Else
                    '異常動作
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
        ''' Fills LoadingOption through SetOption. Unlike the ExtensionFunction query, it runs
        ''' without consulting m_SupportApiList.
        ''' </summary>
        Public Function GetDeviceInfo_Option() As Boolean

            Dim maxErrorRetry As Integer = 0
            Dim maxErrorCount As Integer = 0
            Try
                Dim str As String = "<AppReqGetDeviceInfo><RequestItem>Option</RequestItem>" & _
                                    "<OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo></AppReqGetDeviceInfo>"

                myLogger.XmlLog("GetDeviceInfo_Option_In", str)
                Dim res As String = m_Req.Request("AppReqGetDeviceInfo", maxErrorRetry, maxErrorCount, str)
                myLogger.XmlLog("GetDeviceInfo_Option_Out", res)
                m_Response = res

                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    '正常動作
                    If Not CMessageUtility.SetOption(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption) Then
                        Return False
                    End If

                Else
                    '異常動作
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
        ''' Uses the Detail request with RequestItem MarketArea and writes into DeviceGeneralInfo,
        ''' the same object GetDeviceInfoDetail_System fills with the product name.
        ''' </summary>
        Public Function GetDeviceInfoDetail_MarketArea() As Boolean

            Dim maxErrorRetry As Integer = 0
            Dim maxErrorCount As Integer = 0
            Try
                Dim str As String = "<AppReqGetDeviceInfoDetail><RequestItem>MarketArea</RequestItem>" & _
                                    "<OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>"

                myLogger.XmlLog("GetDeviceInfoDetail_MarketArea_In", str)
                Dim res As String = m_Req.Request("AppReqGetDeviceInfoDetail", maxErrorRetry, maxErrorCount, str)
                myLogger.XmlLog("GetDeviceInfoDetail_MarketArea_Out", res)
                m_Response = res

                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    '正常動作
                    If Not CMessageUtility.SetMarketArea(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo) Then
                        Return False
                    End If

                Else
                    '異常動作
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
        ''' Reads the System detail into DeviceGeneralInfo through SetProductName.
        ''' </summary>
        Public Function GetDeviceInfoDetail_System() As Boolean

            Dim maxErrorRetry As Integer = 0
            Dim maxErrorCount As Integer = 0
            Try
                Dim str As String = "<AppReqGetDeviceInfoDetail><RequestItem>System</RequestItem>" & _
                                    "<OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>"

                myLogger.XmlLog("GetDeviceInfoDetail_System_In", str)
                Dim res As String = m_Req.Request("AppReqGetDeviceInfoDetail", maxErrorRetry, maxErrorCount, str)
                myLogger.XmlLog("GetDeviceInfoDetail_System_Out", res)
                m_Response = res

                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    '正常動作
                    If Not CMessageUtility.SetProductName(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo) Then

                        Return False
                    Else
                        ' Copied only after the parser succeeds, so on any failure m_ProductName
                        ' keeps its earlier value.
                        m_ProductName = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.ProductName
                    End If

                Else
                    '異常動作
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
        ''' Writes the Admin permanent settings taken from m_targetDevice.DeviceData, not the
        ''' DeviceDataB02 that the query methods fill. It sends m_LockKey as EnterDeviceLock left
        ''' it, which is an empty string if no lock was obtained.
        ''' </summary>
        Public Function WriteAdminPermanentSetting() As Boolean
            ''V5.1 用 Start
            Dim maxErrorRetry As Integer = 0
            Dim maxErrorCount As Integer = 0
            ' A Nothing Admin block counts as success with nothing sent. This check is outside the
            ' Try, so a Nothing anywhere along DeviceData.DeviceAdminSetting.PermanentSetting
            ' throws to the caller.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Admin Is Nothing Then
                'Adminは書き込むべき設定が1つもないため、処理をスキップする。
                Return True
            End If
            Try

                ' The body fragment is built by GetPermanentSettingAdminMessage, which also
                ' receives the S/MIME IsCondition flag from the network settings. The fragment is
                ' appended after the LockKey element.
                Dim permanentSettingAdminMessage As String = CMessageUtility.GetPermanentSettingAdminMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Admin, _
                                                            m_MessageNamespace, _
                                                            m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Smime.IsCondition)

                Dim strQuery As String = "<AppReqSetDevicePermanentSetting><RequestItem>Admin</RequestItem>" & _
                                          "<OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo><LockKey>" & m_LockKey & "</LockKey>" & _
                                          permanentSettingAdminMessage & "</AppReqSetDevicePermanentSetting>"

                myLogger.XmlLog("WriteAdminPermanentSetting_In", strQuery)
                Dim strResponse As String = m_Req.Request("AppReqSetDevicePermanentSetting", maxErrorRetry, maxErrorCount, strQuery)
                myLogger.XmlLog("WriteAdminPermanentSetting_Out", strResponse)
                m_Response = strResponse

                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    '正常動作
                    log("WriteAdminPermanentSetting", True)

                Else
                    '異常動作
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    ' This failure path both calls GetOpenApiError and writes a failure log.
                    GetOpenApiError()

                    log("WriteAdminPermanentSetting", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Unlike the other methods here, an exception is logged as a failure before False
                ' is returned.
                log("WriteAdminPermanentSetting", False)
                Return False
            End Try
            ''V5.1 用 End
        End Function
    End Class
End Namespace
