' Reads administrator-level device settings over a request/response exchange of hand-built XML
' strings, and writes setting groups back to the device, as part of the CSdkSequence partial
' class. Each method formats a request, logs it, sends it through m_Req.Request, stores the raw
' reply in m_Response and tests it with CMessageUtility.IsAck. On a non-ack reply, most methods
' parse the fault into m_Fault, call GetOpenApiError and report False. Read methods parse replies
' into m_targetDevice.DeviceDataB02, while write methods take their payload from
' m_targetDevice.DeviceData. The scan and Tsi writers compare the two copies, so the matching
' reads should fill DeviceDataB02 before those writes run. Write requests carry m_LockKey as well
' as m_AuthKey, read requests carry only m_AuthKey, and any exception inside a method's Try
' becomes a False result instead of propagating.
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV65.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV65.ComSequence
    Partial Public MustInherit Class CSdkSequence


        ''' <summary>
        ''' Progress notification for callers. In this file only WriteTsiSetting raises it, once for
        ''' each Tsi entry it is about to send, with a single text made of a resource message
        ''' followed by "index/count".
        ''' </summary>
        Public Event NowExcutingStatus As NowExcutingStatusEventHandler

        ''' <summary>
        ''' Sends the Scan permanent-setting group. The message builder receives both the desired
        ''' DeviceData copy and the read-back DeviceDataB02 copy, and an empty result leads to no
        ''' request. Returns True when there is nothing to send or the device acknowledges, and
        ''' False on a fault reply or any exception.
        ''' </summary>
        Public Function WriteAbbrScanSetting() As Boolean
            'define cgiName
            Dim cgiName As String = "AppReqSetDevicePermanentSetting"
            'define Timeout
            Dim timeOut As Integer = 0
            ' Both values go straight to m_Req.Request unchanged. Every request in this file
            ' passes zero for the timeout and for the retry count.
            Dim timeToRetry As Integer = 0

            ' A missing Scan group counts as success without contacting the device, so callers can
            ' run every writer and only populated groups produce requests.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan Is Nothing Then
                Return True
            End If

            ' Message building, sending and reply parsing all sit inside one Try. An exception
            ' from CMessageUtility, the logger or the transport therefore becomes False without
            ' updating m_Fault.
            Try
                'get xml for AbbrScanSetting
                Dim xmlAbbrScanSetting As String = CMessageUtility.GetPermanentSettingAbbrScanMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, _
                                                                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan, _
                                                                    m_MessageNamespace)

                '一行も変更されていない場合
                If xmlAbbrScanSetting.Length = 0 Then
                    ' Returning here leaves m_Response holding whatever an earlier call stored,
                    ' because no reply is produced.
                    Return True
                End If

                ' The root element takes its name from cgiName and holds, in order, RequestItem,
                ' OperatorInfo with the auth key, LockKey and then the setting body. String.Format
                ' inserts the keys and the body text exactly as given, with no escaping.
                Dim sendMessageHeader As String = String.Format("<{0}>" + _
                                                                "<RequestItem>Scan</RequestItem>" + _
                                                                "<OperatorInfo>" + _
                                                                "<AuthKey>{1}</AuthKey>" + _
                                                                "</OperatorInfo>" + _
                                                                "<LockKey>{2}</LockKey>" + _
                                                                "{3}" + _
                                                                "</{0}>", cgiName, _
                                                                m_AuthKey, _
                                                                m_LockKey, _
                                                                xmlAbbrScanSetting)
                ''3.Send Request
                myLogger.XmlLog("WriteAbbrScanSetting_In", sendMessageHeader)
                ' The same cgiName string names both the root element above and the request target
                ' passed here.
                Dim receiveResult As String = m_Req.Request(cgiName, timeOut, timeToRetry, sendMessageHeader)
                myLogger.XmlLog("WriteAbbrScanSetting_Out", receiveResult)
                ' The reply is stored before the ack test, so callers can inspect the raw text
                ' after either outcome.
                m_Response = receiveResult

                '4.Check Result
                If CMessageUtility.IsAck(receiveResult, m_MessageNamespace) Then
                    ' The log label here is "WriteScanSetting", while the XmlLog tags above use
                    ' "WriteAbbrScanSetting", so log searches for this call need both names.
                    log("WriteScanSetting", True)
                Else
                    ' m_Fault is refreshed from this reply first, and GetOpenApiError runs only
                    ' after that update. The method then logs the failure and returns False.
                    m_Fault = CMessageUtility.GetFault(receiveResult, m_MessageNamespace)
                    GetOpenApiError()

                    log("WriteScanSetting", False)
                    Return False
                End If

            Catch ex As Exception
                log("WriteScanSetting", False)
                ' The exception object is discarded. Only the failure flag reaches the log, and
                ' m_Response may still hold the previous call's reply if the throw came before the
                ' assignment.
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Sends the Fax group whenever DeviceData holds one. Unlike the scan writer, it does no
        ''' comparison with the read-back copy and has no empty-body shortcut, so a present group
        ''' always produces a request. The builder also receives m_targetDevice.IsMonoMachine, so
        ''' the body can vary with that flag.
        ''' </summary>
        Public Function WriteFaxSetting() As Boolean
            'define cgiName
            Dim cgiName As String = "AppReqSetDevicePermanentSetting"
            'define Timeout
            Dim timeOut As Integer = 0
            Dim timeToRetry As Integer = 0

            ' An absent Fax group means there is nothing to write, and the method reports success
            ' without any exchange.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax Is Nothing Then
                Return True
            End If

            Try
                'get xml for FaxSetting

                Dim xmlFaxSetting As String = CMessageUtility.GetPermanentSettingFaxMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax, _
                                                                    m_MessageNamespace, _
                                                                    m_targetDevice.IsMonoMachine)
                ''2.Creating Request Message

                Dim sendMessageHeader As String = String.Format("<{0}>" + _
                                                                "<RequestItem>Fax</RequestItem>" + _
                                                                "<OperatorInfo>" + _
                                                                "<AuthKey>{1}</AuthKey>" + _
                                                                "</OperatorInfo>" + _
                                                                "<LockKey>{2}</LockKey>" + _
                                                                "{3}" + _
                                                                "</{0}>", cgiName, _
                                                                m_AuthKey, _
                                                                m_LockKey, _
                                                                xmlFaxSetting)
                ''3.Send Request
                myLogger.XmlLog("WriteFaxSetting_In", sendMessageHeader)
                ' The envelope differs from the scan writer's only in its RequestItem value, so
                ' the same endpoint handles every group and the device tells them apart by that
                ' element.
                Dim receiveResult As String = m_Req.Request(cgiName, timeOut, timeToRetry, sendMessageHeader)
                myLogger.XmlLog("WriteFaxSetting_Out", receiveResult)
                m_Response = receiveResult

                '4.Check Result
                If CMessageUtility.IsAck(receiveResult, m_MessageNamespace) Then
                    ' Success is logged only after the device acknowledges. A reply that is
                    ' neither an ack nor a parsable fault still goes down the else branch, or to
                    ' the catch if parsing throws.
                    log("WriteFaxSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(receiveResult, m_MessageNamespace)
                    GetOpenApiError()

                    log("WriteFaxSetting", False)
                    Return False
                End If

            Catch ex As Exception
                log("WriteFaxSetting", False)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Sends the CommonPaperHandling group from DeviceData in full whenever it exists, with no
        ''' comparison against the read-back copy. The result is True on ack or when the group is
        ''' absent, and False on a fault reply or exception.
        ''' </summary>
        Public Function WriteCommonPaperHandlingSetting() As Boolean
            'define cgiName
            Dim cgiName As String = "AppReqSetDevicePermanentSetting"
            'define Timeout
            Dim timeOut As Integer = 0
            Dim timeToRetry As Integer = 0

            ' A Nothing group is the caller's way of skipping this write, so it is treated as
            ' success.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.CommonPaperHandling Is Nothing Then
                Return True
            End If

            Try
                'get xml for CommonPaperHandlingSetting

                Dim xmlCommonPaperHandlingSetting As String = CMessageUtility.GetPermanentSettingCommonPaperHandlingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.CommonPaperHandling, m_MessageNamespace)
                ''2.Creating Request Message

                Dim sendMessageHeader As String = String.Format("<{0}>" + _
                                                                "<RequestItem>CommonPaperHandling</RequestItem>" + _
                                                                "<OperatorInfo>" + _
                                                                "<AuthKey>{1}</AuthKey>" + _
                                                                "</OperatorInfo>" + _
                                                                "<LockKey>{2}</LockKey>" + _
                                                                "{3}" + _
                                                                "</{0}>", cgiName, _
                                                                m_AuthKey, _
                                                                m_LockKey, _
                                                                xmlCommonPaperHandlingSetting)
                ''3.Send Request
                myLogger.XmlLog("WriteCommonPaperHandlingSetting_In", sendMessageHeader)
                ' The request and reply are logged under the method's own tag pair, so a trace of
                ' one exchange shows both sides next to each other.
                Dim receiveResult As String = m_Req.Request(cgiName, timeOut, timeToRetry, sendMessageHeader)
                myLogger.XmlLog("WriteCommonPaperHandlingSetting_Out", receiveResult)
                m_Response = receiveResult

                '4.Check Result
                If CMessageUtility.IsAck(receiveResult, m_MessageNamespace) Then
                    log("WriteCommonPaperHandlingSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(receiveResult, m_MessageNamespace)
                    GetOpenApiError()

                    log("WriteCommonPaperHandlingSetting", False)
                    ' Returning False here stops the caller's sequence only if the caller checks
                    ' the result, because this method has already updated m_Response and m_Fault.
                    Return False
                End If

            Catch ex As Exception
                log("WriteCommonPaperHandlingSetting", False)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Sends the Power group from DeviceData, following the same build-log-send-check pattern
        ''' as the other writers. Here the local named xmlAbbrScanSetting holds the Power body.
        ''' </summary>
        Public Function WritePowerSetting() As Boolean
            'define cgiName
            Dim cgiName As String = "AppReqSetDevicePermanentSetting"
            'define Timeout
            Dim timeOut As Integer = 0
            Dim timeToRetry As Integer = 0

            ' As with the other groups, Nothing skips the write and reports True.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power Is Nothing Then
                Return True
            End If

            Try
                'get xml for PowerSetting
                Dim xmlAbbrScanSetting As String = CMessageUtility.GetPermanentSettingPowerMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power, m_MessageNamespace)
                ''2.Creating Request Message

                Dim sendMessageHeader As String = String.Format("<{0}>" + _
                                                                "<RequestItem>Power</RequestItem>" + _
                                                                "<OperatorInfo>" + _
                                                                "<AuthKey>{1}</AuthKey>" + _
                                                                "</OperatorInfo>" + _
                                                                "<LockKey>{2}</LockKey>" + _
                                                                "{3}" + _
                                                                "</{0}>", cgiName, _
                                                                m_AuthKey, _
                                                                m_LockKey, _
                                                                xmlAbbrScanSetting)
                ''3.Send Request
                myLogger.XmlLog("WritePowerSetting_In", sendMessageHeader)
                ' A transport exception thrown here lands in the catch below and yields False with
                ' m_Fault unchanged.
                Dim receiveResult As String = m_Req.Request(cgiName, timeOut, timeToRetry, sendMessageHeader)
                myLogger.XmlLog("WritePowerSetting_Out", receiveResult)
                m_Response = receiveResult

                '4.Check Result
                If CMessageUtility.IsAck(receiveResult, m_MessageNamespace) Then
                    log("WritePowerSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(receiveResult, m_MessageNamespace)
                    GetOpenApiError()

                    log("WritePowerSetting", False)
                    Return False
                End If

            Catch ex As Exception
                log("WritePowerSetting", False)
                Return False
            End Try

            ' Reached only after an acknowledged reply, because every other path returns earlier.
            Return True
        End Function

        ''' <summary>
        ''' Reads the device's version information by sending RequestItem Version to
        ''' AppReqGetDeviceInfoDetail. On ack, SetFwVersion fills DeviceDataB02's DeviceGeneralInfo,
        ''' and m_ProductName is then copied from that object. Unlike the writers, this method calls
        ''' no log() on success or failure, only XmlLog.
        ''' </summary>
        Public Function GetDeviceInfoDetail_FwVersion() As Boolean
            Try
                ' Read requests put RequestItem before OperatorInfo and carry no LockKey, because
                ' reading does not need the lock that the write methods send.
                Dim sendMessageHeader As String = String.Format("<AppReqGetDeviceInfoDetail>" + _
                                                                  "<RequestItem>Version</RequestItem>" + _
                                                                  "<OperatorInfo>" + _
                                                                  "<AuthKey>{0}</AuthKey>" + _
                                                                  "</OperatorInfo>" + _
                                                                "</AppReqGetDeviceInfoDetail>", m_AuthKey)

                Dim timeOut As Integer = 0
                Dim timeToRetry As Integer = 0
                myLogger.XmlLog("GetDeviceInfoDetail_FwVersion_In", sendMessageHeader)
                Dim receiveResult As String = m_Req.Request("AppReqGetDeviceInfoDetail", timeOut, timeToRetry, sendMessageHeader)
                myLogger.XmlLog("GetDeviceInfoDetail_FwVersion_Out", receiveResult)
                m_Response = receiveResult

                If CMessageUtility.IsAck(receiveResult, m_MessageNamespace) Then
                    ' A False from the parser ends the method with False while m_Fault stays as it
                    ' was, because the device itself acknowledged the request.
                    If Not CMessageUtility.SetFwVersion(receiveResult, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo) Then
                        Return False
                    End If

                    ' m_ProductName changes only after a successful parse, so a failed read keeps
                    ' the previous product name.
                    m_ProductName = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.ProductName
                Else
                    m_Fault = CMessageUtility.GetFault(receiveResult, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

            Catch ex As Exception
                ' Exceptions return False without any log() entry, unlike the write methods.
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Requests the Sensor detail item and, on ack, lets SetSensorColorSpace fill
        ''' DeviceDataB02's DeviceDetailInfo. Success depends only on the ack and on the absence of
        ''' exceptions.
        ''' </summary>
        Public Function GetDeviceInfoDetail_Sensor() As Boolean
            Try
                Dim sendMessageHeader As String = String.Format("<AppReqGetDeviceInfoDetail>" + _
                                                                    "<RequestItem>Sensor</RequestItem>" + _
                                                                    "<OperatorInfo>" + _
                                                                    "<AuthKey>{0}</AuthKey>" + _
                                                                    "</OperatorInfo>" + _
                                                                "</AppReqGetDeviceInfoDetail>", m_AuthKey)
                Dim timeOut As Integer = 0
                Dim timeToRetry As Integer = 0
                myLogger.XmlLog("GetDeviceInfoDetail_Sensor_In", sendMessageHeader)
                Dim receiveResult As String = m_Req.Request("AppReqGetDeviceInfoDetail", timeOut, timeToRetry, sendMessageHeader)
                myLogger.XmlLog("GetDeviceInfoDetail_Sensor_Out", receiveResult)
                m_Response = receiveResult

                If CMessageUtility.IsAck(receiveResult, m_MessageNamespace) Then

                    ' No result is taken from this call, so unlike the version read, only an
                    ' exception from it can make the method return False.
                    CMessageUtility.SetSensorColorSpace(receiveResult, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo)
                Else
                    m_Fault = CMessageUtility.GetFault(receiveResult, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Requests the WebDav detail item and, on ack, passes the reply to SetWebDavSettingEnable
        ''' together with DeviceDataB02's NetworkSetting. Failure handling matches the other detail
        ''' reads.
        ''' </summary>
        Public Function GetDeviceInfoDetail_WebDav() As Boolean
            Try
                Dim sendMessageHeader As String = String.Format("<AppReqGetDeviceInfoDetail>" + _
                                                                    "<RequestItem>WebDav</RequestItem>" + _
                                                                    "<OperatorInfo>" + _
                                                                    "<AuthKey>{0}</AuthKey>" + _
                                                                    "</OperatorInfo>" + _
                                                                "</AppReqGetDeviceInfoDetail>", m_AuthKey)
                Dim timeOut As Integer = 0
                Dim timeToRetry As Integer = 0
                myLogger.XmlLog("GetDeviceInfoDetail_WebDav_In", sendMessageHeader)
                Dim receiveResult As String = m_Req.Request("AppReqGetDeviceInfoDetail", timeOut, timeToRetry, sendMessageHeader)
                myLogger.XmlLog("GetDeviceInfoDetail_WebDav_Out", receiveResult)
                m_Response = receiveResult

                If CMessageUtility.IsAck(receiveResult, m_MessageNamespace) Then

                    ' The parsed value goes into the read-back NetworkSetting, not into
                    ' DeviceData, so the caller's desired settings are left as they were.
                    CMessageUtility.SetWebDavSettingEnable(receiveResult, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(receiveResult, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Reads the Admin permanent-setting group into DeviceDataB02.PermanentSetting.Admin. Of
        ''' the methods in this file, only this one sets LastError to GETCONFIG, and it does so only
        ''' when the device answers with a fault.
        ''' </summary>
        Public Function GetAdminPermanentSetting() As Boolean

            Try

                'Creating Request Message
                Dim sendMessageHeader As String = String.Format("<AppReqGetDevicePermanentSetting>" + _
                                                                "<OperatorInfo>" + _
                                                                "<AuthKey>{0}</AuthKey>" + _
                                                                "</OperatorInfo>" + _
                                                                "<RequestItem>Admin</RequestItem>" + _
                                                                "</AppReqGetDevicePermanentSetting>", m_AuthKey)

                'Send Request
                Dim timeOut As Integer = 0
                Dim timeToRetry As Integer = 0
                myLogger.XmlLog("GetAdminPermanentSetting_In", sendMessageHeader)
                ' The permanent-setting endpoint expects OperatorInfo before RequestItem, the
                ' reverse of the detail-info requests above.
                Dim receiveResult As String = m_Req.Request("AppReqGetDevicePermanentSetting", timeOut, timeToRetry, sendMessageHeader)
                myLogger.XmlLog("GetAdminPermanentSetting_Out", receiveResult)
                m_Response = receiveResult

                If CMessageUtility.IsAck(receiveResult, m_MessageNamespace) Then
                    ' A parse failure returns False with no log entry and no LastError change,
                    ' which sets it apart from the fault path below.
                    If Not CMessageUtility.SetAdminPermanentSetting(receiveResult, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Admin) Then
                        Return False
                    End If

                    log("GetAdminPermanentSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(receiveResult, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetAdminPermanentSetting", False)
                    ' Set after GetOpenApiError, so this value is what LastError holds when the
                    ' method returns from this branch.
                    LastError = ESDKLIBERROR.GETCONFIG
                    Return False
                End If

            Catch ex As Exception
                log("GetAdminPermanentSetting", False)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Reads the Security group into DeviceDataB02. Failure handling matches the other reads,
        ''' with no log() calls and no LastError change in this method.
        ''' </summary>
        Public Function GetDevicePermanentSetting_Security() As Boolean
            Try
                Dim sendMessageHeader As String = String.Format("<AppReqGetDevicePermanentSetting>" + _
                                               "<OperatorInfo>" + _
                                               "<AuthKey>{0}</AuthKey>" + _
                                               "</OperatorInfo>" + _
                                                               "<RequestItem>Security</RequestItem>" + _
                                                               "</AppReqGetDevicePermanentSetting>", m_AuthKey)

                Dim timeOut As Integer = 0
                Dim timeToRetry As Integer = 0
                myLogger.XmlLog("GetDevicePermanentSetting_Security_In", sendMessageHeader)
                Dim receiveResult As String = m_Req.Request("AppReqGetDevicePermanentSetting", timeOut, timeToRetry, sendMessageHeader)
                myLogger.XmlLog("GetDevicePermanentSetting_Security_Out", receiveResult)
                m_Response = receiveResult

                If CMessageUtility.IsAck(receiveResult, m_MessageNamespace) Then
                    ' The parser writes into the existing Security object of the read-back copy
                    ' rather than a fresh one, so any fields it does not set keep their earlier
                    ' values.
                    If Not CMessageUtility.SetSecuritySetting(receiveResult, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(receiveResult, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Reads the ReferLicence group, but only on devices where IsSupportReferLicence is True,
        ''' and otherwise reports success without a request. A non-ack reply is also not treated as
        ''' failure: the method still returns True.
        ''' </summary>
        Public Function GetDevicePermanentSetting_ReferLicence() As Boolean
            If IsSupportReferLicence() = False Then
                Return True
            End If

            Try
                Dim sendMessageHeader As String = String.Format("<AppReqGetDevicePermanentSetting>" + _
                                               "<OperatorInfo>" + _
                                               "<AuthKey>{0}</AuthKey>" + _
                                               "</OperatorInfo>" + _
                                                               "<RequestItem>ReferLicence</RequestItem>" + _
                                                               "</AppReqGetDevicePermanentSetting>", m_AuthKey)

                Dim timeOut As Integer = 0
                Dim timeToRetry As Integer = 0
                myLogger.XmlLog("GetDevicePermanentSetting_ReferLicence_In", sendMessageHeader)
                Dim receiveResult As String = m_Req.Request("AppReqGetDevicePermanentSetting", timeOut, timeToRetry, sendMessageHeader)
                myLogger.XmlLog("GetDevicePermanentSetting_ReferLicence_Out", receiveResult)
                m_Response = receiveResult

                Dim ret As Integer
                If CMessageUtility.IsAck(receiveResult, m_MessageNamespace) Then
                    ' The object is replaced with a new instance before parsing, so groups from an
                    ' earlier read cannot mix with those in this reply.
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Nothing
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = New Device.AdminSetting.Permanent.CReferLicenceSetting
                    ' The parser's result is stored in ret and has no effect on what this method
                    ' returns.
                    ret = CMessageUtility.SetReferLicenceSetting(receiveResult, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting)
                Else
                    ' Fault parsing has its own Try. If it throws, LastError records
                    ' GET_REFERLICENCESETTING and execution goes on to return True instead of
                    ' reaching the outer catch.
                    Try
                        m_Fault = CMessageUtility.GetFault(receiveResult, m_MessageNamespace)
                        GetOpenApiError()
                        ' 認証されていない場合
                        ' 新規初期化機の場合だと思われる
                    Catch ex As Exception
                        LastError = ESDKLIBERROR.GET_REFERLICENCESETTING
                    End Try
                End If


            Catch ex As Exception
                Return False
            End Try

            ' Returned for both ack and non-ack replies. Only an exception outside the inner Try
            ' gives False.
            Return True
        End Function
        ''' <summary>
        ''' Writes the ReferLicence group from DeviceData, but only on devices that support it and
        ''' only when the group holds at least one entry in ReferLicenceGroupList. Otherwise it
        ''' reports success without sending anything.
        ''' </summary>
        Public Function WriteDevicePermanentSetting_ReferLicence() As Boolean
            If IsSupportReferLicence() = False Then
                Return True
            End If

            'define cgiName
            Dim cgiName As String = "AppReqSetDevicePermanentSetting"
            'define Timeout
            Dim timeOut As Integer = 0
            Dim timeToRetry As Integer = 0


            ' The three guards run from outer to inner object, so each member access is made only
            ' after its parent has been checked for Nothing.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting Is Nothing Then
                Return True
            End If

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList Is Nothing Then
                Return True
            End If

            ' An empty group list sends nothing: with zero entries there is no request, and True
            ' is returned.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList.Count = 0 Then
                Return True
            End If

            Try
                'get xml for ReferLicenceSetting

                Dim xmlReferLicenceSetting As String = CMessageUtility.GetReferLicenceSettingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting, _
                                                                    m_MessageNamespace)
                ' Creating Request Message
                Dim sendMessageHeader As String = String.Format("<{0}>" + _
                                                                "<OperatorInfo>" + _
                                                                "<AuthKey>{1}</AuthKey>" + _
                                                                "</OperatorInfo>" + _
                                                                "<LockKey>{2}</LockKey>" + _
                                                                "<RequestItem>ReferLicence</RequestItem>" + _
                                                                "{3}" + _
                                                                "</{0}>", _
                                                                cgiName, _
                                                                m_AuthKey, _
                                                                m_LockKey, _
                                                                xmlReferLicenceSetting)
                ' Send Request
                myLogger.XmlLog("WriteDevicePermanentSetting_ReferLicence_In", sendMessageHeader)
                ' This envelope puts OperatorInfo and LockKey before RequestItem, unlike the other
                ' writers here, which lead with RequestItem.
                Dim receiveResult As String = m_Req.Request(cgiName, timeOut, timeToRetry, sendMessageHeader)
                myLogger.XmlLog("WriteDevicePermanentSetting_ReferLicence_Out", receiveResult)
                m_Response = receiveResult

                '4.Check Result
                If CMessageUtility.IsAck(receiveResult, m_MessageNamespace) Then
                    ' The log label is "WriteReferLicenceSetting", while the XmlLog tags use the
                    ' method's full name.
                    log("WriteReferLicenceSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(receiveResult, m_MessageNamespace)
                    GetOpenApiError()

                    log("WriteReferLicenceSetting", False)
                    Return False
                End If

            Catch ex As Exception
                log("WriteReferLicenceSetting", False)
                Return False
            End Try

            Return True
        End Function
        ''' <summary>
        ''' Writes the WeeklyTimer group from DeviceData in full whenever it exists, using the
        ''' standard writer flow with no comparison to the read-back copy.
        ''' </summary>
        Public Function WriteWeeklyTimerSetting() As Boolean
            'define cgiName
            Dim cgiName As String = "AppReqSetDevicePermanentSetting"
            'define Timeout
            Dim timeOut As Integer = 0
            Dim timeToRetry As Integer = 0


            ' An absent WeeklyTimer group skips the exchange and reports True.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer Is Nothing Then
                Return True
            End If

            Try
                'get xml for WeeklyTimerSetting

                Dim xmlWeeklyTimerSetting As String = CMessageUtility.GetPermanentSettingWeeklyTimerMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer, _
                                                                    m_MessageNamespace)
                ' Creating Request Message
                Dim sendMessageHeader As String = String.Format("<{0}>" + _
                                                                "<RequestItem>WeeklyTimer</RequestItem>" + _
                                                                "<OperatorInfo>" + _
                                                                "<AuthKey>{1}</AuthKey>" + _
                                                                "</OperatorInfo>" + _
                                                                "<LockKey>{2}</LockKey>" + _
                                                                "{3}" + _
                                                                "</{0}>", _
                                                                cgiName, _
                                                                m_AuthKey, _
                                                                m_LockKey, _
                                                                xmlWeeklyTimerSetting)
                ' Send Request
                myLogger.XmlLog("WriteWeeklyTimerSetting_In", sendMessageHeader)
                ' As with every writer, one call means one request, and the zero timeout and retry
                ' values reach m_Req.Request unchanged.
                Dim receiveResult As String = m_Req.Request(cgiName, timeOut, timeToRetry, sendMessageHeader)
                myLogger.XmlLog("WriteWeeklyTimerSetting_Out", receiveResult)
                m_Response = receiveResult

                '4.Check Result
                If CMessageUtility.IsAck(receiveResult, m_MessageNamespace) Then
                    log("WriteWeeklyTimerSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(receiveResult, m_MessageNamespace)
                    GetOpenApiError()

                    log("WriteWeeklyTimerSetting", False)
                    Return False
                End If

            Catch ex As Exception
                log("WriteWeeklyTimerSetting", False)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Writes Tsi entries one request at a time, sending only the entries that differ from the
        ''' read-back copy at the same index. It first walks Tsi.TsiList and then
        ''' Tsi.TsiConfiguration2.TsiList, raising NowExcutingStatus before each send. The first
        ''' rejected entry or exception stops the whole method with False.
        ''' </summary>
        Public Function WriteTsiSetting() As Boolean
            'define cgiName
            Dim cgiName As String = "AppReqSetDevicePermanentSetting"
            'define Timeout
            Dim timeOut As Integer = 0
            Dim timeToRetry As Integer = 0
            ' The same counter serves both loops, and each For statement resets it to zero.
            Dim i As Integer


            ' A missing Tsi group makes the whole method a no-op that returns True.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi Is Nothing Then
                Return True
            End If

            ' This statement and the next run before the Try, so an exception from either of them
            ' reaches the caller instead of becoming False.
            Dim resourceStr As String = CResourceUtility.GetResourceMessage("WriteTsiSettingMsg")
            ' Built from TsiList.Count; the second loop sets its own list's count.
            Dim counterStr As String = "/" & m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList.Count
            Try
                ' The read-back TsiList must have at least as many entries as the desired list. A
                ' shorter one makes the index access throw, and the catch turns that into False.
                For i = 0 To m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList.Count - 1
                    If Not m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList(i).Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi.TsiList(i)) Then
                        ' For example, with three entries where only the second differs, one event
                        ' is raised, with the resource text followed by "2/3". Matching entries
                        ' raise nothing, so the numbers shown can skip values.
                        RaiseEvent NowExcutingStatus(resourceStr & (i + 1) & counterStr)
                        ' Each differing entry gets its own body and its own request, so three
                        ' changed entries cost three round trips.
                        Dim xmlTsiSetting As String = CMessageUtility.GetTsiSettingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList(i), _
                                                                            m_MessageNamespace)
                        ''2.Creating Request Message
                        Dim sendMessageHeader As String = String.Format("<{0}>" + _
                                                                        "<RequestItem>Tsi</RequestItem>" + _
                                                                        "<OperatorInfo>" + _
                                                                        "<AuthKey>{1}</AuthKey>" + _
                                                                        "</OperatorInfo>" + _
                                                                        "<LockKey>{2}</LockKey>" + _
                                                                        "{3}" + _
                                                                        "</{0}>", cgiName, _
                                                                        m_AuthKey, _
                                                                        m_LockKey, _
                                                                        xmlTsiSetting)
                        ''3.Send Request
                        myLogger.XmlLog("WriteTsiSetting_In", sendMessageHeader)
                        Dim receiveResult As String = m_Req.Request(cgiName, timeOut, timeToRetry, sendMessageHeader)
                        myLogger.XmlLog("WriteTsiSetting_Out", receiveResult)
                        m_Response = receiveResult

                        '4.Check Result
                        If CMessageUtility.IsAck(receiveResult, m_MessageNamespace) Then
                            log("WriteTsiSetting", True)
                        Else
                            m_Fault = CMessageUtility.GetFault(receiveResult, m_MessageNamespace)
                            GetOpenApiError()

                            log("WriteTsiSetting", False)
                            ' Entries acknowledged earlier in this call are not undone here, so a
                            ' failure partway through leaves the device with some of the entries
                            ' written.
                            Return False
                        End If
                    End If

                Next

                ' The second pass uses GetTsi2SettingMessage with the same RequestItem Tsi and the
                ' same progress prefix, so its displayed numbering starts again at 1.
                counterStr = "/" & m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList.Count
                For i = 0 To m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList.Count - 1
                    ' The same index rule applies: the read-back TsiConfiguration2 list needs at
                    ' least as many entries as the desired one.
                    If Not m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList(i).Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList(i)) Then
                        RaiseEvent NowExcutingStatus(resourceStr & (i + 1) & counterStr)
                        Dim xmlTsiSetting As String = CMessageUtility.GetTsi2SettingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList(i), _
                                                                            m_MessageNamespace)
                        ''2.Creating Request Message
                        Dim sendMessageHeader As String = String.Format("<{0}>" + _
                                                                        "<RequestItem>Tsi</RequestItem>" + _
                                                                        "<OperatorInfo>" + _
                                                                        "<AuthKey>{1}</AuthKey>" + _
                                                                        "</OperatorInfo>" + _
                                                                        "<LockKey>{2}</LockKey>" + _
                                                                        "{3}" + _
                                                                        "</{0}>", cgiName, _
                                                                        m_AuthKey, _
                                                                        m_LockKey, _
                                                                        xmlTsiSetting)
                        ''3.Send Request
                        myLogger.XmlLog("WriteTsiSetting_In", sendMessageHeader)
                        ' Requests and replies from both passes share the WriteTsiSetting log
                        ' tags, so the body's shape is the only way to tell which list an entry
                        ' came from.
                        Dim receiveResult As String = m_Req.Request(cgiName, timeOut, timeToRetry, sendMessageHeader)
                        myLogger.XmlLog("WriteTsiSetting_Out", receiveResult)
                        m_Response = receiveResult

                        '4.Check Result
                        If CMessageUtility.IsAck(receiveResult, m_MessageNamespace) Then
                            log("WriteTsiSetting", True)
                        Else
                            m_Fault = CMessageUtility.GetFault(receiveResult, m_MessageNamespace)
                            GetOpenApiError()

                            log("WriteTsiSetting", False)
                            ' A fault in the second pass returns False even though first-pass
                            ' entries may already have been acknowledged.
                            Return False
                        End If
                    End If

                Next

            Catch ex As Exception
                ' An exception in either loop ends here, including an index past the end of a
                ' read-back list.
                log("WriteTsiSetting", False)
                Return False
            End Try

            ' Returned after both lists have been walked, including when no entry differed and no
            ' request was sent.
            Return True
        End Function

    End Class


End Namespace
