' Shared with SdkLibV67, which compiles this file with SDKLIBV67 defined.
Imports DRADEVIO.bt.psa.v4.Data
#If SDKLIBV67 Then
Imports DRADEVIO.bt.psa.v4.DataObjectV67
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV66
#End If
#If SDKLIBV67 Then
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Logger
#Else
Imports DRADEVIO.bt.psa.v4.SdkLibV66.Logger
#End If
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports System.Collections.Specialized

#If SDKLIBV67 Then
Namespace SdkLibV67.ComSequence
#Else
Namespace SdkLibV66.ComSequence
#End If
    Partial Public MustInherit Class CSdkSequence

#Region "GetDeviceStatusSeq"
        ''' <summary>
        ''' Fills AdminDeviceInfo.EnableFunctionInfo. Returns True on success and also when the
        ''' device does not list this request as supported, so True does not mean the model was
        ''' refreshed. Unlike the other methods here, it writes no log entry.
        ''' </summary>
        Public Function GetEnableFunctionInfo() As Boolean
            ' m_SupportApiList must be set before this call. Nothing here throws outside the Try,
            ' and the exception reaches the caller.
            If Not m_SupportApiList.Contains("AppReqGetEnableFunctionInfo") Then
                'サポートされていない場合はtrue
                Return True
            End If
            ' This lookup also runs outside the Try, so a Nothing anywhere in the DeviceDataB02
            ' chain throws to the caller instead of returning False. The serial is needed because
            ' the request names the device by it.
            Dim serial As String = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.SerialNumber
            ' The key and serial are inserted verbatim into the XML text. They must not contain
            ' markup characters such as "<" or "&".
            Dim requestElement As String = String.Format("<AppReqGetEnableFunctionInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><DeviceSerialNumber>{1}</DeviceSerialNumber></AppReqGetEnableFunctionInfo>", m_AuthKey, serial)
            Dim ret As Integer
            Dim reterr As Integer
            ret = 0 : reterr = 0
            Try

                myLogger.XmlLog("GetEnableFunctionInfo_In", requestElement)
                ' ret and reterr are not read afterward. Success is judged only from IsAck on the
                ' returned text.
                Dim resMsg As String = m_Req.Request("AppReqGetEnableFunctionInfo", ret, reterr, requestElement)
                myLogger.XmlLog("GetEnableFunctionInfo_Out", resMsg)

                m_Response = resMsg
                If CMessageUtility.IsAck(resMsg, m_MessageNamespace) Then

                    ' A False from the parser returns without a log entry or a new LastError
                    ' value.
                    If Not CMessageUtility.SetEnableFunctionInfo(resMsg, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.EnableFunctionInfo) Then
                        Return False
                    End If
                Else
                    ' GetFault and GetOpenApiError run before LastError is set. On this path the
                    ' caller finds both the fault and the error code.
                    m_Fault = CMessageUtility.GetFault(resMsg, m_MessageNamespace)
                    GetOpenApiError()
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            Catch ex As Exception
                ' Any exception from the request, the logging or the parser ends here as a plain
                ' False, with m_Fault and LastError left as they were.
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' AppReqGetDevicePermanentSetting("AppReqGetDevicePermanentSetting")　DateTimeを取得します。
        ''' </summary>
        ''' <returns>実行結果</returns>
        ''' <remarks></remarks>
        Public Function GetDateTimeSetting() As Boolean

            ' Uses the same request name as GetOperationLevelSetting. Only the RequestItem
            ' differs, so each call brings back one permanent setting.
            Dim requestElement As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>DateTime</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim ret As Integer
            Dim reterr As Integer
            ret = 0 : reterr = 0

            Try

                myLogger.XmlLog("GetDateTimeSetting_In", requestElement)
                Dim resMsg As String = m_Req.Request("AppReqGetDevicePermanentSetting", ret, reterr, requestElement)
                myLogger.XmlLog("GetDateTimeSetting_Out", resMsg)

                m_Response = resMsg
                If CMessageUtility.IsAck(resMsg, m_MessageNamespace) Then

                    If Not CMessageUtility.SetDateTimeSetting(resMsg, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting) Then
                        Return False
                    Else
                        ' Success is logged only after the parser has accepted the reply.
                        log("GetDateTimeSetting", True)
                    End If

                Else
                    m_Fault = CMessageUtility.GetFault(resMsg, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetDateTimeSetting", False)

                    Me.LastError = ESDKLIBERROR.GET_DATETIME
                    Return False
                End If

            Catch ex As Exception
                log("GetDateTimeSetting", False)

                Return False
            Finally
            End Try

            Return True
        End Function

        ''' <summary>
        ''' AppReqGetDevicePermanentSetting("AppReqGetDevicePermanentSetting")　OperationLevelを取得します。
        ''' </summary>
        ''' <returns>実行結果</returns>
        ''' <remarks></remarks>
        Public Function GetOperationLevelSetting() As Boolean

            ' Same request as GetDateTimeSetting, but with RequestItem OperationLevel. The result
            ' goes into PermanentSetting.OperationLevel.
            Dim requestElement As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>OperationLevel</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim ret As Integer
            Dim reterr As Integer
            ret = 0 : reterr = 0

            Try

                myLogger.XmlLog("GetOperationLevelSetting_In", requestElement)
                Dim resMsg As String = m_Req.Request("AppReqGetDevicePermanentSetting", ret, reterr, requestElement)
                myLogger.XmlLog("GetOperationLevelSetting_Out", resMsg)

                'Return用の情報を保持
                m_Response = resMsg
                If CMessageUtility.IsAck(resMsg, m_MessageNamespace) Then

                    If Not CMessageUtility.SetOperationLevelSetting(resMsg, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel) Then
                        Return False
                    Else
                        log("GetOperationLevelSetting", True)
                    End If

                Else
                    'Faultの場合
                    m_Fault = CMessageUtility.GetFault(resMsg, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetOperationLevelSetting", False)

                    Me.LastError = ESDKLIBERROR.GET_OPERATION_LEVEL
                    Return False
                End If
            Catch ex As Exception
                log("GetOperationLevelSetting", False)

                Return False
            Finally
            End Try

            Return True
        End Function

        ''' <summary>
        ''' AppReqGetDevicePartsStatus("AppReqGetDevicePartsStatus")で機器部品状態を取得します。
        ''' </summary>
        ''' <returns>実行結果</returns>
        ''' <remarks></remarks>
        Public Function GetDevicePartsStatus() As Boolean
            ' Runs the eight part queries in a fixed order and stops at the first one that fails.
            ' Parts already queried keep their new values in the model, while the later parts keep
            ' what they held before. Success is logged once, only after the Rds query.
            Dim result As Boolean
            result = GetDevicePartsStatus_FeedTray()
            If Not result Then
                Return False
            End If
            result = GetDevicePartsStatus_OutputTray()
            If Not result Then
                Return False
            End If
            result = GetDevicePartsStatus_Toner()
            If Not result Then
                Return False
            End If
            result = GetDevicePartsStatus_Adf()
            If Not result Then
                Return False
            End If
            result = GetDevicePartsStatus_Platen()
            If Not result Then
                Return False
            End If
            ' KeyDevice is queried before Hdd, although the two methods are declared in the other
            ' order.
            result = GetDevicePartsStatus_KeyDevice()
            If Not result Then
                Return False
            End If
            result = GetDevicePartsStatus_Hdd()
            If Not result Then
                Return False
            End If
            result = GetDevicePartsStatus_Rds()
            If Not result Then
                Return False
            Else
                log("GetDevicePartsStatus", True)
            End If

            Return True

        End Function
        ''' <summary>
        ''' Each part query sends AppReqGetDevicePartsStatus with a single RequestItem and fills one
        ''' member of DevicePartStatus. All of them log failures under the shared label
        ''' "GetDevicePartsStatus" and set LastError to GET_OPTION. Neither tells which part failed;
        ''' only the XmlLog labels name the part.
        ''' </summary>
        Public Function GetDevicePartsStatus_FeedTray() As Boolean
            Dim requestElement As String = String.Format("<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>FeedTray</RequestItem></AppReqGetDevicePartsStatus>", m_AuthKey)
            Dim ret As Integer
            Dim reterr As Integer
            ret = 0 : reterr = 0

            Try
                myLogger.XmlLog("GetDevicePartsStatus_FeedTray_In", requestElement)
                Dim resMsg As String = m_Req.Request("AppReqGetDevicePartsStatus", ret, reterr, requestElement)
                myLogger.XmlLog("GetDevicePartsStatus_FeedTray_Out", resMsg)

                m_Response = resMsg
                If CMessageUtility.IsAck(resMsg, m_MessageNamespace) Then

                    ' Fills FeedTrayStatusList. The other part queries fill OutputTrayStatusList,
                    ' TonerStatusList, Adf, Platen, Hdd, KeyDevice and Rds in the same way.
                    If Not CMessageUtility.SetDevicePartsStatus_FeedTray(resMsg, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.FeedTrayStatusList) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(resMsg, m_MessageNamespace)
                    GetOpenApiError()
                    ' None of the individual part queries log on success. The composite method
                    ' logs success once at the end.
                    log("GetDevicePartsStatus", False)

                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            Catch ex As Exception
                log("GetDevicePartsStatus", False)

                Return False
            End Try

            Return True
        End Function
        Public Function GetDevicePartsStatus_OutputTray() As Boolean
            Dim requestElement As String = String.Format("<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>OutputTray</RequestItem></AppReqGetDevicePartsStatus>", m_AuthKey)
            Dim ret As Integer
            Dim reterr As Integer
            ret = 0 : reterr = 0

            Try
                myLogger.XmlLog("GetDevicePartsStatus_OutputTray_In", requestElement)
                Dim resMsg As String = m_Req.Request("AppReqGetDevicePartsStatus", ret, reterr, requestElement)
                myLogger.XmlLog("GetDevicePartsStatus_OutputTray_Out", resMsg)

                m_Response = resMsg
                If CMessageUtility.IsAck(resMsg, m_MessageNamespace) Then

                    If Not CMessageUtility.SetDevicePartsStatus_OutputTray(resMsg, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.OutputTrayStatusList) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(resMsg, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetDevicePartsStatus", False)

                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            Catch ex As Exception
                log("GetDevicePartsStatus", False)

                Return False
            End Try

            Return True
        End Function
        Public Function GetDevicePartsStatus_Toner() As Boolean
            Dim requestElement As String = String.Format("<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Toner</RequestItem></AppReqGetDevicePartsStatus>", m_AuthKey)
            Dim ret As Integer
            Dim reterr As Integer
            ret = 0 : reterr = 0

            Try
                myLogger.XmlLog("GetDevicePartsStatus_Toner_In", requestElement)
                Dim resMsg As String = m_Req.Request("AppReqGetDevicePartsStatus", ret, reterr, requestElement)
                myLogger.XmlLog("GetDevicePartsStatus_Toner_Out", resMsg)

                m_Response = resMsg
                If CMessageUtility.IsAck(resMsg, m_MessageNamespace) Then

                    If Not CMessageUtility.SetDevicePartsStatus_Toner(resMsg, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.TonerStatusList) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(resMsg, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetDevicePartsStatus", False)

                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            Catch ex As Exception
                log("GetDevicePartsStatus", False)

                Return False
            End Try

            Return True
        End Function
        Public Function GetDevicePartsStatus_Adf() As Boolean
            Dim requestElement As String = String.Format("<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Adf</RequestItem></AppReqGetDevicePartsStatus>", m_AuthKey)
            Dim ret As Integer
            Dim reterr As Integer
            ret = 0 : reterr = 0

            Try
                myLogger.XmlLog("GetDevicePartsStatus_Adf_In", requestElement)
                Dim resMsg As String = m_Req.Request("AppReqGetDevicePartsStatus", ret, reterr, requestElement)
                myLogger.XmlLog("GetDevicePartsStatus_Adf_Out", resMsg)

                m_Response = resMsg
                If CMessageUtility.IsAck(resMsg, m_MessageNamespace) Then
                    If Not CMessageUtility.SetDevicePartsStatus_Adf(resMsg, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Adf) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(resMsg, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetDevicePartsStatus", False)

                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            Catch ex As Exception
                log("GetDevicePartsStatus", False)

                Return False
            End Try

            Return True
        End Function
        Public Function GetDevicePartsStatus_Platen() As Boolean
            Dim requestElement As String = String.Format("<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Platen</RequestItem></AppReqGetDevicePartsStatus>", m_AuthKey)
            Dim ret As Integer
            Dim reterr As Integer
            ret = 0 : reterr = 0

            Try
                myLogger.XmlLog("GetDevicePartsStatus_Platen_In", requestElement)
                Dim resMsg As String = m_Req.Request("AppReqGetDevicePartsStatus", ret, reterr, requestElement)
                myLogger.XmlLog("GetDevicePartsStatus_Platen_Out", resMsg)

                m_Response = resMsg
                If CMessageUtility.IsAck(resMsg, m_MessageNamespace) Then
                    If Not CMessageUtility.SetDevicePartsStatus_Platen(resMsg, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Platen) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(resMsg, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetDevicePartsStatus", False)

                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            Catch ex As Exception
                log("GetDevicePartsStatus", False)

                Return False
            End Try

            Return True
        End Function
        Public Function GetDevicePartsStatus_Hdd() As Boolean
            Dim requestElement As String = String.Format("<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Hdd</RequestItem></AppReqGetDevicePartsStatus>", m_AuthKey)
            Dim ret As Integer
            Dim reterr As Integer
            ret = 0 : reterr = 0

            Try
                myLogger.XmlLog("GetDevicePartsStatus_Hdd_In", requestElement)
                Dim resMsg As String = m_Req.Request("AppReqGetDevicePartsStatus", ret, reterr, requestElement)
                myLogger.XmlLog("GetDevicePartsStatus_Hdd_Out", resMsg)

                m_Response = resMsg
                If CMessageUtility.IsAck(resMsg, m_MessageNamespace) Then
                    If Not CMessageUtility.SetDevicePartsStatus_Hdd(resMsg, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Hdd) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(resMsg, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetDevicePartsStatus", False)

                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            Catch ex As Exception
                log("GetDevicePartsStatus", False)

                Return False
            End Try

            Return True
        End Function
        Public Function GetDevicePartsStatus_KeyDevice() As Boolean
            Dim requestElement As String = String.Format("<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>KeyDevice</RequestItem></AppReqGetDevicePartsStatus>", m_AuthKey)
            Dim ret As Integer
            Dim reterr As Integer
            ret = 0 : reterr = 0

            Try
                myLogger.XmlLog("GetDevicePartsStatus_KeyDevice_In", requestElement)
                Dim resMsg As String = m_Req.Request("AppReqGetDevicePartsStatus", ret, reterr, requestElement)
                myLogger.XmlLog("GetDevicePartsStatus_KeyDevice_Out", resMsg)

                m_Response = resMsg
                If CMessageUtility.IsAck(resMsg, m_MessageNamespace) Then
                    If Not CMessageUtility.SetDevicePartsStatus_KeyDevice(resMsg, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.KeyDevice) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(resMsg, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetDevicePartsStatus", False)

                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            Catch ex As Exception
                log("GetDevicePartsStatus", False)

                Return False
            End Try

            Return True
        End Function
        Public Function GetDevicePartsStatus_Rds() As Boolean
            Dim requestElement As String = String.Format("<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Rds</RequestItem></AppReqGetDevicePartsStatus>", m_AuthKey)
            Dim ret As Integer
            Dim reterr As Integer
            ret = 0 : reterr = 0

            Try
                myLogger.XmlLog("GetDevicePartsStatus_Rds_In", requestElement)
                Dim resMsg As String = m_Req.Request("AppReqGetDevicePartsStatus", ret, reterr, requestElement)
                myLogger.XmlLog("GetDevicePartsStatus_Rds_Out", resMsg)

                m_Response = resMsg
                If CMessageUtility.IsAck(resMsg, m_MessageNamespace) Then
                    If Not CMessageUtility.SetDevicePartsStatus_Rds(resMsg, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Rds) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(resMsg, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetDevicePartsStatus", False)

                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            Catch ex As Exception
                log("GetDevicePartsStatus", False)

                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' AppReqGetDeviceInfoDetail("AppReqGetDeviceInfoDetail")　ConsumableListを取得します。
        ''' </summary>
        ''' <returns>実行結果</returns>
        ''' <remarks></remarks>
        Public Function GetConsumableList() As Boolean

            ' Unlike the other requests here, this one also carries BackUp and BackUpPassword
            ' elements next to the RequestItem.
            Dim requestElement As String = String.Format("<AppReqGetDeviceInfoDetail><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Consumable</RequestItem><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD_PLACEHOLDER</BackUpPassword></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim ret As Integer
            Dim reterr As Integer
            ret = 0 : reterr = 0

            Try

                myLogger.XmlLog("GetConsumableList_In", requestElement)
                Dim resMsg As String = m_Req.Request("AppReqGetDeviceInfoDetail", ret, reterr, requestElement)
                myLogger.XmlLog("GetConsumableList_Out", resMsg)

                'Return用の情報を保持
                m_Response = resMsg
                If CMessageUtility.IsAck(resMsg, m_MessageNamespace) Then

                    ' Fills AdminDeviceInfo.ConsumableList. A False from the parser returns with
                    ' no log entry.
                    If Not CMessageUtility.SetConsumableList(resMsg, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.ConsumableList) Then
                        Return False
                    Else
                        log("GetConsumableList", True)
                    End If

                Else
                    'Faultの場合
                    m_Fault = CMessageUtility.GetFault(resMsg, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetConsumableList", False)

                    ' A fault on this request sets LastError to GET_OPTION, the same code used by
                    ' the part queries.
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            Catch ex As Exception
                log("GetConsumableList", False)

                Return False
            Finally
            End Try

            Return True
        End Function

        ''' <summary>
        ''' AppReqGetBoxConfiguration　Boxを取得します。
        ''' </summary>
        ''' <returns>実行結果</returns>
        ''' <remarks></remarks>
        Public Function GetBoxConfiguration() As Boolean

            ' Carries no RequestItem, so the whole box configuration comes back in one reply.
            Dim requestElement As String = String.Format("<AppReqGetBoxConfiguration><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetBoxConfiguration>", Me.m_AuthKey)
            Dim ret As Integer
            Dim reterr As Integer
            ret = 0 : reterr = 0

            Try

                myLogger.XmlLog("GetBoxConfiguration_In", requestElement)
                Dim resMsg As String = m_Req.Request("AppReqGetBoxConfiguration", ret, reterr, requestElement)
                myLogger.XmlLog("GetBoxConfiguration_Out", resMsg)

                'Return用の情報を保持
                m_Response = resMsg
                If CMessageUtility.IsAck(resMsg, m_MessageNamespace) Then

                    ' Fills DeviceDataB02.DeviceBox.BoxConfigurationInfo.
                    If Not CMessageUtility.SetBoxConfiguration(resMsg, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo) Then
                        Return False
                    Else
                        log("GetBoxConfiguration", True)
                    End If

                Else
                    'Faultの場合
                    m_Fault = CMessageUtility.GetFault(resMsg, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetBoxConfiguration", False)

                    ' GET_BOX_CONFIG is set only for a non-Ack reply. An exception returns False
                    ' without it.
                    Me.LastError = ESDKLIBERROR.GET_BOX_CONFIG
                    Return False
                End If
            Catch ex As Exception
                log("GetBoxConfiguration", False)

                Return False
            Finally
            End Try

            Return True
        End Function

        ''' <summary>
        ''' AppReqGetCounterInfo("AppReqGetCounterInfo")でカウンタ情報を取得します。
        ''' </summary>
        ''' <returns>実行結果</returns>
        ''' <remarks></remarks>
        Public Function GetCounter() As Boolean
            ' Total is fetched before BySize. A failure of Total skips BySize entirely, and
            ' otherwise the result of BySize decides the return value. This method writes no log
            ' of its own; logging is left to the two calls.
            Dim result As Boolean
            result = GetCounter_Total()
            If Not result Then
                Return False
            End If
            result = GetCounter_BySize()
            If Not result Then
                Return False
            End If
            Return True
        End Function

        Public Function GetCounter_Total() As Boolean
            ' Asks for the Total item only. The counters by size come from a separate request.
            Dim requestElement As String = String.Format("<AppReqGetCounterInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Total</RequestItem></AppReqGetCounterInfo>", m_AuthKey)
            Dim ret As Integer
            Dim reterr As Integer
            ret = 0 : reterr = 0

            Try
                myLogger.XmlLog("GetCounter_Total_In", requestElement)
                Dim resMsg As String = m_Req.Request("AppReqGetCounterInfo", ret, reterr, requestElement)
                myLogger.XmlLog("GetCounter_Total_Out", resMsg)

                m_Response = resMsg
                If CMessageUtility.IsAck(resMsg, m_MessageNamespace) Then

                    ' Fills AdminDeviceInfo.CounterInfo. A False from the parser returns without a
                    ' log entry or a new LastError value.
                    If Not CMessageUtility.SetCounter_Total(resMsg, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.CounterInfo) Then
                        Return False
                    Else
                        log("GetCounterTotal", True)
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(resMsg, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetCounterTotal", False)

                    ' GET_COUNTER_TOTAL marks a fault on the total counter request in particular,
                    ' apart from the by-size query that follows it.
                    Me.LastError = ESDKLIBERROR.GET_COUNTER_TOTAL
                    Return False
                End If
            Catch ex As Exception
                log("GetCounterTotal", False)

                Return False
            End Try

            Return True
        End Function

#End Region

    End Class
End Namespace
