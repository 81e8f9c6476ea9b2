Imports DRADEVIO.OpenAPISDK.BaseLayer

Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Data


#If SDKLIBV401 Then
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.SdkLibV401.Logger
Namespace SdkLibV401.ComSequence
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.SdkLibV40.Logger
Namespace SdkLibV40.ComSequence
#End If
    Partial Public MustInherit Class CSdkSequence

#Region "Member variables"
        '操作対象デバイス

#End Region


#Region "SOAP Sequence"
        ''' <summary>
        ''' Every request method in this section follows one pattern. It builds the body with
        ''' m_AuthKey, logs it, sends it, then logs and keeps the reply. On an ack it parses the
        ''' reply into m_targetDevice. On a non-ack it stores the fault, logs and sets LastError.
        ''' Exceptions inside the Try become a False result.
        ''' </summary>
        Public Function GetDevicePartsStatus_FeedTray() As Boolean

            Const FUNCTION_NAME As String = "GetDevicePartsStatus"

            Dim reqBody As String = String.Format("<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>FeedTray</RequestItem></AppReqGetDevicePartsStatus>", m_AuthKey)

            'Priority
            Const PRIORITY As Integer = 0
            'TimeOut[msec]
            Const NO_TIMEOUT As Integer = 0

            Try
                ' Only the auth key is masked in the logged request. The reply logged below is
                ' written as received.
                myLogger.XmlLog("GetDevicePartsStatus_FeedTray_In", Replace(reqBody, m_AuthKey, "****"))

                Dim res As String = m_Req.Request("AppReqGetDevicePartsStatus", PRIORITY, NO_TIMEOUT, reqBody)

                myLogger.XmlLog("GetDevicePartsStatus_FeedTray_Out", res)
                m_Response = res

                If True = CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    ' If parsing fails after an ack, this returns False without logging and
                    ' without setting LastError or m_Fault. Those keep whatever an earlier call
                    ' left.
                    If False = CMessageUtility.SetDevicePartsStatus_FeedTray(res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.FeedTrayStatusList) Then
                        Return False
                    End If
                Else
                    ' m_Fault is replaced before GetOpenApiError runs, so from this point it holds
                    ' this reply's fault rather than an earlier one.
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()

                    '失敗
                    log(FUNCTION_NAME, False)

                    ' All parts-status variants set the same GET_OPTION code and log under the
                    ' same FUNCTION_NAME. Neither tells the caller which requested item failed.
                    LastError = ESDKLIBERROR.GET_OPTION

                    Return False
                End If

                ' Reached only when the reply was an ack and parsing it into the device data
                ' succeeded.
                Return True

            Catch ex As Exception
                ' Any exception inside the Try ends here, including one thrown by the request
                ' itself. LastError and m_Fault are not set, so by those alone the caller cannot
                ' tell this case from a parse failure.
                log(FUNCTION_NAME, False)

                Return False
            End Try

        End Function

        Public Function GetDevicePartsStatus_OutputTray() As Boolean

            Const FUNCTION_NAME As String = "GetDevicePartsStatus"

            Dim reqBody As String = String.Format("<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>OutputTray</RequestItem></AppReqGetDevicePartsStatus>", m_AuthKey)

            'Priority
            Const PRIORITY As Integer = 0
            'TimeOut[msec]
            Const NO_TIMEOUT As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePartsStatus_OutputTray_In", Replace(reqBody, m_AuthKey, "****"))

                Dim res As String = m_Req.Request("AppReqGetDevicePartsStatus", PRIORITY, NO_TIMEOUT, reqBody)

                myLogger.XmlLog("GetDevicePartsStatus_OutputTray_Out", res)
                m_Response = res

                If True = CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    If False = CMessageUtility.SetDevicePartsStatus_OutputTray(res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.OutputTrayStatusList) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()

                    '失敗
                    log(FUNCTION_NAME, False)

                    LastError = ESDKLIBERROR.GET_OPTION

                    Return False
                End If

                Return True

            Catch ex As Exception
                log(FUNCTION_NAME, False)

                Return False
            End Try

        End Function

        Public Function GetDevicePartsStatus_Toner() As Boolean

            Const FUNCTION_NAME As String = "GetDevicePartsStatus"

            Dim reqBody As String = String.Format("<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Toner</RequestItem></AppReqGetDevicePartsStatus>", m_AuthKey)

            'Priority
            Const PRIORITY As Integer = 0
            'TimeOut[msec]
            Const NO_TIMEOUT As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePartsStatus_Toner_In", Replace(reqBody, m_AuthKey, "****"))

                Dim res As String = m_Req.Request("AppReqGetDevicePartsStatus", PRIORITY, NO_TIMEOUT, reqBody)

                myLogger.XmlLog("GetDevicePartsStatus_Toner_Out", res)
                m_Response = res

                If True = CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    If False = CMessageUtility.SetDevicePartsStatus_Toner(res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.TonerStatusList) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()

                    '失敗
                    log(FUNCTION_NAME, False)

                    LastError = ESDKLIBERROR.GET_OPTION

                    Return False
                End If

                Return True

            Catch ex As Exception
                log(FUNCTION_NAME, False)

                Return False
            End Try

        End Function

        Public Function GetDevicePartsStatus_Adf() As Boolean

            Const FUNCTION_NAME As String = "GetDevicePartsStatus"

            Dim reqBody As String = String.Format("<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Adf</RequestItem></AppReqGetDevicePartsStatus>", m_AuthKey)

            'Priority
            Const PRIORITY As Integer = 0
            'TimeOut[msec]
            Const NO_TIMEOUT As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePartsStatus_Adf_In", Replace(reqBody, m_AuthKey, "****"))

                Dim res As String = m_Req.Request("AppReqGetDevicePartsStatus", PRIORITY, NO_TIMEOUT, reqBody)

                myLogger.XmlLog("GetDevicePartsStatus_Adf_Out", res)
                m_Response = res

                If True = CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    ' Unlike the tray and toner variants, which fill lists, this one fills a
                    ' single object under DevicePartStatus. The same holds for Platen, Hdd,
                    ' KeyDevice and Rds.
                    If False = CMessageUtility.SetDevicePartsStatus_Adf(res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Adf) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()

                    '失敗
                    log(FUNCTION_NAME, False)

                    LastError = ESDKLIBERROR.GET_OPTION

                    Return False
                End If

                Return True

            Catch ex As Exception
                log(FUNCTION_NAME, False)

                Return False
            End Try

        End Function

        Public Function GetDevicePartsStatus_Platen() As Boolean

            Const FUNCTION_NAME As String = "GetDevicePartsStatus"

            Dim reqBody As String = String.Format("<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Platen</RequestItem></AppReqGetDevicePartsStatus>", m_AuthKey)

            'Priority
            Const PRIORITY As Integer = 0
            'TimeOut[msec]
            Const NO_TIMEOUT As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePartsStatus_Platen_In", Replace(reqBody, m_AuthKey, "****"))

                Dim res As String = m_Req.Request("AppReqGetDevicePartsStatus", PRIORITY, NO_TIMEOUT, reqBody)

                myLogger.XmlLog("GetDevicePartsStatus_Platen_Out", res)
                m_Response = res

                If True = CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    If False = CMessageUtility.SetDevicePartsStatus_Platen(res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Platen) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()

                    '失敗
                    log(FUNCTION_NAME, False)

                    LastError = ESDKLIBERROR.GET_OPTION

                    Return False
                End If

                Return True

            Catch ex As Exception
                log(FUNCTION_NAME, False)

                Return False
            End Try

        End Function

        Public Function GetDevicePartsStatus_Hdd() As Boolean

            Const FUNCTION_NAME As String = "GetDevicePartsStatus"

            Dim reqBody As String = String.Format("<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Hdd</RequestItem></AppReqGetDevicePartsStatus>", m_AuthKey)

            'Priority
            Const PRIORITY As Integer = 0
            'TimeOut[msec]
            Const NO_TIMEOUT As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePartsStatus_Hdd_In", Replace(reqBody, m_AuthKey, "****"))

                Dim res As String = m_Req.Request("AppReqGetDevicePartsStatus", PRIORITY, NO_TIMEOUT, reqBody)

                myLogger.XmlLog("GetDevicePartsStatus_Hdd_Out", res)
                m_Response = res

                If True = CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    If False = CMessageUtility.SetDevicePartsStatus_Hdd(res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Hdd) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()

                    '失敗
                    log(FUNCTION_NAME, False)

                    LastError = ESDKLIBERROR.GET_OPTION

                    Return False
                End If

                Return True

            Catch ex As Exception
                log(FUNCTION_NAME, False)

                Return False
            End Try

        End Function

        Public Function GetDevicePartsStatus_KeyDevice() As Boolean

            Const FUNCTION_NAME As String = "GetDevicePartsStatus"

            Dim reqBody As String = String.Format("<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>KeyDevice</RequestItem></AppReqGetDevicePartsStatus>", m_AuthKey)

            'Priority
            Const PRIORITY As Integer = 0
            'TimeOut[msec]
            Const NO_TIMEOUT As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePartsStatus_KeyDevice_In", Replace(reqBody, m_AuthKey, "****"))

                Dim res As String = m_Req.Request("AppReqGetDevicePartsStatus", PRIORITY, NO_TIMEOUT, reqBody)

                myLogger.XmlLog("GetDevicePartsStatus_KeyDevice_Out", res)
                m_Response = res

                If True = CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    If False = CMessageUtility.SetDevicePartsStatus_KeyDevice(res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.KeyDevice) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()

                    '失敗
                    log(FUNCTION_NAME, False)

                    LastError = ESDKLIBERROR.GET_OPTION

                    Return False
                End If

                Return True

            Catch ex As Exception
                log(FUNCTION_NAME, False)

                Return False
            End Try

        End Function

        Public Function GetDevicePartsStatus_Rds() As Boolean

            Const FUNCTION_NAME As String = "GetDevicePartsStatus"

            Dim reqBody As String = String.Format("<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Rds</RequestItem></AppReqGetDevicePartsStatus>", m_AuthKey)

            'Priority
            Const PRIORITY As Integer = 0
            'TimeOut[msec]
            Const NO_TIMEOUT As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePartsStatus_Rds_In", Replace(reqBody, m_AuthKey, "****"))

                Dim res As String = m_Req.Request("AppReqGetDevicePartsStatus", PRIORITY, NO_TIMEOUT, reqBody)

                myLogger.XmlLog("GetDevicePartsStatus_Rds_Out", res)
                m_Response = res

                If True = CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    If False = CMessageUtility.SetDevicePartsStatus_Rds(res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Rds) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()

                    '失敗
                    log(FUNCTION_NAME, False)

                    LastError = ESDKLIBERROR.GET_OPTION

                    Return False
                End If

                Return True

            Catch ex As Exception
                log(FUNCTION_NAME, False)

                Return False
            End Try

        End Function


        ''' <summary>
        ''' Requests consumable detail with backup enabled and parses the ack into
        ''' AdminDeviceInfo.ConsumableList. A non-ack sets GET_OPTION.
        ''' </summary>
        Public Function GetConsumableList() As Boolean

            Dim reqBody As String = String.Format("<AppReqGetDeviceInfoDetail><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Consumable</RequestItem><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword></AppReqGetDeviceInfoDetail>", m_AuthKey)

            'Priority
            Const PRIORITY As Integer = 0
            'TimeOut[msec]
            Const NO_TIMEOUT As Integer = 0

            Try
                myLogger.XmlLog("GetConsumableList_In", Replace(reqBody, m_AuthKey, "****"))

                Dim res As String = m_Req.Request("AppReqGetDeviceInfoDetail", PRIORITY, NO_TIMEOUT, reqBody)

                myLogger.XmlLog("GetConsumableList_Out", res)
                m_Response = res

                If True = CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    If False = CMessageUtility.SetConsumableList(res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.ConsumableList) Then
                        Return False
                    End If
                    '成功
                    log("GetStorageSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()

                    '失敗
                    log("GetStorageSetting", False)

                    LastError = ESDKLIBERROR.GET_OPTION

                    Return False
                End If

                Return True

            Catch ex As Exception
                '失敗
                log("GetStorageSetting", False)

                Return False
            End Try


        End Function

        ''' <summary>
        ''' The box configuration is stored under DeviceDataB02 rather than AdminDeviceInfo. A
        ''' non-ack sets GET_BOX_CONFIG.
        ''' </summary>
        Public Function GetBoxConfiguration() As Boolean
            Dim reqBody As String = String.Format("<AppReqGetBoxConfiguration><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetBoxConfiguration>", m_AuthKey)

            'Priority
            Const PRIORITY As Integer = 0
            'TimeOut[msec]
            Const NO_TIMEOUT As Integer = 0

            Try
                myLogger.XmlLog("GetBoxConfiguration_In", Replace(reqBody, m_AuthKey, "****"))

                Dim res As String = m_Req.Request("AppReqGetBoxConfiguration", PRIORITY, NO_TIMEOUT, reqBody)

                myLogger.XmlLog("GetBoxConfiguration_Out", res)
                m_Response = res

                If True = CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    If False = CMessageUtility.SetBoxConfiguration(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo) Then
                        Return False
                    End If
                    '成功
                    log("GetBoxConfiguration", True)
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()

                    '失敗
                    log("GetBoxConfiguration", False)

                    LastError = ESDKLIBERROR.GET_BOX_CONFIG

                    Return False
                End If

                Return True

            Catch ex As Exception
                '失敗
                log("GetBoxConfiguration", False)

                Return False
            End Try

        End Function


        ''' <summary>
        ''' Total runs first, and BySize runs only if Total succeeded. Both write into the same
        ''' CounterInfo, so when BySize fails, the totals already stored remain in place.
        ''' </summary>
        Public Function GetCounter() As Boolean

            If Not GetCounter_Total() Then
                Return False
            End If
            If Not GetCounter_BySize() Then
                Return False
            End If

            Return True

        End Function

        Public Function GetCounter_Total() As Boolean

            Dim reqBody As String = String.Format("<AppReqGetCounterInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Total</RequestItem></AppReqGetCounterInfo>", m_AuthKey)

            'Priority
            Const PRIORITY As Integer = 0
            'TimeOut[msec]
            Const NO_TIMEOUT As Integer = 0

            Try
                myLogger.XmlLog("GetCounter_Total_In", Replace(reqBody, m_AuthKey, "****"))

                Dim res As String = m_Req.Request("AppReqGetCounterInfo", PRIORITY, NO_TIMEOUT, reqBody)

                myLogger.XmlLog("GetCounter_Total_Out", res)
                m_Response = res

                If True = CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    If False = CMessageUtility.SetCounter_Total(res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.CounterInfo) Then
                        Return False
                    End If
                    '成功
                    log("GetCounterTotal", True)
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()

                    '失敗
                    log("GetCounterTotal", False)

                    LastError = ESDKLIBERROR.GET_COUNTER_TOTAL

                    Return False
                End If

                Return True

            Catch ex As Exception
                '失敗
                log("GetCounterTotal", False)

                Return False
            End Try


        End Function
        ''' <summary>
        ''' Can be called on its own as well as from GetCounter. A non-ack sets GET_COUNTER_SIZE,
        ''' which is distinct from the GET_COUNTER_TOTAL code used for the total request.
        ''' </summary>
        Public Function GetCounter_BySize() As Boolean
            Dim reqBody As String = String.Format("<AppReqGetCounterInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>BySize</RequestItem></AppReqGetCounterInfo>", m_AuthKey)

            'Priority
            Const PRIORITY As Integer = 0
            'TimeOut[msec]
            Const NO_TIMEOUT As Integer = 0

            Try
                myLogger.XmlLog("GetCounter_BySize_In", Replace(reqBody, m_AuthKey, "****"))

                Dim res As String = m_Req.Request("AppReqGetCounterInfo", PRIORITY, NO_TIMEOUT, reqBody)

                myLogger.XmlLog("GetCounter_BySize_Out", res)
                m_Response = res

                If True = CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    If False = CMessageUtility.SetCounter_BySize(res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.CounterInfo) Then
                        Return False
                    End If
                    '成功
                    log("GetCounterSize", True)
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()

                    '失敗
                    log("GetCounterSize", False)

                    LastError = ESDKLIBERROR.GET_COUNTER_SIZE

                    Return False
                End If

                Return True

            Catch ex As Exception
                '失敗
                log("GetCounterSize", False)

                Return False
            End Try


        End Function

        ''' <summary>
        ''' Any False from GetUserBoxList is reported as GET_BOX, replacing whatever code that call
        ''' may have set.
        ''' </summary>
        Protected Function GetBoxData(ByVal _MaxNumberOfBox As Integer) As Boolean

            If False = GetUserBoxList() Then
                LastError = ESDKLIBERROR.GET_BOX
                Return False

            End If
            Return True
        End Function


        ''' <summary>
        ''' res is written only when an ack carries one of the four status strings below. On every
        ''' other path the caller's value is left as it was, so the caller should not read res after
        ''' a False result.
        ''' </summary>
        Protected Function GetAuditLogStatus(ByRef res As EAuditLogStatus) As Boolean
            Dim reqBody As String = String.Format("<AppReqGetLogStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetLogStatus>", m_AuthKey)

            'Priority
            Const PRIORITY As Integer = 0
            'TimeOut[msec]
            Const NO_TIMEOUT As Integer = 0

            Try
                myLogger.XmlLog("GetAuditLogStatus_In", Replace(reqBody, m_AuthKey, "****"))

                Dim result As String = m_Req.Request("AppReqGetLogStatus", PRIORITY, NO_TIMEOUT, reqBody)

                myLogger.XmlLog("GetAuditLogStatus_Out", result)
                m_Response = result

                If True = CMessageUtility.IsAck(result, m_MessageNamespace) Then
                    Dim LogStatus As String = CMessageUtility.SetAuditLogStatus(result, m_MessageNamespace)

                    ' An empty status counts as a failure even though the reply was an ack.
                    ' LastError is not set on this path.
                    If LogStatus = "" Then
                        log("GetAuditLogStatus", False)
                        Return False
                    Else
                        ' Success is logged before the status is mapped. A non-empty status
                        ' outside the four below is still logged as a success and returns True,
                        ' with res unchanged.
                        log("GetAuditLogStatus", True)
                    End If

                    ' Each reply value is matched exactly as written. Note that the reply spelling
                    ' "Nearfull" maps to the enum member NearFull.
                    If LogStatus = "Unknown" Then
                        res = EAuditLogStatus.Unknown
                    ElseIf LogStatus = "Normal" Then
                        res = EAuditLogStatus.Normal
                    ElseIf LogStatus = "Full" Then
                        res = EAuditLogStatus.Full
                    ElseIf LogStatus = "Nearfull" Then
                        res = EAuditLogStatus.NearFull
                    End If

                    Return True
                Else
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    GetOpenApiError()

                    '失敗
                    log("GetAuditLogStatus", False)


                    LastError = ESDKLIBERROR.GET_COUNTER_SIZE
                    Return False
                End If
            Catch ex As Exception
                '失敗
                log("GetAuditLogStatus", False)
                Return False
            End Try
        End Function

#End Region

    End Class
End Namespace
