' Pushes administrator settings from the DeviceData snapshot to the device and reads device
' details and permanent settings back into the DeviceDataB02 snapshot, using OpenAPI XML
' request/response messages. Each Write method builds a settings fragment with CMessageUtility,
' wraps it in a request carrying m_AuthKey and m_LockKey, logs it with the keys masked, sends it
' through m_Req.Request, and judges the reply with IsAck. Each Get method sends a request with
' only m_AuthKey and, on ACK, parses the reply into the matching DeviceDataB02 section. Every
' request leaves the raw reply in m_Response, and a NAK fills m_Fault before GetOpenApiError runs.
' DeletePanelTopMenuList and WriteAbbrScanSetting compare DeviceData with DeviceDataB02, so the
' B02 snapshot must already hold the device's current values when they run.
Imports System.Threading
Imports System.Text.RegularExpressions

Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Logger
Imports DRADEVIO.bt.psa.v4.DataConvertV71

Namespace SdkLibV71.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region "Param"

        '**********************************************************
        ' Param
        '**********************************************************

#End Region

#Region "MaskKeysForLog"
        ''' <summary>
        ''' ログ出力用に認証鍵とロック鍵を伏せる
        ''' </summary>
        Private Shared Function MaskKeysForLog(ByVal xml As String) As String
            ' A Nothing input is handed back unchanged, so callers may pass an unset request
            ' without a check here.
            If xml Is Nothing Then
                Return xml
            End If
            ' The element text is replaced whatever it holds, so "<AuthKey>abc</AuthKey>" becomes
            ' "<AuthKey>***</AuthKey>", and an empty "<AuthKey></AuthKey>" also becomes
            ' "<AuthKey>***</AuthKey>" because [^<]* matches zero characters; $1 and $2 put the
            ' captured opening and closing tags back.
            Dim masked As String = Regex.Replace(xml, "(<AuthKey>)[^<]*(</AuthKey>)", "$1***$2")
            ' The second pass runs on the output of the first, so a request holding both keys has
            ' both masked; a tag with attributes or different letter case does not match the
            ' pattern and is left as written.
            masked = Regex.Replace(masked, "(<LockKey>)[^<]*(</LockKey>)", "$1***$2")
            Return masked
        End Function
#End Region

#Region "WriteDeviceGeneralSetting"
        ''' <summary>
        ''' デバイス情報の設定
        ''' </summary>
        ''' <returns>ture:成功(AckResult=true);false:失敗</returns>
        ''' <remarks>
        ''' 設定成功=true;
        ''' 設定失敗=false;
        ''' </remarks>
        Public Function WriteDeviceGeneralSetting() As Boolean

            Dim resultXML As String
            Dim tProductName As String
            Dim requestXML As String

            ' ContinueCount and Timeout are passed to m_Req.Request as 0; every request in this
            ' file passes the same pair of zeros.
            Dim ContinueCount As Integer = 0

            Dim Timeout As Integer = 0

            '突き合わせデータのnullチェック
            If m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo Is Nothing Then
                ' When there is no general info to compare, nothing is sent and the method reports
                ' success, so a caller running several Write methods in a row does not stop on a
                ' section that was never set.
                Return True
            End If

            Try
                ' The product-name fragment is produced from the DeviceData general info in
                ' m_MessageNamespace and is inserted as ready-made XML in slot {2} below.
                tProductName = Utility.CMessageUtility.GetDeviceInfoDetailSystemMessage(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo, _
                                    m_MessageNamespace)

                ' String.Format inserts the two keys and the fragment as given, with no escaping;
                ' the element order RequestItem, OperatorInfo, LockKey, body is the order this
                ' request is sent in.
                requestXML = String.Format("<AppReqSetDeviceInfoDetail>" + _
                                                "<RequestItem>System</RequestItem>" + _
                                                "<OperatorInfo>" + _
                                                    "<AuthKey>{0}</AuthKey>" + _
                                                "</OperatorInfo>" + _
                                                "<LockKey>{1}</LockKey>" + _
                                                 "{2}" + _
                                                 "</AppReqSetDeviceInfoDetail>", _
                                           m_AuthKey, _
                                           m_LockKey, _
                                           tProductName)
                ' The request is logged through MaskKeysForLog before it is sent, so both keys
                ' appear as *** in the log while the real values go to the device.
                myLogger.XmlLog("WriteDeviceGeneralSetting_In", MaskKeysForLog(requestXML))
                ' The first argument names the request type and must match the root element of
                ' requestXML; any exception raised while sending lands in the Catch and becomes
                ' False.
                resultXML = m_Req.Request("AppReqSetDeviceInfoDetail", ContinueCount, Timeout, requestXML)
                myLogger.XmlLog("WriteDeviceGeneralSetting_Out", resultXML)
                ' m_Response keeps the raw reply for both the ACK and the NAK case, so a caller
                ' can inspect it after the method returns.
                m_Response = resultXML

                ' IsAck decides success from the reply alone; True is returned only on this branch
                ' or from the early exits above.
                If Utility.CMessageUtility.IsAck(resultXML, m_MessageNamespace) Then
                    log("WriteDeviceGeneralSetting", True)
                Else
                    ' On a NAK the fault is parsed from the same reply first, and GetOpenApiError
                    ' is called afterwards so it can work from that m_Fault.
                    m_Fault = Utility.CMessageUtility.GetFault(resultXML, m_MessageNamespace)
                    GetOpenApiError()

                    log("WriteDeviceGeneralSetting", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Any exception from building, sending or parsing is logged as a failure and
                ' turned into False; m_Fault is left as it was before the call.
                log("WriteDeviceGeneralSetting", False)
                Return False
            End Try

        End Function
#End Region

#Region "WriteScanSetting"
        ''' <summary>
        ''' スキャン設定の設定
        ''' </summary>
        ''' <returns>ture:成功(AckResult=true);false:失敗</returns>
        ''' <remarks>
        ''' 設定成功=true;
        ''' 設定失敗=false;
        ''' </remarks>
        Public Function WriteScanSetting() As Boolean

            Dim resultXML As String
            Dim requestXML As String
            Dim tsetscan As String

            Dim ContinueCount As Integer = 0
            Dim Timeout As Integer = 0

            '突き合わせデータのnullチェック
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan Is Nothing Then
                ' A missing Scan section means there is nothing to write, which counts as success.
                Return True
            End If

            Try

                ' Only the DeviceData scan settings feed this fragment, unlike
                ' WriteAbbrScanSetting, which also uses the B02 snapshot.
                tsetscan = Utility.CMessageUtility.GetPermanentSettingScanMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, m_MessageNamespace)

                ' RequestItem Scan selects the scan part of the permanent settings; the wrapper is
                ' the same one used by the Fax, CommonPaperHandling and Power writers.
                requestXML = String.Format("<AppReqSetDevicePermanentSetting>" + _
                                                "<RequestItem>Scan</RequestItem>" + _
                                                "<OperatorInfo>" + _
                                                    "<AuthKey>{0}</AuthKey>" + _
                                                "</OperatorInfo>" + _
                                                "<LockKey>{1}</LockKey>" + _
                                                 "{2}" + _
                                                 "</AppReqSetDevicePermanentSetting>", _
                                           m_AuthKey, _
                                           m_LockKey, _
                                           tsetscan)
                myLogger.XmlLog("WriteScanSetting_In", MaskKeysForLog(requestXML))
                resultXML = m_Req.Request("AppReqSetDevicePermanentSetting", ContinueCount, Timeout, requestXML)
                myLogger.XmlLog("WriteScanSetting_Out", resultXML)
                m_Response = resultXML

                If Utility.CMessageUtility.IsAck(resultXML, m_MessageNamespace) Then
                    log("WriteScanSetting", True)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(resultXML, m_MessageNamespace)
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

#End Region

#Region "WriteAbbrScanSetting"
        ''' <summary>
        ''' Abbr Scan設定の設定
        ''' </summary>
        ''' <returns>ture:成功(AckResult=true);false:失敗</returns>
        Public Function WriteAbbrScanSetting() As Boolean

            Dim resultXML As String
            Dim requestXML As String

            Dim ContinueCount As Integer = 0
            Dim Timeout As Integer = 0

            '突き合わせデータのnullチェック
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan Is Nothing Then
                Return True
            End If

            ' The abbreviated message is built from both the wanted settings in DeviceData and the
            ' device's current settings in DeviceDataB02, so the B02 scan settings must be loaded
            ' before this call.
            Try
                'AbbrScanメッセージクラス作成
                Dim tsetscan As String = Utility.CMessageUtility.GetPermanentSettingAbbrScanMessage( _
                                                m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, _
                                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan, m_MessageNamespace)

                ' #4006294 Devices Edit functionality Fix
                If tsetscan.Length = 0 Then
                    ' An empty fragment means the builder found nothing to send, so the method
                    ' returns True without contacting the device or touching m_Response.
                    Return True
                End If
                ' The request uses the same request type and RequestItem Scan as WriteScanSetting;
                ' only the body fragment differs.
                requestXML = String.Format("<AppReqSetDevicePermanentSetting>" + _
                                                "<RequestItem>Scan</RequestItem>" + _
                                                "<OperatorInfo>" + _
                                                    "<AuthKey>{0}</AuthKey>" + _
                                                "</OperatorInfo>" + _
                                                "<LockKey>{1}</LockKey>" + _
                                                 "{2}" + _
                                                 "</AppReqSetDevicePermanentSetting>", _
                                           m_AuthKey, _
                                           m_LockKey, _
                                           tsetscan)

                myLogger.XmlLog("WriteAbbrScanSetting_In", MaskKeysForLog(requestXML))
                resultXML = m_Req.Request("AppReqSetDevicePermanentSetting", ContinueCount, Timeout, requestXML)
                myLogger.XmlLog("WriteAbbrScanSetting_Out", resultXML)
                m_Response = resultXML

                If Utility.CMessageUtility.IsAck(resultXML, m_MessageNamespace) Then
                    ' The ACK and NAK paths here log under the name WriteScanSetting, so log
                    ' entries from this method and from WriteScanSetting appear under the same
                    ' label.
                    log("WriteScanSetting", True)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(resultXML, m_MessageNamespace)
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

#End Region

#Region "WriteFaxSetting"
        ''' <summary>
        ''' Fax設定の設定
        ''' </summary>
        ''' <returns>ture:成功(AckResult=true);false:失敗</returns>
        ''' <remarks>
        ''' 設定成功=true;
        ''' 設定失敗=false;
        ''' </remarks>
        Public Function WriteFaxSetting() As Boolean
            'SparrowSFP device don't support this method
            If m_targetDevice.IsSparrow_1_2_SFP_Device() Then
                ' The device-type check comes before the null check, so on these devices the
                ' method returns True even when Fax settings are present.
                Return True
            End If

            Dim resultXML As String
            Dim requestXML As String
            Dim tsetfax As String

            Dim ContinueCount As Integer = 0
            Dim Timeout As Integer = 0

            '突き合わせデータのnullチェック
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax Is Nothing Then
                Return True
            End If

            ' IsMonoMachine is passed to the message builder, so the same Fax settings can produce
            ' a different fragment on a monochrome device.
            Try
                'Fax設定 メッセージ生成
                tsetfax = Utility.CMessageUtility.GetPermanentSettingFaxMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax, _
                                                    m_MessageNamespace,
                                                    m_targetDevice.IsMonoMachine())

                'Faxリクエストメッセージ生成
                requestXML = String.Format("<AppReqSetDevicePermanentSetting>" + _
                                                "<RequestItem>Fax</RequestItem>" + _
                                                "<OperatorInfo>" + _
                                                    "<AuthKey>{0}</AuthKey>" + _
                                                "</OperatorInfo>" + _
                                                "<LockKey>{1}</LockKey>" + _
                                                 "{2}" + _
                                                 "</AppReqSetDevicePermanentSetting>", _
                                           m_AuthKey, _
                                           m_LockKey, _
                                           tsetfax)
                myLogger.XmlLog("WriteFaxSetting_In", MaskKeysForLog(requestXML))
                resultXML = m_Req.Request("AppReqSetDevicePermanentSetting", ContinueCount, Timeout, requestXML)
                myLogger.XmlLog("WriteFaxSetting_Out", resultXML)
                m_Response = resultXML

                If Utility.CMessageUtility.IsAck(resultXML, m_MessageNamespace) Then
                    log("WriteFaxSetting", True)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(resultXML, m_MessageNamespace)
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

#End Region

#Region "WriteCommonPaperHandlingSetting"
        ''' <summary>コモン用紙設定の設定</summary>
        ''' <returns>ture:成功(AckResult=true);false:失敗</returns>
        ''' <remarks>
        ''' 設定成功=true;
        ''' 設定失敗=false;
        ''' </remarks>
        Public Function WriteCommonPaperHandlingSetting() As Boolean

            Dim resultXML As String
            Dim requestXML As String
            Dim tSetPaperHandling As String

            Dim ContinueCount As Integer = 0
            Dim Timeout As Integer = 0

            '突き合わせデータのnullチェック
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.CommonPaperHandling Is Nothing Then
                ' A missing CommonPaperHandling section is treated as nothing to write and
                ' reported as success.
                Return True
            End If

            Try
                ' RequestItem CommonPaperHandling below must name the same section this fragment
                ' is built from.
                tSetPaperHandling = Utility.CMessageUtility.GetPermanentSettingCommonPaperHandlingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.CommonPaperHandling, m_MessageNamespace)

                requestXML = String.Format("<AppReqSetDevicePermanentSetting>" + _
                                                "<RequestItem>CommonPaperHandling</RequestItem>" + _
                                                "<OperatorInfo>" + _
                                                    "<AuthKey>{0}</AuthKey>" + _
                                                "</OperatorInfo>" + _
                                                "<LockKey>{1}</LockKey>" + _
                                                 "{2}" + _
                                                 "</AppReqSetDevicePermanentSetting>", _
                                           m_AuthKey, _
                                           m_LockKey, _
                                           tSetPaperHandling)
                myLogger.XmlLog("WriteCommonPaperHandlingSetting_In", MaskKeysForLog(requestXML))
                resultXML = m_Req.Request("AppReqSetDevicePermanentSetting", ContinueCount, Timeout, requestXML)
                myLogger.XmlLog("WriteCommonPaperHandlingSetting_Out", resultXML)
                m_Response = resultXML

                If Utility.CMessageUtility.IsAck(resultXML, m_MessageNamespace) Then
                    log("WriteCommonPaperHandlingSetting", True)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(resultXML, m_MessageNamespace)
                    GetOpenApiError()

                    log("WriteCommonPaperHandlingSetting", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                log("WriteCommonPaperHandlingSetting", False)
                Return False
            End Try

        End Function
#End Region

#Region "WritePowerSetting"
        ''' <summary>
        ''' Power設定の設定
        ''' </summary>
        ''' <returns>ture:成功(AckResult=true);false:失敗</returns>
        ''' <remarks>
        ''' 設定成功=true;
        ''' 設定失敗=false;
        ''' </remarks>
        Public Function WritePowerSetting() As Boolean
            Dim resultXML As String
            Dim requestXML As String
            Dim tsetPowerSetting As String

            Dim ContinueCount As Integer = 0
            Dim Timeout As Integer = 0

            '突き合わせデータのnullチェック
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power Is Nothing Then
                ' With no Power section nothing is sent and True is returned.
                Return True
            End If

            Try
                ' The Power fragment uses the same AuthKey/LockKey wrapper as the other
                ' permanent-setting writers.
                tsetPowerSetting = Utility.CMessageUtility.GetPermanentSettingPowerMessage( _
                                          m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power, m_MessageNamespace)
                requestXML = String.Format("<AppReqSetDevicePermanentSetting>" + _
                                                "<RequestItem>Power</RequestItem>" + _
                                                "<OperatorInfo>" + _
                                                    "<AuthKey>{0}</AuthKey>" + _
                                                "</OperatorInfo>" + _
                                                "<LockKey>{1}</LockKey>" + _
                                                 "{2}" + _
                                                 "</AppReqSetDevicePermanentSetting>", _
                                           m_AuthKey, _
                                           m_LockKey, _
                                           tsetPowerSetting)

                myLogger.XmlLog("WritePowerSetting_In", MaskKeysForLog(requestXML))
                resultXML = m_Req.Request("AppReqSetDevicePermanentSetting", ContinueCount, Timeout, requestXML)
                myLogger.XmlLog("WritePowerSetting_Out", resultXML)
                m_Response = resultXML

                If Utility.CMessageUtility.IsAck(resultXML, m_MessageNamespace) Then
                    log("WritePowerSetting", True)
                Else

                    m_Fault = Utility.CMessageUtility.GetFault(resultXML, m_MessageNamespace)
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
#End Region


#Region "GetDeviceInfoDetail_FwVersion"

        ''' <summary>Device内部情報(ファームバージョン)の取得</summary>
        ''' <returns>ture:成功(AckResult=true);false:失敗</returns>
        Public Function GetDeviceInfoDetail_FwVersion() As Boolean

            Dim resultXML As String
            Dim requestXML As String

            Dim continueCnt As Integer = 0
            Dim Timeout As Integer = 0


            ' Read requests carry only the AuthKey; no LockKey is sent for a Get.
            requestXML = String.Format( _
                "<AppReqGetDeviceInfoDetail>" & _
                "<RequestItem>Version</RequestItem>" & _
                "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                "</AppReqGetDeviceInfoDetail>", m_AuthKey)

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_FwVersion_In", MaskKeysForLog(requestXML))
                resultXML = m_Req.Request("AppReqGetDeviceInfoDetail", continueCnt, Timeout, requestXML)
                myLogger.XmlLog("GetDeviceInfoDetail_FwVersion_Out", resultXML)
                m_Response = resultXML

                If Utility.CMessageUtility.IsAck(resultXML, m_MessageNamespace) Then
                    ' SetFwVersion fills the B02 general info from the reply; if it reports
                    ' failure, False is returned even though the device answered with an ACK.
                    If Not Utility.CMessageUtility.SetFwVersion(resultXML, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo) Then
                        Return False
                    Else
                        ' m_ProductName is taken from the B02 general info only after SetFwVersion
                        ' succeeds, so it is updated only on that path.
                        m_ProductName = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.ProductName
                    End If
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(resultXML, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Failures of this read are not passed to log; only the Boolean result reports
                ' them.
                Return False
            End Try

        End Function

#End Region

#Region "GetDeviceInfoDetail_Sensor"

        ''' <summary>Device内部情報(Sensor情報)の取得</summary>
        ''' <returns>ture:成功(AckResult=true);false:失敗</returns>
        Public Function GetDeviceInfoDetail_Sensor() As Boolean

            Dim resultXML As String
            Dim requestXML As String

            Dim continueCnt As Integer = 0
            Dim Timeout As Integer = 0

            requestXML = String.Format( _
                "<AppReqGetDeviceInfoDetail>" & _
                "<RequestItem>Sensor</RequestItem>" & _
                "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                "</AppReqGetDeviceInfoDetail>", m_AuthKey)

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_Sensor_In", MaskKeysForLog(requestXML))
                resultXML = m_Req.Request("AppReqGetDeviceInfoDetail", continueCnt, Timeout, requestXML)
                myLogger.XmlLog("GetDeviceInfoDetail_Sensor_Out", resultXML)
                m_Response = resultXML

                If Utility.CMessageUtility.IsAck(resultXML, m_MessageNamespace) Then
                    ' The result of SetSensorColorSpace is not checked, so an ACK always yields
                    ' True here whatever the parser found.
                    Utility.CMessageUtility.SetSensorColorSpace(resultXML, _
                                                             m_MessageNamespace, _
                                                             m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo)

                Else
                    m_Fault = Utility.CMessageUtility.GetFault(resultXML, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False
            End Try

        End Function

#End Region

#Region "GetDeviceInfoDetail_WebDav"

        ''' <summary>Device内部情報(Webdav情報)の取得</summary>
        ''' <returns>ture:成功(AckResult=true);false:失敗</returns>
        Public Function GetDeviceInfoDetail_WebDav() As Boolean

            Dim resultXML As String
            Dim requestXML As String

            Dim continueCnt As Integer = 0
            Dim Timeout As Integer = 0

            requestXML = String.Format( _
                "<AppReqGetDeviceInfoDetail>" & _
                "<RequestItem>WebDav</RequestItem>" & _
                "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                "</AppReqGetDeviceInfoDetail>", m_AuthKey)

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_WebDav_In", MaskKeysForLog(requestXML))
                resultXML = m_Req.Request("AppReqGetDeviceInfoDetail", continueCnt, Timeout, requestXML)
                myLogger.XmlLog("GetDeviceInfoDetail_WebDav_Out", resultXML)
                m_Response = resultXML

                If Utility.CMessageUtility.IsAck(resultXML, m_MessageNamespace) Then
                    ' WebDav state is written into the B02 NetworkSetting section, not
                    ' DeviceDetailInfo, and its parse result is not checked either.
                    Utility.CMessageUtility.SetWebDavSettingEnable(resultXML, _
                                                             m_MessageNamespace, _
                                                             m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                Else
                    m_Fault = Utility.CMessageUtility.GetFault(resultXML, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False
            End Try

        End Function

#End Region

#Region "GetDevicePermanentSetting_Admin"

        ''' <summary>Device認証情報(管理者)の取得</summary>
        ''' <returns>ture:成功(AckResult=true);false:失敗</returns>
        ''' <remarks>
        ''' 取得成功=true;取得失敗=false;
        ''' </remarks>
        Public Function GetAdminPermanentSetting() As Boolean

            Dim resultXML As String
            Dim requestXML As String

            Dim continueCnt As Integer = 0
            Dim Timeout As Integer = 0


            ' OperatorInfo comes before RequestItem in this request, the reverse of the order used
            ' by the Write requests above.
            requestXML = String.Format( _
                    "<AppReqGetDevicePermanentSetting>" & _
                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                    "<RequestItem>Admin</RequestItem>" & _
                    "</AppReqGetDevicePermanentSetting>", m_AuthKey)

            Try
                myLogger.XmlLog("GetAdminPermanentSetting_In", MaskKeysForLog(requestXML))
                resultXML = m_Req.Request("AppReqGetDevicePermanentSetting", continueCnt, Timeout, requestXML)
                myLogger.XmlLog("GetAdminPermanentSetting_Out", resultXML)
                m_Response = resultXML

                If Utility.CMessageUtility.IsAck(resultXML, m_MessageNamespace) Then
                    ' A reply that is ACKed but cannot be applied to the B02 Admin section returns
                    ' False without a log entry, unlike the NAK path.
                    If Not Utility.CMessageUtility.SetAdminPermanentSetting(resultXML, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Admin) Then
                        Return False
                    End If
                    log("GetAdminPermanentSetting", True)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(resultXML, m_MessageNamespace)
                    GetOpenApiError()

                    log("GetAdminPermanentSetting", False)
                    ' LastError is set to GETCONFIG as the last step of the NAK path, after
                    ' GetOpenApiError has run.
                    LastError = ESDKLIBERROR.GETCONFIG
                    Return False
                End If

                Return True

            Catch ex As Exception


                log("GetAdminPermanentSetting", False)

                Return False
            End Try

        End Function

#End Region

#Region "GetDevicePermanentSetting_Security"

        ''' <summary>Device認証情報(security)の取得</summary>
        ''' <returns>ture:成功(AckResult=true);false:失敗</returns>
        Public Function GetDevicePermanentSetting_Security() As Boolean

            Dim resultXML As String
            Dim requestXML As String

            Dim continueCnt As Integer = 0
            Dim Timeout As Integer = 0

            requestXML = String.Format( _
                    "<AppReqGetDevicePermanentSetting>" & _
                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                    "<RequestItem>Security</RequestItem>" & _
                    "</AppReqGetDevicePermanentSetting>", m_AuthKey)
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Security_In", MaskKeysForLog(requestXML))
                resultXML = m_Req.Request("AppReqGetDevicePermanentSetting", continueCnt, Timeout, requestXML)
                myLogger.XmlLog("GetDevicePermanentSetting_Security_Out", resultXML)
                m_Response = resultXML

                If Utility.CMessageUtility.IsAck(resultXML, m_MessageNamespace) Then
                    ' Not take log due to too much.
                    If Not Utility.CMessageUtility.SetSecuritySetting(resultXML, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security) Then
                        ' A parse failure is reported as False with no log entry; on success the
                        ' filled B02 Security section is the only result.
                        Return False
                    End If

                Else
                    m_Fault = Utility.CMessageUtility.GetFault(resultXML, m_MessageNamespace)
                    GetOpenApiError()

                    Return False
                End If

                Return True

            Catch ex As Exception

                Return False
            End Try

        End Function

#End Region

#Region "GetDevicePermanentSetting_ReferLicence"

        ''' <summary>Device認証情報(ReferLicence)の取得</summary>
        ''' <returns>ture:成功(AckResult=true);false:失敗</returns>
        Public Function GetDevicePermanentSetting_ReferLicence() As Boolean
            Dim resultXML As String
            Dim requestXML As String

            Dim ContinueCount As Integer = 0
            Dim Timeout As Integer = 0

            ' When the device does not support ReferLicence, the read is skipped and counted as
            ' success.
            If Not IsSupportReferLicence() Then
                Return True
            End If

            requestXML = String.Format( _
                    "<AppReqGetDevicePermanentSetting>" & _
                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                    "<RequestItem>ReferLicence</RequestItem>" & _
                    "</AppReqGetDevicePermanentSetting>", m_AuthKey)
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_ReferLicence_In", MaskKeysForLog(requestXML))
                resultXML = m_Req.Request("AppReqGetDevicePermanentSetting", ContinueCount, Timeout, requestXML)
                myLogger.XmlLog("GetDevicePermanentSetting_ReferLicence_Out", resultXML)
                m_Response = resultXML

                If Utility.CMessageUtility.IsAck(resultXML, m_MessageNamespace) Then
                    ' The B02 ReferLicence section is replaced by a new empty object before
                    ' parsing, so values from an earlier read cannot remain in it.
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Nothing

                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = New Device.AdminSetting.Permanent.CReferLicenceSetting
                    Utility.CMessageUtility.SetReferLicenceSetting(resultXML, m_MessageNamespace, _
                                                                   m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting)

                Else
                    ' On a NAK the fault handling runs in its own Try; if it throws, LastError is
                    ' set to GET_REFERLICENCESETTING and the outer Try goes on.
                    Try
                        m_Fault = Utility.CMessageUtility.GetFault(resultXML, m_MessageNamespace)
                        GetOpenApiError()

                    Catch ex As Exception
                        LastError = ESDKLIBERROR.GET_REFERLICENCESETTING
                    End Try
                End If

                ' A NAK does not make this read fail: True is returned whenever no exception
                ' reaches the outer Catch, and the fault is left in m_Fault.
                Return True

            Catch ex As Exception
                Return False
            End Try

        End Function

#End Region


#Region "WriteDevicePermanentSetting_ReferLicence"
        ''' <summary>
        ''' Refer License設定の設定
        ''' </summary>
        ''' <returns>ture:成功(AckResult=true);false:失敗</returns>
        ''' <remarks>
        ''' 設定成功=true;
        ''' 設定失敗=false;
        ''' </remarks>
        Public Function WriteDevicePermanentSetting_ReferLicence() As Boolean
            Dim resultXML As String
            Dim requestXML As String
            Dim tDevicePermanentSetting As String

            Dim ContinueCount As Integer = 0
            Dim Timeout As Integer = 0

            ' The same support check as the read applies, so unsupported devices get no write
            ' request.
            If Not IsSupportReferLicence() Then
                Return True
            End If

            '突き合わせデータのnullチェック
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting Is Nothing Then
                Return True
            End If

            ' With no group list there is nothing to send, so True is returned.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList Is Nothing Then
                Return True
            End If


            ' An empty list is also treated as nothing to send; only a list with at least one
            ' group reaches the message builder.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList.Count = 0 Then
                Return True
            End If

            Try
                ' The fragment is built from the whole DeviceData ReferLicence section, not only
                ' from the group list checked above.
                tDevicePermanentSetting = Utility.CMessageUtility.GetReferLicenceSettingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting, m_MessageNamespace)

                ' In this request OperatorInfo and LockKey come before RequestItem, unlike the
                ' other Write requests in this file.
                requestXML = String.Format("<AppReqSetDevicePermanentSetting>" + _
                                                "<OperatorInfo>" + _
                                                    "<AuthKey>{0}</AuthKey>" + _
                                                "</OperatorInfo>" + _
                                                "<LockKey>{1}</LockKey>" + _
                                                "<RequestItem>ReferLicence</RequestItem>" + _
                                                 "{2}" + _
                                                 "</AppReqSetDevicePermanentSetting>", _
                                           m_AuthKey, _
                                           m_LockKey, _
                                           tDevicePermanentSetting)

                myLogger.XmlLog("WriteDevicePermanentSetting_ReferLicence_In", MaskKeysForLog(requestXML))
                resultXML = m_Req.Request("AppReqSetDevicePermanentSetting", ContinueCount, Timeout, requestXML)
                myLogger.XmlLog("WriteDevicePermanentSetting_ReferLicence_Out", resultXML)
                m_Response = resultXML

                If Utility.CMessageUtility.IsAck(resultXML, m_MessageNamespace) Then
                    ' Success and failure are logged under WriteReferLicenceSetting, not the
                    ' method's own name.
                    log("WriteReferLicenceSetting", True)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(resultXML, m_MessageNamespace)
                    GetOpenApiError()

                    log("WriteReferLicenceSetting", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                log("WriteReferLicenceSetting", False)
                Return False
            End Try

        End Function
#End Region

#Region "DeletePanelTopMenuList"
        ''' <summary>
        '''  Pc設定(TopMenuList)をインストール結果で設定する。
        ''' </summary>
        ''' <returns>ture:成功(AckResult=true);false:失敗</returns>
        ''' <remarks></remarks>
        Public Function DeletePanelTopMenuList() As Boolean

            Dim resultXML As String
            Dim requestXML As String
            Dim tTopMenuList As String = ""

            Dim ContinueCount As Integer = 0
            Dim Timeout As Integer = 0
            ' The device-type check runs before anything else, so these devices always get True
            ' and no request.
            If m_targetDevice.IsSparrow_1_2_SFP_Device Then
                Return True
            End If

            ' 1. Create new tmpPanelTopMenuList.
            Dim tmpPanelTopMenuList As New Device.AdminSetting.Permanent.CPanelTopMenuList

            '突き合わせデータのnullチェック
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList Is Nothing Then
                ' Only the DeviceData list is checked for Nothing here; if the B02 list is
                ' Nothing, reading its Count throws inside the Try and the method returns False.
                Return True
            End If

            Try
                ' 2. Loop all items of B02.
                Dim currentB02PanelMenuItem As Device.AdminSetting.Permanent.Parameter.CPanelTopMenu
                ' The B02 list drives the loop, and each index is compared with the same index in
                ' DeviceData; e.g. with 5 B02 items and 3 DeviceData items only indices 0 to 2 are
                ' compared, and items 3 and 4 are never added.
                For i As Integer = 0 To m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count - 1
                    currentB02PanelMenuItem = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Item(i)
                    'If it is not appli item.
                    If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count > i Then
                        ' Items that are Equal at the same index are left alone; only a position
                        ' where the two snapshots differ can be reset.
                        If Not currentB02PanelMenuItem.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Item(i)) Then
                            ' 3. If the item exist in B02 but it doesn't exists in tmpPanelTopMenuList.
                            If currentB02PanelMenuItem.SelectFunction.Equals("OpenapiAppGroup") Then
                                'Reset using app info
                                currentB02PanelMenuItem.SelectFunction = "None"
                                ' A differing item whose SelectFunction is OpenapiAppGroup is
                                ' changed to None with empty Application and OpenapiAppGroupId
                                ' before it is added; items with any other SelectFunction are
                                ' never sent.
                                currentB02PanelMenuItem.Application = ""
                                currentB02PanelMenuItem.OpenapiAppGroupId = ""

                                ' Add it
                                tmpPanelTopMenuList.Add(currentB02PanelMenuItem)
                            End If
                        End If
                    End If
                Next
                ' 4. if tmpPanelTopMenuList is empty.
                If tmpPanelTopMenuList.Count = 0 Then
                    ' When no item qualified, nothing is sent and True is returned, so m_Response
                    ' keeps its earlier value.
                    Return True
                End If

                ' Only the reset items are serialised, so the request names just the menu
                ' positions being cleared rather than the whole top menu.
                tTopMenuList = Utility.CMessageUtility.GetPermanentSettingPanelTopMenuList(tmpPanelTopMenuList, m_MessageNamespace)
                requestXML = String.Format("<AppReqSetDevicePermanentSetting>" + _
                                                "<RequestItem>PanelTopMenu</RequestItem>" + _
                                                "<OperatorInfo>" + _
                                                    "<AuthKey>{0}</AuthKey>" + _
                                                "</OperatorInfo>" + _
                                                "<LockKey>{1}</LockKey>" + _
                                                "{2}" + _
                                                "</AppReqSetDevicePermanentSetting>", _
                                           m_AuthKey, _
                                           m_LockKey, _
                                           tTopMenuList)

                ' The log entries use the label WritePanelTopMenuList while the result log below
                ' uses DeletePanelTopMenuList.
                myLogger.XmlLog("WritePanelTopMenuList_In", MaskKeysForLog(requestXML))
                resultXML = m_Req.Request("AppReqSetDevicePermanentSetting", ContinueCount, Timeout, requestXML)
                myLogger.XmlLog("WritePanelTopMenuList_Out", resultXML)
                m_Response = resultXML

                If Utility.CMessageUtility.IsAck(resultXML, m_MessageNamespace) Then
                    log("DeletePanelTopMenuList", True)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(resultXML, m_MessageNamespace)
                    GetOpenApiError()

                    log("DeletePanelTopMenuList", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                log("DeletePanelTopMenuList", False)
                Return False
            End Try

        End Function
#End Region

    End Class

End Namespace
