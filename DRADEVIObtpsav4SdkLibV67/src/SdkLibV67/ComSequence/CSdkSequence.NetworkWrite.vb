' Sends sections of the target device's network settings to the device, one section per public
' function, and every function runs the same request-and-acknowledge cycle. Each reads its section
' from m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting and turns it into an XML
' fragment with a CMessageUtility helper. It then wraps the fragment in an
' AppReqSetDeviceInfoDetail message that carries m_AuthKey and m_LockKey, and sends it through
' m_Req.Request. The raw reply is kept in m_Response and tested with IsAck; on a negative reply
' the fault is parsed into m_Fault and GetOpenApiError is called. m_targetDevice, the keys,
' m_MessageNamespace and m_Req must be set elsewhere in CSdkSequence before any of these calls,
' and callers read m_Response or m_Fault after the Boolean result for detail.
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.DataObjectV2
Imports DRADEVIO.bt.psa.v4.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV31
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v4.DataObjectV32
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV421
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV51
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.DataObjectV52
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV54
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV60
Imports DRADEVIO.bt.psa.v4.DataObjectV61
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV63
Imports DRADEVIO.bt.psa.v4.DataObjectV64
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Logger

Namespace SdkLibV67.ComSequence
    Partial Public MustInherit Class CSdkSequence
        'コンテキスト (メンバ変数)
        '対象デバイス
        ' <summary>操作対象の機器</summary>

        ' <summary>要求オブジェクト</summary>

        ' <summary>処理応答</summary>

        ' <summary>認証キー</summary>

        ' <summary>ロックキー</summary>

        ' <summary>メッセージ名前空間</summary>

        ' <summary>処理失敗時の障害情報</summary>


        ''' <summary>LDAP設定の設定</summary>
        ''' <returns>処理が成功した場合はtrue、それ以外の場合はfalseを返す</returns>
        Public Function WriteNetworkLdap() As Boolean
            ' タイムアウト(秒)デフォルト値を設定
            Dim timeout_second As Integer = 0

            ' タイムアウト(ミリ秒)デフォルト値を設定
            Dim timeout_millisecond As Integer = 0

            ' 要求メッセージ
            Dim req As String

            ' 応答メッセージ
            Dim res As String

            'NetworkLdap
            Dim ldap As String

            ' Every step from reading the settings to checking the reply sits in this Try. A null
            ' in the m_targetDevice chain, a helper that throws or a failing Request all land in
            ' the outer Catch, which traces a failure and returns False without touching
            ' m_Response or m_Fault, so those fields still hold what an earlier call left. Both
            ' timeout locals stay 0 and are passed to Request unchanged.
            Try
                ' 要求文字列の生成
                ldap = Utility.CMessageUtility.GetDeviceNetworkSetting_Ldap(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
                ' With m_AuthKey "A", m_LockKey "L" and helper result "F", this yields
                ' <AppReqSetDeviceInfoDetail><RequestItem>Ldap</RequestItem><OperatorInfo><AuthKey>A</AuthKey></OperatorInfo><LockKey>L</LockKey><Ldap>F</Ldap></AppReqSetDeviceInfoDetail>.
                ' The Ldap element is added here, so the helper's output becomes that element's
                ' content rather than the element itself.
                req = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                    "<RequestItem>Ldap</RequestItem>" & _
                                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                    "<LockKey>{1}</LockKey>" & _
                                    "<Ldap>{2}</Ldap>" & _
                                    "</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, ldap)
                ' The request is logged before it is sent, so the XML log holds it even when
                ' Request then throws and no _Out entry follows.
                myLogger.XmlLog("WriteNetworkLdap_In", req)
                ' 実行
                res = m_Req.Request("AppReqSetDeviceInfoDetail", timeout_second, timeout_millisecond, req)
                ' The reply is logged under the matching _Out tag so request and reply can be
                ' paired. This runs before m_Response is assigned, so if logging throws, the reply
                ' is never stored and the outer Catch returns False.
                myLogger.XmlLog("WriteNetworkLdap_Out", res)
                ' 処理応答の保存
                Me.m_Response = res
                ' Success depends only on IsAck, read with the same namespace the request was
                ' built with. m_Response was stored just above, so a caller can inspect the reply
                ' whichever branch runs.
                If (Utility.CMessageUtility.IsAck(res, Me.m_MessageNamespace)) Then
                    ' 処理の成功

                    ' sdkTrace
                    log("WriteNetworkLdap", True)
                Else
                    ' 処理の失敗
                    Try
                        ' 応答エラーコードの記録
                        Me.m_Fault = Utility.CMessageUtility.GetFault(res, Me.m_MessageNamespace)
                        ' GetOpenApiError is reached only after m_Fault holds this reply's fault.
                        ' If GetFault throws, m_Fault keeps its earlier value and GetOpenApiError
                        ' is skipped. The inner Catch hides either exception, so the method still
                        ' traces and returns False through this branch rather than the outer
                        ' Catch.
                        GetOpenApiError()
                    Catch e As Exception
                        ' errorだけど無視
                    End Try

                    ' sdkTrace
                    log("WriteNetworkLdap", False)

                    ' 失敗の返却
                    Return (False)
                End If

                ' 成功
                Return (True)
            Catch e As Exception

                ' sdkTrace
                log("WriteNetworkLdap", False)

                ' 失敗
                Return (False)
            End Try
        End Function

        ''' <summary>LPR設定の設定</summary>
        ''' <returns>処理が成功した場合はtrue、それ以外の場合はfalseを返す</returns>
        Public Function WriteNetworkLpr() As Boolean

            ' タイムアウト(秒)デフォルト値を設定
            Dim timeout_second As Integer = 0

            ' タイムアウト(ミリ秒)デフォルト値を設定
            Dim timeout_millisecond As Integer = 0

            ' 要求メッセージ
            Dim req As String

            ' 応答メッセージ
            Dim res As String

            'NetworkLpr
            Dim lpr As String

            ' This follows the same cycle as WriteNetworkLdap, with the section read by
            ' GetDeviceNetworkSetting_Lpr from the same NetworkSetting object.
            Try
                ' 要求文字列の生成
                lpr = Utility.CMessageUtility.GetDeviceNetworkSetting_Lpr(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
                ' Unlike the Ldap request, the fragment sits directly under the root with no
                ' wrapping element. Any element that names the section must therefore come from
                ' GetDeviceNetworkSetting_Lpr's output, and adding a wrapper here would nest it
                ' twice if the helper already supplies one.
                req = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                    "<RequestItem>Lpr</RequestItem>" & _
                                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                    "<LockKey>{1}</LockKey>" & _
                                    "{2}" & _
                                    "</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, lpr)
                ' The tag prefix matches the sdkTrace name used below, which keeps XML-log and
                ' trace entries for this method aligned.
                myLogger.XmlLog("WriteNetworkLpr_In", req)
                ' 実行
                res = m_Req.Request("AppReqSetDeviceInfoDetail", timeout_second, timeout_millisecond, req)
                ' The reply is logged and then stored, in the same order as in every other
                ' function here, so a logging failure leaves m_Response unchanged.
                myLogger.XmlLog("WriteNetworkLpr_Out", res)
                ' 処理応答の保存
                Me.m_Response = res
                ' True is returned only after this branch. Every other path ends in False,
                ' including one where IsAck itself throws on the reply.
                If (Utility.CMessageUtility.IsAck(res, Me.m_MessageNamespace)) Then
                    ' 処理の成功

                    ' sdkTrace
                    log("WriteNetworkLpr", True)
                Else
                    ' 処理の失敗
                    Try
                        ' 応答エラーコードの記録
                        Me.m_Fault = Utility.CMessageUtility.GetFault(res, Me.m_MessageNamespace)
                        ' Fault handling for a rejected Lpr write is identical to the other
                        ' sections. Nothing GetOpenApiError does changes the False result returned
                        ' below.
                        GetOpenApiError()
                    Catch e As Exception
                        ' errorだけど無視
                    End Try

                    ' sdkTrace
                    log("WriteNetworkLpr", False)

                    ' 失敗の返却
                    Return (False)
                End If

                ' 成功
                Return (True)
            Catch e As Exception

                ' sdkTrace
                log("WriteNetworkLpr", False)

                ' 失敗
                Return (False)
            End Try
        End Function

        ''' <summary>MailReceive設定の設定</summary>
        ''' <returns>処理が成功した場合はtrue、それ以外の場合はfalseを返す</returns>
        Public Function WriteNetworkMailReceive() As Boolean
            ' タイムアウト(秒)デフォルト値を設定
            Dim timeout_second As Integer = 0

            ' タイムアウト(ミリ秒)デフォルト値を設定
            Dim timeout_millisecond As Integer = 0

            ' 要求メッセージ
            Dim req As String

            ' 応答メッセージ
            Dim res As String

            'NetworkMailReceive
            Dim mail_receive As String

            ' The mail-receive section comes from GetDeviceNetworkSetting_MailReceive. As
            ' elsewhere, nothing is sent if that call throws, because building the fragment is the
            ' first step inside the Try.
            Try
                ' 要求文字列の生成
                mail_receive = Utility.CMessageUtility.GetDeviceNetworkSetting_MailReceive(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
                ' The fragment is wrapped in a MailReceive element here, as Ldap, Snmp and
                ' TcpipGeneral are wrapped in theirs. Lpr, MailSend and most other sections insert
                ' it bare.
                req = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                    "<RequestItem>MailReceive</RequestItem>" & _
                                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                    "<LockKey>{1}</LockKey>" & _
                                    "<MailReceive>{2}</MailReceive>" & _
                                    "</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, mail_receive)
                ' The request is logged under WriteNetworkMailReceive_In, which the SMTP variant
                ' below does not share, since it uses its own _In tag.
                myLogger.XmlLog("WriteNetworkMailReceive_In", req)
                ' 実行
                res = m_Req.Request("AppReqSetDeviceInfoDetail", timeout_second, timeout_millisecond, req)
                ' The reply log precedes storing the reply, so a throw here leaves the previous
                ' m_Response in place.
                myLogger.XmlLog("WriteNetworkMailReceive_Out", res)
                ' 処理応答の保存
                Me.m_Response = res
                ' IsAck decides the result. A reply that is not an acknowledgement, whatever its
                ' content, leads to the fault branch and a False result.
                If (Utility.CMessageUtility.IsAck(res, Me.m_MessageNamespace)) Then
                    ' 処理の成功

                    ' sdkTrace
                    log("WriteNetworkMailReceive", True)
                Else
                    ' 処理の失敗
                    Try
                        ' 応答エラーコードの記録
                        Me.m_Fault = Utility.CMessageUtility.GetFault(res, Me.m_MessageNamespace)
                        ' The parsed fault is written to m_Fault before this call, so a caller
                        ' that gets False can read the device's error for this MailReceive request
                        ' from m_Fault, unless GetFault threw.
                        GetOpenApiError()
                    Catch e As Exception
                        ' errorだけど無視
                    End Try

                    ' sdkTrace
                    log("WriteNetworkMailReceive", False)

                    ' 失敗の返却
                    Return (False)
                End If

                ' 成功
                Return (True)
            Catch e As Exception

                ' sdkTrace
                log("WriteNetworkMailReceive", False)

                ' 失敗
                Return (False)
            End Try
        End Function


        ''' <summary>MailReceive SMTP連携設定の設定</summary>
        ''' <returns>処理が成功した場合はtrue、それ以外の場合はfalseを返す</returns>
        Public Function WriteNetworkMailReceiveSmtp() As Boolean

            ' タイムアウト(秒)デフォルト値を設定
            Dim timeout_second As Integer = 0

            ' タイムアウト(ミリ秒)デフォルト値を設定
            Dim timeout_millisecond As Integer = 0

            ' 要求メッセージ
            Dim req As String

            ' 応答メッセージ
            Dim res As String

            'MailReceiveSmtp
            Dim mail_smtp As String

            ' This is the SMTP-linked part of mail receive, built by
            ' GetDeviceNetworkSetting_MailReceiveSmtp from the same NetworkSetting object as
            ' WriteNetworkMailReceive.
            Try
                ' 要求文字列の生成
                mail_smtp = Utility.CMessageUtility.GetDeviceNetworkSetting_MailReceiveSmtp(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
                ' The RequestItem is MailReceiveSmtp and the fragment goes in bare, unlike
                ' WriteNetworkMailReceive, which wraps its fragment in a MailReceive element. The
                ' two requests therefore have different shapes even though both concern mail
                ' receive.
                req = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                    "<RequestItem>MailReceiveSmtp</RequestItem>" & _
                                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                    "<LockKey>{1}</LockKey>" & _
                                    "{2}" & _
                                    "</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, mail_smtp)
                ' The XML log uses distinct MailReceiveSmtp tags, so these entries can be told
                ' apart from WriteNetworkMailReceive's in the XML log.
                myLogger.XmlLog("WriteNetworkMailReceiveSmtp_In", req)
                ' 実行
                res = m_Req.Request("AppReqSetDeviceInfoDetail", timeout_second, timeout_millisecond, req)
                ' The reply is logged under WriteNetworkMailReceiveSmtp_Out before being stored in
                ' m_Response.
                myLogger.XmlLog("WriteNetworkMailReceiveSmtp_Out", res)
                ' 処理応答の保存
                Me.m_Response = res
                ' Both trace calls in this function pass the name WriteNetworkMailReceive, the
                ' same name WriteNetworkMailReceive uses. In the sdkTrace output, the two
                ' functions are therefore separated only by the XML-log tags above.
                If (Utility.CMessageUtility.IsAck(res, Me.m_MessageNamespace)) Then
                    ' 処理の成功

                    ' sdkTrace
                    log("WriteNetworkMailReceive", True)
                Else
                    ' 処理の失敗
                    Try
                        ' 応答エラーコードの記録
                        Me.m_Fault = Utility.CMessageUtility.GetFault(res, Me.m_MessageNamespace)
                        ' The fault from a rejected SMTP write is stored the same way. The later
                        ' trace entry still carries the WriteNetworkMailReceive name.
                        GetOpenApiError()
                    Catch e As Exception
                        ' errorだけど無視
                    End Try

                    ' sdkTrace
                    log("WriteNetworkMailReceive", False)

                    ' 失敗の返却
                    Return (False)
                End If

                ' 成功
                Return (True)
            Catch e As Exception

                ' sdkTrace
                log("WriteNetworkMailReceive", False)

                ' 失敗
                Return (False)
            End Try
        End Function

        ''' <summary>MailSend設定の設定</summary>
        ''' <returns>処理が成功した場合はtrue、それ以外の場合はfalseを返す</returns>
        Public Function WriteNetworkMailSend() As Boolean

            ' タイムアウト(秒)デフォルト値を設定
            Dim timeout_second As Integer = 0

            ' タイムアウト(ミリ秒)デフォルト値を設定
            Dim timeout_millisecond As Integer = 0

            ' 要求メッセージ
            Dim req As String

            ' 応答メッセージ
            Dim res As String

            'NetworkMailSend
            Dim mail_send As String

            ' The send-side mail section is built by GetDeviceNetworkSetting_MailSend. It needs no
            ' argument beyond the network setting and namespace, unlike the S/MIME, SNMP and
            ' TCP/IP helpers.
            Try
                ' 要求文字列の生成
                mail_send = Utility.CMessageUtility.GetDeviceNetworkSetting_MailSend(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
                ' The fragment is inserted bare, so the XML element around the mail-send data must
                ' come from the helper's output.
                req = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                    "<RequestItem>MailSend</RequestItem>" & _
                                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                    "<LockKey>{1}</LockKey>" & _
                                    "{2}" & _
                                    "</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, mail_send)
                ' The request is logged under WriteNetworkMailSend_In. The prefix matches this
                ' function's trace name.
                myLogger.XmlLog("WriteNetworkMailSend_In", req)
                ' 実行
                res = m_Req.Request("AppReqSetDeviceInfoDetail", timeout_second, timeout_millisecond, req)
                ' The reply is logged before it is stored.
                myLogger.XmlLog("WriteNetworkMailSend_Out", res)
                ' 処理応答の保存
                Me.m_Response = res
                ' On an acknowledgement the success trace is written and True is returned after
                ' the If. On any other reply the Else branch returns False directly.
                If (Utility.CMessageUtility.IsAck(res, Me.m_MessageNamespace)) Then
                    ' 処理の成功

                    ' sdkTrace
                    log("WriteNetworkMailSend", True)
                Else
                    ' 処理の失敗
                    Try
                        ' 応答エラーコードの記録
                        Me.m_Fault = Utility.CMessageUtility.GetFault(res, Me.m_MessageNamespace)
                        ' GetOpenApiError runs only when GetFault succeeded. Exceptions from both
                        ' are swallowed, so the caller sees a plain False either way.
                        GetOpenApiError()
                    Catch e As Exception
                        ' errorだけど無視
                    End Try

                    ' sdkTrace
                    log("WriteNetworkMailSend", False)

                    ' 失敗の返却
                    Return (False)
                End If

                ' 成功
                Return (True)
            Catch e As Exception

                ' sdkTrace
                log("WriteNetworkMailSend", False)

                ' 失敗
                Return (False)
            End Try
        End Function

        ''' <summary>回線(NetworkFax)設定の設定</summary>
        ''' <returns>処理が成功した場合はtrue、それ以外の場合はfalseを返す</returns>
        Public Function WriteNetworkSetting_NetworkFax() As Boolean

            ' タイムアウト(秒)デフォルト値を設定
            Dim timeout_second As Integer = 0

            ' タイムアウト(ミリ秒)デフォルト値を設定
            Dim timeout_millisecond As Integer = 0

            ' 要求メッセージ
            Dim req As String

            ' 応答メッセージ
            Dim res As String

            'NetworkNetworkFax
            Dim networkFax As String

            ' The line (NetworkFax) section is built by GetDeviceNetworkSetting_NetworkFax. This
            ' function calls log on neither path, so only the XML log below records it.
            Try
                ' 要求文字列の生成
                networkFax = Utility.CMessageUtility.GetDeviceNetworkSetting_NetworkFax(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
                ' The RequestItem is NetworkFax and the fragment is inserted bare, as for Lpr and
                ' MailSend.
                req = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                    "<RequestItem>NetworkFax</RequestItem>" & _
                                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                    "<LockKey>{1}</LockKey>" & _
                                    "{2}" & _
                                    "</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, networkFax)
                ' The XML-log tags carry the full function name, including the Setting_ part,
                ' unlike the shorter prefixes of the other functions.
                myLogger.XmlLog("WriteNetworkSetting_NetworkFax_In", req)
                ' 実行
                res = m_Req.Request("AppReqSetDeviceInfoDetail", timeout_second, timeout_millisecond, req)
                ' The reply is logged and then stored, as in the other functions. This XML log
                ' entry is the only record of the outcome, since no sdkTrace call follows.
                myLogger.XmlLog("WriteNetworkSetting_NetworkFax_Out", res)
                ' 処理応答の保存
                Me.m_Response = res
                ' The success branch is empty here. With no trace call, the only sign of success
                ' is the True return and the stored m_Response.
                If (Utility.CMessageUtility.IsAck(res, Me.m_MessageNamespace)) Then
                    ' 処理の成功
                Else
                    ' 処理の失敗
                    Try
                        ' 応答エラーコードの記録
                        Me.m_Fault = Utility.CMessageUtility.GetFault(res, Me.m_MessageNamespace)
                        ' Fault handling matches the other functions, but the failure is not
                        ' traced before returning False, and the outer Catch below returns False
                        ' silently as well.
                        GetOpenApiError()
                    Catch e As Exception
                        ' errorだけど無視
                    End Try

                    ' 失敗の返却
                    Return (False)
                End If

                ' 成功
                Return (True)
            Catch e As Exception

                ' 失敗
                Return (False)
            End Try
        End Function

        ''' <summary>NTP設定の設定</summary>
        ''' <returns>処理が成功した場合はtrue、それ以外の場合はfalseを返す</returns>
        Public Function WriteNetworkNtp() As Boolean

            ' タイムアウト(秒)デフォルト値を設定
            Dim timeout_second As Integer = 0

            ' タイムアウト(ミリ秒)デフォルト値を設定
            Dim timeout_millisecond As Integer = 0

            ' 要求メッセージ
            Dim req As String

            ' 応答メッセージ
            Dim res As String

            'Ntp
            Dim ntp_setting As String

            ' The NTP section is built by GetDeviceNetworkSetting_Ntp from the shared
            ' NetworkSetting object and the message namespace.
            Try
                ' 要求文字列の生成
                ntp_setting = Utility.CMessageUtility.GetDeviceNetworkSetting_Ntp(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
                ' The fragment is inserted bare under the root after the LockKey element, with no
                ' Ntp wrapper added here.
                req = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                    "<RequestItem>Ntp</RequestItem>" & _
                                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                    "<LockKey>{1}</LockKey>" & _
                                    "{2}" & _
                                    "</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, ntp_setting)
                ' The request is logged under WriteNetworkNtp_In. Reading this log entry with its
                ' _Out partner shows exactly what was sent and what the device replied.
                myLogger.XmlLog("WriteNetworkNtp_In", req)
                ' 実行
                res = m_Req.Request("AppReqSetDeviceInfoDetail", timeout_second, timeout_millisecond, req)
                ' The reply is logged before m_Response is overwritten. A throw here keeps the
                ' previous call's response in m_Response.
                myLogger.XmlLog("WriteNetworkNtp_Out", res)
                ' 処理応答の保存
                Me.m_Response = res
                ' Only an acknowledged reply leads to the success trace and the True return.
                If (Utility.CMessageUtility.IsAck(res, Me.m_MessageNamespace)) Then
                    ' 処理の成功

                    ' sdkTrace
                    log("WriteNetworkNtp", True)
                Else
                    ' 処理の失敗
                    Try
                        ' 応答エラーコードの記録
                        Me.m_Fault = Utility.CMessageUtility.GetFault(res, Me.m_MessageNamespace)
                        ' A rejected NTP write leaves its parsed fault in m_Fault for the caller.
                        ' Errors while parsing it are ignored.
                        GetOpenApiError()
                    Catch e As Exception
                        ' errorだけど無視
                    End Try

                    ' sdkTrace
                    log("WriteNetworkNtp", False)

                    ' 失敗の返却
                    Return (False)
                End If

                ' 成功
                Return (True)
            Catch e As Exception

                ' sdkTrace
                log("WriteNetworkNtp", False)

                ' 失敗
                Return (False)
            End Try
        End Function

        ''' <summary>OpenApi設定の設定</summary>
        ''' <returns>処理が成功した場合はtrue、それ以外の場合はfalseを返す</returns>
        Public Function WriteNetworkOpenApi() As Boolean

            ' タイムアウト(秒)デフォルト値を設定
            Dim timeout_second As Integer = 0

            ' タイムアウト(ミリ秒)デフォルト値を設定
            Dim timeout_millisecond As Integer = 0

            ' 要求メッセージ
            Dim req As String

            ' 応答メッセージ
            Dim res As String

            'NetworkOpenApi
            Dim networkOpenApi As String

            ' The OpenApi section is built by GetDeviceNetworkSetting_OpenApi. As with every
            ' function here, a missing DeviceData or NetworkSetting object makes this step throw
            ' and the method return False.
            Try
                ' 要求文字列の生成
                networkOpenApi = Utility.CMessageUtility.GetDeviceNetworkSetting_OpenApi(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
                ' The RequestItem is OpenApi, and the helper's fragment sits directly under the
                ' root.
                req = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                    "<RequestItem>OpenApi</RequestItem>" & _
                                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                    "<LockKey>{1}</LockKey>" & _
                                    "{2}" & _
                                    "</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, networkOpenApi)
                ' The request is logged with the WriteNetworkOpenApi_In tag.
                myLogger.XmlLog("WriteNetworkOpenApi_In", req)
                ' 実行
                res = m_Req.Request("AppReqSetDeviceInfoDetail", timeout_second, timeout_millisecond, req)
                ' The reply is logged, then stored as m_Response.
                myLogger.XmlLog("WriteNetworkOpenApi_Out", res)
                ' 処理応答の保存
                Me.m_Response = res
                ' IsAck and the earlier fragment helper both take m_MessageNamespace. The same
                ' namespace value therefore shapes both the outgoing fragment and how the reply is
                ' read.
                If (Utility.CMessageUtility.IsAck(res, Me.m_MessageNamespace)) Then
                    ' 処理の成功

                    ' sdkTrace
                    log("WriteNetworkOpenApi", True)
                Else
                    ' 処理の失敗
                    Try
                        ' 応答エラーコードの記録
                        Me.m_Fault = Utility.CMessageUtility.GetFault(res, Me.m_MessageNamespace)
                        ' This call follows the m_Fault assignment. A throw from either is caught
                        ' locally so that the failure trace below still runs.
                        GetOpenApiError()
                    Catch e As Exception
                        ' errorだけど無視
                    End Try

                    ' sdkTrace
                    log("WriteNetworkOpenApi", False)

                    ' 失敗の返却
                    Return (False)
                End If

                ' 成功
                Return (True)
            Catch e As Exception

                ' sdkTrace
                log("WriteNetworkOpenApi", False)

                ' 失敗
                Return (False)
            End Try
        End Function


        ''' <summary>Raw Port設定の設定</summary>
        ''' <returns>処理が成功した場合はtrue、それ以外の場合はfalseを返す</returns>
        Public Function WriteNetworkRawPort() As Boolean

            ' タイムアウト(秒)デフォルト値を設定
            Dim timeout_second As Integer = 0

            ' タイムアウト(ミリ秒)デフォルト値を設定
            Dim timeout_millisecond As Integer = 0

            ' 要求メッセージ
            Dim req As String

            ' 応答メッセージ
            Dim res As String

            'NetworkRawPort
            Dim rawPort As String

            ' The raw-port list is built by GetDeviceNetworkSetting_RawPort. Its output becomes
            ' the contents of the PortInfoList element added in the next statement.
            Try
                ' 要求文字列の生成
                rawPort = Utility.CMessageUtility.GetDeviceNetworkSetting_RawPort(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
                ' The fragment is wrapped in two elements here: for a helper result "P" the
                ' message carries <RawPort><PortInfoList>P</PortInfoList></RawPort>. The helper
                ' must therefore return only the list's entries, not the RawPort or PortInfoList
                ' elements.
                req = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                    "<RequestItem>RawPort</RequestItem>" & _
                                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                    "<LockKey>{1}</LockKey>" & _
                                    "<RawPort><PortInfoList>{2}</PortInfoList></RawPort>" & _
                                    "</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, rawPort)
                ' The request is logged under WriteNetworkRawPort_In, showing the full nesting
                ' built above.
                myLogger.XmlLog("WriteNetworkRawPort_In", req)
                ' 実行
                res = m_Req.Request("AppReqSetDeviceInfoDetail", timeout_second, timeout_millisecond, req)
                ' The reply is logged before being stored in m_Response.
                myLogger.XmlLog("WriteNetworkRawPort_Out", res)
                ' 処理応答の保存
                Me.m_Response = res
                ' A non-acknowledging reply for the port list leads to the fault branch and a
                ' False result.
                If (Utility.CMessageUtility.IsAck(res, Me.m_MessageNamespace)) Then
                    ' 処理の成功

                    ' sdkTrace
                    log("WriteNetworkRawPort", True)
                Else
                    ' 処理の失敗
                    Try
                        ' 応答エラーコードの記録
                        Me.m_Fault = Utility.CMessageUtility.GetFault(res, Me.m_MessageNamespace)
                        ' The fault from the rejected port-list write is kept in m_Fault, unless
                        ' GetFault throws, in which case the earlier value remains.
                        GetOpenApiError()
                    Catch e As Exception
                        ' errorだけど無視
                    End Try

                    ' sdkTrace
                    log("WriteNetworkRawPort", False)

                    ' 失敗の返却
                    Return (False)
                End If

                ' 成功
                Return (True)
            Catch e As Exception

                ' sdkTrace
                log("WriteNetworkRawPort", False)

                ' 失敗
                Return (False)
            End Try
        End Function

        ''' <summary>SLP設定の設定</summary>
        ''' <returns>処理が成功した場合はtrue、それ以外の場合はfalseを返す</returns>
        Public Function WriteNetworkSlp() As Boolean

            ' タイムアウト(秒)デフォルト値を設定
            Dim timeout_second As Integer = 0

            ' タイムアウト(ミリ秒)デフォルト値を設定
            Dim timeout_millisecond As Integer = 0

            ' 要求メッセージ
            Dim req As String

            ' 応答メッセージ
            Dim res As String

            'NetworkSlp
            Dim slp_setting As String

            ' The SLP section is built by GetDeviceNetworkSetting_Slp from the shared network
            ' setting.
            Try
                ' 要求文字列の生成
                slp_setting = Utility.CMessageUtility.GetDeviceNetworkSetting_Slp(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
                ' The RequestItem is Slp, and the fragment goes in bare, with no Slp wrapper added
                ' by this code.
                req = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                    "<RequestItem>Slp</RequestItem>" & _
                                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                    "<LockKey>{1}</LockKey>" & _
                                    "{2}" & _
                                    "</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, slp_setting)
                ' The request is logged with the WriteNetworkSlp_In tag before Request is called.
                myLogger.XmlLog("WriteNetworkSlp_In", req)
                ' 実行
                res = m_Req.Request("AppReqSetDeviceInfoDetail", timeout_second, timeout_millisecond, req)
                ' The reply is logged, then stored.
                myLogger.XmlLog("WriteNetworkSlp_Out", res)
                ' 処理応答の保存
                Me.m_Response = res
                ' True is returned only after an acknowledgement.
                If (Utility.CMessageUtility.IsAck(res, Me.m_MessageNamespace)) Then
                    ' 処理の成功

                    ' sdkTrace
                    log("WriteNetworkSlp", True)
                Else
                    ' 処理の失敗
                    Try
                        ' 応答エラーコードの記録
                        Me.m_Fault = Utility.CMessageUtility.GetFault(res, Me.m_MessageNamespace)
                        ' GetOpenApiError runs after m_Fault is set, and its exceptions are
                        ' ignored just like GetFault's.
                        GetOpenApiError()
                    Catch e As Exception
                        ' errorだけど無視
                    End Try

                    ' sdkTrace
                    log("WriteNetworkSlp", False)

                    ' 失敗の返却
                    Return (False)
                End If

                ' 成功
                Return (True)
            Catch e As Exception

                ' sdkTrace
                log("WriteNetworkSlp", False)

                ' 失敗
                Return (False)
            End Try
        End Function

        ''' <summary>S/MIME設定の設定</summary>
        ''' <returns>処理が成功した場合はtrue、それ以外の場合はfalseを返す</returns>
        Public Function WriteNetworkSmime() As Boolean

            ' タイムアウト(秒)デフォルト値を設定
            Dim timeout_second As Integer = 0

            ' タイムアウト(ミリ秒)デフォルト値を設定
            Dim timeout_millisecond As Integer = 0

            ' 要求メッセージ
            Dim req As String

            ' 応答メッセージ
            Dim res As String

            'NetworkSmime
            Dim smime As String

            ' Besides the network setting, the S/MIME helper receives IsPkiMode from
            ' PermanentSetting.Security. That chain must also be non-null, or this line throws and
            ' the method returns False before anything is sent.
            Try
                ' 要求文字列の生成
                smime = Utility.CMessageUtility.GetDeviceNetworkSetting_Smime(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace, Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode)
                ' The RequestItem is Smime, and the helper's fragment is inserted bare. Whatever
                ' the helper does with IsPkiMode shows up only inside that fragment.
                req = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                    "<RequestItem>Smime</RequestItem>" & _
                                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                    "<LockKey>{1}</LockKey>" & _
                                    "{2}" & _
                                    "</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, smime)
                ' The request is logged under WriteNetworkSmime_In. It lets the fragment produced
                ' for the current IsPkiMode value be checked.
                myLogger.XmlLog("WriteNetworkSmime_In", req)
                ' 実行
                res = m_Req.Request("AppReqSetDeviceInfoDetail", timeout_second, timeout_millisecond, req)
                ' The reply is logged before it is stored in m_Response.
                myLogger.XmlLog("WriteNetworkSmime_Out", res)
                ' 処理応答の保存
                Me.m_Response = res
                ' Success is judged by IsAck alone, independent of the PKI flag used to build the
                ' request.
                If (Utility.CMessageUtility.IsAck(res, Me.m_MessageNamespace)) Then
                    ' 処理の成功

                    ' sdkTrace
                    log("WriteNetworkSmime", True)
                Else
                    ' 処理の失敗
                    Try
                        ' 応答エラーコードの記録
                        Me.m_Fault = Utility.CMessageUtility.GetFault(res, Me.m_MessageNamespace)
                        ' A rejected S/MIME write records its fault here, with errors from parsing
                        ' ignored.
                        GetOpenApiError()
                    Catch e As Exception
                        ' errorだけど無視
                    End Try

                    ' sdkTrace
                    log("WriteNetworkSmime", False)

                    ' 失敗の返却
                    Return (False)
                End If

                ' 成功
                Return (True)
            Catch e As Exception

                ' sdkTrace
                log("WriteNetworkSmime", False)

                ' 失敗
                Return (False)
            End Try
        End Function

        ''' <summary>SNMP設定の設定</summary>
        ''' <returns>処理が成功した場合はtrue、それ以外の場合はfalseを返す</returns>
        Public Function WriteNetworkSnmpSetting() As Boolean

            ' タイムアウト(秒)デフォルト値を設定
            Dim timeout_second As Integer = 0

            ' タイムアウト(ミリ秒)デフォルト値を設定
            Dim timeout_millisecond As Integer = 0

            ' 要求メッセージ
            Dim req As String

            ' 応答メッセージ
            Dim res As String

            'NetworkSnmp
            Dim snmp_setting As String

            ' The SNMP helper also receives the result of IsSerurityLevelHigh() from
            ' PermanentSetting.Security, evaluated once at build time. It also depends on that
            ' object chain being present.
            Try
                ' 要求文字列の生成
                snmp_setting = Utility.CMessageUtility.GetDeviceNetworkSetting_Snmp(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace, Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh())
                ' The fragment is wrapped in an Snmp element here, so the helper supplies only the
                ' element's content.
                req = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                    "<RequestItem>Snmp</RequestItem>" & _
                                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                    "<LockKey>{1}</LockKey>" & _
                                    "<Snmp>{2}</Snmp>" & _
                                    "</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, snmp_setting)
                ' The request is logged under WriteNetworkSnmpSetting_In. The tag keeps the
                ' Setting suffix of the function name.
                myLogger.XmlLog("WriteNetworkSnmpSetting_In", req)
                ' 実行
                res = m_Req.Request("AppReqSetDeviceInfoDetail", timeout_second, timeout_millisecond, req)
                ' The reply is logged, then saved to m_Response.
                myLogger.XmlLog("WriteNetworkSnmpSetting_Out", res)
                ' 処理応答の保存
                Me.m_Response = res
                ' An acknowledged SNMP write traces success and returns True after the If.
                If (Utility.CMessageUtility.IsAck(res, Me.m_MessageNamespace)) Then
                    ' 処理の成功

                    ' sdkTrace
                    log("WriteNetworkSnmpSetting", True)
                Else
                    ' 処理の失敗
                    Try
                        ' 応答エラーコードの記録
                        Me.m_Fault = Utility.CMessageUtility.GetFault(res, Me.m_MessageNamespace)
                        ' The fault from a rejected SNMP write is stored for the caller before the
                        ' failure trace.
                        GetOpenApiError()
                    Catch e As Exception
                        ' errorだけど無視
                    End Try

                    ' sdkTrace
                    log("WriteNetworkSnmpSetting", False)

                    ' 失敗の返却
                    Return (False)
                End If

                ' 成功
                Return (True)
            Catch e As Exception

                ' sdkTrace
                log("WriteNetworkSnmpSetting", False)

                ' 失敗
                Return (False)
            End Try
        End Function

        ''' <summary>TCP/IP全般設定の設定</summary>
        ''' <returns>処理が成功した場合はtrue、それ以外の場合はfalseを返す</returns>
        Public Function WriteNetworkTcpipGeneral() As Boolean

            ' タイムアウト(秒)デフォルト値を設定
            Dim timeout_second As Integer = 0

            ' タイムアウト(ミリ秒)デフォルト値を設定
            Dim timeout_millisecond As Integer = 0

            ' 要求メッセージ
            Dim req As String

            ' 応答メッセージ
            Dim res As String

            'NetworkTcpipGeneral
            Dim tcp_general As String

            ' The TCP/IP helper gets a third argument: the result of Copy() on the network setting
            ' held in DeviceDataB02, not the DeviceDataB02 object itself.
            ' WriteNetworkTcpipGeneral_IPSecPolicy passes that object directly.
            Try
                ' 要求文字列の生成
                tcp_general = Utility.CMessageUtility.GetDeviceNetworkSetting_TcpipGeneral(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Copy())
                ' The fragment is wrapped in a TcpipGeneral element.
                ' WriteNetworkTcpipGeneral_IPSecPolicy builds the same outer message, so only the
                ' fragment distinguishes the two requests.
                req = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                    "<RequestItem>TcpipGeneral</RequestItem>" & _
                                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                    "<LockKey>{1}</LockKey>" & _
                                    "<TcpipGeneral>{2}</TcpipGeneral>" & _
                                    "</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, tcp_general)
                ' The request is logged under WriteNetworkTcpipGeneral_In. The IPSec variant
                ' writes the same tag.
                myLogger.XmlLog("WriteNetworkTcpipGeneral_In", req)
                ' 実行
                res = m_Req.Request("AppReqSetDeviceInfoDetail", timeout_second, timeout_millisecond, req)
                ' The reply is logged under WriteNetworkTcpipGeneral_Out before being stored.
                myLogger.XmlLog("WriteNetworkTcpipGeneral_Out", res)
                ' 処理応答の保存
                Me.m_Response = res
                ' An acknowledgement yields the success trace and True. Any other reply is handled
                ' in the Else branch.
                If (Utility.CMessageUtility.IsAck(res, Me.m_MessageNamespace)) Then
                    ' 処理の成功

                    ' sdkTrace
                    log("WriteNetworkTcpipGeneral", True)
                Else
                    ' 処理の失敗
                    Try
                        ' 応答エラーコードの記録
                        Me.m_Fault = Utility.CMessageUtility.GetFault(res, Me.m_MessageNamespace)
                        ' A rejected TCP/IP write leaves its fault in m_Fault, with parsing errors
                        ' swallowed.
                        GetOpenApiError()
                    Catch e As Exception
                        ' errorだけど無視
                    End Try

                    ' sdkTrace
                    log("WriteNetworkTcpipGeneral", False)

                    ' 失敗の返却
                    Return (False)
                End If

                ' 成功
                Return (True)
            Catch e As Exception

                ' sdkTrace
                log("WriteNetworkTcpipGeneral", False)

                ' 失敗
                Return (False)
            End Try
        End Function

        ''' <summary>TCP/IP全般設定(IPSecポリシー)の設定</summary>
        ''' <returns>処理が成功した場合はtrue、それ以外の場合はfalseを返す</returns>
        Public Function WriteNetworkTcpipGeneral_IPSecPolicy() As Boolean

            ' タイムアウト(秒)デフォルト値を設定
            Dim timeout_second As Integer = 0

            ' タイムアウト(ミリ秒)デフォルト値を設定
            Dim timeout_millisecond As Integer = 0

            ' 要求メッセージ
            Dim req As String

            ' 応答メッセージ
            Dim res As String

            'NetworkTcpipGeneral
            Dim tcp_general As String

            ' The IPSec policy helper receives DeviceDataB02's NetworkSetting object itself, not
            ' the result of Copy() used in WriteNetworkTcpipGeneral. Whatever the helper does with
            ' that argument therefore acts on the object DeviceDataB02 holds.
            Try
                ' 要求文字列の生成
                tcp_general = Utility.CMessageUtility.GetDeviceNetworkSetting_TcpipGeneral_IPSecPolicy(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                ' The RequestItem, wrapper and surrounding message are identical to
                ' WriteNetworkTcpipGeneral's. The device receives the IPSec policy as a
                ' TcpipGeneral item, and only the fragment content differs.
                req = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                    "<RequestItem>TcpipGeneral</RequestItem>" & _
                                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                    "<LockKey>{1}</LockKey>" & _
                                    "<TcpipGeneral>{2}</TcpipGeneral>" & _
                                    "</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, tcp_general)
                ' The XML-log tag is WriteNetworkTcpipGeneral_In, the same as in
                ' WriteNetworkTcpipGeneral. Entries from the two functions can only be told apart
                ' by the fragment inside.
                myLogger.XmlLog("WriteNetworkTcpipGeneral_In", req)
                ' 実行
                res = m_Req.Request("AppReqSetDeviceInfoDetail", timeout_second, timeout_millisecond, req)
                ' The reply is logged under the shared WriteNetworkTcpipGeneral_Out tag, then
                ' stored.
                myLogger.XmlLog("WriteNetworkTcpipGeneral_Out", res)
                ' 処理応答の保存
                Me.m_Response = res
                ' The trace name is WriteNetworkTcpipGeneral on both outcomes, the same name the
                ' plain TCP/IP function uses.
                If (Utility.CMessageUtility.IsAck(res, Me.m_MessageNamespace)) Then
                    ' 処理の成功

                    ' sdkTrace
                    log("WriteNetworkTcpipGeneral", True)
                Else
                    ' 処理の失敗
                    Try
                        ' 応答エラーコードの記録
                        Me.m_Fault = Utility.CMessageUtility.GetFault(res, Me.m_MessageNamespace)
                        ' The fault from a rejected IPSec policy write is stored exactly as for
                        ' the other sections.
                        GetOpenApiError()
                    Catch e As Exception
                        ' errorだけど無視
                    End Try

                    ' sdkTrace
                    log("WriteNetworkTcpipGeneral", False)

                    ' 失敗の返却
                    Return (False)
                End If

                ' 成功
                Return (True)
            Catch e As Exception

                ' sdkTrace
                log("WriteNetworkTcpipGeneral", False)

                ' 失敗
                Return (False)
            End Try
        End Function


        ''' <summary>TCP/IPソケット設定の設定</summary>
        ''' <returns>処理が成功した場合はtrue、それ以外の場合はfalseを返す</returns>
        Public Function WriteNetworkTcpSocket() As Boolean

            ' タイムアウト(秒)デフォルト値を設定
            Dim timeout_second As Integer = 0

            ' タイムアウト(ミリ秒)デフォルト値を設定
            Dim timeout_millisecond As Integer = 0

            ' 要求メッセージ
            Dim req As String

            ' 応答メッセージ
            Dim res As String

            'NetworkTcpSocket
            Dim tcpSocket As String

            ' The TCP socket section is built by GetDeviceNetworkSetting_TcpSocket from the shared
            ' NetworkSetting object.
            Try
                ' 要求文字列の生成
                tcpSocket = Utility.CMessageUtility.GetDeviceNetworkSetting_TcpSocket(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)
                ' The RequestItem is TcpSocket, and the fragment is inserted bare, so the helper's
                ' output must carry whatever element names the section.
                req = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                    "<RequestItem>TcpSocket</RequestItem>" & _
                                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                    "<LockKey>{1}</LockKey>" & _
                                    "{2}" & _
                                    "</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, tcpSocket)
                ' The request is logged under WriteNetworkTcpSocket_In before Request is called.
                myLogger.XmlLog("WriteNetworkTcpSocket_In", req)
                ' 実行
                res = m_Req.Request("AppReqSetDeviceInfoDetail", timeout_second, timeout_millisecond, req)
                ' The reply is logged and then stored, so a logging failure leaves the earlier
                ' m_Response in place.
                myLogger.XmlLog("WriteNetworkTcpSocket_Out", res)
                ' 処理応答の保存
                Me.m_Response = res
                ' As in every function that traces, the success trace runs only for an
                ' acknowledgement. True is returned only after it.
                If (Utility.CMessageUtility.IsAck(res, Me.m_MessageNamespace)) Then
                    ' 処理の成功

                    ' sdkTrace
                    log("WriteNetworkTcpSocket", True)
                Else
                    ' 処理の失敗
                    Try
                        ' 応答エラーコードの記録
                        Me.m_Fault = Utility.CMessageUtility.GetFault(res, Me.m_MessageNamespace)
                        ' GetOpenApiError follows the m_Fault assignment. Both are guarded so that
                        ' the failure trace and the False return always follow a rejected socket
                        ' write.
                        GetOpenApiError()
                    Catch e As Exception
                        ' errorだけど無視
                    End Try

                    ' sdkTrace
                    log("WriteNetworkTcpSocket", False)

                    ' 失敗の返却
                    Return (False)
                End If

                ' 成功
                Return (True)
            Catch e As Exception

                ' sdkTrace
                log("WriteNetworkTcpSocket", False)

                ' 失敗
                Return (False)
            End Try
        End Function

    End Class
End Namespace
