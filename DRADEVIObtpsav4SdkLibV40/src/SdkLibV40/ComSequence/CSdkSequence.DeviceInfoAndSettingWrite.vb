Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.ErrorProcess
Imports System.Text.RegularExpressions

#If SDKLIBV401 Then
Imports DRADEVIO.bt.psa.v4.SdkLibV401.Executor
Imports DRADEVIO.bt.psa.v4.SdkLibV401.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV401.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Namespace SdkLibV401.ComSequence
#Else
Imports DRADEVIO.bt.psa.v4.SdkLibV40.Executor
Imports DRADEVIO.bt.psa.v4.SdkLibV40.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV40.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Namespace SdkLibV40.ComSequence
#End If
Partial Public MustInherit Class CSdkSequence

#Region " デバイス情報 "
#End Region

#Region "Member Variables"

#End Region

#Region "共通メソッド"
    ''' <summary>
    ''' ログ出力用に認証キー・ロックキーを伏せる
    ''' </summary>
    Private Shared Function MaskKeysForLog(ByVal xml As String) As String
        ' Nothing is handed back unchanged, so the logger receives Nothing instead of an
        ' exception.
        If xml Is Nothing Then
            Return xml
        End If
        ' Replaces the text of every AuthKey and LockKey element with four asterisks, wherever the
        ' element sits in the message. The \1 backreference makes the closing tag match the
        ' opening one. For example, "<LockKey>abc</LockKey>" becomes "<LockKey>****</LockKey>",
        ' and an empty key is shown as **** as well. The pattern only matches key text that
        ' contains no "<".
        Return Regex.Replace(xml, "<(AuthKey|LockKey)>[^<]*</\1>", "<$1>****</$1>")
    End Function

    ''' <summary>
    ''' Inform「機能情報を取得する」
    ''' </summary>
    ''' <returns>成功／失敗</returns>
    Public Function GetDeviceInfo_SupportFunction() As Boolean
        Dim aReq As String
        ' The key is placed into the XML as is, with no escaping, so it must hold no markup
        ' characters for the request to stay well formed.
        aReq = String.Format("<AppReqGetDeviceInfo><RequestItem>SupportFunction</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfo>", _
                             m_AuthKey)
        Dim cHeader As Integer
        Dim cBody As Integer
        cHeader = 0
        cBody = 0
        Dim aResponse As String

        Try
            myLogger.XmlLog("GetDeviceInfo_SupportFunction_In", MaskKeysForLog(aReq))
            ' The first argument names the request and matches the root element of aReq in every
            ' call here; keep the two in step when adding a request.
            aResponse = m_Req.Request("AppReqGetDeviceInfo", cHeader, cBody, aReq)
            ' The raw reply is kept in m_Response whether it is an ACK or a fault, so callers can
            ' inspect it after a False result.
            myLogger.XmlLog("GetDeviceInfo_SupportFunction_Out", aResponse)

            ' レスポンスの格納
            m_Response = aResponse

            ' ACK応答かどうか
            If CMessageUtility.IsAck(aResponse, m_MessageNamespace) Then
                ' If the model cannot be filled from an ACK reply, False is returned with no new
                ' fault stored and the reply left in m_Response.
                If Not CMessageUtility.SetSupportFunction(aResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction) Then
                    Return False
                End If
            Else
                ' フォールトが含まれている場合
                ' フォールト情報を格納
                m_Fault = CMessageUtility.GetFault(aResponse, m_MessageNamespace)
                ' m_Fault is only replaced when a fault reply arrives. A successful step never
                ' clears it, so after a later success it may still hold an earlier fault.
                GetOpenApiError()
                Return False
            End If

        Catch ex As Exception
            ' Any exception from the request, the logger or parsing ends here as False. Nothing is
            ' logged for the failure and m_Fault is not updated.
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Inform「拡張機能情報を取得する」
    ''' </summary>
    ''' <returns>成功／失敗</returns>
    Public Function GetDeviceInfo_ExtensionFunction() As Boolean
        ' Extension function data is only requested when the support list names
        ' AppReqGetEnableFunctionInfo. Otherwise the method returns True and leaves the model
        ' untouched, so True does not mean data was read. This check runs before the Try, so
        ' m_SupportApiList must be set by then, or the call raises instead of returning False.
        If m_SupportApiList.Contains("AppReqGetEnableFunctionInfo") = False Then
            Return True
        End If
        Dim aReq As String
        aReq = String.Format("<AppReqGetDeviceInfo><RequestItem>ExtensionFunction</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfo>", _
                             m_AuthKey)
        Dim cHeader As Integer
        Dim cBody As Integer
        cHeader = 0
        cBody = 0
        Dim aResponse As String

        Try
            myLogger.XmlLog("GetDeviceInfo_ExtensionFunction_In", MaskKeysForLog(aReq))
            aResponse = m_Req.Request("AppReqGetDeviceInfo", cHeader, cBody, aReq)
            myLogger.XmlLog("GetDeviceInfo_ExtensionFunction_Out", aResponse)

            ' レスポンスの格納
            m_Response = aResponse

            ' ACK応答かどうか
            If CMessageUtility.IsAck(aResponse, m_MessageNamespace) Then
                If Not CMessageUtility.SetExtensionFunction(aResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction) Then
                    Return False
                End If
            Else
                ' フォールトが含まれている場合
                ' フォールト情報を格納
                m_Fault = CMessageUtility.GetFault(aResponse, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Inform「送信初期値を取得する」
    ''' </summary>
    ''' <returns>成功／失敗</returns>
    Public Function GetDefault_Send() As Boolean
        Dim aReq As String
        aReq = String.Format("<AppReqGetDefaultSetting><RequestItem>Send</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDefaultSetting>", _
                             m_AuthKey)
        Dim cHeader As Integer
        Dim cBody As Integer
        cHeader = 0
        cBody = 0
        Dim aResponse As String

        Try
            myLogger.XmlLog("GetDefault_Send_In", MaskKeysForLog(aReq))
            aResponse = m_Req.Request("AppReqGetDefaultSetting", cHeader, cBody, aReq)
            myLogger.XmlLog("GetDefault_Send_Out", aResponse)

            ' レスポンスの格納
            m_Response = aResponse

            ' ACK応答かどうか
            If CMessageUtility.IsAck(aResponse, m_MessageNamespace) Then
                ' The send defaults come from AppReqGetDefaultSetting rather than the device info
                ' request, and are stored under the DefulatAddressSetting node of DeviceDataB02.
                If Not CMessageUtility.SetDefaultSendJobSendConfiguration(aResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.DefulatAddressSetting.DefaultSendJob) Then
                    Return False
                End If
            Else
                ' フォールトが含まれている場合
                ' フォールト情報を格納
                m_Fault = CMessageUtility.GetFault(aResponse, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Inform「オプション情報を取得する」
    ''' </summary>
    ''' <returns>成功／失敗</returns>
    Public Function GetDeviceInfo_Option() As Boolean
        Dim aReq As String
        aReq = String.Format("<AppReqGetDeviceInfo><RequestItem>Option</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfo>", _
                             m_AuthKey)
        Dim cHeader As Integer
        Dim cBody As Integer
        cHeader = 0
        cBody = 0
        Dim aResponse As String

        Try
            myLogger.XmlLog("GetDeviceInfo_Option_In", MaskKeysForLog(aReq))
            aResponse = m_Req.Request("AppReqGetDeviceInfo", cHeader, cBody, aReq)
            myLogger.XmlLog("GetDeviceInfo_Option_Out", aResponse)

            ' レスポンスの格納
            m_Response = aResponse

            ' ACK応答かどうか
            If CMessageUtility.IsAck(aResponse, m_MessageNamespace) Then
                ' Loading options are written into DeviceDataB02 only when the reply is an ACK; a
                ' fault leaves the model as it was.
                If Not CMessageUtility.SetOption(aResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption) Then
                    Return False
                End If
            Else
                ' フォールトが含まれている場合
                ' フォールト情報を格納
                m_Fault = CMessageUtility.GetFault(aResponse, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Inform「仕向け情報を取得する」
    ''' </summary>
    ''' <returns>成功／失敗</returns>
    Public Function GetDeviceInfoDetail_MarketArea() As Boolean
        Dim aReq As String
        aReq = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>MarketArea</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", _
                             m_AuthKey)
        Dim cHeader As Integer
        Dim cBody As Integer
        cHeader = 0
        cBody = 0
        Dim aResponse As String

        Try
            myLogger.XmlLog("GetDeviceInfoDetail_MarketArea_In", MaskKeysForLog(aReq))
            aResponse = m_Req.Request("AppReqGetDeviceInfoDetail", cHeader, cBody, aReq)
            myLogger.XmlLog("GetDeviceInfoDetail_MarketArea_Out", aResponse)

            ' レスポンスの格納
            m_Response = aResponse

            ' ACK応答かどうか
            If CMessageUtility.IsAck(aResponse, m_MessageNamespace) Then
                If Not CMessageUtility.SetMarketArea(aResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo) Then
                    Return False
                End If
            Else
                ' フォールトが含まれている場合
                ' フォールト情報を格納
                m_Fault = CMessageUtility.GetFault(aResponse, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Inform「システム情報を取得する」
    ''' </summary>
    ''' <returns>成功／失敗</returns>
    Public Function GetDeviceInfoDetail_System() As Boolean
        Dim aReq As String
        aReq = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>System</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", _
                             m_AuthKey)
        Dim cHeader As Integer
        Dim cBody As Integer
        cHeader = 0
        cBody = 0
        Dim aResponse As String

        Try
            myLogger.XmlLog("GetDeviceInfoDetail_System_In", MaskKeysForLog(aReq))
            aResponse = m_Req.Request("AppReqGetDeviceInfoDetail", cHeader, cBody, aReq)
            myLogger.XmlLog("GetDeviceInfoDetail_System_Out", aResponse)

            ' レスポンスの格納
            m_Response = aResponse

            ' ACK応答かどうか
            If CMessageUtility.IsAck(aResponse, m_MessageNamespace) Then
                ' m_ProductName is refreshed only when the product name was stored; on False it
                ' keeps its previous value.
                If CMessageUtility.SetProductName(aResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo) Then
                    ' 機種名を取得する
                    m_ProductName = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.ProductName
                Else
                    Return False
                End If
            Else
                ' フォールトが含まれている場合
                ' フォールト情報を格納
                m_Fault = CMessageUtility.GetFault(aResponse, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Inform「管理者設定情報を書き込む」
    ''' </summary>
    ''' <returns>成功／失敗</returns>
    Public Function WriteAdminPermanentSetting() As Boolean
        ' Write steps take their values from DeviceData, while the read steps in this class fill
        ' DeviceDataB02.
        Dim cHeader As Integer
        Dim cBody As Integer
        cHeader = 0
        cBody = 0
        Dim aBody As String
        Dim aReq As String
        Dim aRes As String

        ' 存在しないノードが設定されているメッセージは作成しない。
        If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Admin Is Nothing) Then
            ' A missing Admin node counts as success, and nothing is sent; m_Response and m_Fault
            ' keep their earlier values. The check runs outside the Try, so a missing parent node
            ' raises instead of returning False.
            Return True
        End If

        ' Security is read while building the body, so it must be set whenever Admin is. If it is
        ' Nothing, the exception is caught and the method returns False after logging failure.
        Try
            ' 管理者設定情報を書き込むメッセージの生成
            aBody = CMessageUtility.GetPermanentSettingAdminMessage( _
                            m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Admin, _
                            m_MessageNamespace, _
                            m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSslCertificate)

            ' 管理者設定情報を書き込む要求メッセージの生成
            aReq = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Admin</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", _
                                 m_AuthKey, m_LockKey, aBody)

            ' 管理者設定情報書込みの実行
            myLogger.XmlLog("WriteAdminPermanentSetting_In", MaskKeysForLog(aReq))
            ' The write request carries LockKey beside OperatorInfo, not inside it. Write steps
            ' send both keys, while the reads send only AuthKey. Both are masked before logging
            ' because the pattern matches them anywhere in the message.
            aRes = m_Req.Request("AppReqSetDevicePermanentSetting", cHeader, cBody, aReq)
            myLogger.XmlLog("WriteAdminPermanentSetting_Out", aRes)

            ' レスポンスの格納
            m_Response = aRes

            ' ACK応答かどうか
            If CMessageUtility.IsAck(aRes, m_MessageNamespace) Then
                ' Only the write steps call log with a result; the read steps record just the XML
                ' exchange.
                log("WriteAdminPermanentSetting", True)
            Else
                '--------------------------------------------------------------
                'フォールトが含まれている場合
                'フォールト情報を格納
                m_Fault = CMessageUtility.GetFault(aRes, m_MessageNamespace)
                ' The fault is stored before GetOpenApiError is called, and the failure is logged
                ' after both.
                GetOpenApiError()
                log("WriteAdminPermanentSetting", False)
                Return False
            End If
            Return True
        Catch ex As Exception
            ' Exceptions are logged as failure but store no fault and skip GetOpenApiError, so
            ' m_Fault may still belong to an earlier step.
            log("WriteAdminPermanentSetting", False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Inform「システム設定情報を書き込む」
    ''' </summary>
    ''' <returns>成功／失敗</returns>
    Public Function WriteSystemSetting() As Boolean
        Dim cHeader As Integer
        Dim cBody As Integer
        cHeader = 0
        cBody = 0
        Dim aBody As String
        Dim aReq As String
        Dim aRes As String

        ' 存在しないノードが設定されているメッセージは作成しない。
        If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting Is Nothing) Then
            Return True
        End If

        Try
            ' システム設定情報を書き込むメッセージの生成
            aBody = CMessageUtility.GetPermanentSettingSystemMessage( _
                            m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting, _
                            m_MessageNamespace)

            ' システム設定情報を書き込む要求メッセージの生成
            aReq = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>System</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", _
                                 m_AuthKey, m_LockKey, aBody)

            ' システム設定情報書込みの実行
            myLogger.XmlLog("WriteSystemSetting_In", MaskKeysForLog(aReq))
            aRes = m_Req.Request("AppReqSetDevicePermanentSetting", cHeader, cBody, aReq)
            myLogger.XmlLog("WriteSystemSetting_Out", aRes)

            ' レスポンスの格納
            m_Response = aRes

            ' ACK応答かどうか
            If CMessageUtility.IsAck(aRes, m_MessageNamespace) Then
                log("WriteSystemSetting", True)
            Else
                '--------------------------------------------------------------
                'フォールトが含まれている場合
                'フォールト情報を格納
                m_Fault = CMessageUtility.GetFault(aRes, m_MessageNamespace)
                GetOpenApiError()
                log("WriteSystemSetting", False)
                Return False
            End If
            Return True
        Catch ex As Exception
            log("WriteSystemSetting", False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Inform「デバイス一般情報を書き込む」
    ''' </summary>
    ''' <returns>成功／失敗</returns>
    Public Function WriteDeviceGeneralSetting() As Boolean
        Dim cHeader As Integer
        Dim cBody As Integer
        cHeader = 0
        cBody = 0
        Dim aBody As String
        Dim aReq As String
        Dim aRes As String

        ' 存在しないノードが設定されているメッセージは作成しない。
        If (m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo Is Nothing) Then
            Return True
        End If

        Try
            ' デバイス一般情報を書き込むメッセージの生成
            aBody = CMessageUtility.GetDeviceInfoDetailSystemMessage( _
                            m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo, _
                            m_MessageNamespace)

            ' デバイス一般情報を書き込む要求メッセージの生成
            aReq = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>System</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", _
                                 m_AuthKey, m_LockKey, aBody)

            ' デバイス一般情報書込みの実行
            myLogger.XmlLog("WriteDeviceGeneralSetting_In", MaskKeysForLog(aReq))
            ' General device information is written through AppReqSetDeviceInfoDetail with
            ' RequestItem System, the same item GetDeviceInfoDetail_System reads, not through the
            ' permanent setting request.
            aRes = m_Req.Request("AppReqSetDeviceInfoDetail", cHeader, cBody, aReq)
            myLogger.XmlLog("WriteDeviceGeneralSetting_Out", aRes)

            ' レスポンスの格納
            m_Response = aRes

            ' ACK応答かどうか
            If CMessageUtility.IsAck(aRes, m_MessageNamespace) Then
                log("WriteDeviceGeneralSetting", True)
            Else
                '--------------------------------------------------------------
                'フォールトが含まれている場合
                'フォールト情報を格納
                m_Fault = CMessageUtility.GetFault(aRes, m_MessageNamespace)
                GetOpenApiError()
                log("WriteDeviceGeneralSetting", False)
                Return False
            End If
            Return True
        Catch ex As Exception
            log("WriteDeviceGeneralSetting", False)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Inform「スキャン共通設定」を書き込む
    ''' </summary>
    ''' <returns>成功／失敗</returns>
    Public Function WriteScanSetting() As Boolean
        Dim cHeader As Integer
        Dim cBody As Integer
        cHeader = 0
        cBody = 0
        Dim aBody As String
        Dim aReq As String
        Dim aRes As String

        ' 存在しないノードが設定されているメッセージは作成しない。
        If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan Is Nothing) Then
            Return True
        End If

        Try
            ' スキャン共通設定情報を書き込むメッセージの生成
            aBody = CMessageUtility.GetPermanentSettingScanMessage( _
                            m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, _
                            m_MessageNamespace)

            ' スキャン共通設定情報を書き込む要求メッセージの生成
            aReq = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Scan</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", _
                                 m_AuthKey, m_LockKey, aBody)

            ' スキャン共通設定情報書込みの実行
            myLogger.XmlLog("WriteScanSetting_In", MaskKeysForLog(aReq))
            aRes = m_Req.Request("AppReqSetDevicePermanentSetting", cHeader, cBody, aReq)
            myLogger.XmlLog("WriteScanSetting_Out", aRes)

            ' レスポンスの格納
            m_Response = aRes

            ' ACK応答かどうか
            If CMessageUtility.IsAck(aRes, m_MessageNamespace) Then
                log("WriteScanSetting", True)
            Else
                '--------------------------------------------------------------
                'フォールトが含まれている場合
                'フォールト情報を格納
                m_Fault = CMessageUtility.GetFault(aRes, m_MessageNamespace)
                GetOpenApiError()
                log("WriteScanSetting", False)
                Return False
            End If
            Return True
        Catch ex As Exception
            log("WriteScanSetting", False)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Inform「省略スキャン設定情報」を登録する
    ''' </summary>
    ''' <returns>成功／失敗</returns>
    Public Function WriteAbbrScanSetting() As Boolean
        Dim cHeader As Integer
        Dim cBody As Integer
        cHeader = 0
        cBody = 0
        Dim aBody As String
        Dim aReq As String
        Dim aRes As String

        ' 存在しないノードが設定されているメッセージは作成しない。
        If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan Is Nothing) Then
            Return True
        End If

        ' The message is built from the Scan node of both DeviceData and DeviceDataB02, but the
        ' guard above checks only the DeviceData one.
        Try
            ' 省略スキャン設定情報を書き込むメッセージの生成
            aBody = CMessageUtility.GetPermanentSettingAbbrScanMessage( _
                            m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, _
                            m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan, _
                            m_MessageNamespace)

            ' An empty body counts as success, with no request sent and m_Response and m_Fault
            ' left as they were. A Nothing body raises here and ends in the Catch with False and a
            ' failure log.
            If aBody.Length = 0 Then
                Return True
            End If

            ' 省略スキャン設定情報を書き込む要求メッセージの生成
            aReq = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Scan</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", _
                                 m_AuthKey, m_LockKey, aBody)

            ' 省略スキャン設定情報書込みの実行
            myLogger.XmlLog("WriteAbbrScanSetting_In", MaskKeysForLog(aReq))
            ' This sends the same request name and RequestItem Scan as WriteScanSetting; only the
            ' body differs. Both steps are skipped on the same missing DeviceData Scan node.
            aRes = m_Req.Request("AppReqSetDevicePermanentSetting", cHeader, cBody, aReq)
            myLogger.XmlLog("WriteAbbrScanSetting_Out", aRes)

            ' レスポンスの格納
            m_Response = aRes

            ' ACK応答かどうか
            If CMessageUtility.IsAck(aRes, m_MessageNamespace) Then
                log("WriteScanSetting", True)
            Else
                '--------------------------------------------------------------
                'フォールトが含まれている場合
                'フォールト情報を格納
                m_Fault = CMessageUtility.GetFault(aRes, m_MessageNamespace)
                GetOpenApiError()
                log("WriteScanSetting", False)
                Return False
            End If
            Return True
        Catch ex As Exception
            log("WriteScanSetting", False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Inform「Fax設定情報を書き込む」
    ''' </summary>
    ''' <returns>成功／失敗</returns>
    Public Function WriteFaxSetting() As Boolean
        Dim cHeader As Integer
        Dim cBody As Integer
        cHeader = 0
        cBody = 0
        Dim aBody As String
        Dim aReq As String
        Dim aRes As String

        ' 存在しないノードが設定されているメッセージは作成しない。
        If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax Is Nothing) Then
            Return True
        End If

        Try
            ' Fax設定情報を書き込むメッセージの生成
            aBody = CMessageUtility.GetPermanentSettingFaxMessage( _
                            m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax, _
                            m_MessageNamespace)

            ' Fax設定情報を書き込む要求メッセージの生成
            aReq = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Fax</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", _
                                 m_AuthKey, m_LockKey, aBody)

            ' Fax設定情報書込みの実行
            myLogger.XmlLog("WriteFaxSetting_In", MaskKeysForLog(aReq))
            aRes = m_Req.Request("AppReqSetDevicePermanentSetting", cHeader, cBody, aReq)
            myLogger.XmlLog("WriteFaxSetting_Out", aRes)

            ' レスポンスの格納
            m_Response = aRes

            ' ACK応答かどうか
            If CMessageUtility.IsAck(aRes, m_MessageNamespace) Then
                log("WriteFaxSetting", True)
            Else
                '--------------------------------------------------------------
                'フォールトが含まれている場合
                'フォールト情報を格納
                m_Fault = CMessageUtility.GetFault(aRes, m_MessageNamespace)
                GetOpenApiError()
                log("WriteFaxSetting", False)
                Return False
            End If
            Return True
        Catch ex As Exception
            log("WriteFaxSetting", False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Inform「パワー設定情報を書き込む」
    ''' </summary>
    ''' <returns>成功／失敗</returns>
    Public Function WritePowerSetting() As Boolean
        Dim cHeader As Integer
        Dim cBody As Integer
        cHeader = 0
        cBody = 0
        Dim aBody As String
        Dim aReq As String
        Dim aRes As String

        ' 存在しないノードが設定されているメッセージは作成しない。
        If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power Is Nothing) Then
            Return True
        End If

        Try
            ' パワー設定情報を書き込むメッセージの生成
            aBody = CMessageUtility.GetPermanentSettingPowerMessage( _
                            m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power, _
                            m_MessageNamespace)

            ' パワー設定情報を書き込む要求メッセージの生成
            aReq = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Power</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", _
                                 m_AuthKey, m_LockKey, aBody)

            ' パワー設定情報書込みの実行
            myLogger.XmlLog("WritePowerSetting_In", MaskKeysForLog(aReq))
            aRes = m_Req.Request("AppReqSetDevicePermanentSetting", cHeader, cBody, aReq)
            myLogger.XmlLog("WritePowerSetting_Out", aRes)

            ' レスポンスの格納
            m_Response = aRes

            ' ACK応答かどうか
            If CMessageUtility.IsAck(aRes, m_MessageNamespace) Then
                log("WritePowerSetting", True)
            Else
                '--------------------------------------------------------------
                'フォールトが含まれている場合
                'フォールト情報を格納
                m_Fault = CMessageUtility.GetFault(aRes, m_MessageNamespace)
                GetOpenApiError()
                log("WritePowerSetting", False)
                Return False
            End If
            Return True
        Catch ex As Exception
            log("WritePowerSetting", False)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Inform「バージョン情報を取得する」
    ''' </summary>
    ''' <returns>成功／失敗</returns>
    Public Function GetDeviceInfoDetail_FwVersion() As Boolean
        Dim aReq As String
        aReq = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Version</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", _
                             m_AuthKey)
        Dim cHeader As Integer
        Dim cBody As Integer
        cHeader = 0
        cBody = 0
        Dim aResponse As String

        Try
            myLogger.XmlLog("GetDeviceInfoDetail_FwVersion_In", MaskKeysForLog(aReq))
            aResponse = m_Req.Request("AppReqGetDeviceInfoDetail", cHeader, cBody, aReq)
            myLogger.XmlLog("GetDeviceInfoDetail_FwVersion_Out", aResponse)

            ' レスポンスの格納
            m_Response = aResponse

            ' ACK応答かどうか
            If CMessageUtility.IsAck(aResponse, m_MessageNamespace) Then
                ' After the firmware version is stored, m_ProductName is copied again from the
                ' model, so it reflects whatever ProductName the model holds at that moment.
                If CMessageUtility.SetFwVersion(aResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo) Then
                    ' 機種名を取得する
                    m_ProductName = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.ProductName
                Else
                    Return False
                End If
            Else
                ' フォールトが含まれている場合
                ' フォールト情報を格納
                m_Fault = CMessageUtility.GetFault(aResponse, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Inform「センサー設定を取得します」
    ''' </summary>
    ''' <returns>成功／失敗</returns>
    Public Function GetDeviceInfoDetail_Sensor() As Boolean
        Dim aReq As String
        aReq = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Sensor</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", _
                             m_AuthKey)
        Dim cHeader As Integer
        Dim cBody As Integer
        cHeader = 0
        cBody = 0
        Dim aResponse As String

        Try
            myLogger.XmlLog("GetDeviceInfoDetail_Sensor_In", MaskKeysForLog(aReq))
            aResponse = m_Req.Request("AppReqGetDeviceInfoDetail", cHeader, cBody, aReq)
            myLogger.XmlLog("GetDeviceInfoDetail_Sensor_Out", aResponse)

            ' レスポンスの格納
            m_Response = aResponse

            ' ACK応答かどうか
            If CMessageUtility.IsAck(aResponse, m_MessageNamespace) Then
                ' The result of SetSensorColorSpace is not checked. Unlike the other reads, any
                ' ACK reply makes this method return True, whether or not the model was filled.
                CMessageUtility.SetSensorColorSpace(aResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo)
            Else
                ' フォールトが含まれている場合
                ' フォールト情報を格納
                m_Fault = CMessageUtility.GetFault(aResponse, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

#End Region

End Class

End Namespace
