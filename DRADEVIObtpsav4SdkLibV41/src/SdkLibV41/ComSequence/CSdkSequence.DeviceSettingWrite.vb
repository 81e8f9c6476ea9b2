' Writes single sections of the device's permanent and detail settings, and reads back firmware,
' sensor, WebDAV, admin, security and licence-reference information, each through one XML request
' and reply over m_Req. Write methods take their data from m_targetDevice.DeviceData, let
' CMessageUtility render the section body, wrap it with m_AuthKey and m_LockKey, and send it. Read
' methods send only m_AuthKey and, on an Ack, parse the reply into m_targetDevice.DeviceDataB02.
' Requests are logged through MaskKeysForLog and replies are stored in m_Response. A Fault is
' parsed into m_Fault before GetOpenApiError runs. GetDeviceInfoDetail_FwVersion also refreshes
' m_ProductName, which the package-delete methods pass to their attachment builders.
Imports System.Text.RegularExpressions
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent

Namespace SdkLibV41.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region " Variable "

#End Region

        ''' <summary>
        '''  Write System Setting.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteSystemSetting() As Boolean
            ' timeout and interval are passed as the second and third arguments of m_Req.Request
            ' and stay 0 in every request in this file.
            Dim timeout As Integer = 0
            Dim interval As Integer = 0
            ' A missing SystemPermanentSetting section means there is nothing to write, so the
            ' method reports success without contacting the device.
            If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting Is Nothing) Then
                Return True
            End If

            Try
                '-------------------------
                'ïŋ―yïŋ―ïŋ―ïŋ―[ïŋ―hïŋ―ÖA
                '-------------------------
                Dim writeMessageParam As String = CMessageUtility.GetPermanentSettingSystemMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting, m_MessageNamespace)
                ' The section body from GetPermanentSettingSystemMessage fills {2}, after
                ' RequestItem System, OperatorInfo and LockKey.
                Dim reqData As String = String.Format( _
                "<AppReqSetDevicePermanentSetting>" & _
                "<RequestItem>System</RequestItem>" & _
                "<OperatorInfo>" & _
                "<AuthKey>{0}</AuthKey>" & _
                "</OperatorInfo>" & _
                "<LockKey>{1}</LockKey>" & _
                "{2}" & _
                "</AppReqSetDevicePermanentSetting>", _
                m_AuthKey, _
                m_LockKey, _
                writeMessageParam _
                )
                ' The log receives reqData after it passes through MaskKeysForLog, while the
                ' device receives reqData itself.
                myLogger.XmlLog("WriteSystemSetting_In", MaskKeysForLog(reqData))
                '-------------------------
                'ïŋ―X
                '-------------------------
                Dim res As String = m_Req.Request("AppReqSetDevicePermanentSetting", timeout, interval, reqData)
                myLogger.XmlLog("WriteSystemSetting_Out", res)
                ' m_Response holds this reply until the next exchange replaces it, whether the
                ' device acknowledged or not.
                m_Response = res
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    log("WriteSystemSetting", True)
                Else
                    '------------------------------------------
                    ' ïŋ―ïŋ―ïŋ―bïŋ―Zïŋ―[ïŋ―Wïŋ―^ïŋ―Cïŋ―vïŋ―ïŋ―Faultïŋ―ïŋ―ïŋ―xïŋ―[ïŋ―Xïŋ―Cïŋ―ïŋ―ïŋ―^ïŋ―tïŋ―F[ïŋ―Xïŋ―ïŋ―
                    ' ïŋ―Gïŋ―ïŋ―[ïŋ―ïŋ―]ïŋ―ïŋ―ïŋ―B
                    '------------------------------------------
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    ' In each fault branch here, m_Fault is assigned before GetOpenApiError is
                    ' called and before the failure is logged.
                    GetOpenApiError()
                    log("WriteSystemSetting", False)
                    Return False
                End If
            Catch ex As Exception
                ' Exceptions, including those from building the body, are logged as a failed write
                ' and leave m_Fault and LastError unchanged.
                log("WriteSystemSetting", False)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Write DeviceGeneral Setting.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteDeviceGeneralSetting() As Boolean
            Dim timeout As Integer = 0
            Dim interval As Integer = 0
            ' The source is DeviceDetailInfo.DeviceGeneralInfo rather than a permanent-setting
            ' section, and no request is made when it is Nothing.
            If (m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo Is Nothing) Then
                Return True
            End If

            Try
                '-------------------------
                'ïŋ―yïŋ―ïŋ―ïŋ―[ïŋ―hïŋ―ÖA
                '-------------------------
                Dim writeMessageParam As String = CMessageUtility.GetDeviceInfoDetailSystemMessage(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo, m_MessageNamespace)
                ' This write uses AppReqSetDeviceInfoDetail with RequestItem System instead of
                ' AppReqSetDevicePermanentSetting, and the same request name is passed to
                ' m_Req.Request below.
                Dim reqData As String = String.Format( _
                "<AppReqSetDeviceInfoDetail>" & _
                "<RequestItem>System</RequestItem>" & _
                "<OperatorInfo>" & _
                "<AuthKey>{0}</AuthKey>" & _
                "</OperatorInfo>" & _
                "<LockKey>{1}</LockKey>" & _
                "{2}" & _
                "</AppReqSetDeviceInfoDetail>", _
                m_AuthKey, _
                m_LockKey, _
                writeMessageParam _
                )
                myLogger.XmlLog("WriteDeviceGeneralSetting_In", MaskKeysForLog(reqData))
                '-------------------------
                'ïŋ―X
                '-------------------------
                Dim res As String = m_Req.Request("AppReqSetDeviceInfoDetail", timeout, interval, reqData)
                myLogger.XmlLog("WriteDeviceGeneralSetting_Out", res)

                m_Response = res
                ' An Ack is only logged as a successful write; the reply is not parsed back into
                ' DeviceDataB02.
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    log("WriteDeviceGeneralSetting", True)
                Else
                    '------------------------------------------
                    ' ïŋ―ïŋ―ïŋ―bïŋ―Zïŋ―[ïŋ―Wïŋ―^ïŋ―Cïŋ―vïŋ―ïŋ―Faultïŋ―ïŋ―ïŋ―xïŋ―[ïŋ―Xïŋ―Cïŋ―ïŋ―ïŋ―^ïŋ―tïŋ―F[ïŋ―Xïŋ―ïŋ―
                    ' ïŋ―Gïŋ―ïŋ―[ïŋ―ïŋ―]ïŋ―ïŋ―ïŋ―B
                    '------------------------------------------
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteDeviceGeneralSetting", False)
                    Return False
                End If
            Catch ex As Exception
                log("WriteDeviceGeneralSetting", False)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Write Scan Setting.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteScanSetting() As Boolean
            Dim timeout As Integer = 0
            Dim interval As Integer = 0
            ' Only the Scan section from DeviceData is rendered here, by
            ' GetPermanentSettingScanMessage. WriteAbbrScanSetting also reads the copy in
            ' DeviceDataB02.
            If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan Is Nothing) Then
                Return True
            End If

            Try
                '-------------------------
                'ïŋ―yïŋ―ïŋ―ïŋ―[ïŋ―hïŋ―ÖA
                '-------------------------
                Dim writeMessageParam As String = CMessageUtility.GetPermanentSettingScanMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, m_MessageNamespace)
                Dim reqData As String = String.Format( _
                "<AppReqSetDevicePermanentSetting>" & _
                "<RequestItem>Scan</RequestItem>" & _
                "<OperatorInfo>" & _
                "<AuthKey>{0}</AuthKey>" & _
                "</OperatorInfo>" & _
                "<LockKey>{1}</LockKey>" & _
                "{2}" & _
                "</AppReqSetDevicePermanentSetting>", _
                m_AuthKey, _
                m_LockKey, _
                writeMessageParam _
                )
                myLogger.XmlLog("WriteScanSetting_In", MaskKeysForLog(reqData))
                '-------------------------
                'ïŋ―X
                '-------------------------
                Dim res As String = m_Req.Request("AppReqSetDevicePermanentSetting", timeout, interval, reqData)
                myLogger.XmlLog("WriteScanSetting_Out", res)
                m_Response = res
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    log("WriteScanSetting", True)
                Else
                    '------------------------------------------
                    ' ïŋ―ïŋ―ïŋ―bïŋ―Zïŋ―[ïŋ―Wïŋ―^ïŋ―Cïŋ―vïŋ―ïŋ―Faultïŋ―ïŋ―ïŋ―xïŋ―[ïŋ―Xïŋ―Cïŋ―ïŋ―ïŋ―^ïŋ―tïŋ―F[ïŋ―Xïŋ―ïŋ―
                    ' ïŋ―Gïŋ―ïŋ―[ïŋ―ïŋ―]ïŋ―ïŋ―ïŋ―B
                    '------------------------------------------
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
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
        ''' Write Scan Setting.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteAbbrScanSetting() As Boolean
            Dim timeout As Integer = 0
            Dim interval As Integer = 0
            ' Only DeviceData's Scan section is checked for Nothing; the DeviceDataB02 Scan
            ' section is handed to the message builder as is.
            If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan Is Nothing) Then
                Return True
            End If

            Try
                '-------------------------
                'ïŋ―yïŋ―ïŋ―ïŋ―[ïŋ―hïŋ―ÖA
                '-------------------------
                Dim writeMessageParam As String = CMessageUtility.GetPermanentSettingAbbrScanMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan, m_MessageNamespace)
                ' The body is built from the Scan section in DeviceData together with the one last
                ' read into DeviceDataB02. An empty body means nothing to send and returns True
                ' with no request. A Nothing body would make Length throw, which the Catch turns
                ' into False.
                If writeMessageParam.Length = 0 Then
                    Return True
                End If
                Dim reqData As String = String.Format( _
                "<AppReqSetDevicePermanentSetting>" & _
                "<RequestItem>Scan</RequestItem>" & _
                "<OperatorInfo>" & _
                "<AuthKey>{0}</AuthKey>" & _
                "</OperatorInfo>" & _
                "<LockKey>{1}</LockKey>" & _
                "{2}" & _
                "</AppReqSetDevicePermanentSetting>", _
                m_AuthKey, _
                m_LockKey, _
                writeMessageParam _
                )
                myLogger.XmlLog("WriteAbbrScanSetting_In", MaskKeysForLog(reqData))
                '-------------------------
                'ïŋ―X
                '-------------------------
                Dim res As String = m_Req.Request("AppReqSetDevicePermanentSetting", timeout, interval, reqData)
                myLogger.XmlLog("WriteAbbrScanSetting_Out", res)
                m_Response = res
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    ' Success and failure are logged under the WriteScanSetting label, the same
                    ' one WriteScanSetting uses.
                    log("WriteScanSetting", True)
                Else
                    '------------------------------------------
                    ' ïŋ―ïŋ―ïŋ―bïŋ―Zïŋ―[ïŋ―Wïŋ―^ïŋ―Cïŋ―vïŋ―ïŋ―Faultïŋ―ïŋ―ïŋ―xïŋ―[ïŋ―Xïŋ―Cïŋ―ïŋ―ïŋ―^ïŋ―tïŋ―F[ïŋ―Xïŋ―ïŋ―
                    ' ïŋ―Gïŋ―ïŋ―[ïŋ―ïŋ―]ïŋ―ïŋ―ïŋ―B
                    '------------------------------------------
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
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
        ''' Write Fax Setting.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteFaxSetting() As Boolean
            Dim timeout As Integer = 0
            Dim interval As Integer = 0
            ' Same write sequence for the Fax section with RequestItem Fax; a Nothing section
            ' skips the request and returns True.
            If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax Is Nothing) Then
                Return True
            End If

            Try
                '-------------------------
                'ïŋ―yïŋ―ïŋ―ïŋ―[ïŋ―hïŋ―ÖA
                '-------------------------
                Dim writeMessageParam As String = CMessageUtility.GetPermanentSettingFaxMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax, m_MessageNamespace)
                Dim reqData As String = String.Format( _
                "<AppReqSetDevicePermanentSetting>" & _
                "<RequestItem>Fax</RequestItem>" & _
                "<OperatorInfo>" & _
                "<AuthKey>{0}</AuthKey>" & _
                "</OperatorInfo>" & _
                "<LockKey>{1}</LockKey>" & _
                "{2}" & _
                "</AppReqSetDevicePermanentSetting>", _
                m_AuthKey, _
                m_LockKey, _
                writeMessageParam _
                )
                myLogger.XmlLog("WriteFaxSetting_In", MaskKeysForLog(reqData))
                '-------------------------
                'ïŋ―X
                '-------------------------
                Dim res As String = m_Req.Request("AppReqSetDevicePermanentSetting", timeout, interval, reqData)
                myLogger.XmlLog("WriteFaxSetting_Out", res)
                m_Response = res
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    log("WriteFaxSetting", True)
                Else
                    '------------------------------------------
                    ' ïŋ―ïŋ―ïŋ―bïŋ―Zïŋ―[ïŋ―Wïŋ―^ïŋ―Cïŋ―vïŋ―ïŋ―Faultïŋ―ïŋ―ïŋ―xïŋ―[ïŋ―Xïŋ―Cïŋ―ïŋ―ïŋ―^ïŋ―tïŋ―F[ïŋ―Xïŋ―ïŋ―
                    ' ïŋ―Gïŋ―ïŋ―[ïŋ―ïŋ―]ïŋ―ïŋ―ïŋ―B
                    '------------------------------------------
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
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
        ''' Write Power Setting.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WritePowerSetting() As Boolean
            Dim timeout As Integer = 0
            Dim interval As Integer = 0
            ' Same write sequence for the Power section with RequestItem Power; a Nothing section
            ' skips the request and returns True.
            If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power Is Nothing) Then
                Return True
            End If

            Try
                '-------------------------
                'ïŋ―yïŋ―ïŋ―ïŋ―[ïŋ―hïŋ―ÖA
                '-------------------------
                Dim writeMessageParam As String = CMessageUtility.GetPermanentSettingPowerMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power, m_MessageNamespace)
                Dim reqData As String = String.Format( _
                "<AppReqSetDevicePermanentSetting>" & _
                "<RequestItem>Power</RequestItem>" & _
                "<OperatorInfo>" & _
                "<AuthKey>{0}</AuthKey>" & _
                "</OperatorInfo>" & _
                "<LockKey>{1}</LockKey>" & _
                "{2}" & _
                "</AppReqSetDevicePermanentSetting>", _
                m_AuthKey, _
                m_LockKey, _
                writeMessageParam _
                )
                myLogger.XmlLog("WritePowerSetting_In", MaskKeysForLog(reqData))
                '-------------------------
                'ïŋ―X
                '-------------------------
                Dim res As String = m_Req.Request("AppReqSetDevicePermanentSetting", timeout, interval, reqData)
                myLogger.XmlLog("WritePowerSetting_Out", res)

                m_Response = res
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    log("WritePowerSetting", True)
                Else
                    '------------------------------------------
                    ' ïŋ―ïŋ―ïŋ―bïŋ―Zïŋ―[ïŋ―Wïŋ―^ïŋ―Cïŋ―vïŋ―ïŋ―Faultïŋ―ïŋ―ïŋ―xïŋ―[ïŋ―Xïŋ―Cïŋ―ïŋ―ïŋ―^ïŋ―tïŋ―F[ïŋ―Xïŋ―ïŋ―
                    ' ïŋ―Gïŋ―ïŋ―[ïŋ―ïŋ―]ïŋ―ïŋ―ïŋ―B
                    '------------------------------------------
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("WritePowerSetting", False)
                    Return False
                End If
            Catch ex As Exception
                log("WritePowerSetting", False)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Acquire firmware version.
        ''' </summary>
        ''' <returns>True:success, False:failure.</returns>
        ''' <remarks></remarks>
        Public Function GetDeviceInfoDetail_FwVersion() As Boolean
            '------------------------------------------
            ' Get the firmware version. 
            '------------------------------------------
            Dim reqData As String = String.Format( _
            "<AppReqGetDeviceInfoDetail>" & _
                "<RequestItem>Version</RequestItem>" & _
                "<OperatorInfo>" & _
                "<AuthKey>{0}</AuthKey>" & _
                "</OperatorInfo>" & _
            "</AppReqGetDeviceInfoDetail>", _
            m_AuthKey _
            )
            Dim timeout As Integer = 0
            Dim interval As Integer = 0

            Try
                ' Read requests carry m_AuthKey as well and are logged through MaskKeysForLog like
                ' the writes.
                myLogger.XmlLog("GetDeviceInfoDetail_FwVersion_In", MaskKeysForLog(reqData))
                Dim res As String = m_Req.Request("AppReqGetDeviceInfoDetail", timeout, interval, reqData)
                myLogger.XmlLog("GetDeviceInfoDetail_FwVersion_Out", res)
                m_Response = res
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    '------------------------------------------
                    ' Set the firmware version information.
                    '------------------------------------------
                    If CMessageUtility.SetFwVersion(res, m_MessageNamespace, _
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo) Then
                        ' The product name is copied to m_ProductName only when SetFwVersion
                        ' reports success. The package-delete methods pass m_ProductName to their
                        ' attachment builders, so they see this value only if this call ran and
                        ' succeeded first.
                        m_ProductName = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.ProductName
                    Else
                        ' A reply that acknowledges but cannot be parsed returns False without
                        ' setting m_Fault or logging.
                        Return False
                    End If
                Else
                    '------------------------------------------
                    ' Get the fault information.And return error.
                    '------------------------------------------
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                ' An exception returns False and leaves m_ProductName as it was.
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Get device info detail for sensor.
        ''' </summary>
        ''' <returns>true - success/false - fail</returns>
        ''' <remarks></remarks>
        Public Function GetDeviceInfoDetail_Sensor() As Boolean
            ' The sensor read sends only RequestItem and AuthKey; no read request in this file
            ' includes a LockKey.
            Dim reqData As String = String.Format( _
            "<AppReqGetDeviceInfoDetail>" & _
                "<RequestItem>Sensor</RequestItem>" & _
                "<OperatorInfo>" & _
                    "<AuthKey>{0}</AuthKey>" & _
                "</OperatorInfo>" & _
            "</AppReqGetDeviceInfoDetail>", _
            m_AuthKey _
            )
            Dim timeout As Integer = 0
            Dim interval As Integer = 0

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_Sensor_In", MaskKeysForLog(reqData))
                Dim res As String = m_Req.Request("AppReqGetDeviceInfoDetail", timeout, interval, reqData)
                myLogger.XmlLog("GetDeviceInfoDetail_Sensor_Out", res)

                m_Response = res
                ' On Ack, SetSensorColorSpace fills DeviceDetailInfo in DeviceDataB02, and True
                ' follows once it completes without throwing.
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    'set result

                    CMessageUtility.SetSensorColorSpace( _
                        res, m_MessageNamespace, _
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo)

                Else
                    '-----------------------------------------
                    'send fault


                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()

                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Get device info detail for WebDav setting enable.
        ''' </summary>
        ''' <returns>true - success/false - fail</returns>
        ''' <remarks></remarks>
        Public Function GetDeviceInfoDetail_WebDav() As Boolean
            Dim reqData As String = String.Format( _
            "<AppReqGetDeviceInfoDetail>" & _
                "<RequestItem>WebDav</RequestItem>" & _
                "<OperatorInfo>" & _
                    "<AuthKey>{0}</AuthKey>" & _
                "</OperatorInfo>" & _
            "</AppReqGetDeviceInfoDetail>", _
            m_AuthKey _
            )
            Dim timeout As Integer = 0
            Dim interval As Integer = 0

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_WebDav_In", MaskKeysForLog(reqData))
                Dim res As String = m_Req.Request("AppReqGetDeviceInfoDetail", timeout, interval, reqData)
                myLogger.XmlLog("GetDeviceInfoDetail_WebDav_Out", res)

                m_Response = res
                ' On Ack the WebDAV enable flag is parsed into NetworkSetting of DeviceDataB02,
                ' and True follows once that completes without throwing.
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    'set result
                    CMessageUtility.SetWebDavSettingEnable( _
                        res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                Else
                    '-----------------------------------------
                    'send fault

                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()

                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function


        ''' <summary>
        ''' Acquire Admin set.
        ''' </summary>
        ''' <returns>True:success, False:failure.</returns>
        ''' <remarks></remarks>
        Public Function GetAdminPermanentSetting() As Boolean

            ' RequestItem Admin comes after OperatorInfo in this read request, as in the other
            ' permanent-setting reads.
            Dim reqData As String = String.Format( _
            "<AppReqGetDevicePermanentSetting>" & _
                "<OperatorInfo>" & _
                "<AuthKey>{0}</AuthKey>" & _
                "</OperatorInfo>" & _
                "<RequestItem>Admin</RequestItem>" & _
            "</AppReqGetDevicePermanentSetting>", _
            m_AuthKey _
            )

            Dim timeout As Integer = 0
            Dim interval As Integer = 0

            Try
                myLogger.XmlLog("GetAdminPermanentSetting_In", MaskKeysForLog(reqData))
                Dim res As String = m_Req.Request("AppReqGetDevicePermanentSetting", timeout, interval, reqData)
                myLogger.XmlLog("GetAdminPermanentSetting_Out", res)

                m_Response = res

                ' Analysis response.
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    ' A parse failure returns False without a log entry or a LastError change;
                    ' only the Fault branch below sets LastError to GETCONFIG.
                    If Not CMessageUtility.SetAdminPermanentSetting(res, m_MessageNamespace, _
                            m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Admin) Then
                        Return False
                    End If
                    log("GetAdminPermanentSetting", True)
                Else
                    ' Get fault.
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetAdminPermanentSetting", False)
                    Me.LastError = ESDKLIBERROR.GETCONFIG
                    Return False
                End If
            Catch ex As Exception
                ' An exception is logged as a failure but does not set LastError.
                log("GetAdminPermanentSetting", False)
                Return False
            End Try

            Return True
        End Function


        ''' <summary>
        ''' Acquire Security set.
        ''' </summary>
        ''' <returns>True:success, False:failure.</returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_Security() As Boolean
            Dim reqData As String = String.Format( _
            "<AppReqGetDevicePermanentSetting>" & _
                "<OperatorInfo>" & _
                "<AuthKey>{0}</AuthKey>" & _
                "</OperatorInfo>" & _
                "<RequestItem>Security</RequestItem>" & _
            "</AppReqGetDevicePermanentSetting>", _
            m_AuthKey _
            )

            Dim timeout As Integer = 0
            Dim interval As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Security_In", MaskKeysForLog(reqData))
                Dim res As String = m_Req.Request("AppReqGetDevicePermanentSetting", timeout, interval, reqData)
                myLogger.XmlLog("GetDevicePermanentSetting_Security_Out", res)

                m_Response = res

                ' On Ack, SetSecuritySetting fills the Security section of DeviceDataB02. The
                ' empty Then branch lets success fall through to True, and only a False result
                ' returns early.
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    '------------------------------------------
                    ' Set the Advanced Function Operation security setting information.
                    '------------------------------------------
                    If CMessageUtility.SetSecuritySetting(res, m_MessageNamespace, _
                            m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security) Then
                    Else
                        Return False
                    End If
                Else
                    ' Get fault
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    ' A Fault returns False without any log entry or LastError change.
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Acquire.
        ''' </summary>
        ''' <returns>True:success, False:failure.</returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_ReferLicence() As Boolean
            ' Devices without licence-reference support are treated as done, and True is returned
            ' without a request.
            If IsSupportReferLicence() = False Then
                Return True
            End If
            Dim reqData As String = String.Format( _
            "<AppReqGetDevicePermanentSetting>" & _
            "<OperatorInfo>" & _
            "<AuthKey>{0}</AuthKey>" & _
            "</OperatorInfo>" & _
            "<RequestItem>ReferLicence</RequestItem>" & _
            "</AppReqGetDevicePermanentSetting>", _
            m_AuthKey _
            )
            Dim timeout As Integer = 0
            Dim interval As Integer = 0
            Dim ntRet As Integer
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_ReferLicence_In", MaskKeysForLog(reqData))
                Dim res As String = m_Req.Request("AppReqGetDevicePermanentSetting", timeout, interval, reqData)
                myLogger.XmlLog("GetDevicePermanentSetting_ReferLicence_Out", res)

                m_Response = res
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    '------------------------------------------
                    ' Set the Refer Licence.
                    '------------------------------------------
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Nothing
                    ' A new CReferLicenceSetting replaces the old object before parsing, so
                    ' SetReferLicenceSetting starts from a fresh instance.
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = New CReferLicenceSetting
                    ntRet = CMessageUtility.SetReferLicenceSetting(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting)
                Else
                    ' Get fault
                    Try
                        ' A Fault reply does not make this method fail. m_Fault is set and
                        ' GetOpenApiError runs; if either throws, LastError becomes
                        ' GET_REFERLICENCESETTING instead of the exception escaping. Both cases
                        ' fall through to return True.
                        m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        LastError = ESDKLIBERROR.GET_REFERLICENCESETTING
                    End Try
                End If
            Catch ex As Exception
                ' Only an exception from building, sending or logging the request, or from parsing
                ' an Ack, returns False.
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Write Refer Licence Setting.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteDevicePermanentSetting_ReferLicence() As Boolean
            ' Writes are skipped with True on devices without licence-reference support, the same
            ' check the read uses.
            If IsSupportReferLicence() = False Then
                Return True
            End If

            Dim timeout As Integer = 0
            Dim interval As Integer = 0
            ' Three guards leave nothing to write: no ReferLicenceSetting, no group list, or an
            ' empty group list. Each returns True with no request.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting Is Nothing Then
                Return True
            End If
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList Is Nothing Then
                Return True
            End If
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList.Count = 0 Then
                Return True
            End If

            ' Unlike the other writes, this message places RequestItem ReferLicence after LockKey
            ' rather than first, and the body from GetReferLicenceSettingMessage follows it.
            Try
                '-------------------------
                'ïŋ―yïŋ―ïŋ―ïŋ―[ïŋ―hïŋ―ÖA
                '-------------------------
                Dim writeMessageParam As String = CMessageUtility.GetReferLicenceSettingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting, m_MessageNamespace)
                '-------------------------
                'ïŋ―yïŋ―ïŋ―ïŋ―[ïŋ―hïŋ―ÖA
                '-------------------------
                'ïŋ―yïŋ―ïŋ―ïŋ―[ïŋ―hïŋ―ÖAïŋ―ïŋ―ïŋ―ïŋ―
                Dim reqData As String = String.Format( _
                "<AppReqSetDevicePermanentSetting>" & _
                "<OperatorInfo>" & _
                "<AuthKey>{0}</AuthKey>" & _
                "</OperatorInfo>" & _
                "<LockKey>{1}</LockKey>" & _
                    "<RequestItem>ReferLicence</RequestItem>" & _
                "{2}" & _
                "</AppReqSetDevicePermanentSetting>", _
                m_AuthKey, _
                m_LockKey, _
                writeMessageParam _
                )
                myLogger.XmlLog("WriteDevicePermanentSetting_ReferLicence_In", MaskKeysForLog(reqData))

                '-------------------------
                'ïŋ―X
                '-------------------------
                Dim res As String = m_Req.Request("AppReqSetDevicePermanentSetting", timeout, interval, reqData)
                myLogger.XmlLog("WriteDevicePermanentSetting_ReferLicence_Out", res)
                m_Response = res
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    ' Logged under WriteReferLicenceSetting; the reply is not parsed back into
                    ' DeviceDataB02.
                    log("WriteReferLicenceSetting", True)
                Else
                    '------------------------------------------
                    ' ïŋ―ïŋ―ïŋ―bïŋ―Zïŋ―[ïŋ―Wïŋ―^ïŋ―Cïŋ―vïŋ―ïŋ―Faultïŋ―ïŋ―ïŋ―xïŋ―[ïŋ―Xïŋ―Cïŋ―ïŋ―ïŋ―^ïŋ―tïŋ―F[ïŋ―Xïŋ―ïŋ―
                    ' ïŋ―Gïŋ―ïŋ―[ïŋ―ïŋ―]ïŋ―ïŋ―ïŋ―B
                    '------------------------------------------
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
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
        ''' Write Weekly Timer Setting.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteWeeklyTimerSetting() As Boolean
            Dim timeout As Integer = 0
            Dim interval As Integer = 0
            ' Same write sequence for the WeeklyTimer section. The section is sent whole, with no
            ' check of its contents beyond Nothing.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer Is Nothing Then
                Return True
            End If

            Try
                '-------------------------
                'ïŋ―yïŋ―ïŋ―ïŋ―[ïŋ―hïŋ―ÖA
                '-------------------------
                Dim writeMessageParam As String = CMessageUtility.GetPermanentSettingWeeklyTimerMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer, m_MessageNamespace)
                Dim reqData As String = String.Format( _
                "<AppReqSetDevicePermanentSetting>" & _
                "<RequestItem>WeeklyTimer</RequestItem>" & _
                "<OperatorInfo>" & _
                "<AuthKey>{0}</AuthKey>" & _
                "</OperatorInfo>" & _
                "<LockKey>{1}</LockKey>" & _
                "{2}" & _
                "</AppReqSetDevicePermanentSetting>", _
                m_AuthKey, _
                m_LockKey, _
                writeMessageParam _
                )
                myLogger.XmlLog("WriteWeeklyTimerSetting_In", MaskKeysForLog(reqData))
                '-------------------------
                'ïŋ―X
                '-------------------------
                Dim res As String = m_Req.Request("AppReqSetDevicePermanentSetting", timeout, interval, reqData)
                myLogger.XmlLog("WriteWeeklyTimerSetting_Out", res)
                m_Response = res
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    log("WriteWeeklyTimerSetting", True)
                Else
                    '------------------------------------------
                    ' ïŋ―ïŋ―ïŋ―bïŋ―Zïŋ―[ïŋ―Wïŋ―^ïŋ―Cïŋ―vïŋ―ïŋ―Faultïŋ―ïŋ―ïŋ―xïŋ―[ïŋ―Xïŋ―Cïŋ―ïŋ―ïŋ―^ïŋ―tïŋ―F[ïŋ―Xïŋ―ïŋ―
                    ' ïŋ―Gïŋ―ïŋ―[ïŋ―ïŋ―]ïŋ―ïŋ―ïŋ―B
                    '------------------------------------------
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteWeeklyTimerSetting", False)
                    Return False
                End If
            Catch ex As Exception
                log("WriteWeeklyTimerSetting", False)
                Return False
            End Try

            ' True is reached only after the device acknowledged the write.
            Return True
        End Function

    End Class
End Namespace
