' Pushes individual sections of the target device's network settings to the device over the
' OpenAPI request channel, one section per public function. Each function follows the same path. A
' CMessageUtility helper turns m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting into an
' XML fragment in m_MessageNamespace. That fragment is wrapped in a set request carrying m_AuthKey
' and m_LockKey, logged, and sent through m_Req. The reply is stored in m_Response and checked
' with IsAck. A non-acknowledge reply is parsed into m_Fault and reported through GetOpenApiError.
' Every function reports the outcome only as a Boolean and through the shared m_Response and
' m_Fault fields, so callers read those fields after the call rather than catching exceptions.
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataConvert
Imports DRADEVIO.bt.psa.v4.SdkLibV65
Imports DRADEVIO.bt.psa.v4.CardPluginLibrary
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.SdkLibV65.Logger
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.Data.Rom4OpenApi
Imports DRADEVIO.bt.psa.v4.Data.OpenApi
Imports DRADEVIO.bt.psa.v4.Data.CardAuthentication


Namespace SdkLibV65.ComSequence
Partial Public MustInherit Class CSdkSequence

    ''' <summary>
    ''' Request channel shared by every function in this file; each call passes the request name,
    ''' two zero paging values and the XML text, and takes back the reply XML as a string. The
    ''' attribute marks this protected member as not CLS-compliant, so the class can still be
    ''' exposed to CLS languages without a compliance warning for this field.
    ''' </summary>
    <System.CLSCompliant(False)>
    Protected m_Req As DRADEVIO.OpenAPISDK.BaseLayer.AppRequest.AppRequest


#Region "①．デバイス情報設定"
    ''' <summary>
    ''' ５．[デバイス情報設定]-[通信環境]-[通信(PNABO)]設定
    ''' </summary>
    Public Function WriteNetworkMailReceive() As Boolean

        '存在しないページ数

        Dim maxPageNumber As Integer = 0
        'デフォルト件数
        Dim defaultcount As Integer = 0

        '結果格納領域
        Dim netReqNode As String
        ' Holds the complete request envelope, which embeds the authentication key and lock key as
        ' plain text; the log call below is the only place it is written out.
        Dim request As String
        ' Raw reply text; it is copied into m_Response before the acknowledge check, so callers
        ' can inspect it even when the function returns False.
        Dim retXml As String

        ' Any exception from building the fragment, sending, or parsing the reply lands in the
        ' outer Catch, which logs a failure and returns False; no exception reaches the caller.
        ' The two zeros passed to Request are the same for every function in this file.
        Try

            '引数.デバイス情報の設定内容のうち、設定すべき内容を取得する
            netReqNode = CMessageUtility.GetDeviceNetworkSetting_MailReceive(
                                            m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting,
                                            m_MessageNamespace)

            '要求メッセージを作成する
            request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>MailReceive</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><MailReceive>{2}</MailReceive></AppReqSetDeviceInfoDetail>",
                   m_AuthKey,
                   m_LockKey,
                   netReqNode)

            'ログ出力（Key情報マスク）
            myLogger.XmlLog("WriteNetworkMailReceive_In", request)

            'OpenAPI送信
            retXml = m_Req.Request("AppReqSetDeviceInfoDetail", maxPageNumber, defaultcount, request)

            'ログ出力
            myLogger.XmlLog("WriteNetworkMailReceive_Out", retXml)

            'レスポンス更新
            m_Response = retXml


            'acknowledge以外場合
            If CMessageUtility.IsAck(retXml, m_MessageNamespace) Then
            Else
                'エラー情報取得
                Try

                    ' If GetFault throws, the assignment never happens and m_Fault keeps whatever
                    ' an earlier call left there. The surrounding Try discards that exception, so
                    ' the function still reaches the failure log below and returns False instead
                    ' of dropping into the outer Catch.
                    m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)

                    'OpenApiエラーログ出力処理
                    GetOpenApiError()

                Catch ex As Exception

                End Try

                'Logger
                log("WriteNetworkMailReceive", False)
                ' A reply that IsAck does not accept gives False even though the request reached
                ' the device; m_Response still holds that reply.
                Return False
            End If

            'Logger
            log("WriteNetworkMailReceive", True)
            ' True means only that IsAck accepted the reply text; the device's settings are not
            ' read back to confirm the change.
            Return True

        Catch ex As Exception

            'Logger
            log("WriteNetworkMailReceive", False)
            ' The state of m_Response depends on where the exception happened. If Request itself
            ' threw, m_Response still holds the reply from the previous call. If IsAck threw,
            ' m_Response already holds this call's reply.
            Return False

        End Try

    End Function
    ''' <summary>
    ''' ５．[デバイス情報設定]-[通信環境]-[通信(SMTP受信)]設定
    ''' </summary>
    Public Function WriteNetworkMailReceiveSmtp() As Boolean

        '存在しないページ数

        Dim maxPageNumber As Integer = 0
        'デフォルト件数
        Dim defaultcount As Integer = 0

        '結果格納領域
        Dim netReqNode As String
        ' Unlike the MailReceive request, this envelope places the helper's fragment directly
        ' after LockKey, with no element wrapped around it.
        Dim request As String
        ' Reply text, later shared through m_Response.
        Dim retXml As String

        ' Same failure handling as the other functions: any exception ends in a failure log and
        ' False.
        Try

            '引数.デバイス情報の設定内容のうち、設定すべき内容を取得する
            netReqNode = CMessageUtility.GetDeviceNetworkSetting_MailReceiveSmtp(
                                            m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting,
                                            m_MessageNamespace)

            '要求メッセージを作成する
            request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>MailReceiveSmtp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                   m_AuthKey,
                   m_LockKey,
                   netReqNode)

            'ログ出力（Key情報マスク）
            myLogger.XmlLog("WriteNetworkMailReceiveSmtp_In", request)

            'OpenAPI送信
            retXml = m_Req.Request("AppReqSetDeviceInfoDetail", maxPageNumber, defaultcount, request)

            'ログ出力
            myLogger.XmlLog("WriteNetworkMailReceiveSmtp_Out", retXml)

            'レスポンス更新
            m_Response = retXml


            'acknowledge以外場合
            If CMessageUtility.IsAck(retXml, m_MessageNamespace) Then
            Else
                'エラー情報取得
                Try

                    ' The inner Try lets a reply whose fault part cannot be read still end with a
                    ' logged False, leaving the earlier m_Fault in place.
                    m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)

                    'OpenApiエラーログ出力処理
                    GetOpenApiError()

                Catch ex As Exception

                End Try

                'Logger
                log("WriteNetworkMailReceive", False)
                ' The log entries for this function use the name WriteNetworkMailReceive, so in
                ' the log they share a name with the MailReceive function; only the XmlLog tags
                ' ending in Smtp_In and Smtp_Out tell them apart.
                Return False
            End If

            'Logger
            log("WriteNetworkMailReceive", True)
            ' Success is logged under the same shared name before returning True.
            Return True

        Catch ex As Exception

            'Logger
            log("WriteNetworkMailReceive", False)
            ' Exception path: failure is logged under the shared name and False is returned.
            Return False

        End Try

    End Function
    ''' <summary>
    ''' ５．[デバイス情報設定]-[通信環境]-[通信(メール送信)]設定
    ''' </summary>
    Public Function WriteNetworkMailSend() As Boolean

        '存在しないページ数
        Dim maxPageNumber As Integer = 0
        'デフォルト件数
        Dim defaultcount As Integer = 0

        '結果格納領域
        Dim netReqNode As String
        ' The request item is MailSend, and the fragment is inserted unwrapped after LockKey.
        Dim request As String
        ' Reply text, stored in m_Response once Request returns.
        Dim retXml As String

        ' Every outcome of this function passes through one of three log-and-return pairs:
        ' acknowledged, fault reply, or exception.
        Try

            '引数.デバイス情報の設定内容のうち、設定すべき内容を取得する
            netReqNode = CMessageUtility.GetDeviceNetworkSetting_MailSend(
                                            m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting,
                                            m_MessageNamespace)

            '要求メッセージを作成する
            request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>MailSend</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                   m_AuthKey,
                   m_LockKey,
                   netReqNode)

            'ログ出力（Key情報マスク）
            myLogger.XmlLog("WriteNetworkMailSend_In", request)

            'OpenAPI送信
            retXml = m_Req.Request("AppReqSetDeviceInfoDetail", maxPageNumber, defaultcount, request)

            'ログ出力
            myLogger.XmlLog("WriteNetworkMailSend_Out", retXml)

            'レスポンス更新
            m_Response = retXml


            'acknowledge以外場合
            If CMessageUtility.IsAck(retXml, m_MessageNamespace) Then
            Else
                'エラー情報取得
                Try

                    ' A fault read here is reported through GetOpenApiError, which runs only after
                    ' m_Fault has been assigned in this step.
                    m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)

                    'OpenApiエラーログ出力処理
                    GetOpenApiError()

                Catch ex As Exception

                End Try

                'Logger
                log("WriteNetworkMailSend", False)
                ' Fault reply path: logged as a failure, returns False.
                Return False
            End If

            'Logger
            log("WriteNetworkMailSend", True)
            ' Acknowledged path: logged as a success, returns True.
            Return True

        Catch ex As Exception

            'Logger
            log("WriteNetworkMailSend", False)
            ' Exception path: m_Fault is not touched here, so it may still hold a fault from an
            ' earlier call.
            Return False

        End Try

    End Function
    ''' <summary>
    ''' ５．[デバイス情報設定]-[通信環境]-[IP通信]設定
    ''' </summary>
    Public Function WriteNetworkSetting_NetworkFax() As Boolean

        '存在しないページ数
        Dim maxPageNumber As Integer = 0
        'デフォルト件数
        Dim defaultcount As Integer = 0

        '結果格納領域
        Dim netReqNode As String
        ' The request item is NetworkFax. The fragment comes from the same NetworkSetting object
        ' as the mail sections, and a different helper selects what goes into it.
        Dim request As String
        ' Reply text, stored in m_Response.
        Dim retXml As String

        ' Neither the success, fault nor exception path of this function calls log; the outcome is
        ' visible only through the return value, m_Response and m_Fault.
        Try

            '引数.デバイス情報の設定内容のうち、設定すべき内容を取得する
            netReqNode = CMessageUtility.GetDeviceNetworkSetting_NetworkFax(
                                            m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting,
                                            m_MessageNamespace)

            '要求メッセージを作成する
            request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>NetworkFax</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                   m_AuthKey,
                   m_LockKey,
                   netReqNode)

            'ログ出力（Key情報マスク）
            myLogger.XmlLog("WriteNetworkSetting_NetworkFax_In", request)

            'OpenAPI送信
            retXml = m_Req.Request("AppReqSetDeviceInfoDetail", maxPageNumber, defaultcount, request)

            'ログ出力
            myLogger.XmlLog("WriteNetworkSetting_NetworkFax_Out", retXml)

            'レスポンス更新
            m_Response = retXml


            'acknowledge以外場合
            If CMessageUtility.IsAck(retXml, m_MessageNamespace) Then
                ' Returns straight from the acknowledge branch, so nothing after the If block runs
                ' on success.
                Return True
            Else
                'エラー情報取得
                Try

                    ' Fault parsing and reporting are guarded as in the other functions, and any
                    ' exception from them is discarded.
                    m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)

                    'OpenApiエラーログ出力処理
                    GetOpenApiError()

                Catch ex As Exception

                End Try

                ' Fault reply: returns False without a log entry.
                Return False
            End If


        Catch ex As Exception

            ' Exception path: returns False without a log entry, and m_Fault keeps its earlier
            ' value.
            Return False
        End Try

    End Function
    ''' <summary>
    ''' ６．[デバイス情報設定]-[通信環境]-[時刻サーバ(NTP)]設定
    ''' </summary>
    Public Function WriteNetworkNtp() As Boolean

        '存在しないページ数
        Dim maxPageNumber As Integer = 0
        'デフォルト件数
        Dim defaultcount As Integer = 0

        '結果格納領域
        Dim netReqNode As String
        ' The request item is Ntp; the helper's fragment is inserted unwrapped after LockKey.
        Dim request As String
        ' Reply text, stored in m_Response.
        Dim retXml As String

        ' Same three-way outcome as the mail functions: acknowledged, fault reply, or exception,
        ' each logged under WriteNetworkNtp.
        Try

            '引数.デバイス情報の設定内容のうち、設定すべき内容を取得する
            netReqNode = CMessageUtility.GetDeviceNetworkSetting_Ntp(
                                            m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting,
                                            m_MessageNamespace)

            '要求メッセージを作成する
            request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ntp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                   m_AuthKey,
                   m_LockKey,
                   netReqNode)

            'ログ出力（Key情報マスク）
            myLogger.XmlLog("WriteNetworkNtp_In", request)

            'OpenAPI送信
            retXml = m_Req.Request("AppReqSetDeviceInfoDetail", maxPageNumber, defaultcount, request)

            'ログ出力
            myLogger.XmlLog("WriteNetworkNtp_Out", retXml)

            'レスポンス更新
            m_Response = retXml


            'acknowledge以外場合
            If CMessageUtility.IsAck(retXml, m_MessageNamespace) Then
            Else
                'エラー情報取得
                Try

                    ' The fault is stored before GetOpenApiError runs, because that routine
                    ' reports whatever m_Fault holds.
                    m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)

                    'OpenApiエラーログ出力処理
                    GetOpenApiError()

                Catch ex As Exception

                End Try

                'Logger
                log("WriteNetworkNtp", False)
                ' Non-acknowledge reply: failure logged, False returned.
                Return False
            End If

            'Logger
            log("WriteNetworkNtp", True)
            ' Acknowledged: success logged, True returned.
            Return True

        Catch ex As Exception

            'Logger
            log("WriteNetworkNtp", False)
            ' Exception from any step, including the helper that builds the fragment: failure
            ' logged, False returned.
            Return False

        End Try

    End Function
    ''' <summary>
    ''' ５．[デバイス情報設定]-[外部接続設定]-[OpenApi]設定
    ''' </summary>
    Public Function WriteNetworkOpenApi() As Boolean

        '存在しないページ数
        Dim maxPageNumber As Integer = 0
        'デフォルト件数
        Dim defaultcount As Integer = 0

        '結果格納領域
        Dim netReqNode As String
        ' The request item is OpenApi. Its settings still come from the NetworkSetting object,
        ' although its description names a different settings area.
        Dim request As String
        ' Reply text, stored in m_Response.
        Dim retXml As String

        ' Same failure handling: no exception escapes, and the Boolean result is the only direct
        ' outcome.
        Try

            '引数.デバイス情報の設定内容のうち、設定すべき内容を取得する
            netReqNode = CMessageUtility.GetDeviceNetworkSetting_OpenApi(
                                            m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting,
                                            m_MessageNamespace)

            '要求メッセージを作成する
            request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>OpenApi</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                   m_AuthKey,
                   m_LockKey,
                   netReqNode)

            'ログ出力（Key情報マスク）
            myLogger.XmlLog("WriteNetworkOpenApi_In", request)

            'OpenAPI送信
            retXml = m_Req.Request("AppReqSetDeviceInfoDetail", maxPageNumber, defaultcount, request)

            'ログ出力
            myLogger.XmlLog("WriteNetworkOpenApi_Out", retXml)

            'レスポンス更新
            m_Response = retXml


            'acknowledge以外場合
            If CMessageUtility.IsAck(retXml, m_MessageNamespace) Then
            Else
                'エラー情報取得
                Try

                    ' A fault body that cannot be parsed is ignored here; the function still
                    ' returns False.
                    m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)

                    'OpenApiエラーログ出力処理
                    GetOpenApiError()

                Catch ex As Exception

                End Try

                'Logger
                log("WriteNetworkOpenApi", False)
                ' Fault reply path, logged under WriteNetworkOpenApi.
                Return False
            End If

            'Logger
            log("WriteNetworkOpenApi", True)
            ' Acknowledged path, logged under WriteNetworkOpenApi.
            Return True

        Catch ex As Exception

            'Logger
            log("WriteNetworkOpenApi", False)
            ' Exception path, logged under WriteNetworkOpenApi.
            Return False

        End Try

    End Function
    ''' <summary>
    ''' Rawポート番号設定
    ''' </summary>
    Public Function WriteNetworkRawPort() As Boolean

        '存在しないページ数

        Dim maxPageNumber As Integer = 0

        'デフォルト件数
        Dim defaultcount As Integer = 0

        '結果格納領域
        Dim netReqNode As String
        ' The helper's fragment goes inside RawPort and PortInfoList elements that this function
        ' adds itself, so the fragment supplies only the list entries.
        Dim request As String
        ' Reply text, stored in m_Response.
        Dim retXml As String

        ' From this function on, success is logged inside the acknowledge branch, and the shared
        ' Return True comes after the If block.
        Try

            '引数.デバイス情報の設定内容のうち、設定すべき内容を取得する
            netReqNode = CMessageUtility.GetDeviceNetworkSetting_RawPort(
                                            m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting,
                                            m_MessageNamespace)

            '要求メッセージを作成する
            request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>RawPort</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><RawPort><PortInfoList>{2}</PortInfoList></RawPort></AppReqSetDeviceInfoDetail>",
                   m_AuthKey,
                   m_LockKey,
                   netReqNode)

            'ログ出力（Key情報マスク）
            myLogger.XmlLog("WriteNetworkRawPort_In", request)

            'OpenAPI送信
            retXml = m_Req.Request("AppReqSetDeviceInfoDetail", maxPageNumber, defaultcount, request)

            'ログ出力
            myLogger.XmlLog("WriteNetworkRawPort_Out", retXml)

            'レスポンス更新
            m_Response = retXml


            'acknowledge以外場合
            If CMessageUtility.IsAck(retXml, m_MessageNamespace) Then
                ' The success log runs before control falls through the End If to Return True.
                log("WriteNetworkRawPort", True)
            Else
                'エラー情報取得
                Try

                    ' Fault read and reporting as in the other functions; if GetFault throws,
                    ' m_Fault keeps its earlier value.
                    m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)

                    'OpenApiエラーログ出力処理
                    GetOpenApiError()

                Catch ex As Exception

                End Try

                'Logger
                log("WriteNetworkRawPort", False)
                ' Early return, so the Return True below is reached only from the acknowledge
                ' branch.
                Return False

            End If

            ' Reached only after the acknowledge branch has logged success.
            Return True

        Catch ex As Exception

            'Logger
            log("WriteNetworkRawPort", False)
            ' Exception path, logged as a failure.
            Return False

        End Try

    End Function
    ''' <summary>
    ''' ロケーションサービス設定
    ''' </summary>
    Public Function WriteNetworkSlp() As Boolean

        '存在しないページ数

        Dim maxPageNumber As Integer = 0
        'デフォルト件数
        Dim defaultcount As Integer = 0

        '結果格納領域
        Dim netReqNode As String
        ' The request item is Slp; the fragment is inserted unwrapped after LockKey.
        Dim request As String
        ' Reply text, stored in m_Response.
        Dim retXml As String

        ' Any exception from the helper, the send or the acknowledge check ends in the Catch
        ' below.
        Try

            '引数.デバイス情報の設定内容のうち、設定すべき内容を取得する
            netReqNode = CMessageUtility.GetDeviceNetworkSetting_Slp(
                                            m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting,
                                            m_MessageNamespace)

            '要求メッセージを作成する
            request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Slp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                   m_AuthKey,
                   m_LockKey,
                   netReqNode)

            'ログ出力（Key情報マスク）
            myLogger.XmlLog("WriteNetworkSlp_In", request)

            'OpenAPI送信
            retXml = m_Req.Request("AppReqSetDeviceInfoDetail", maxPageNumber, defaultcount, request)

            'ログ出力
            myLogger.XmlLog("WriteNetworkSlp_Out", retXml)

            'レスポンス更新
            m_Response = retXml


            'acknowledge以外場合
            If CMessageUtility.IsAck(retXml, m_MessageNamespace) Then
                ' Success is logged here, and control then falls through to Return True.
                log("WriteNetworkSlp", True)
            Else
                'エラー情報取得
                Try

                    ' Exceptions while reading or reporting the fault are discarded.
                    m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)

                    'OpenApiエラーログ出力処理
                    GetOpenApiError()

                Catch ex As Exception

                End Try

                'Logger
                log("WriteNetworkSlp", False)
                ' Fault reply: False after a failure log.
                Return False

            End If

            ' Only the acknowledge branch reaches this line.
            Return True

        Catch ex As Exception

            'Logger
            log("WriteNetworkSlp", False)
            ' Exception path: failure logged, False returned.
            Return False

        End Try


    End Function
    ''' <summary>
    '''SMIME設定
    ''' </summary>
    Public Function WriteNetworkSmime() As Boolean

        '存在しないページ数
        Dim maxPageNumber As Integer = 0
        'デフォルト件数
        Dim defaultcount As Integer = 0

        '結果格納領域
        Dim netReqNode As String
        ' The request item is Smime; the fragment is inserted unwrapped after LockKey.
        Dim request As String
        ' Reply text, stored in m_Response.
        Dim retXml As String

        ' Unlike most functions here, the helper also receives the IsPkiMode flag from
        ' PermanentSetting.Security, so the same NetworkSetting can yield different fragments
        ' depending on that flag. A missing PermanentSetting or Security object throws here and
        ' ends in the Catch.
        Try

            '引数.デバイス情報の設定内容のうち、設定すべき内容を取得する
            netReqNode = CMessageUtility.GetDeviceNetworkSetting_Smime(
                                            m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting,
                                            m_MessageNamespace,m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode)

            '要求メッセージを作成する
            request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Smime</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                   m_AuthKey,
                   m_LockKey,
                   netReqNode)

            'ログ出力（Key情報マスク）
            myLogger.XmlLog("WriteNetworkSmime_In", request)

            'OpenAPI送信
            retXml = m_Req.Request("AppReqSetDeviceInfoDetail", maxPageNumber, defaultcount, request)

            'ログ出力
            myLogger.XmlLog("WriteNetworkSmime_Out", retXml)

            'レスポンス更新
            m_Response = retXml


            'acknowledge以外場合
            If CMessageUtility.IsAck(retXml, m_MessageNamespace) Then
                ' Success log; control continues to Return True after the If block.
                log("WriteNetworkSmime", True)
            Else
                'エラー情報取得
                Try

                    ' The fault is stored for GetOpenApiError, and any exception is discarded.
                    m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)

                    'OpenApiエラーログ出力処理
                    GetOpenApiError()

                Catch ex As Exception

                End Try

                'Logger
                log("WriteNetworkSmime", False)
                ' Fault reply: returns False.
                Return False

            End If

            ' Reached only through the acknowledge branch.
            Return True

        Catch ex As Exception

            'Logger
            log("WriteNetworkSmime", False)
            ' Exception path, logged as a failure.
            Return False

        End Try


    End Function

    ''' <summary>
    '''SNMP設定
    ''' </summary>
    Public Function WriteNetworkSnmpSetting() As Boolean

        '存在しないページ数
        Dim maxPageNumber As Integer = 0
        'デフォルト件数
        Dim defaultcount As Integer = 0

        '結果格納領域
        Dim netReqNode As String
        ' The fragment is wrapped in an Snmp element that this function adds.
        Dim request As String
        ' Reply text, stored in m_Response.
        Dim retXml As String

        ' The helper's third argument is the result of Security.IsSerurityLevelHigh(), evaluated
        ' once when this call is made, so the fragment depends on the security level at that
        ' moment.
        Try

            '引数.デバイス情報の設定内容のうち、設定すべき内容を取得する
            netReqNode = CMessageUtility.GetDeviceNetworkSetting_Snmp(
                                            m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting,
                                            m_MessageNamespace,
                                            m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh())

            '要求メッセージを作成する
            request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Snmp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Snmp>{2}</Snmp></AppReqSetDeviceInfoDetail>",
                   m_AuthKey,
                   m_LockKey,
                   netReqNode)

            'ログ出力（Key情報マスク）
            myLogger.XmlLog("WriteNetworkSnmpSetting_In", request)

            'OpenAPI送信
            retXml = m_Req.Request("AppReqSetDeviceInfoDetail", maxPageNumber, defaultcount, request)

            'ログ出力
            myLogger.XmlLog("WriteNetworkSnmpSetting_Out", retXml)

            'レスポンス更新
            m_Response = retXml


            'acknowledge以外場合
            If CMessageUtility.IsAck(retXml, m_MessageNamespace) Then
                ' Success log, then fall-through to Return True.
                log("WriteNetworkSnmpSetting", True)
            Else
                'エラー情報取得
                Try

                    ' An unreadable fault body leaves m_Fault unchanged, and the function still
                    ' returns False.
                    m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)

                    'OpenApiエラーログ出力処理
                    GetOpenApiError()

                Catch ex As Exception

                End Try

                'Logger
                log("WriteNetworkSnmpSetting", False)
                ' Fault reply: returns False.
                Return False

            End If

            ' Only the acknowledge branch reaches this line.
            Return True

        Catch ex As Exception

            'Logger
            log("WriteNetworkSnmpSetting", False)
            ' Exception path, logged as a failure.
            Return False

        End Try

    End Function

    ''' <summary>
    '''TCP/IP汎用設定
    ''' </summary>
    Public Function WriteNetworkTcpipGeneral() As Boolean

        '存在しないページ数
        Dim maxPageNumber As Integer = 0
        'デフォルト件数
        Dim defaultcount As Integer = 0

        '結果格納領域
        Dim netReqNode As String
        ' The fragment is wrapped in a TcpipGeneral element that this function adds.
        Dim request As String
        ' Reply text, stored in m_Response.
        Dim retXml As String

        ' The helper also receives the result of Copy() on DeviceDataB02's NetworkSetting as a
        ' third argument, and a missing DeviceDataB02 throws here and ends in the Catch. The
        ' IPSecPolicy variant below passes that NetworkSetting object without Copy().
        Try

            '引数.デバイス情報の設定内容のうち、設定すべき内容を取得する
            netReqNode = CMessageUtility.GetDeviceNetworkSetting_TcpipGeneral(
                                            m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting,
                                            m_MessageNamespace,
                                            m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Copy())

            '要求メッセージを作成する
            request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>TcpipGeneral</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><TcpipGeneral>{2}</TcpipGeneral></AppReqSetDeviceInfoDetail>",
                   m_AuthKey,
                   m_LockKey,
                   netReqNode)

            'ログ出力（Key情報マスク）
            myLogger.XmlLog("WriteNetworkTcpipGeneral_In", request)

            'OpenAPI送信
            retXml = m_Req.Request("AppReqSetDeviceInfoDetail", maxPageNumber, defaultcount, request)

            'ログ出力
            myLogger.XmlLog("WriteNetworkTcpipGeneral_Out", retXml)

            'レスポンス更新
            m_Response = retXml


            'acknowledge以外場合
            If CMessageUtility.IsAck(retXml, m_MessageNamespace) Then
                ' Success log, then fall-through to Return True.
                log("WriteNetworkTcpipGeneral", True)
            Else
                'エラー情報取得
                Try

                    ' Fault read and reporting, with any exception discarded.
                    m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)

                    'OpenApiエラーログ出力処理
                    GetOpenApiError()

                Catch ex As Exception

                End Try

                'Logger
                log("WriteNetworkTcpipGeneral", False)
                ' Fault reply: returns False.
                Return False

            End If

            ' Only the acknowledge branch reaches this line.
            Return True

        Catch ex As Exception

            'Logger
            log("WriteNetworkTcpipGeneral", False)
            ' Exception path, logged as a failure.
            Return False

        End Try

    End Function

    ''' <summary>
    '''TCP/IP汎用設定　IPSecPolicy統合版
    ''' </summary>
    Public Function WriteNetworkTcpipGeneral_IPSecPolicy() As Boolean

        '存在しないページ数
        Dim maxPageNumber As Integer = 0
        'デフォルト件数
        Dim defaultcount As Integer = 0

        '結果格納領域
        Dim netReqNode As String
        ' The envelope, request item and wrapping element are the same as in
        ' WriteNetworkTcpipGeneral; only the helper that builds the fragment differs.
        Dim request As String
        ' Reply text, stored in m_Response.
        Dim retXml As String

        ' The XmlLog tags and log names below match those of WriteNetworkTcpipGeneral, so in the
        ' log the two functions can be told apart only by the request content.
        Try
            '引数.デバイス情報の設定内容のうち、設定すべき内容を取得する
            netReqNode = CMessageUtility.GetDeviceNetworkSetting_TcpipGeneral_IPSecPolicy(
                                            m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting,
                                            m_MessageNamespace,
                                            m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

            '要求メッセージを作成する
            request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>TcpipGeneral</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><TcpipGeneral>{2}</TcpipGeneral></AppReqSetDeviceInfoDetail>",
                   m_AuthKey,
                   m_LockKey,
                   netReqNode)

            'ログ出力（Key情報マスク）
            myLogger.XmlLog("WriteNetworkTcpipGeneral_In", request)

            'OpenAPI送信
            retXml = m_Req.Request("AppReqSetDeviceInfoDetail", maxPageNumber, defaultcount, request)

            'ログ出力
            myLogger.XmlLog("WriteNetworkTcpipGeneral_Out", retXml)

            'レスポンス更新
            m_Response = retXml


            'acknowledge以外場合
            If CMessageUtility.IsAck(retXml, m_MessageNamespace) Then
                ' Success is logged under WriteNetworkTcpipGeneral.
                log("WriteNetworkTcpipGeneral", True)
            Else
                'エラー情報取得
                Try

                    ' Fault read and reporting, with any exception discarded.
                    m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)

                    'OpenApiエラーログ出力処理
                    GetOpenApiError()

                Catch ex As Exception

                End Try

                'Logger
                log("WriteNetworkTcpipGeneral", False)
                ' Fault reply: failure logged under WriteNetworkTcpipGeneral, returns False.
                Return False

            End If

            ' Only the acknowledge branch reaches this line.
            Return True

        Catch ex As Exception

            'Logger
            log("WriteNetworkTcpipGeneral", False)
            ' Exception path, logged under WriteNetworkTcpipGeneral.
            Return False

        End Try

    End Function

    ''' <summary>
    '''TCP/IPソケットサービス設定
    ''' </summary>
    Public Function WriteNetworkTcpSocket() As Boolean

        '存在しないページ数
        Dim maxPageNumber As Integer = 0
        'デフォルト件数
        Dim defaultcount As Integer = 0

        '結果格納領域
        Dim netReqNode As String
        ' The request item is TcpSocket; the fragment is inserted unwrapped after LockKey.
        Dim request As String
        ' Reply text, stored in m_Response.
        Dim retXml As String

        ' Same three-way outcome as the other functions.
        Try

            '引数.デバイス情報の設定内容のうち、設定すべき内容を取得する
            netReqNode = CMessageUtility.GetDeviceNetworkSetting_TcpSocket(
                                            m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting,
                                            m_MessageNamespace)

            '要求メッセージを作成する
            request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>TcpSocket</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                   m_AuthKey,
                   m_LockKey,
                   netReqNode)

            'ログ出力（Key情報マスク）
            myLogger.XmlLog("WriteNetworkTcpSocket_In", request)

            'OpenAPI送信
            retXml = m_Req.Request("AppReqSetDeviceInfoDetail", maxPageNumber, defaultcount, request)

            'ログ出力
            myLogger.XmlLog("WriteNetworkTcpSocket_Out", retXml)

            'レスポンス更新
            m_Response = retXml


            'acknowledge以外場合
            If CMessageUtility.IsAck(retXml, m_MessageNamespace) Then
                ' Success log, then fall-through to Return True.
                log("WriteNetworkTcpSocket", True)
            Else
                'エラー情報取得
                Try

                    ' Fault read and reporting, with any exception discarded.
                    m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)

                    'OpenApiエラーログ出力処理
                    GetOpenApiError()

                Catch ex As Exception

                End Try

                'Logger
                log("WriteNetworkTcpSocket", False)
                ' Fault reply: returns False.
                Return False

            End If

            ' Only the acknowledge branch reaches this line.
            Return True

        Catch ex As Exception

            'Logger
            log("WriteNetworkTcpSocket", False)
            ' Exception path, logged as a failure.
            Return False

        End Try

    End Function

    ''' <summary>
    '''Web設定
    ''' </summary>
    Public Function WriteNetworkWebService() As Boolean

        '存在しないページ数
        Dim maxPageNumber As Integer = 0
        'デフォルト件数
        Dim defaultcount As Integer = 0

        '結果格納領域
        Dim netReqNode As String
        ' The request item is WebService; the fragment is inserted unwrapped after LockKey.
        Dim request As String
        ' Reply text, stored in m_Response.
        Dim retXml As String

        ' Same failure handling: the Boolean result and the shared fields are the only outcome.
        Try

            '引数.デバイス情報の設定内容のうち、設定すべき内容を取得する
            netReqNode = CMessageUtility.GetDeviceNetworkSetting_WebService(
                                            m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting,
                                            m_MessageNamespace)

            '要求メッセージを作成する
            request = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>WebService</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>",
                   m_AuthKey,
                   m_LockKey,
                   netReqNode)

            'ログ出力（Key情報マスク）
            myLogger.XmlLog("WriteNetworkWebService_In", request)

            'OpenAPI送信
            retXml = m_Req.Request("AppReqSetDeviceInfoDetail", maxPageNumber, defaultcount, request)

            'ログ出力
            myLogger.XmlLog("WriteNetworkWebService_Out", retXml)

            'レスポンス更新
            m_Response = retXml


            'acknowledge以外場合
            If CMessageUtility.IsAck(retXml, m_MessageNamespace) Then
                ' Success log, then fall-through to Return True.
                log("WriteNetworkWebService", True)
            Else
                'エラー情報取得
                Try

                    ' Fault read and reporting, with any exception discarded.
                    m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)

                    'OpenApiエラーログ出力処理
                    GetOpenApiError()

                Catch ex As Exception

                End Try

                'Logger
                log("WriteNetworkWebService", False)
                ' Fault reply: returns False.
                Return False

            End If

            ' Only the acknowledge branch reaches this line.
            Return True

        Catch ex As Exception

            'Logger
            log("WriteNetworkWebService", False)
            ' Exception path, logged as a failure.
            Return False

        End Try

    End Function


    ''' <summary>
    '''SingleSignOnService設定
    ''' </summary>
    Public Function WriteNetworkSingleSignOnService() As Boolean

        '存在しないページ数
        Dim maxPageNumber As Integer = 0
        'デフォルト件数
        Dim defaultcount As Integer = 0

        '結果格納領域
        Dim netReqNode As String
        ' This is the only function here that uses the AppReqSetDevicePermanentSetting envelope
        ' instead of AppReqSetDeviceInfoDetail, although its fragment is still built from
        ' NetworkSetting.
        Dim request As String
        ' Reply text, stored in m_Response.
        Dim retXml As String

        ' The request name passed to m_Req.Request below must match the root element of this
        ' envelope, so both say AppReqSetDevicePermanentSetting.
        Try

            '引数.デバイス情報の設定内容のうち、設定すべき内容を取得する
            netReqNode = CMessageUtility.GetDeviceNetworkSetting_SingleSignOnService(
                                            m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting,
                                            m_MessageNamespace)

            '要求メッセージを作成する
            request = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>SingleSignOnService</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>",
                   m_AuthKey,
                   m_LockKey,
                   netReqNode)

            'ログ出力（Key情報マスク）
            myLogger.XmlLog("WriteNetworkSingleSignOnService_In", request)

            'OpenAPI送信
            retXml = m_Req.Request("AppReqSetDevicePermanentSetting", maxPageNumber, defaultcount, request)

            'ログ出力
            myLogger.XmlLog("WriteNetworkSingleSignOnService_Out", retXml)

            'レスポンス更新
            m_Response = retXml


            'acknowledge以外場合
            If CMessageUtility.IsAck(retXml, m_MessageNamespace) Then
                ' Success log, then fall-through to Return True.
                log("WriteNetworkSingleSignOnService", True)
            Else
                'エラー情報取得

                m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)

                'OpenApiエラーログ出力処理
                GetOpenApiError()

                'Logger
                log("WriteNetworkSingleSignOnService", False)
                ' Here GetFault and GetOpenApiError have no inner Try. If either throws, control
                ' jumps to the outer Catch, which logs the failure instead of the log call just
                ' above; the result is still False.
                Return False

            End If

            ' Only the acknowledge branch reaches this line.
            Return True

        Catch ex As Exception

            'Logger
            log("WriteNetworkSingleSignOnService", False)
            ' Also reached when reading or reporting the fault fails, so one failure log is
            ' written in either case.
            Return False

        End Try

    End Function

#End Region


End Class
End Namespace
