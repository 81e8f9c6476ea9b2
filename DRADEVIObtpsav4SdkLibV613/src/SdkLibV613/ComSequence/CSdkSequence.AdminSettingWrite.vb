' Moves administrator settings between the in-memory device model and the device through an XML
' request and reply exchange. Each write method takes one section from m_targetDevice.DeviceData
' and turns it into an XML fragment with CMessageUtility. It wraps the fragment in a set request
' that carries m_AuthKey and m_LockKey, sends it through m_Req.Request and checks the reply for an
' ACK. Each read method sends a get request that carries only m_AuthKey and, on an ACK, parses the
' reply into the matching part of m_targetDevice.DeviceDataB02. Every method that gets a reply
' stores it in m_Response before judging it, and on a non-ACK reply stores the parsed fault in
' m_Fault and then calls GetOpenApiError. Results are Boolean: a write whose section is Nothing
' reports success, and a rejected reply or an exception reports False, except in
' GetDevicePermanentSetting_ReferLicence, where a rejected reply still returns True.
Imports DRADEVIO.OpenAPISDK.BaseLayer

Imports DRADEVIO.bt.psa

Imports DRADEVIO.bt.psa.v4.DataObjectV321

Imports DRADEVIO.bt.psa.v4.DataObjectV401

Imports DRADEVIO.bt.psa.v4.DataObjectV421

Imports DRADEVIO.bt.psa.v4.DataObjectV511s
Imports DRADEVIO.bt.psa.v4.DataObjectV512s
Imports DRADEVIO.bt.psa.v4.DataObjectV515s

Imports DRADEVIO.bt.psa.v4.DataObjectV521

Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV60
Imports DRADEVIO.bt.psa.v4.DataObjectV63s
Imports DRADEVIO.bt.psa.v4.DataObjectV66s

Imports DRADEVIO.bt.psa.v4.DataObjectV66

Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV613.CardPolicyManager
Imports DRADEVIO.bt.psa.v4.Crypto

Namespace SdkLibV613.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region "Local Var"

    '// Response 전문 통과 영역

    '//---------------------------------------------------------------------------
    '// command message 작성에 사용되는 변수
    '//---------------------------------------------------------------------------

    '//------------------------------------------------------------------------
    '// Response message 전문
    '//------------------------------------------------------------------------

    '//------------------------------------------------------------------------

    '// Logger

#End Region

#Region "Device Data Operation"

#Region "GetDevice Data Funtions"

#End Region

#Region "AdminSetting Data Functions"
    'AdminPermanentSetting.DeviceName
    'AdminPermanentSetting.Location
    'AdminPermanentSetting.UserName
    'AdminPermanentSetting.AdminPassword
    'AdminPermanentSetting.Administrator
    Public Function WriteDeviceGeneralSetting() As Boolean
        ' Writes the device's general information as an AppReqSetDeviceInfoDetail request with
        ' RequestItem System, not as a permanent-setting request. ConRC and ConInval are fixed
        ' zeros handed to m_Req.Request; because they are constants, nothing the call might write
        ' back into them can be read afterward.
        Const ConRC As Integer = 0
        Const ConInval As Integer = 0

        '// AdminPermanentSetting element check
        If (m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo Is Nothing) Then

            ' A Nothing section counts as nothing to write and returns True, so from the result
            ' alone a caller cannot tell a skipped write from one the device accepted.
            Return True
        End If

        ' Message building, sending and reply parsing share one Try. An exception from any of them
        ' ends in False without touching m_Fault, and if it happens before the reply is assigned,
        ' m_Response keeps the previous call's value.
        Try
            '// Create Message
            Dim strarg As String = CMessageUtility.GetDeviceInfoDetailSystemMessage(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo, m_MessageNamespace)
            ' String.Format places the values verbatim. For example, with m_AuthKey "K", m_LockKey
            ' "L" and fragment "X" the request becomes
            ' <AppReqSetDeviceInfoDetail><RequestItem>System</RequestItem><OperatorInfo><AuthKey>K</AuthKey></OperatorInfo><LockKey>L</LockKey>X</AppReqSetDeviceInfoDetail>.
            Dim reqstr As String = String.Format( _
                                                 "<AppReqSetDeviceInfoDetail>" _
                                                    + "<RequestItem>System</RequestItem>" _
                                                    + "<OperatorInfo>" _
                                                        + "<AuthKey>{0}</AuthKey>" _
                                                    + "</OperatorInfo>" _
                                                    + "<LockKey>{1}</LockKey>" _
                                                    + "{2}" _
                                                 + "</AppReqSetDeviceInfoDetail>", _
                                                    m_AuthKey, m_LockKey, strarg)

            ' The outgoing request is logged before sending, and its _In tag pairs with the _Out
            ' entry written after the reply.
            myLogger.XmlLog("WriteDeviceGeneralSetting_In", reqstr)

            '//----------------------------------------------------------------------
            '// Send Command Message
            '//----------------------------------------------------------------------
            Dim bufstr As String = m_Req.Request("AppReqSetDeviceInfoDetail", ConRC, ConInval, reqstr)

            ' The reply is logged before it is judged, so a rejected or unparsable reply still
            ' appears in the log next to its request.
            myLogger.XmlLog("WriteDeviceGeneralSetting_Out", bufstr)

            '//----------------------------------------------------------------------
            '// Receive Response Message
            '//----------------------------------------------------------------------
            '// 電文を設定
            m_Response = bufstr

            '// get result
            If CMessageUtility.IsAck(bufstr, m_MessageNamespace) Then
                ' On an ACK nothing is parsed back into the model; the method only logs and falls
                ' through to return True.
                log("WriteDeviceGeneralSetting", True)

            Else
                '// Fault

                '// Parsing Fault Message
                m_Fault = CMessageUtility.GetFault(bufstr, m_MessageNamespace)

                '// set last error
                GetOpenApiError()
                ' m_Fault is refreshed from this reply before GetOpenApiError runs, so the error
                ' handling works from this call's fault and not an earlier one.
                log("WriteDeviceGeneralSetting", False)
                Return False
            End If

        Catch ex As Exception
            ' Exceptions are swallowed here: the caller sees only False, with the exception itself
            ' not logged or rethrown.
            log("WriteDeviceGeneralSetting", False)

            Return False
        End Try

        ' Reached only after an ACK reply; both the rejected and the exception paths return
        ' earlier.
        Return True
    End Function

    ''' <summary>
    ''' Sends the whole Scan section from DeviceData as a permanent-setting write with RequestItem
    ''' Scan. WriteAbbrScanSetting sends the same request type but builds its fragment from two
    ''' copies of the section.
    ''' </summary>
    Public Function WriteScanSetting() As Boolean
        Const ConRC As Integer = 0
        Const ConInval As Integer = 0

        '// AdminPermanentSetting element check
        If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan Is Nothing) Then

            ' As with the other writes, a missing Scan section is treated as success and no
            ' request is sent.
            Return True
        End If

        Try
            '// Create Message
            Dim strarg As String = CMessageUtility.GetPermanentSettingScanMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, m_MessageNamespace)
            ' The element order is fixed by this literal: RequestItem, then OperatorInfo with
            ' AuthKey, then LockKey, then the fragment.
            Dim reqstr As String = String.Format( _
                                                 "<AppReqSetDevicePermanentSetting>" _
                                                    + "<RequestItem>Scan</RequestItem>" _
                                                    + "<OperatorInfo>" _
                                                        + "<AuthKey>{0}</AuthKey>" _
                                                    + "</OperatorInfo>" _
                                                    + "<LockKey>{1}</LockKey>" _
                                                    + "{2}" _
                                                 + "</AppReqSetDevicePermanentSetting>", _
                                                    m_AuthKey, m_LockKey, strarg)

            myLogger.XmlLog("WriteScanSetting_In", reqstr)

            '//----------------------------------------------------------------------
            '// Send Command Message
            '//----------------------------------------------------------------------
            Dim bufstr As String = m_Req.Request("AppReqSetDevicePermanentSetting", ConRC, ConInval, reqstr)

            ' The _Out entry is written whether or not the reply is an ACK.
            myLogger.XmlLog("WriteScanSetting_Out", bufstr)

            '//----------------------------------------------------------------------
            '// Receive Response Message
            '//----------------------------------------------------------------------
            '// 電文を設定
            m_Response = bufstr

            '// get result
            If CMessageUtility.IsAck(bufstr, m_MessageNamespace) Then
                log("WriteScanSetting", True)

            Else
                '// Fault

                '// Parsing Fault Message
                m_Fault = CMessageUtility.GetFault(bufstr, m_MessageNamespace)

                '// set last error
                GetOpenApiError()
                log("WriteScanSetting", False)
                ' A non-ACK reply returns False after the fault is stored; m_Response still holds
                ' the raw reply for inspection.
                Return False
            End If

        Catch ex As Exception
            log("WriteScanSetting", False)

            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Builds the Scan fragment from both DeviceData and DeviceDataB02, so whatever DeviceDataB02
    ''' holds at call time shapes what is sent. An empty fragment skips the exchange entirely.
    ''' </summary>
    Public Function WriteAbbrScanSetting() As Boolean
        Const ConRC As Integer = 0
        Const ConInval As Integer = 0

        '// AdminPermanentSetting element check
        If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan Is Nothing) Then

            ' Only DeviceData's Scan is checked for Nothing here; DeviceDataB02's Scan is passed
            ' to the builder as it stands.
            Return True
        End If

        Try
            '// Create Message
            Dim strarg As String = CMessageUtility.GetPermanentSettingAbbrScanMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan, m_MessageNamespace)
            '>2017/03/06 V340 start 差分がある場合のみコマンド送信するように変更
            If strarg.Length = 0 Then
                ' An empty fragment means there is nothing to send, and the method returns True
                ' before any logging or request. m_Response and m_Fault keep their earlier values,
                ' so they do not describe this call.
                Return True
            End If
            '>2017/03/06 V340 end 

            Dim reqstr As String = String.Format( _
                                                 "<AppReqSetDevicePermanentSetting>" _
                                                    + "<RequestItem>Scan</RequestItem>" _
                                                    + "<OperatorInfo>" _
                                                        + "<AuthKey>{0}</AuthKey>" _
                                                    + "</OperatorInfo>" _
                                                    + "<LockKey>{1}</LockKey>" _
                                                    + "{2}" _
                                                 + "</AppReqSetDevicePermanentSetting>", _
                                                    m_AuthKey, m_LockKey, strarg)

            ' From here on the flow matches WriteScanSetting, including the same RequestItem and
            ' request name.
            myLogger.XmlLog("WriteAbbrScanSetting_In", reqstr)

            '//----------------------------------------------------------------------
            '// Send Command Message
            '//----------------------------------------------------------------------
            Dim bufstr As String = m_Req.Request("AppReqSetDevicePermanentSetting", ConRC, ConInval, reqstr)

            myLogger.XmlLog("WriteAbbrScanSetting_Out", bufstr)

            '//----------------------------------------------------------------------
            '// Receive Response Message
            '//----------------------------------------------------------------------
            '// 電文を設定
            m_Response = bufstr

            '// get result
            If CMessageUtility.IsAck(bufstr, m_MessageNamespace) Then
                ' The success and failure log calls in this method use the WriteScanSetting label,
                ' so its runs are told apart in the log only by the WriteAbbrScanSetting_In and
                ' _Out XmlLog tags.
                log("WriteScanSetting", True)

            Else
                '// Fault

                '// Parsing Fault Message
                m_Fault = CMessageUtility.GetFault(bufstr, m_MessageNamespace)

                '// set last error
                GetOpenApiError()
                log("WriteScanSetting", False)
                Return False
            End If

        Catch ex As Exception
            log("WriteScanSetting", False)

            ' Any exception, including one from the two-copy fragment builder, ends in False.
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Writes the Fax section with RequestItem Fax. The builder also receives
    ''' m_targetDevice.IsMonoMachine, so the fragment it produces can depend on that device
    ''' property.
    ''' </summary>
    Public Function WriteFaxSetting() As Boolean
        Const ConRC As Integer = 0
        Const ConInval As Integer = 0

        '// V410 Modified Start ----------------------------------------------------------------------------------|
        '// AdminPermanentSetting element check
        If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax Is Nothing) Then

            ' A missing Fax section returns True with no request.
            Return True
        End If

        Try
            '// Create Message
            Dim strarg As String = CMessageUtility.GetPermanentSettingFaxMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax, m_MessageNamespace, m_targetDevice.IsMonoMachine)
            ' Same envelope as the other permanent-setting writes; only RequestItem and the
            ' fragment differ.
            Dim reqstr As String = String.Format( _
                                                 "<AppReqSetDevicePermanentSetting>" _
                                                    + "<RequestItem>Fax</RequestItem>" _
                                                    + "<OperatorInfo>" _
                                                        + "<AuthKey>{0}</AuthKey>" _
                                                    + "</OperatorInfo>" _
                                                    + "<LockKey>{1}</LockKey>" _
                                                    + "{2}" _
                                                 + "</AppReqSetDevicePermanentSetting>", _
                                                    m_AuthKey, m_LockKey, strarg)

            myLogger.XmlLog("WriteFaxSetting_In", reqstr)

            '//----------------------------------------------------------------------
            '// Send Command Message
            '//----------------------------------------------------------------------
            Dim bufstr As String = m_Req.Request("AppReqSetDevicePermanentSetting", ConRC, ConInval, reqstr)

            myLogger.XmlLog("WriteFaxSetting_Out", bufstr)

            '//----------------------------------------------------------------------
            '// Receive Response Message
            '//----------------------------------------------------------------------
            '// 電文を設定
            m_Response = bufstr

            '// get result
            If CMessageUtility.IsAck(bufstr, m_MessageNamespace) Then
                ' On an ACK the method only logs; the model is not updated from the reply.
                log("WriteFaxSetting", True)

            Else
                '// Fault

                '// Parsing Fault Message
                m_Fault = CMessageUtility.GetFault(bufstr, m_MessageNamespace)

                '// set last error
                GetOpenApiError()
                log("WriteFaxSetting", False)
                ' A rejected reply leaves the parsed fault in m_Fault and returns False.
                Return False
            End If

        Catch ex As Exception
            log("WriteFaxSetting", False)

            Return False
        End Try

        Return True
        '// V410 Modified End ------------------------------------------------------------------------------------|

    End Function

    ''' <summary>
    ''' Writes the CommonPaperHandling section with RequestItem CommonPaperHandling, following the
    ''' same check, build, send and judge sequence as the other writes.
    ''' </summary>
    Public Function WriteCommonPaperHandlingSetting() As Boolean
        Const ConRC As Integer = 0
        Const ConInval As Integer = 0

        '// AdminPermanentSetting element check
        If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.CommonPaperHandling Is Nothing) Then

            ' A missing CommonPaperHandling section returns True without contacting the device.
            Return True
        End If

        Try
            '// Create Message
            Dim strarg As String = CMessageUtility.GetPermanentSettingCommonPaperHandlingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.CommonPaperHandling, m_MessageNamespace)
            ' The RequestItem text here must match the section the fragment was built from, since
            ' the envelope and fragment are assembled separately.
            Dim reqstr As String = String.Format( _
                                                 "<AppReqSetDevicePermanentSetting>" _
                                                    + "<RequestItem>CommonPaperHandling</RequestItem>" _
                                                    + "<OperatorInfo>" _
                                                        + "<AuthKey>{0}</AuthKey>" _
                                                    + "</OperatorInfo>" _
                                                    + "<LockKey>{1}</LockKey>" _
                                                    + "{2}" _
                                                 + "</AppReqSetDevicePermanentSetting>", _
                                                    m_AuthKey, m_LockKey, strarg)

            myLogger.XmlLog("WriteCommonPaperHandlingSetting_In", reqstr)

            '//----------------------------------------------------------------------
            '// Send Command Message
            '//----------------------------------------------------------------------
            Dim bufstr As String = m_Req.Request("AppReqSetDevicePermanentSetting", ConRC, ConInval, reqstr)

            myLogger.XmlLog("WriteCommonPaperHandlingSetting_Out", bufstr)

            '//----------------------------------------------------------------------
            '// Receive Response Message
            '//----------------------------------------------------------------------
            '// 電文を設定
            m_Response = bufstr

            '// get result
            If CMessageUtility.IsAck(bufstr, m_MessageNamespace) Then
                log("WriteCommonPaperHandlingSetting", True)

            Else
                '// Fault

                '// Parsing Fault Message
                m_Fault = CMessageUtility.GetFault(bufstr, m_MessageNamespace)

                '// set last error
                GetOpenApiError()
                log("WriteCommonPaperHandlingSetting", False)
                ' False here means the device answered without an ACK, as opposed to the catch
                ' below, where no usable reply was processed.
                Return False
            End If

        Catch ex As Exception
            log("WriteCommonPaperHandlingSetting", False)

            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Writes the Power section with RequestItem Power, using the same flow as the other
    ''' permanent-setting writes.
    ''' </summary>
    Public Function WritePowerSetting() As Boolean
        Const ConRC As Integer = 0
        Const ConInval As Integer = 0

        '// AdminPermanentSetting element check
        If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power Is Nothing) Then

            ' A missing Power section returns True with no request.
            Return True
        End If

        Try
            '// Create Message
            Dim strarg As String = CMessageUtility.GetPermanentSettingPowerMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power, m_MessageNamespace)
            ' The values from m_AuthKey and m_LockKey are read at call time, so they must already
            ' be set when this runs.
            Dim reqstr As String = String.Format( _
                                                 "<AppReqSetDevicePermanentSetting>" _
                                                    + "<RequestItem>Power</RequestItem>" _
                                                    + "<OperatorInfo>" _
                                                        + "<AuthKey>{0}</AuthKey>" _
                                                    + "</OperatorInfo>" _
                                                    + "<LockKey>{1}</LockKey>" _
                                                    + "{2}" _
                                                 + "</AppReqSetDevicePermanentSetting>", _
                                                    m_AuthKey, m_LockKey, strarg)

            myLogger.XmlLog("WritePowerSetting_In", reqstr)

            '//----------------------------------------------------------------------
            '// Send Command Message
            '//----------------------------------------------------------------------
            Dim bufstr As String = m_Req.Request("AppReqSetDevicePermanentSetting", ConRC, ConInval, reqstr)

            myLogger.XmlLog("WritePowerSetting_Out", bufstr)

            '//----------------------------------------------------------------------
            '// Receive Response Message
            '//----------------------------------------------------------------------
            '// 電文を設定
            m_Response = bufstr

            '// get result
            If CMessageUtility.IsAck(bufstr, m_MessageNamespace) Then
                ' The success log uses the WritePowerSetting label, which matches the method's
                ' XmlLog tags.
                log("WritePowerSetting", True)

            Else
                '// Fault

                '// Parsing Fault Message
                m_Fault = CMessageUtility.GetFault(bufstr, m_MessageNamespace)

                '// set last error
                GetOpenApiError()
                log("WritePowerSetting", False)
                Return False
            End If

        Catch ex As Exception
            log("WritePowerSetting", False)

            Return False
        End Try

        ' Reached only after an ACK.
        Return True
    End Function
#End Region

#Region "DeviceSpecificData Functions"
    ''' <summary>
    ''' Reads the firmware version block with an AppReqGetDeviceInfoDetail request for RequestItem
    ''' Version. On an ACK it parses the reply into DeviceDataB02's general info and then caches the
    ''' product name. The get request carries no LockKey.
    ''' </summary>
    Public Function GetDeviceInfoDetail_FwVersion() As Boolean
        Dim request As String = String.Format(
            "<AppReqGetDeviceInfoDetail>" +
             "<RequestItem>Version</RequestItem>" +
             "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" +
             "</AppReqGetDeviceInfoDetail>",
            m_AuthKey
        )

        ' rc and intInvalid start at zero and are handed to m_Req.Request; their values are not
        ' read after the call.
        Dim rc As Integer = 0

        Dim intInvalid As Integer = 0


        ' Unlike the write methods, this method does not call log on any path, so only the XmlLog
        ' entries record its runs.
        Try
            myLogger.XmlLog("GetDeviceInfoDetail_FwVersion_In", request)

            '' Send Command Message
            Dim response As String = m_Req.Request("AppReqGetDeviceInfoDetail", rc, intInvalid, request)

            myLogger.XmlLog("GetDeviceInfoDetail_FwVersion_Out", response)

            '// 電文を設定
            m_Response = response

            ' Parsing happens only on an ACK, so a rejected reply never reaches SetFwVersion and
            ' leaves DeviceDataB02's general info as it was.
            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                ''ResponseData 解析

                '' Response -> Data
                If CMessageUtility.SetFwVersion(
                    response,
                    m_MessageNamespace,
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo) = True Then
                    ' m_ProductName is copied only after SetFwVersion reports success, so it comes
                    ' from the info just parsed. A failed parse leaves the earlier m_ProductName
                    ' in place.
                    m_ProductName = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.ProductName
                Else
                    ' A parse failure returns False without setting m_Fault or calling
                    ' GetOpenApiError, so any stored fault still belongs to an earlier call.
                    Return False
                End If

            Else
                '// Fault
                '// Parsing Fault Message
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                '// set last error
                GetOpenApiError()

                ' A rejected reply stores the fault and returns False.
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try

        ' True means both the ACK and a successful SetFwVersion.
        Return True
    End Function

    ''' <summary>
    ''' Reads sensor information with RequestItem Sensor and, on an ACK, passes the reply to
    ''' SetSensorColorSpace to fill DeviceDataB02's device detail info.
    ''' </summary>
    Public Function GetDeviceInfoDetail_Sensor() As Boolean
        Dim request As String = String.Format(
                    "<AppReqGetDeviceInfoDetail>" +
                     "<RequestItem>Sensor</RequestItem>" +
                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" +
                     "</AppReqGetDeviceInfoDetail>",
                    m_AuthKey
                    )

        Dim rc As Integer = 0

        Dim intInvalid As Integer = 0

        Try

            ' Logged under the _In and _Out tags only; this method makes no log calls.
            myLogger.XmlLog("GetDeviceInfoDetail_Sensor_In", request)

            Dim response As String = m_Req.Request("AppReqGetDeviceInfoDetail", rc, intInvalid, request)

            myLogger.XmlLog("GetDeviceInfoDetail_Sensor_Out", response)

            ' The raw reply is kept before judging, so callers can still examine it after a False
            ' result.
            m_Response = response

            If CMessageUtility.IsAck(response, m_MessageNamespace) Then

                ' SetSensorColorSpace's result, if any, is not checked, so any ACK reply leads to
                ' True whatever the parse produced.
                CMessageUtility.SetSensorColorSpace(
                        response,
                        m_MessageNamespace,
                        Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo
                        )

            Else
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()

                ' The False here comes only from a non-ACK reply, after m_Fault and
                ' GetOpenApiError are updated.
                Return False
            End If

        Catch ex As Exception

            ' A transport or parsing exception is swallowed and reported as False.
            Return False

        End Try

        Return True
    End Function

    ''' <summary>
    ''' Reads the WebDav item and, on an ACK, passes the reply to SetWebDavSettingEnable to fill
    ''' DeviceDataB02's network settings.
    ''' </summary>
    Public Function GetDeviceInfoDetail_WebDav() As Boolean
        Dim request As String = String.Format(
               "<AppReqGetDeviceInfoDetail>" +
                "<RequestItem>WebDav</RequestItem>" +
                "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" +
                "</AppReqGetDeviceInfoDetail>",
               m_AuthKey
            )

        Dim rc As Integer = 0
        Dim intInvalid As Integer = 0

        Try
            ' The exchange follows the other getters: log the request, send it, log the reply,
            ' then store it in m_Response.
            myLogger.XmlLog("GetDeviceInfoDetail_WebDav_In", request)

            Dim response As String = m_Req.Request("AppReqGetDeviceInfoDetail", rc, intInvalid, request)

            myLogger.XmlLog("GetDeviceInfoDetail_WebDav_Out", response)
            m_Response = response

            ' As with the sensor getter, success depends only on the ACK; the parser's outcome is
            ' not checked.
            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                '' Response -> Data
                CMessageUtility.SetWebDavSettingEnable(
                    response,
                    m_MessageNamespace,
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

            Else
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()

                ' A rejected reply stores the fault and returns False; the network settings in
                ' DeviceDataB02 are left as they were.
                Return False
            End If


        Catch ex As Exception

            ' An exception from the request or the parser ends in False.
            Return False

        End Try

        Return True
    End Function
#End Region

#Region "DevicePermanentSetting Functions"

#Region "Get Funcions"

    '// V4000 Modify Start
    Public Function GetAdminPermanentSetting() As Boolean

        ' Reads the Admin permanent settings into DeviceDataB02 through SetAdminPermanentSetting.
        ' In this request RequestItem follows OperatorInfo instead of preceding it.
        Dim request As String = String.Format(
            "<AppReqGetDevicePermanentSetting>" +
             "<OperatorInfo>" +
              "<AuthKey>{0}</AuthKey>" +
             "</OperatorInfo>" +
             "<RequestItem>Admin</RequestItem>" +
            "</AppReqGetDevicePermanentSetting>",
             m_AuthKey
            )


        ' rc and intInvalid are handed to m_Req.Request and not examined afterward.
        Dim rc As Integer = 0

        Dim intInvalid As Integer = 0

        Try
            myLogger.XmlLog("GetAdminPermanentSetting_In", request)

            '// Send Command Message
            Dim response As String = m_Req.Request("AppReqGetDevicePermanentSetting", rc, intInvalid, request)

            myLogger.XmlLog("GetAdminPermanentSetting_Out", response)

            '// 電文を設定
            m_Response = response

            ' Only an ACK reply is parsed; any other reply takes the fault path below.
            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                '// Response -> Data
                If CMessageUtility.SetAdminPermanentSetting(
                        response, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Admin) = False Then
                    ' A parse failure returns False before any log call, and m_Fault is not
                    ' refreshed.
                    Return False
                End If
                ' The success log is written only after the parse succeeds.
                log("GetAdminPermanentSetting", True)

            Else
                '// Fault
                '// Parsing Fault Message
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                '// set last error
                GetOpenApiError()
                log("GetAdminPermanentSetting", False)
                ' LastError is assigned after GetOpenApiError, so a caller reading it after this
                ' failure sees GETCONFIG.
                LastError = ESDKLIBERROR.GETCONFIG
                Return False
            End If

        Catch ex As Exception
            ' An exception is logged as a failure and reported as False, but LastError is not set
            ' to GETCONFIG on this path.
            log("GetAdminPermanentSetting", False)
            Return False
        End Try

        Return True
    End Function
    '// V4000 Modify End

    Public Function GetDevicePermanentSetting_Security() As Boolean

        ' Reads the Security permanent settings and parses an ACK reply into DeviceDataB02 through
        ' SetSecuritySetting.
        Dim request As String = String.Format(
            "<AppReqGetDevicePermanentSetting>" +
             "<OperatorInfo>" +
              "<AuthKey>{0}</AuthKey>" +
             "</OperatorInfo>" +
             "<RequestItem>Security</RequestItem>" +
            "</AppReqGetDevicePermanentSetting>",
             m_AuthKey
            )


        Dim rc As Integer = 0

        Dim intInvalid As Integer = 0

        ' 通信の実施
        Try
            ' The request holds only the auth key, so this read does not depend on m_LockKey.
            myLogger.XmlLog("GetDevicePermanentSetting_Security_In", request)

            '' Send Command Message
            Dim response As String = m_Req.Request("AppReqGetDevicePermanentSetting", rc, intInvalid, request)

            myLogger.XmlLog("GetDevicePermanentSetting_Security_Out", response)

            '// 電文を設定
            m_Response = response

            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                ''ResponseData 解析

                '' Response -> Data
                If CMessageUtility.SetSecuritySetting(
                    response,
                    m_MessageNamespace,
                    Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security) = False Then
                    ' A False from SetSecuritySetting ends the method with False and leaves
                    ' m_Fault unchanged.
                    Return False
                End If

            Else
                '// Fault
                '// Parsing Fault Message
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                '// set last error
                GetOpenApiError()

                ' A rejected reply stores the fault and returns False.
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Reads the ReferLicence settings when IsSupportReferLicence allows it. Only an exception from
    ''' the outer exchange returns False; a non-ACK reply still returns True.
    ''' </summary>
    Public Function GetDevicePermanentSetting_ReferLicence() As Boolean

        'サポートされていない場合、成功を返す。
        If Not IsSupportReferLicence() Then
            ' When the feature is not supported, nothing is sent and the method reports success.
            Return True
        End If

        Dim request As String = String.Format( _
                                            "<AppReqGetDevicePermanentSetting>" +
                                             "<OperatorInfo>" +
                                              "<AuthKey>{0}</AuthKey>" +
                                             "</OperatorInfo>" +
                                             "<RequestItem>ReferLicence</RequestItem>" +
                                            "</AppReqGetDevicePermanentSetting>",
                                             m_AuthKey
                                            )


        Dim rc As Integer = 0

        Dim sideeffect As Integer
        Dim intInvalid As Integer = 0

        Try
            ' Same exchange as the other permanent-setting getters, with RequestItem ReferLicence.
            myLogger.XmlLog("GetDevicePermanentSetting_ReferLicence_In", request)

            '// Send Command Message
            Dim response As String = m_Req.Request("AppReqGetDevicePermanentSetting", rc, intInvalid, request)

            myLogger.XmlLog("GetDevicePermanentSetting_ReferLicence_Out", response)

            '// 電文を設定
            m_Response = response

            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                ' The ReferLicence setting is replaced with a fresh object before parsing, so
                ' entries from a previous read do not carry over into this one.
                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Nothing

                ' The parser fills this new object in place through the reference passed to it.
                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = New Global.DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.CReferLicenceSetting()
                '// Response -> Data
                sideeffect = CMessageUtility.SetReferLicenceSetting(response, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting)
            Else
                ' Fault handling is wrapped in its own Try. If parsing the fault or
                ' GetOpenApiError throws, the exception is not passed on; instead LastError is set
                ' to GET_REFERLICENCESETTING and the method carries on.
                Try
                    '// Fault
                    '// Parsing Fault Message
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    '// set last error
                    GetOpenApiError()
                Catch ex As Exception
                    'ライセンスがなくてFault返ってきた場合
                    LastError = ESDKLIBERROR.GET_REFERLICENCESETTING
                End Try
            End If

        Catch ex As Exception
            ' Only exceptions raised outside the inner fault handling reach here, such as from the
            ' request, the logger or the ACK check.
            Return False
        End Try

        ' Reached after an ACK and also after a non-ACK reply, so callers must check m_Fault or
        ' LastError to tell a rejected read from a successful one.
        Return True
    End Function

#End Region

    '//_____________________________________________________________________
    Public Function WriteDevicePermanentSetting_ReferLicence() As Boolean
        'サポートされていない場合、成功を返す。
        If Not IsSupportReferLicence() Then
            ' Skipped with True when the feature is not supported, matching the getter.
            Return True
        End If

        Const ConRC As Integer = 0
        Const ConInval As Integer = 0

        '// AdminPermanentSetting element check
        If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting Is Nothing) Then
            ' Three guards, here and below, each return True without sending: the setting is
            ' Nothing, its group list is Nothing, or the list has zero entries.
            Return True
        End If

        ' The list must exist before Count is read on the next check, so this order of guards is
        ' needed.
        If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList Is Nothing) Then
            Return True
        End If

        ' An empty group list is treated as nothing to write, so a write cannot be used to send an
        ' empty ReferLicence list.
        If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList.Count = 0) Then
            Return True
        End If

        Try
            '// Create Message
            Dim strarg As String = CMessageUtility.GetReferLicenceSettingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting, m_MessageNamespace)
            ' In this request RequestItem comes after LockKey, unlike the Scan, Fax,
            ' CommonPaperHandling, Power and WeeklyTimer writes, where it comes first.
            Dim reqstr As String = String.Format( _
                                                "<AppReqSetDevicePermanentSetting>" +
                                                 "<OperatorInfo>" +
                                                    "<AuthKey>{0}</AuthKey>" +
                                                 "</OperatorInfo>" +
                                                 "<LockKey>{1}</LockKey>" +
                                                "<RequestItem>ReferLicence</RequestItem>" +
                                                "{2}" +
                                                "</AppReqSetDevicePermanentSetting>",
                                                m_AuthKey, m_LockKey, strarg)

            ' Logged under this method's own _In and _Out tags, while the log calls use the
            ' WriteReferLicenceSetting label.
            myLogger.XmlLog("WriteDevicePermanentSetting_ReferLicence_In", reqstr)

            '// Send Command Message
            Dim bufstr As String = m_Req.Request("AppReqSetDevicePermanentSetting", ConRC, ConInval, reqstr)

            myLogger.XmlLog("WriteDevicePermanentSetting_ReferLicence_Out", bufstr)

            '//----------------------------------------------------------------------
            '// Receive Response Message
            '//----------------------------------------------------------------------
            '// 電文を設定
            m_Response = bufstr

            '// get result
            If CMessageUtility.IsAck(bufstr, m_MessageNamespace) Then
                ' On an ACK the method only logs; DeviceDataB02 is not updated from what was
                ' written.
                log("WriteReferLicenceSetting", True)

            Else
                '// Fault

                '// Parsing Fault Message
                m_Fault = CMessageUtility.GetFault(bufstr, m_MessageNamespace)
                '// set last error
                GetOpenApiError()
                log("WriteReferLicenceSetting", False)
                ' A rejected reply stores the fault and returns False.
                Return False
            End If

        Catch ex As Exception
            log("WriteReferLicenceSetting", False)
            ' An exception is logged as a failure and returned as False.
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Writes the WeeklyTimer section with RequestItem WeeklyTimer, using the same check, build,
    ''' send and judge flow as the other permanent-setting writes.
    ''' </summary>
    Public Function WriteWeeklyTimerSetting() As Boolean
        Const ConRC As Integer = 0
        Const ConInval As Integer = 0

        '// AdminPermanentSetting element check
        If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer Is Nothing) Then

            ' A missing WeeklyTimer section returns True with no request sent.
            Return True
        End If

        Try
            '// Create Message
            Dim strarg As String = CMessageUtility.GetPermanentSettingWeeklyTimerMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer, m_MessageNamespace)
            ' The fragment from GetPermanentSettingWeeklyTimerMessage is inserted verbatim after
            ' LockKey.
            Dim reqstr As String = String.Format( _
                                                 "<AppReqSetDevicePermanentSetting>" _
                                                    + "<RequestItem>WeeklyTimer</RequestItem>" _
                                                    + "<OperatorInfo>" _
                                                        + "<AuthKey>{0}</AuthKey>" _
                                                    + "</OperatorInfo>" _
                                                    + "<LockKey>{1}</LockKey>" _
                                                    + "{2}" _
                                                 + "</AppReqSetDevicePermanentSetting>", _
                                                    m_AuthKey, m_LockKey, strarg)

            myLogger.XmlLog("WriteWeeklyTimerSetting_In", reqstr)

            '//----------------------------------------------------------------------
            '// Send Command Message
            '//----------------------------------------------------------------------
            Dim bufstr As String = m_Req.Request("AppReqSetDevicePermanentSetting", ConRC, ConInval, reqstr)

            myLogger.XmlLog("WriteWeeklyTimerSetting_Out", bufstr)

            '//----------------------------------------------------------------------
            '// Receive Response Message
            '//----------------------------------------------------------------------
            '// 電文を設定
            m_Response = bufstr

            '// get result
            If CMessageUtility.IsAck(bufstr, m_MessageNamespace) Then
                ' On an ACK the method logs success and falls through to return True.
                log("WriteWeeklyTimerSetting", True)

            Else
                '// Fault

                '// Parsing Fault Message
                m_Fault = CMessageUtility.GetFault(bufstr, m_MessageNamespace)

                '// set last error
                GetOpenApiError()
                log("WriteWeeklyTimerSetting", False)
                ' A non-ACK reply stores the fault, runs GetOpenApiError and returns False.
                Return False
            End If

        Catch ex As Exception
            log("WriteWeeklyTimerSetting", False)

            Return False
        End Try

        ' Reached only after the device acknowledged the write.
        Return True
    End Function

#End Region

#End Region

End Class
End Namespace
