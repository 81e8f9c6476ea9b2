' Pushes permanent device settings to the device and reads device details and permanent settings
' back from it, each as one XML request/response exchange through m_Req.Request. Every method
' wraps a body or request item in an AppReq element carrying the operator AuthKey (write requests
' also carry the LockKey). It logs that request with the keys masked by MaskKeysForLog, logs the
' raw reply and stores it in m_Response. An ACK is tested with CMessageUtility.IsAck; otherwise
' the parsed fault goes to m_Fault and GetOpenApiError is called. Write methods take their data
' from m_targetDevice.DeviceData, read methods fill m_targetDevice.DeviceDataB02, and each call
' overwrites the shared m_Response (and m_Fault on a non-ACK), so callers must inspect them before
' the next call.
Imports DRADEVIO.bt.psa.v4.Common
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectInterface
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV67

Namespace SdkLibV67.ComSequence
    Partial Public MustInherit Class CSdkSequence

        ''' <summary>
        ''' Returns the message with every occurrence of the current m_AuthKey and m_LockKey
        ''' replaced by four asterisks. It is used on request XML before it reaches the log.
        ''' Example: with m_AuthKey "abc", "&lt;AuthKey&gt;abc&lt;/AuthKey&gt;" becomes
        ''' "&lt;AuthKey&gt;****&lt;/AuthKey&gt;". Keys are matched as plain substrings, so the same
        ''' text appearing anywhere else in the message, such as inside a setting value, is masked
        ''' too.
        ''' </summary>
        Private Function MaskKeysForLog(ByVal message As String) As String
            Dim masked As String = message
            ' Nothing or empty input is returned as it is, so Replace is never called on a null
            ' string.
            If String.IsNullOrEmpty(masked) Then Return masked
            ' Each key is replaced only when it is set, because String.Replace throws
            ' ArgumentException when the search string is empty. The auth key is replaced before
            ' the lock key.
            If Not String.IsNullOrEmpty(m_AuthKey) Then masked = masked.Replace(m_AuthKey, "****")
            If Not String.IsNullOrEmpty(m_LockKey) Then masked = masked.Replace(m_LockKey, "****")
            Return masked
        End Function

        ''' <summary>
        ''' Sends the scan section of DeviceData's permanent settings as one
        ''' AppReqSetDevicePermanentSetting request with RequestItem Scan. Returns True when the
        ''' section is absent or the device answers with an ACK. Returns False on a non-ACK reply or
        ''' any exception; the exception is neither rethrown nor kept.
        ''' </summary>
        Public Function WriteScanSetting() As Boolean

            Dim appIndex As Integer = 0
            Dim actionIndex As Integer = 0

            Dim permanentSettingScanSettingMsg As String
            Dim permanentSettingScanSettingRequestMsg As String
            Dim permanentSettingScanSettingResponseMsg As String

            ' Having no scan settings to write counts as success, so a caller running several
            ' Write methods in a row carries on. No request is sent and m_Response is left
            ' untouched.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan Is Nothing Then
                Return True
            End If

            ' Everything from building the body to parsing the reply is inside the Try, so a
            ' failure in CMessageUtility, in the transport or in fault parsing ends as a False
            ' return.
            Try
                'メッセージ取得
                permanentSettingScanSettingMsg = CMessageUtility.GetPermanentSettingScanMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, m_MessageNamespace)

                'Request電文作成
                permanentSettingScanSettingRequestMsg = _
                    String.Format("<AppReqSetDevicePermanentSetting>" + _
                                    "<RequestItem>Scan</RequestItem>" + _
                                    "<OperatorInfo>" + _
                                    "<AuthKey>{0}</AuthKey>" + _
                                    "</OperatorInfo>" + _
                                    "<LockKey>{1}</LockKey>" + _
                                    "{2}" + _
                                  "</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, permanentSettingScanSettingMsg)
                ' The request holds the AuthKey and LockKey as plain text, so only a masked copy
                ' is logged; the string sent on the next line is unmasked.
                myLogger.XmlLog("WriteScanSetting_In", MaskKeysForLog(permanentSettingScanSettingRequestMsg))
                '電文送信
                permanentSettingScanSettingResponseMsg = m_Req.Request("AppReqSetDevicePermanentSetting", appIndex, actionIndex, permanentSettingScanSettingRequestMsg)

                'レスポンス電文ログ
                myLogger.XmlLog("WriteScanSetting_Out", permanentSettingScanSettingResponseMsg)

                ' Stored even when the reply is a fault, so callers can inspect the last raw
                ' response after a False return. If an exception occurs before this line,
                ' m_Response still holds the previous call's reply.
                m_Response = permanentSettingScanSettingResponseMsg

                'ACKか否か
                If CMessageUtility.IsAck(permanentSettingScanSettingResponseMsg, m_MessageNamespace) Then
                    ' log is called with the method name and a success flag on every outcome of
                    ' this method, the exception path included.
                    log("WriteScanSetting", True)
                Else
                    ' On a non-ACK the fault parsed from the same response replaces m_Fault, and
                    ' GetOpenApiError runs next. This pair follows every non-ACK reply in this
                    ' file.
                    m_Fault = CMessageUtility.GetFault(permanentSettingScanSettingResponseMsg, m_MessageNamespace)
                    GetOpenApiError()

                    log("WriteScanSetting", False)

                    ' A device refusal is reported only through the False return plus m_Fault and
                    ' m_Response; nothing is thrown to the caller.
                    Return False
                End If

            Catch ex As Exception
                ' The exception path logs failure but neither sets m_Fault nor calls
                ' GetOpenApiError, so m_Fault may still describe an earlier call.
                log("WriteScanSetting", False)
                Return False
            End Try

            ' Reached only after an ACK.
            Return True

        End Function

        ''' <summary>
        ''' Sends scan settings with a body from GetPermanentSettingAbbrScanMessage, which receives
        ''' both the DeviceData scan section and the DeviceDataB02 scan section. Request shape,
        ''' logging and results follow WriteScanSetting.
        ''' </summary>
        Public Function WriteAbbrScanSetting() As Boolean

            Dim appIndex As Integer = 0
            Dim actionIndex As Integer = 0

            Dim permanentSettingAbbrScanSettingMsg As String
            Dim permanentSettingAbbrScanSettingRequestMsg As String
            Dim permanentSettingAbbrScanSettingResponseMsg As String

            ' The guard tests only the DeviceData scan section.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan Is Nothing Then
                Return True
            End If

            Try
                'メッセージ取得
                permanentSettingAbbrScanSettingMsg = CMessageUtility.GetPermanentSettingAbbrScanMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan, m_MessageNamespace)
                ' An empty body from the builder means there is nothing to send, so the method
                ' returns True without a request. If the builder returns Nothing, .Length throws
                ' and the Catch turns that into False.
                If permanentSettingAbbrScanSettingMsg.Length = 0 Then
                    Return True
                End If
                'Request電文作成
                permanentSettingAbbrScanSettingRequestMsg = _
                    String.Format("<AppReqSetDevicePermanentSetting>" + _
                                    "<RequestItem>Scan</RequestItem>" + _
                                    "<OperatorInfo>" + _
                                    "<AuthKey>{0}</AuthKey>" + _
                                    "</OperatorInfo>" + _
                                    "<LockKey>{1}</LockKey>" + _
                                    "{2}" + _
                                  "</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, permanentSettingAbbrScanSettingMsg)
                myLogger.XmlLog("WriteAbbrScanSetting_In", MaskKeysForLog(permanentSettingAbbrScanSettingRequestMsg))
                '電文送信
                permanentSettingAbbrScanSettingResponseMsg = m_Req.Request("AppReqSetDevicePermanentSetting", appIndex, actionIndex, permanentSettingAbbrScanSettingRequestMsg)

                'レスポンス電文ログ
                myLogger.XmlLog("WriteAbbrScanSetting_Out", permanentSettingAbbrScanSettingResponseMsg)

                ' Set only when a request was actually sent; the empty-body exit above leaves
                ' m_Response unchanged.
                m_Response = permanentSettingAbbrScanSettingResponseMsg

                'ACKか否か
                If CMessageUtility.IsAck(permanentSettingAbbrScanSettingResponseMsg, m_MessageNamespace) Then
                    log("WriteScanSetting", True)
                Else
                    ' Same fault handling as the other write methods: m_Fault first, then
                    ' GetOpenApiError, then False.
                    m_Fault = CMessageUtility.GetFault(permanentSettingAbbrScanSettingResponseMsg, m_MessageNamespace)
                    GetOpenApiError()

                    log("WriteScanSetting", False)

                    Return False
                End If

            Catch ex As Exception
                log("WriteScanSetting", False)
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' Writes the fax section with RequestItem Fax, following the same flow and results as
        ''' WriteScanSetting. The body builder is also given m_targetDevice.IsMonoMachine, so the
        ''' generated XML can vary with that flag.
        ''' </summary>
        Public Function WriteFaxSetting() As Boolean

            Dim appIndex As Integer = 0
            Dim actionIndex As Integer = 0

            Dim permanentSettingFaxSettingMsg As String
            Dim permanentSettingFaxSettingRequestMsg As String
            Dim permanentSettingFaxSettingResponseMsg As String

            ' A missing fax section is treated as nothing to write and returns True.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax Is Nothing Then
                Return True
            End If

            Try
                'メッセージ取得
                ' 2016.03.04 BMLinkS用にDevcieクラス追加による変更 START
                permanentSettingFaxSettingMsg = CMessageUtility.GetPermanentSettingFaxMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax, m_MessageNamespace, _
                                                                                              m_targetDevice.IsMonoMachine)
                ' 2016.03.04 BMLinkS用にDevcieクラス追加による変更 END

                'Request電文作成
                permanentSettingFaxSettingRequestMsg = _
                    String.Format("<AppReqSetDevicePermanentSetting>" + _
                                    "<RequestItem>Fax</RequestItem>" + _
                                    "<OperatorInfo>" + _
                                    "<AuthKey>{0}</AuthKey>" + _
                                    "</OperatorInfo>" + _
                                    "<LockKey>{1}</LockKey>" + _
                                    "{2}" + _
                                  "</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, permanentSettingFaxSettingMsg)
                ' The log tag carries the _In suffix for the masked request and _Out for the
                ' response, as in every method here.
                myLogger.XmlLog("WriteFaxSetting_In", MaskKeysForLog(permanentSettingFaxSettingRequestMsg))
                '電文送信
                permanentSettingFaxSettingResponseMsg = m_Req.Request("AppReqSetDevicePermanentSetting", appIndex, actionIndex, permanentSettingFaxSettingRequestMsg)

                'レスポンス電文ログ
                myLogger.XmlLog("WriteFaxSetting_Out", permanentSettingFaxSettingResponseMsg)

                ' The raw fax reply is kept for the caller whatever its outcome.
                m_Response = permanentSettingFaxSettingResponseMsg

                'ACKか否か
                If CMessageUtility.IsAck(permanentSettingFaxSettingResponseMsg, m_MessageNamespace) Then
                    log("WriteFaxSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(permanentSettingFaxSettingResponseMsg, m_MessageNamespace)
                    GetOpenApiError()

                    log("WriteFaxSetting", False)

                    ' A non-ACK returns False after m_Fault is set and GetOpenApiError has run.
                    Return False
                End If

            Catch ex As Exception
                ' Exceptions from the builder, the request or fault parsing all end here.
                log("WriteFaxSetting", False)
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' Writes the CommonPaperHandling section with RequestItem CommonPaperHandling; the flow
        ''' and return rules are the same as WriteScanSetting.
        ''' </summary>
        Public Function WriteCommonPaperHandlingSetting() As Boolean

            Dim appIndex As Integer = 0
            Dim actionIndex As Integer = 0

            Dim permanentSettingCommonPaperHandlingSettingMsg As String
            Dim permanentSettingCommonPaperHandlingSettingRequestMsg As String
            Dim permanentSettingCommonPaperHandlingSettingResponseMsg As String

            ' No paper-handling section means no request and a True result.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.CommonPaperHandling Is Nothing Then
                Return True
            End If

            Try
                'メッセージ取得
                permanentSettingCommonPaperHandlingSettingMsg = CMessageUtility.GetPermanentSettingCommonPaperHandlingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.CommonPaperHandling, m_MessageNamespace)

                'Request電文作成
                permanentSettingCommonPaperHandlingSettingRequestMsg = _
                    String.Format("<AppReqSetDevicePermanentSetting>" + _
                                    "<RequestItem>CommonPaperHandling</RequestItem>" + _
                                    "<OperatorInfo>" + _
                                    "<AuthKey>{0}</AuthKey>" + _
                                    "</OperatorInfo>" + _
                                    "<LockKey>{1}</LockKey>" + _
                                    "{2}" + _
                                  "</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, permanentSettingCommonPaperHandlingSettingMsg)
                ' Masked before logging because the request holds both keys.
                myLogger.XmlLog("WriteCommonPaperHandlingSetting_In", MaskKeysForLog(permanentSettingCommonPaperHandlingSettingRequestMsg))
                '電文送信
                permanentSettingCommonPaperHandlingSettingResponseMsg = m_Req.Request("AppReqSetDevicePermanentSetting", appIndex, actionIndex, permanentSettingCommonPaperHandlingSettingRequestMsg)

                'レスポンス電文ログ
                myLogger.XmlLog("WriteCommonPaperHandlingSetting_Out", permanentSettingCommonPaperHandlingSettingResponseMsg)

                ' Stored before the ACK test so it is available on either branch.
                m_Response = permanentSettingCommonPaperHandlingSettingResponseMsg

                'ACKか否か
                If CMessageUtility.IsAck(permanentSettingCommonPaperHandlingSettingResponseMsg, m_MessageNamespace) Then
                    log("WriteCommonPaperHandlingSetting", True)
                Else
                    ' The fault is parsed from the same response that failed the ACK test.
                    m_Fault = CMessageUtility.GetFault(permanentSettingCommonPaperHandlingSettingResponseMsg, m_MessageNamespace)
                    GetOpenApiError()

                    log("WriteCommonPaperHandlingSetting", False)

                    Return False
                End If

            Catch ex As Exception
                ' The exception path leaves m_Fault from any earlier call.
                log("WriteCommonPaperHandlingSetting", False)
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' Writes the Power section with RequestItem Power; the flow and return rules are the same
        ''' as WriteScanSetting.
        ''' </summary>
        Public Function WritePowerSetting() As Boolean

            Dim appIndex As Integer = 0
            Dim actionIndex As Integer = 0

            Dim permanentSettingPowerSettingMsg As String
            Dim permanentSettingPowerSettingRequestMsg As String
            Dim permanentSettingPowerSettingResponseMsg As String

            ' A missing power section is skipped with True.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power Is Nothing Then
                Return True
            End If

            Try
                'メッセージ取得
                permanentSettingPowerSettingMsg = CMessageUtility.GetPermanentSettingPowerMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power, m_MessageNamespace)

                'Request電文作成
                permanentSettingPowerSettingRequestMsg = _
                    String.Format("<AppReqSetDevicePermanentSetting>" + _
                                    "<RequestItem>Power</RequestItem>" + _
                                    "<OperatorInfo>" + _
                                    "<AuthKey>{0}</AuthKey>" + _
                                    "</OperatorInfo>" + _
                                    "<LockKey>{1}</LockKey>" + _
                                    "{2}" + _
                                  "</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, permanentSettingPowerSettingMsg)
                ' Only the masked copy of the request is logged.
                myLogger.XmlLog("WritePowerSetting_In", MaskKeysForLog(permanentSettingPowerSettingRequestMsg))
                '電文送信
                permanentSettingPowerSettingResponseMsg = m_Req.Request("AppReqSetDevicePermanentSetting", appIndex, actionIndex, permanentSettingPowerSettingRequestMsg)

                'レスポンス電文ログ
                myLogger.XmlLog("WritePowerSetting_Out", permanentSettingPowerSettingResponseMsg)

                ' Holds the last raw reply for the caller even after a fault.
                m_Response = permanentSettingPowerSettingResponseMsg

                'ACKか否か
                If CMessageUtility.IsAck(permanentSettingPowerSettingResponseMsg, m_MessageNamespace) Then
                    log("WritePowerSetting", True)
                Else
                    ' Same non-ACK handling as the other writes.
                    m_Fault = CMessageUtility.GetFault(permanentSettingPowerSettingResponseMsg, m_MessageNamespace)
                    GetOpenApiError()

                    log("WritePowerSetting", False)

                    Return False
                End If

            Catch ex As Exception
                ' Any exception yields False without touching m_Fault.
                log("WritePowerSetting", False)
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' Reads the device's Version detail with AppReqGetDeviceInfoDetail and stores it through
        ''' SetFwVersion into DeviceDataB02's DeviceGeneralInfo. Returns True only when the device
        ''' answers with an ACK and SetFwVersion reports success. Unlike the write methods it never
        ''' calls log, and an exception returns False silently.
        ''' </summary>
        Public Function GetDeviceInfoDetail_FwVersion() As Boolean

            Dim appreqStr As String
            Dim actionIndex As Integer
            Dim appIndex As Integer

            ' Read requests carry only the AuthKey; no LockKey element is included.
            appreqStr = String.Format("<AppReqGetDeviceInfoDetail>" +
                                        "<RequestItem>Version</RequestItem>" +
                                        "<OperatorInfo>" +
                                        "<AuthKey>{0}</AuthKey>" +
                                        "</OperatorInfo>" +
                                      "</AppReqGetDeviceInfoDetail>", m_AuthKey)


            'インデックス
            actionIndex = 0
            ' Both indexes are 0 for every request in this file.
            appIndex = 0

            Try
                ' The AuthKey inside the request is masked before it is logged.
                myLogger.XmlLog("GetDeviceInfoDetail_FwVersion_In", MaskKeysForLog(appreqStr))

                '電文送信
                Dim response As String = m_Req.Request("AppReqGetDeviceInfoDetail", appIndex, actionIndex, appreqStr)

                'レスポンス電文のログ出力
                myLogger.XmlLog("GetDeviceInfoDetail_FwVersion_Out", response)

                ' The raw reply is kept before parsing, so it stays available when parsing fails.
                m_Response = response

                'データ変換を行う
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' A False result from SetFwVersion ends the method with False and leaves
                    ' m_ProductName unchanged.
                    If CMessageUtility.SetFwVersion(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo) Then

                        ' m_ProductName is copied from the ProductName on the same
                        ' DeviceGeneralInfo object right after SetFwVersion has run.
                        m_ProductName = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.ProductName '[v4-0000278] SDKの対象機種のMy名刺API Ver.1の対象機種を、My名刺API Ver.1.5と同じにする

                    Else

                        Return False

                    End If
                Else
                    ' Non-ACK: m_Fault is set, GetOpenApiError runs, and the method returns False.
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

            Catch ex As Exception
                ' Exceptions from the request or parsing give False with no logging.
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' Reads the Sensor detail and passes the reply to SetSensorColorSpace, which fills
        ''' DeviceDataB02's DeviceDetailInfo. Returns False on a non-ACK reply or an exception and
        ''' True otherwise.
        ''' </summary>
        Public Function GetDeviceInfoDetail_Sensor() As Boolean

            Dim appreqStr As String
            Dim actionIndex As Integer
            Dim appIndex As Integer

            appreqStr = String.Format("<AppReqGetDeviceInfoDetail>" + _
                                        "<RequestItem>Sensor</RequestItem>" + _
                                        "<OperatorInfo>" + _
                                        "<AuthKey>{0}</AuthKey>" + _
                                        "</OperatorInfo>" + _
                                      "</AppReqGetDeviceInfoDetail>", m_AuthKey)


            'インデックス
            actionIndex = 0
            appIndex = 0

            Try
                ' The AuthKey is masked in the logged request.
                myLogger.XmlLog("GetDeviceInfoDetail_Sensor_In", MaskKeysForLog(appreqStr))

                '電文送信
                Dim response As String = m_Req.Request("AppReqGetDeviceInfoDetail", appIndex, actionIndex, appreqStr)

                'レスポンス電文のログ出力
                myLogger.XmlLog("GetDeviceInfoDetail_Sensor_Out", response)

                ' The reply is stored before the ACK test.
                m_Response = response

                'データ変換を行う
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' Parsed results go straight into the DeviceDataB02 DeviceDetailInfo object.
                    CMessageUtility.SetSensorColorSpace(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo)
                Else
                    ' Same fault handling as the firmware read.
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

            Catch ex As Exception
                ' Exceptions return False without logging.
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' Reads the WebDav detail and passes the reply to SetWebDavSettingEnable, which fills
        ''' DeviceDataB02's NetworkSetting. Returns False on a non-ACK reply or an exception and
        ''' True otherwise.
        ''' </summary>
        Public Function GetDeviceInfoDetail_WebDav() As Boolean

            Dim appreqStr As String
            Dim actionIndex As Integer
            Dim appIndex As Integer

            appreqStr = String.Format("<AppReqGetDeviceInfoDetail>" + _
                                        "<RequestItem>WebDav</RequestItem>" + _
                                        "<OperatorInfo>" + _
                                        "<AuthKey>{0}</AuthKey>" + _
                                        "</OperatorInfo>" + _
                                      "</AppReqGetDeviceInfoDetail>", m_AuthKey)


            'インデックス
            actionIndex = 0
            appIndex = 0

            Try
                ' Only the masked request is logged.
                myLogger.XmlLog("GetDeviceInfoDetail_WebDav_In", MaskKeysForLog(appreqStr))

                '電文送信
                Dim response As String = m_Req.Request("AppReqGetDeviceInfoDetail", appIndex, actionIndex, appreqStr)

                'レスポンス電文のログ出力
                myLogger.XmlLog("GetDeviceInfoDetail_WebDav_Out", response)

                ' The raw reply is kept for the caller.
                m_Response = response

                'データ変換を行う
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' The WebDav result lands in NetworkSetting rather than in DeviceDetailInfo.
                    CMessageUtility.SetWebDavSettingEnable(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    ' A non-ACK records the fault and returns False.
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
        ''' Reads the Admin permanent setting into DeviceDataB02's PermanentSetting.Admin. In this
        ''' request RequestItem follows OperatorInfo, whereas most write requests here put it first.
        ''' It is the only read method here that calls log and, on a non-ACK, sets LastError.
        ''' </summary>
        Public Function GetAdminPermanentSetting() As Boolean

            Dim appreqStr As String
            Dim actionIndex As Integer
            Dim appIndex As Integer

            appreqStr = String.Format("<AppReqGetDevicePermanentSetting>" + _
                                        "<OperatorInfo>" + _
                                        "<AuthKey>{0}</AuthKey>" + _
                                        "</OperatorInfo>" + _
                                        "<RequestItem>Admin</RequestItem>" + _
                                      "</AppReqGetDevicePermanentSetting>", m_AuthKey)


            'インデックス
            actionIndex = 0
            appIndex = 0

            Try
                ' The AuthKey is masked in the logged request.
                myLogger.XmlLog("GetAdminPermanentSetting_In", MaskKeysForLog(appreqStr))

                '電文送信
                Dim response As String = m_Req.Request("AppReqGetDevicePermanentSetting", appIndex, actionIndex, appreqStr)

                'レスポンス電文のログ出力
                myLogger.XmlLog("GetAdminPermanentSetting_Out", response)

                ' The reply is stored before it is tested.
                m_Response = response

                'データ変換を行う
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' A parsing failure returns False without a log call and without setting
                    ' LastError.
                    If (CMessageUtility.SetAdminPermanentSetting(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Admin) = False) Then
                        Return False
                    End If

                    ' Success is logged only after the reply has parsed.
                    log("GetAdminPermanentSetting", True)

                Else
                    ' The fault is taken from the rejected response.
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()

                    log("GetAdminPermanentSetting", False)

                    ' LastError becomes GETCONFIG only on a non-ACK reply; the exception path
                    ' below leaves LastError as it was.
                    LastError = ESDKLIBERROR.GETCONFIG
                    Return False
                End If

            Catch ex As Exception
                ' Exceptions are logged as failure and return False.
                log("GetAdminPermanentSetting", False)
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' Reads the Security permanent setting into DeviceDataB02's PermanentSetting.Security.
        ''' Returns False on a non-ACK reply, a SetSecuritySetting failure or an exception, and
        ''' calls neither log nor LastError.
        ''' </summary>
        Public Function GetDevicePermanentSetting_Security() As Boolean

            Dim appreqStr As String
            Dim actionIndex As Integer
            Dim appIndex As Integer

            appreqStr = String.Format("<AppReqGetDevicePermanentSetting>" + _
                                        "<OperatorInfo>" + _
                                        "<AuthKey>{0}</AuthKey>" + _
                                        "</OperatorInfo>" + _
                                        "<RequestItem>Security</RequestItem>" + _
                                      "</AppReqGetDevicePermanentSetting>", m_AuthKey)


            'インデックス
            actionIndex = 0
            appIndex = 0

            Try
                ' Only the masked request is logged.
                myLogger.XmlLog("GetDevicePermanentSetting_Security_In", MaskKeysForLog(appreqStr))

                '電文送信
                Dim response As String = m_Req.Request("AppReqGetDevicePermanentSetting", appIndex, actionIndex, appreqStr)

                'レスポンス電文のログ出力
                myLogger.XmlLog("GetDevicePermanentSetting_Security_Out", response)

                ' The raw reply is kept for the caller.
                m_Response = response

                'データ変換を行う
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' A False result from SetSecuritySetting makes the whole method return False.
                    If (CMessageUtility.SetSecuritySetting(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security) = False) Then
                        Return False
                    End If

                Else
                    ' Non-ACK: m_Fault, then GetOpenApiError, then False.
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

            Catch ex As Exception
                ' Exceptions return False silently.
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' Reads the ReferLicence permanent setting into DeviceDataB02, but only on devices for
        ''' which IsSupportReferLicence is True.
        ''' </summary>
        Public Function GetDevicePermanentSetting_ReferLicence() As Boolean

            ' On unsupported devices no request is sent and the result is True.
            If Not IsSupportReferLicence() Then Return True

            Dim appreqStr As String
            Dim actionIndex As Integer
            Dim appIndex As Integer

            appreqStr = String.Format("<AppReqGetDevicePermanentSetting>" + _
                                        "<OperatorInfo>" + _
                                        "<AuthKey>{0}</AuthKey>" + _
                                        "</OperatorInfo>" + _
                                        "<RequestItem>ReferLicence</RequestItem>" + _
                                      "</AppReqGetDevicePermanentSetting>", m_AuthKey)


            'インデックス
            actionIndex = 0
            appIndex = 0
            Dim nRet As Integer
            Try
                ' The AuthKey is masked in the logged request.
                myLogger.XmlLog("GetDevicePermanentSetting_ReferLicence_In", MaskKeysForLog(appreqStr))

                '電文送信
                Dim response As String = m_Req.Request("AppReqGetDevicePermanentSetting", appIndex, actionIndex, appreqStr)

                'レスポンス電文のログ出力
                myLogger.XmlLog("GetDevicePermanentSetting_ReferLicence_Out", response)

                ' The reply is stored before the ACK test.
                m_Response = response

                'データ変換を行う
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' The setting is replaced with a fresh CReferLicenceSetting before parsing, so
                    ' entries from an earlier read cannot mix with this response.
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Nothing
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = New DataObjectV67.Device.AdminSetting.Permanent.CReferLicenceSetting
                    ' The parser fills the newly created object in place.
                    nRet = CMessageUtility.SetReferLicenceSetting(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting)

                Else
                    ' Inner Try: if parsing the fault or GetOpenApiError throws, the exception is
                    ' swallowed and LastError is set to GET_REFERLICENCESETTING instead, so the
                    ' outer Catch is not reached.
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)

                        GetOpenApiError()
                    Catch ex As Exception
                        LastError = CSdkSequence.ESDKLIBERROR.GET_REFERLICENCESETTING
                    End Try

                End If
            Catch ex As Exception
                ' Exceptions from logging, sending or SetReferLicenceSetting return False without
                ' setting LastError.
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' Writes DeviceData's ReferLicence setting with RequestItem ReferLicence, which in this
        ''' request comes after LockKey. It runs only on devices for which IsSupportReferLicence is
        ''' True. Results follow WriteScanSetting.
        ''' </summary>
        Public Function WriteDevicePermanentSetting_ReferLicence() As Boolean

            ' On unsupported devices the write is skipped with True.
            If Not IsSupportReferLicence() Then Return True

            Dim appIndex As Integer = 0
            Dim actionIndex As Integer = 0

            Dim referlicenceSettingMsg As String
            Dim referlicenceSettingRequestMsg, referlicenceSettingResponseMsg As String

            ' Three guards: a missing setting, a missing group list or an empty group list each
            ' return True without a request. A request is sent only when the group list holds at
            ' least one entry.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting Is Nothing Then
                Return True
            End If
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList Is Nothing Then
                Return True
            End If
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList.Count = 0 Then
                Return True
            End If

            Try
                'メッセージ取得
                referlicenceSettingMsg = CMessageUtility.GetReferLicenceSettingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting, m_MessageNamespace)

                'Request電文作成
                referlicenceSettingRequestMsg = String.Format("<AppReqSetDevicePermanentSetting>" + _
                                                                    "<OperatorInfo>" + _
                                                                    "<AuthKey>{0}</AuthKey>" + _
                                                                    "</OperatorInfo>" + _
                                                                    "<LockKey>{1}</LockKey>" + _
                                                                    "<RequestItem>ReferLicence</RequestItem>" + _
                                                                    "{2}" + _
                                                                  "</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, referlicenceSettingMsg)
                ' The request holds both keys, so only the masked copy is logged.
                myLogger.XmlLog("WriteDevicePermanentSetting_ReferLicence_In", MaskKeysForLog(referlicenceSettingRequestMsg))
                '電文送信
                referlicenceSettingResponseMsg = m_Req.Request("AppReqSetDevicePermanentSetting", appIndex, actionIndex, referlicenceSettingRequestMsg)

                'レスポンス電文ログ
                myLogger.XmlLog("WriteDevicePermanentSetting_ReferLicence_Out", referlicenceSettingResponseMsg)

                ' The raw reply is kept even when it is a fault.
                m_Response = referlicenceSettingResponseMsg

                'ACKか否か
                If CMessageUtility.IsAck(referlicenceSettingResponseMsg, m_MessageNamespace) Then
                    ' Logged under the name WriteReferLicenceSetting.
                    log("WriteReferLicenceSetting", True)
                Else
                    '2017.03.28 インデックス６のエラー時に count が負の数になるバグ対応 START
                    m_Fault = CMessageUtility.GetFault(referlicenceSettingResponseMsg, m_MessageNamespace)
                    '2017.03.28 インデックス６のエラー時に count が負の数になるバグ対応 END

                    GetOpenApiError()
                    ' Failure is logged after m_Fault is set and GetOpenApiError has run.
                    log("WriteReferLicenceSetting", False)
                    Return False
                End If

            Catch ex As Exception
                ' The exception path logs failure but leaves m_Fault from earlier calls.
                log("WriteReferLicenceSetting", False)
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' Writes the WeeklyTimer section with RequestItem WeeklyTimer; the flow and return rules
        ''' are the same as WriteScanSetting.
        ''' </summary>
        Public Function WriteWeeklyTimerSetting() As Boolean

            Dim appIndex As Integer = 0
            Dim actionIndex As Integer = 0

            Dim permanentSettingWeeklyTimerSettingMsg As String
            Dim permanentSettingWeeklyTimerSettingRequestMsg As String
            Dim permanentSettingWeeklyTimerSettingResponseMsg As String

            ' A missing weekly-timer section returns True without a request.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer Is Nothing Then
                Return True
            End If

            Try
                'メッセージ取得
                permanentSettingWeeklyTimerSettingMsg = CMessageUtility.GetPermanentSettingWeeklyTimerMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer, m_MessageNamespace)

                'Request電文作成
                permanentSettingWeeklyTimerSettingRequestMsg = _
                    String.Format("<AppReqSetDevicePermanentSetting>" + _
                                    "<RequestItem>WeeklyTimer</RequestItem>" + _
                                    "<OperatorInfo>" + _
                                    "<AuthKey>{0}</AuthKey>" + _
                                    "</OperatorInfo>" + _
                                    "<LockKey>{1}</LockKey>" + _
                                    "{2}" + _
                                  "</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, permanentSettingWeeklyTimerSettingMsg)
                ' Only the masked request is logged.
                myLogger.XmlLog("WriteWeeklyTimerSetting_In", MaskKeysForLog(permanentSettingWeeklyTimerSettingRequestMsg))
                '電文送信
                permanentSettingWeeklyTimerSettingResponseMsg = m_Req.Request("AppReqSetDevicePermanentSetting", appIndex, actionIndex, permanentSettingWeeklyTimerSettingRequestMsg)

                'レスポンス電文ログ
                myLogger.XmlLog("WriteWeeklyTimerSetting_Out", permanentSettingWeeklyTimerSettingResponseMsg)

                ' Stored before the ACK test so the caller can read it after either outcome.
                m_Response = permanentSettingWeeklyTimerSettingResponseMsg

                'ACKか否か
                If CMessageUtility.IsAck(permanentSettingWeeklyTimerSettingResponseMsg, m_MessageNamespace) Then
                    log("WriteWeeklyTimerSetting", True)
                Else
                    ' Same non-ACK handling as the other writes.
                    m_Fault = CMessageUtility.GetFault(permanentSettingWeeklyTimerSettingResponseMsg, m_MessageNamespace)
                    GetOpenApiError()

                    log("WriteWeeklyTimerSetting", False)

                    Return False
                End If

            Catch ex As Exception
                ' Exceptions are logged as failure and return False.
                log("WriteWeeklyTimerSetting", False)
                Return False
            End Try

            ' Reached only after the device has acknowledged the weekly-timer write.
            Return True

        End Function

    End Class
End Namespace
