' Implements the device session steps of the sequence base class. It finds the OpenAPI version
' over plain HTTP, logs in and out, takes and releases the device lock, reads capability and
' setting data into m_targetDevice, and writes the admin permanent setting.
' GetOpenApiVersionByHttp must run first because it sets m_OapVersion and m_MessageNamespace,
' which every later request and every IsAck/GetFault check uses. GetSupportMessage then fills
' m_SupportApiList, which GetLogStatus and GetDeviceInfo_ExtensionFunction check so they can skip
' calls the device does not support. Login supplies m_AuthKey for authenticated requests, and
' EnterDeviceLock supplies m_LockKey for ExitDeviceLock and the permanent-setting write. Later
' requests go through m_Req.Request and leave the raw reply in m_Response; an exception swallowed
' by a bare Catch lets the function reach End Function, which returns False, the default Boolean.
Imports System.ComponentModel
Imports System.Resources
Imports System.Threading
Imports DRADEVIO.OpenAPISDK
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.BaseLayer.Discovery
Imports System.Xml
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV521.SdkConst
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.DataObjectV521

Namespace SdkLibV521.ComSequence

    ''' <summary>
    ''' すべての実処理ロジックの基本となるシーケンスのベース処理をカバーした抽象化クラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Partial Public MustInherit Class CSdkSequence
        ' メンバーデータ宣言
        ' V6アドレスであるかどうか判定する


        ''' <summary>
        ''' OpenAPI対応バージョン取得
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Function GetOpenApiVersionByHttp() As Boolean
            ' Reads the device description XML to fill m_Ipv6, m_OapVersion, m_Ssl, m_Port and the
            ' authentication device name, then builds m_MessageNamespace from the negotiated
            ' version; it returns True only when a supported version entry is found.
            Dim description As DeviceDescription = New DeviceDescription()

            Dim formatStr As String = "http://{0}/OpenAPI/DeviceDescription/"
            ' IPv6 literals must be wrapped in square brackets inside a URL host, because their
            ' colons would otherwise be read as a port separator.
            Dim formatStrV6 As String = "http://[{0}]/OpenAPI/DeviceDescription/"
            Dim xdoc As XmlDocument = New XmlDocument()
            Try
                ' m_Ipv6 is recorded here as a side effect, so later code can reuse the address
                ' family without testing HostAddress again.
                If Me.IsV6Address(HostAddress) Then
                    m_Ipv6 = True
                    xdoc = DeviceDescription.GetDeviceCapabilityByHttp(String.Format(formatStrV6, (Me.HostAddress)), m_TimeOut, "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1)")
                Else
                    m_Ipv6 = False
                    xdoc = DeviceDescription.GetDeviceCapabilityByHttp(String.Format(formatStr, (Me.HostAddress)), m_TimeOut, "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1)")
                End If
                ' A Nothing document means no description could be fetched; this is logged as a
                ' connection error rather than a version mismatch.
                If xdoc Is Nothing Then
                    log("ConnectError", False)
                    Return False
                End If
                Dim nsmgr As New XmlNamespaceManager(xdoc.NameTable)
                ' Every XPath below uses the "ab" prefix, so it must map to the UPnP device
                ' namespace that the description elements live in, or no node would match.
                nsmgr.AddNamespace("ab", "urn:schemas-upnp-org:device-1-0")
                Dim node As XmlNode = xdoc.SelectSingleNode("//ab:Configuration/ab:Version/ab:Major/text()", nsmgr)
                If node IsNot Nothing Then
                    ' Convert.ToInt16 throws on non-numeric text, which lands in the Catch below
                    ' and makes the whole check return False. These Major/Minor values are
                    ' provisional, because a successful match in the support list below overwrites
                    ' both.
                    m_OapVersion.Major = Convert.ToInt16((node.Value))
                End If
                node = xdoc.SelectSingleNode("//ab:Configuration/ab:Version/ab:Minor/text()", nsmgr)
                If node IsNot Nothing Then
                    m_OapVersion.Minor = Convert.ToInt16((node.Value))
                End If
                'SSL
                node = xdoc.SelectSingleNode("//ab:Configuration/ab:OpenApiConfiguration/ab:Ssl/text()", nsmgr)
                If node IsNot Nothing Then
                    ' Convert.ToBoolean accepts only "True"/"False" text (any case); anything else
                    ' throws and fails the method.
                    m_Ssl = Convert.ToBoolean((node.Value))
                End If
                'Port
                node = xdoc.SelectSingleNode("//ab:Configuration/ab:OpenApiConfiguration/ab:PortNo/text()", nsmgr)
                If node IsNot Nothing Then
                    m_Port = Convert.ToInt32((node.Value))
                End If
                'SupportVersion
                Dim chk As Boolean = False
                Dim i As Integer = 0
                Dim versionMajor As String
                Dim versionMinor As String
                ' Walks the support list in document order and stops at the first entry that is
                ' either 5 with minor equal to OPENAPI_MINOR_VERSION or exactly 4.2. For example,
                ' entries 4.1, 4.2 and 5.<OPENAPI_MINOR_VERSION> stop at 4.2, so m_OapVersion
                ' becomes 4.2 even though a 5.x entry follows.
                node = xdoc.SelectSingleNode("//ab:Configuration", nsmgr)
                If node IsNot Nothing Then
                    ' The leading "//" searches the whole document rather than only below node, so
                    ' node serves here only as a check that a Configuration element exists.
                    Dim nlist As XmlNodeList = node.SelectNodes("//ab:Configuration/ab:SupportVersionList/ab:SupportVersion/ab:OpenApiVersion/ab:ProtocolVersion", nsmgr)
                    For Each n As XmlNode In nlist
                        ' Each ProtocolVersion is read on its own, so Major and Minor come from
                        ' the same entry. A missing element gives Nothing and matches no version.
                        versionMajor = n.SelectSingleNode("ab:Major/text()", nsmgr)?.Value
                        If "5".Equals(versionMajor) Then
                            versionMinor = n.SelectSingleNode("ab:Minor/text()", nsmgr)?.Value
                            ' The comparison is on strings, so a minor written as "01" would not
                            ' equal "1" and that entry is skipped.
                            If OPENAPI_MINOR_VERSION.Equals(versionMinor) Then
                                chk = True
                                m_OapVersion.Major = Convert.ToInt16("5")
                                m_OapVersion.Minor = Convert.ToInt16(OPENAPI_MINOR_VERSION)
                                Exit For
                            End If
                        ElseIf "4".Equals(versionMajor) Then
                            versionMinor = n.SelectSingleNode("ab:Minor/text()", nsmgr)?.Value
                            '  Major:4.2
                            If "2".Equals(versionMinor) Then
                                chk = True
                                m_OapVersion.Major = Convert.ToInt16("4")
                                m_OapVersion.Minor = Convert.ToInt16("2")
                                Exit For
                            End If
                        End If
                        i = i + 1
                    Next
                End If
                ' Reaching this point without a match throws on purpose. The Catch turns the throw
                ' into a logged failure and a False return, so no namespace is built from an
                ' unsupported version.
                If (Not chk) Then
                    Throw New Exception("OpenAPI Version Miss Much")
                End If
                'AuthenticationDevice
                node = xdoc.SelectSingleNode("//ab:AuthenticationDeviceList", nsmgr)
                If node IsNot Nothing Then
                    Dim deviceIndex As Integer = 0
                    Dim product As String
                    Dim nlist As XmlNodeList = node.SelectNodes("//ab:AuthenticationDeviceList/ab:AuthenticationDevice", nsmgr)
                    For Each n As XmlNode In nlist
                        ' The XPath again searches the whole document, and Item(deviceIndex) picks
                        ' the product text at the same position as the current loop pass. When the
                        ' index runs past the list, Item returns Nothing and that pass is skipped.
                        node = n.SelectNodes("//ab:AuthenticationDevice/ab:Product/text()", nsmgr).Item(deviceIndex)
                        If (node IsNot Nothing) Then
                            product = node.Value
                            If (product IsNot Nothing) Then
                                If (product.Length > 0) Then
                                    ' Each non-empty product overwrites the previous one, so after
                                    ' the loop the name from the last non-empty entry remains.
                                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.LoadAuthDeviceName = product
                                End If
                            End If
                        End If
                        deviceIndex = deviceIndex + 1
                    Next
                End If
                ' The namespace is built from the negotiated version, e.g. 4.2 gives a namespace
                ' ending in "OpenAPI-4-2". Every IsAck, GetFault and extraction call below depends
                ' on it matching the device's replies.
                m_MessageNamespace = String.Format("http://www.dradevio.com/service/OpenAPI-{0}-{1}", m_OapVersion.Major, m_OapVersion.Minor)
                log("GetISOpenApiVersion", True)
                Return True
            Catch ex As Exception
                ' Logging is guarded and wrapped in its own Try so that a missing or failing
                ' logger cannot turn a version failure into an exception; the method still returns
                ' False.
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
        ''' OpenAPI Login
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Function Login() As Boolean

            ' The password goes through SecurityElement.Escape so XML special characters stay
            ' text. For example "a<b&c" is sent as "a&lt;b&amp;c" instead of breaking the request
            ' element. The second placeholder is a fixed session timeout of 60.
            Dim request As String = String.Format("<AppReqLogin><OperatorInfo><UserType>Admin</UserType><Password>{0}</Password></OperatorInfo><TimeOut>{1}</TimeOut></AppReqLogin>", System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password), 60)
            Dim press = 0
            Dim repeat = 0

            Try
                ' The key is cleared before the request, so a failed or thrown login cannot leave
                ' a stale key from an earlier session for later requests to use.
                m_AuthKey = ""
                Dim result As String = m_Req.Request("AppReqLogin", press, repeat, request)
                m_Response = result

                If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                    ' AuthKeyを取出し設定
                    m_AuthKey = CMessageUtility.ExtractAuthKey(m_Response, m_MessageNamespace)
                Else
                    ' LOG
                    log("Login", False)
                    ' On a non-ACK reply the fault is parsed into m_Fault before GetOpenApiError
                    ' runs, so that call sees this reply's fault.
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                ' An ACK without a usable key is still treated as a failed login, because every
                ' authenticated request below embeds m_AuthKey.
                If m_AuthKey Is Nothing OrElse "".Equals(m_AuthKey) Then
                    log("Login", False)
                    Return False
                End If

                ' LOG
                log("Login", True)
                Return True

            Catch ex As Exception

            End Try

        End Function


        ''' <summary>
        ''' OpenAPI Logout
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Function Logout() As Boolean

            ' The session is closed with whatever m_AuthKey Login left; the reply is not checked
            ' for ACK, so any reply without an exception counts as success.
            Dim request As String = String.Format("<AppReqLogout><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqLogout>", m_AuthKey)
            Dim press = 0
            Dim repeat = 0

            Try
                Dim result As String = m_Req.Request("AppReqLogout", press, repeat, request)
                m_Response = result
                log("Logout", True)
                Return True

            Catch ex As Exception

            End Try
        End Function

        ''' <summary>
        ''' OpenAPIサポートメッセージ取得
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Function GetSupportMessage() As Boolean

            Dim press = 0
            Dim repeat = 0
            Try
                ' Sent without an AuthKey, so it can run before Login, but it needs the version
                ' from GetOpenApiVersionByHttp for both the body and m_MessageNamespace.
                Dim request As String = String.Format("<AppReqGetSupportMessage><Version><Major>{0}</Major><Minor>{1}</Minor></Version></AppReqGetSupportMessage>",
                                                      m_OapVersion.Major, m_OapVersion.Minor)
                myLogger.XmlLog("GetSupportMessage_In", request)
                Dim result As String = m_Req.Request("AppReqGetSupportMessage", press, repeat, request)
                m_Response = result
                myLogger.XmlLog("GetSupportMessage_Out", result)
                If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                    ' LOG
                    log("GetSupportFunction", True)
                    ' A fresh collection is created only on ACK, so names from an earlier call
                    ' never mix in. On a fault the previous list, or Nothing, stays in place for
                    ' the methods that read it.
                    m_SupportApiList = New StringCollection()
                    ' 標準機能を取得
                    CMessageUtility.SetSupportMessage(m_Response, m_MessageNamespace, m_SupportApiList)

                Else
                    ' LOG
                    log("GetSupportFunction", False)
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If
                Return True

            Catch ex As Exception

            End Try

        End Function

        ''' <summary>
        ''' OpenAPI 本体ログ状態取得処理
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Function GetLogStatus() As Boolean

            ' This check sits outside the Try and reads m_SupportApiList directly, so
            ' GetSupportMessage must have filled it first. A device that does not list this
            ' request is treated as having no log-status limit and passes.
            If Not m_SupportApiList.Contains("AppReqGetLogStatus") Then
                Return True
            End If
            Try
                Dim press = 0
                Dim repeat = 0

                Dim request = String.Format("<AppReqGetLogStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><Version><Major>{1}</Major><Minor>{2}</Minor></Version></AppReqGetLogStatus>", m_AuthKey, m_OapVersion.Major, m_OapVersion.Minor)
                myLogger.XmlLog("GetLogStatus_In", request)

                Dim result As String = m_Req.Request("AppReqGetLogStatus", press, repeat, request)
                myLogger.XmlLog("GetLogStatus_Out", result)
                m_Response = result

                ' The status is parsed and stored in m_LogStatusString before the ACK check, so it
                ' is recorded even when the reply turns out to be a fault.
                Dim logStatus = CMessageUtility.GetLosStatus(m_Response, m_MessageNamespace)

                m_LogStatusString = logStatus               'GetStatusしたStatusを保持する

                If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                    ' LOG
                    If "Full".Equals(logStatus) Then
                        log("GetLogStatusFull", False)
                        Return False

                    ElseIf m_AbortWithAuditLogNearFull AndAlso "NearFull".Equals(logStatus) Then
                        log("GetLogStatusNearFull", False)
                        Return False

                    ElseIf "NearFull".Equals(logStatus) Then
                        ' ログが満の場合は、ログを削除することで、Status=Normalになる
                        '  Nopありでここではログを出力しない
                    Else
                        ' LOG
                        log("GetLogStatus", True)
                        Return True
                    End If
                Else
                    ' LOG
                    log("GetLogStatus", False)
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If
                Return True

            Catch ex As Exception

            End Try

        End Function

        ''' <summary>
        ''' デバイスロック取得
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Function EnterDeviceLock() As Boolean

            ' Requests a download lock for a package entry with a timeout of 60, authenticated
            ' with the key from Login.
            Dim request As String = String.Format("<AppReqEnterDeviceLock><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockType>DownloadLock</LockType><PackageEntryFlg>Package</PackageEntryFlg><TimeOut>{1}</TimeOut></AppReqEnterDeviceLock>", m_AuthKey, 60)
            Dim press = 0
            Dim repeat = 0

            Try
                myLogger.XmlLog("EnterDeviceLock_In", request)
                ' The lock key is cleared first so that a failed attempt leaves no stale key for
                ' ExitDeviceLock or the write to send.
                m_LockKey = ""
                Dim result As String = m_Req.Request("AppReqEnterDeviceLock", press, repeat, request)
                myLogger.XmlLog("EnterDeviceLock_Out", result)
                m_Response = result

                If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                    ' LockKeyを取出し設定
                    m_LockKey = CMessageUtility.ExtractLockKey(m_Response, m_MessageNamespace)
                Else
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    ' The fault's error details are passed to the log. If the parsed fault lacks
                    ' that structure, the member access throws, the Catch swallows it, and the
                    ' method still returns False.
                    log("EnterDeviceLock", False, m_Fault.detail.Result.ErrorDetails)
                    Return False
                End If

                ' An ACK without a lock key is treated as a failure, because ExitDeviceLock and
                ' WriteAdminPermanentSetting both send m_LockKey.
                If m_LockKey Is Nothing OrElse "".Equals(m_LockKey) Then
                    log("EnterDeviceLock", False)
                    Return False
                End If

                ' LOG
                log("EnterDeviceLock", True)
                Return True

            Catch ex As Exception

            End Try

        End Function

        ''' <summary>
        ''' OpenAPI 排他解除
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Function ExitDeviceLock() As Boolean

            ' Releases the lock taken by EnterDeviceLock, using both session keys as they
            ' currently stand. Unlike Logout, a non-ACK reply is stored in m_Fault and returns
            ' False.
            Dim request As String = String.Format("<AppReqExitDeviceLock><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey></AppReqExitDeviceLock>", m_AuthKey, m_LockKey)
            Dim press = 0
            Dim repeat = 0

            Try
                Dim result As String = m_Req.Request("AppReqExitDeviceLock", press, repeat, request)
                m_Response = result

                If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                    ' LOG
                    log("ExitDeviceLock", True)
                Else
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    log("ExitDeviceLock", False)
                    Return False
                End If

                Return True

            Catch ex As Exception

            End Try

        End Function

        ''' <summary>
        ''' デバイス情報取得処理(SupportFunction)
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Function GetDeviceInfo_SupportFunction() As Boolean

            ' Asks for the device's SupportFunction data and parses it into the DeviceDataB02
            ' detail info of m_targetDevice.
            Dim request As String = String.Format("<AppReqGetDeviceInfo><RequestItem>SupportFunction</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfo>", m_AuthKey)
            Dim press = 0
            Dim repeat = 0

            Try
                myLogger.XmlLog("GetDeviceInfo_SupportFunction_In", request)
                Dim result As String = m_Req.Request("AppReqGetDeviceInfo", press, repeat, request)
                myLogger.XmlLog("GetDeviceInfo_SupportFunction_Out", result)
                m_Response = result

                If CMessageUtility.IsAck(result, m_MessageNamespace) Then

                    ' 標準機能を取得(デバイス管理処理対応)
                    Dim retResult As Boolean = CMessageUtility.SetSupportFunction(result, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction)
                    ' A parse failure returns False without logging or setting m_Fault; the
                    ' calling use case treats it as a failure of the whole run.
                    If retResult Then
                        ' NOP
                        '  LOGは不要・異常時は本UseCase全体について失敗
                    Else
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception

            End Try

        End Function


        ''' <summary>
        ''' デバイス情報取得処理(ExtensionFunction)
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Function GetDeviceInfo_ExtensionFunction() As Boolean

            ' 拡張機能情報が存在するか？
            If (Not m_SupportApiList.Contains("AppReqGetEnableFunctionInfo") AndAlso Not m_SupportApiList.Contains("AppReqGetEnableFunctionInfo2")) Then
                Return True
            End If

            Dim request As String = String.Format("<AppReqGetDeviceInfo><RequestItem>ExtensionFunction</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfo>", m_AuthKey)
            Dim press = 0
            Dim repeat = 0

            Try
                myLogger.XmlLog("GetDeviceInfo_ExtensionFunction_In", request)
                Dim result As String = m_Req.Request("AppReqGetDeviceInfo", press, repeat, request)
                myLogger.XmlLog("GetDeviceInfo_ExtensionFunction_Out", result)
                m_Response = result

                If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                    ' 拡張機能を取得
                    Dim retResult As Boolean = CMessageUtility.SetExtensionFunction(result, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction)
                    If retResult Then
                        ' NOP
                        '  LOGは不要・異常時は本UseCase全体について失敗
                    Else
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception

            End Try

        End Function

        ''' <summary>
        ''' 送信デフォルト設定情報取得
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Function GetDefault_Send() As Boolean

            ' Reads the device's default send settings and stores them in the DefaultSendJob of
            ' the DeviceDataB02 address settings.
            Dim request As String = String.Format("<AppReqGetDefaultSetting><RequestItem>Send</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDefaultSetting>", m_AuthKey)
            Dim press = 0
            Dim repeat = 0

            Try
                myLogger.XmlLog("GetDefault_Send_In", request)
                Dim result As String = m_Req.Request("AppReqGetDefaultSetting", press, repeat, request)
                myLogger.XmlLog("GetDefault_Send_Out", result)
                m_Response = result

                If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                    ' Sendデフォルト設定情報 取得
                    Dim ret As Boolean = CMessageUtility.SetDefaultSendJobSendConfiguration(result, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.DefulatAddressSetting.DefaultSendJob)
                    ' As in the other read steps, a False from the parser fails the step without a
                    ' fault record, leaving m_Fault as an earlier call set it.
                    If ret Then
                        ' NOP
                        '  LOGは不要・異常時は本UseCase全体について失敗
                    Else
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception

            End Try
        End Function

        ''' <summary>
        ''' デバイスセットアップ情報取得処理(オプション)
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Function GetDeviceInfo_Option() As Boolean

            ' Reads the device's installed options into LoadingOption of the DeviceDataB02 detail
            ' info.
            Dim request As String = String.Format("<AppReqGetDeviceInfo><RequestItem>Option</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfo>", m_AuthKey)
            Dim press = 0
            Dim repeat = 0

            Try
                myLogger.XmlLog("GetDeviceInfo_Option_In", request)
                Dim result As String = m_Req.Request("AppReqGetDeviceInfo", press, repeat, request)
                myLogger.XmlLog("GetDeviceInfo_Option_Out", result)
                m_Response = result

                If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                    'オプションを取得(デバイス管理)
                    Dim ret As Boolean = CMessageUtility.SetOption(result, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption)
                    If ret Then
                        ' NOP
                        '  LOGは不要・異常時は本UseCase全体について失敗
                    Else
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception

            End Try
        End Function

        ''' <summary>
        ''' 基本設定情報取得処理(市場向け設定)
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Function GetDeviceInfoDetail_MarketArea() As Boolean

            ' Reads the market-area setting into DeviceGeneralInfo, the same object that
            ' GetDeviceInfoDetail_System later fills with the product name.
            Dim request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>MarketArea</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim press = 0
            Dim repeat = 0

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_MarketArea_In", request)
                Dim result As String = m_Req.Request("AppReqGetDeviceInfoDetail", press, repeat, request)
                myLogger.XmlLog("GetDeviceInfoDetail_MarketArea_Out", result)
                m_Response = result

                If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                    '市場向け設定を取得(デバイス管理)
                    Dim ret As Boolean = CMessageUtility.SetMarketArea(result, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo)
                    If ret Then
                        ' NOP
                        '  LOGは不要・異常時は本UseCase全体について失敗
                    Else
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception

            End Try
        End Function

        ''' <summary>
        ''' 基本設定情報取得処理(本体サポート設定/製品名称)
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Function GetDeviceInfoDetail_System() As Boolean

            ' Reads the System detail item to obtain the product name.
            Dim request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>System</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim press = 0
            Dim repeat = 0

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_System_In", request)
                Dim result As String = m_Req.Request("AppReqGetDeviceInfoDetail", press, repeat, request)
                myLogger.XmlLog("GetDeviceInfoDetail_System_Out", result)
                m_Response = result

                If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                    '製品名を取得(デバイス管理)
                    Dim ret As Boolean = CMessageUtility.SetProductName(result, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo)
                    If ret Then
                        ' The product name is copied into m_ProductName only after the parser
                        ' succeeds, so a failed parse leaves the earlier value in place.
                        m_ProductName = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.ProductName
                    Else
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception

            End Try
        End Function

        ''' <summary>
        ''' 管理者永続設定情報書込み処理
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Function WriteAdminPermanentSetting() As Boolean
            ' Writes the admin permanent setting taken from DeviceData, the source side, not from
            ' DeviceDataB02, which the read steps above fill. It needs m_AuthKey from Login and
            ' m_LockKey from EnterDeviceLock.
            Dim press = 0
            Dim repeat = 0

            ' No admin data means there is nothing to write, and the step succeeds without a
            ' request; this check is outside the Try, so an exception here reaches the caller.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Admin Is Nothing Then
                Return True
            End If

            Try
                ' The admin element body is built by CMessageUtility, with the S/MIME condition
                ' flag deciding part of its content; it is then wrapped with the session keys
                ' below.
                Dim request As String = CMessageUtility.GetPermanentSettingAdminMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Admin, m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Smime.IsCondition)
                ' 設定書込み要求
                Dim request_additional As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Admin</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}" _
                                                      & "</AppReqSetDevicePermanentSetting>", Me.m_AuthKey, Me.m_LockKey, request)
                myLogger.XmlLog("WriteAdminPermanentSetting_In", request_additional)
                Dim result As String = m_Req.Request("AppReqSetDevicePermanentSetting", press, repeat, request_additional)
                myLogger.XmlLog("WriteAdminPermanentSetting_Out", result)
                m_Response = result

                If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                    '   LOG
                    log("WriteAdminPermanentSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    Me.GetOpenApiError()
                    '  LOG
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
