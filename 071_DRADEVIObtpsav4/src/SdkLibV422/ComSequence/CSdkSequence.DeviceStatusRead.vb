' Reads device state and settings from the target device through the request object m_Req, one XML
' request per kind of data. Each read builds a request that carries m_AuthKey, logs the request
' and the response, keeps the raw response in m_Response, and checks it with
' CMessageUtility.IsAck. On an Ack, a matching CMessageUtility Set* parser writes the data into
' part of m_targetDevice. Otherwise the fault goes into m_Fault, GetOpenApiError is called and
' LastError is set. GetDevicePartsStatus runs eight part-specific reads in a fixed order and stops
' at the first one that fails.
#If False Then
'------------------------------------------------------------------------------
'+ 処理概要 : デバイスのシーケンス実行を行う
'------------------------------------------------------------------------------
#End If

Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.TrayFunction
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Logger

Namespace SdkLibV422.ComSequence


    Partial Public MustInherit Class CSdkSequence


#Region "メンバ変数"

#End Region

#Region "情報取得"

        ''' <summary>
        ''' 装置ステータス情報の取得（デバイス状態）
        ''' </summary>
        Public Function GetDeviceStatus() As Boolean

            ' The auth key is placed into the AuthKey element as it stands. For m_AuthKey "abc"
            ' the request is
            ' <AppReqGetDeviceStatus2><OperatorInfo><AuthKey>abc</AuthKey></OperatorInfo></AppReqGetDeviceStatus2>.
            Dim strReq As String = String.Format("<AppReqGetDeviceStatus2>" _
                                                    & "<OperatorInfo>" _
                                                        & "<AuthKey>{0}</AuthKey>" _
                                                    & "</OperatorInfo>" _
                                                & "</AppReqGetDeviceStatus2>", m_AuthKey)
            ' Both codes start at zero and are passed to m_Req.Request with the request name. The
            ' same pair of zero-initialised locals appears in every read in this region.
            Dim maxItemCode As Integer = 0
            Dim maxDeviceCode As Integer = 0
            Try

                ' The request and the response are each written to the XML log under a
                ' method-specific tag ending in _In or _Out, so one exchange can be paired up in
                ' the log.
                myLogger.XmlLog("GetDeviceStatus_In", strReq)
                Dim strRes As String = m_Req.Request("AppReqGetDeviceStatus2", maxItemCode, maxDeviceCode, strReq)
                myLogger.XmlLog("GetDeviceStatus_Out", strRes)
                ' The raw response is stored before it is checked. Callers can still inspect the
                ' last reply after a failed Ack check or a failed parse.
                m_Response = strRes

                ' Only an Ack response is parsed. Any other reply is treated as a fault and goes
                ' down the Else branch.
                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    ' The parser writes into AdminDeviceInfo.StatusInfo of the target device. If
                    ' it reports failure, the method returns False at once, with no log entry and
                    ' with LastError left unchanged.
                    If Not CMessageUtility.SetDeviceStatus(strRes, Me.m_MessageNamespace, Me.m_targetDevice.AdminDeviceInfo.StatusInfo) Then
                        Return False
                    End If
                    log("GetDeviceStatus", True)
                Else
                    ' The fault is pulled from the same response string and namespace.
                    ' GetOpenApiError is called after it, once m_Fault is set.
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetDeviceStatus", False)
                    ' A rejected status read records GET_OPTION as the error code. The part-status
                    ' reads and the consumable read use the same code.
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetDeviceStatus", False)
                Return False
            End Try

        End Function


        ''' <summary>
        ''' デバイス管理設定>永続>ノード名（System）の情報取得
        ''' </summary>
        Public Function GetSystemSetting() As Boolean

            ' This request differs from the DateTime and OperationLevel reads below only in the
            ' RequestItem value. All three use the AppReqGetDevicePermanentSetting message, and
            ' RequestItem picks which permanent-setting node is returned.
            Dim strReq As String = String.Format("<AppReqGetDevicePermanentSetting>" _
                                                    & "<OperatorInfo>" _
                                                        & "<AuthKey>{0}</AuthKey>" _
                                                    & "</OperatorInfo>" _
                                                    & "<RequestItem>System</RequestItem>" _
                                                & "</AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim maxItemCode As Integer = 0
            Dim maxDeviceCode As Integer = 0
            Try

                myLogger.XmlLog("GetSystemSetting_In", strReq)
                Dim strRes As String = m_Req.Request("AppReqGetDevicePermanentSetting", maxItemCode, maxDeviceCode, strReq)
                myLogger.XmlLog("GetSystemSetting_Out", strRes)
                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    ' The parsed System node is written into
                    ' DeviceDataB02.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting. A
                    ' parse failure returns False without a log entry.
                    If Not CMessageUtility.SetSystemSetting(strRes, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting) Then
                        Return False
                    End If
                    log("GetSystemSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetSystemSetting", False)
                    ' A rejected System read records GET_OPTION, not a setting-specific code like
                    ' the ones the DateTime and OperationLevel reads use.
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetSystemSetting", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' 機能情報の取得
        ''' </summary>
        Public Function GetEnableFunctionInfo() As Boolean

            ' When the device's supported API list lacks this request, the method returns True
            ' without sending anything. Callers go on as if it succeeded, and EnableFunctionInfo
            ' keeps its previous contents.
            If Not m_SupportApiList.Contains("AppReqGetEnableFunctionInfo") Then
                Return True
            End If

            ' The serial number is taken from data already held in m_targetDevice. Whatever value
            ' is there at call time is sent, so the device detail info needs to be filled before
            ' this read.
            Dim strDeviceSerial As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.SerialNumber

            ' This is the only read in this region with a second placeholder. {1} receives the
            ' serial number, for example <DeviceSerialNumber>X1</DeviceSerialNumber> when the
            ' stored serial is "X1".
            Dim strReq As String = String.Format("<AppReqGetEnableFunctionInfo>" _
                                                    & "<OperatorInfo>" _
                                                        & "<AuthKey>{0}</AuthKey>" _
                                                    & "</OperatorInfo>" _
                                                    & "<DeviceSerialNumber>{1}</DeviceSerialNumber>" _
                                                & "</AppReqGetEnableFunctionInfo>", m_AuthKey, strDeviceSerial)
            Dim maxItemCode As Integer = 0
            Dim maxDeviceCode As Integer = 0
            Try
                myLogger.XmlLog("GetEnableFunctionInfo_In", strReq)
                Dim strRes As String = m_Req.Request("AppReqGetEnableFunctionInfo", maxItemCode, maxDeviceCode, strReq)
                myLogger.XmlLog("GetEnableFunctionInfo_Out", strRes)
                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    ' The parsed result goes into AdminDeviceInfo.EnableFunctionInfo. Unlike the
                    ' other reads, this method writes no success log entry.
                    If Not CMessageUtility.SetEnableFunctionInfo(strRes, Me.m_MessageNamespace, Me.m_targetDevice.AdminDeviceInfo.EnableFunctionInfo) Then
                        Return False
                    End If
                Else
                    ' The fault handling matches the other reads, except that no failure log entry
                    ' is written in this method.
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    Me.GetOpenApiError()
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' An exception here returns False with no log entry and with LastError unchanged.
                Return False
            End Try

        End Function


        ''' <summary>
        ''' デバイス管理設定>永続>ノード名（DateTime）の情報取得
        ''' </summary>
        Public Function GetDateTimeSetting() As Boolean

            ' RequestItem DateTime selects the date and time node from the same permanent-setting
            ' message used by GetSystemSetting.
            Dim strReq As String = String.Format("<AppReqGetDevicePermanentSetting>" _
                                                    & "<OperatorInfo>" _
                                                        & "<AuthKey>{0}</AuthKey>" _
                                                    & "</OperatorInfo>" _
                                                    & "<RequestItem>DateTime</RequestItem>" _
                                                & "</AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim maxItemCode As Integer = 0
            Dim maxDeviceCode As Integer = 0
            Try
                myLogger.XmlLog("GetDateTimeSetting_In", strReq)
                Dim strRes As String = m_Req.Request("AppReqGetDevicePermanentSetting", maxItemCode, maxDeviceCode, strReq)
                myLogger.XmlLog("GetDateTimeSetting_Out", strRes)
                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    ' The parser fills PermanentSetting.DateTimeSetting. A False result from it
                    ' ends the method with False and no log entry.
                    If Not CMessageUtility.SetDateTimeSetting(strRes, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting) Then
                        Return False
                    End If
                    log("GetDateTimeSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetDateTimeSetting", False)
                    ' A rejected DateTime read sets its own error code, GET_DATETIME. A caller can
                    ' tell this failure apart from the GET_OPTION failures.
                    LastError = ESDKLIBERROR.GET_DATETIME
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' The exception path logs a failure under the same name as the fault path and
                ' leaves LastError as it was.
                log("GetDateTimeSetting", False)
                Return False
            End Try

        End Function


        ''' <summary>
        ''' デバイスの操作レベルの取得
        ''' </summary>
        Public Function GetOperationLevelSetting() As Boolean

            ' RequestItem OperationLevel asks the permanent-setting message for the device's
            ' operation level node.
            Dim strReq As String = String.Format("<AppReqGetDevicePermanentSetting>" _
                                                    & "<OperatorInfo>" _
                                                        & "<AuthKey>{0}</AuthKey>" _
                                                    & "</OperatorInfo>" _
                                                    & "<RequestItem>OperationLevel</RequestItem>" _
                                                & "</AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim maxItemCode As Integer = 0
            Dim maxDeviceCode As Integer = 0
            Try
                myLogger.XmlLog("GetOperationLevelSetting_In", strReq)
                Dim strRes As String = m_Req.Request("AppReqGetDevicePermanentSetting", maxItemCode, maxDeviceCode, strReq)
                myLogger.XmlLog("GetOperationLevelSetting_Out", strRes)
                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    ' The parsed level is written into PermanentSetting.OperationLevel of
                    ' DeviceDataB02.
                    If Not CMessageUtility.SetOperationLevelSetting(strRes, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel) Then
                        Return False
                    End If
                    log("GetOperationLevelSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetOperationLevelSetting", False)
                    ' A rejected read sets GET_OPERATION_LEVEL, a code used only by this method in
                    ' this region.
                    LastError = ESDKLIBERROR.GET_OPERATION_LEVEL
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetOperationLevelSetting", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' 装置ステータス情報の取得（装置部品ステータス）
        ''' </summary>
        Public Function GetDevicePartsStatus() As Boolean

            ' The eight part reads run in this order: FeedTray, OutputTray, Toner, Adf, Platen,
            ' KeyDevice, Hdd, Rds. Each must succeed before the next is sent. If Toner fails, for
            ' example, the feed and output tray lists already hold new data, Adf through Rds are
            ' never requested, and False is returned.
            If Not Me.GetDevicePartsStatus_FeedTray() Then
                Return False
            End If

            If Not Me.GetDevicePartsStatus_OutputTray() Then
                Return False
            End If

            If Not Me.GetDevicePartsStatus_Toner() Then
                Return False
            End If
            ' The remaining reads follow the same stop-at-first-failure rule. LastError and
            ' m_Response reflect only the read that failed.
            If Not Me.GetDevicePartsStatus_Adf() Then
                Return False
            End If
            If Not Me.GetDevicePartsStatus_Platen() Then
                Return False
            End If
            If Not Me.GetDevicePartsStatus_KeyDevice() Then
                Return False
            End If
            If Not Me.GetDevicePartsStatus_Hdd() Then
                Return False
            End If
            If Not Me.GetDevicePartsStatus_Rds() Then
                Return False
            End If

            ' A success entry is written only once all eight part reads have returned True. The
            ' sub-reads themselves log only failures.
            log("GetDevicePartsStatus", True)
            Return True

        End Function


        ''' <summary>
        ''' 装置ステータス情報の取得（装置部品ステータス）の取得
        ''' </summary>
        Public Function GetDevicePartsStatus_FeedTray() As Boolean

            ' Each part read sends AppReqGetDevicePartsStatus, and RequestItem names the part.
            ' Here FeedTray asks for the feed tray statuses.
            Dim strReq As String = String.Format("<AppReqGetDevicePartsStatus>" _
                                                    & "<OperatorInfo>" _
                                                        & "<AuthKey>{0}</AuthKey>" _
                                                    & "</OperatorInfo>" _
                                                    & "<RequestItem>FeedTray</RequestItem>" _
                                                & "</AppReqGetDevicePartsStatus>", m_AuthKey)
            Dim maxItemCode As Integer = 0
            Dim maxDeviceCode As Integer = 0
            Try
                myLogger.XmlLog("GetDevicePartsStatus_FeedTray_In", strReq)
                Dim strRes As String = m_Req.Request("AppReqGetDevicePartsStatus", maxItemCode, maxDeviceCode, strReq)
                myLogger.XmlLog("GetDevicePartsStatus_FeedTray_Out", strRes)
                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    ' The feed tray data goes into DevicePartStatus.FeedTrayStatusList. A parse
                    ' failure returns False with no log entry.
                    If Not CMessageUtility.SetDevicePartsStatus_FeedTray(strRes, Me.m_MessageNamespace, Me.m_targetDevice.AdminDeviceInfo.DevicePartStatus.FeedTrayStatusList) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    Me.GetOpenApiError()
                    ' Failures in every part-specific read are logged under the shared name
                    ' GetDevicePartsStatus, so the log does not show which part failed. The _In
                    ' and _Out XML log tags do name the part.
                    log("GetDevicePartsStatus", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' An exception is logged under the shared name and returns False, which stops the
                ' GetDevicePartsStatus chain.
                log("GetDevicePartsStatus", False)
                Return False
            End Try

        End Function


        ''' <summary>
        ''' 装置ステータス情報の取得（装置部品ステータス）の取得
        ''' </summary>
        Public Function GetDevicePartsStatus_OutputTray() As Boolean

            ' RequestItem OutputTray selects the output tray statuses.
            Dim strReq As String = String.Format("<AppReqGetDevicePartsStatus>" _
                                                    & "<OperatorInfo>" _
                                                        & "<AuthKey>{0}</AuthKey>" _
                                                    & "</OperatorInfo>" _
                                                    & "<RequestItem>OutputTray</RequestItem>" _
                                                & "</AppReqGetDevicePartsStatus>", m_AuthKey)
            Dim maxItemCode As Integer = 0
            Dim maxDeviceCode As Integer = 0
            Try
                myLogger.XmlLog("GetDevicePartsStatus_OutputTray_In", strReq)
                Dim strRes As String = m_Req.Request("AppReqGetDevicePartsStatus", maxItemCode, maxDeviceCode, strReq)
                myLogger.XmlLog("GetDevicePartsStatus_OutputTray_Out", strRes)
                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    ' The parsed output tray statuses are written into
                    ' DevicePartStatus.OutputTrayStatusList.
                    If Not CMessageUtility.SetDevicePartsStatus_OutputTray(strRes, Me.m_MessageNamespace, Me.m_targetDevice.AdminDeviceInfo.DevicePartStatus.OutputTrayStatusList) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetDevicePartsStatus", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetDevicePartsStatus", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' 装置ステータス情報の取得（装置部品ステータス）の取得
        ''' </summary>
        Public Function GetDevicePartsStatus_Toner() As Boolean

            ' RequestItem Toner selects the toner statuses.
            Dim strReq As String = String.Format("<AppReqGetDevicePartsStatus>" _
                                                    & "<OperatorInfo>" _
                                                        & "<AuthKey>{0}</AuthKey>" _
                                                    & "</OperatorInfo>" _
                                                    & "<RequestItem>Toner</RequestItem>" _
                                                & "</AppReqGetDevicePartsStatus>", m_AuthKey)
            Dim maxItemCode As Integer = 0
            Dim maxDeviceCode As Integer = 0
            Try
                myLogger.XmlLog("GetDevicePartsStatus_Toner_In", strReq)
                Dim strRes As String = m_Req.Request("AppReqGetDevicePartsStatus", maxItemCode, maxDeviceCode, strReq)
                myLogger.XmlLog("GetDevicePartsStatus_Toner_Out", strRes)
                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    ' The parsed toner statuses are written into DevicePartStatus.TonerStatusList.
                    ' A False result stops this read and, through the caller, the rest of the
                    ' chain.
                    If Not CMessageUtility.SetDevicePartsStatus_Toner(strRes, Me.m_MessageNamespace, Me.m_targetDevice.AdminDeviceInfo.DevicePartStatus.TonerStatusList) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetDevicePartsStatus", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetDevicePartsStatus", False)
                Return False
            End Try

        End Function


        ''' <summary>
        ''' 装置ステータス情報の取得（装置部品ステータス）の取得
        ''' </summary>
        Public Function GetDevicePartsStatus_Adf() As Boolean

            ' RequestItem Adf selects the Adf part status.
            Dim strReq As String = String.Format("<AppReqGetDevicePartsStatus>" _
                                                    & "<OperatorInfo>" _
                                                        & "<AuthKey>{0}</AuthKey>" _
                                                    & "</OperatorInfo>" _
                                                    & "<RequestItem>Adf</RequestItem>" _
                                                & "</AppReqGetDevicePartsStatus>", m_AuthKey)
            Dim maxItemCode As Integer = 0
            Dim maxDeviceCode As Integer = 0
            Try
                myLogger.XmlLog("GetDevicePartsStatus_Adf_In", strReq)
                Dim strRes As String = m_Req.Request("AppReqGetDevicePartsStatus", maxItemCode, maxDeviceCode, strReq)
                myLogger.XmlLog("GetDevicePartsStatus_Adf_Out", strRes)
                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    ' The parsed result is written into the single DevicePartStatus.Adf object,
                    ' not into a list.
                    If Not CMessageUtility.SetDevicePartsStatus_Adf(strRes, Me.m_MessageNamespace, Me.m_targetDevice.AdminDeviceInfo.DevicePartStatus.Adf) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetDevicePartsStatus", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetDevicePartsStatus", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' 装置ステータス情報の取得（装置部品ステータス）の取得
        ''' </summary>
        Public Function GetDevicePartsStatus_Platen() As Boolean

            ' RequestItem Platen selects the Platen part status.
            Dim strReq As String = String.Format("<AppReqGetDevicePartsStatus>" _
                                                    & "<OperatorInfo>" _
                                                        & "<AuthKey>{0}</AuthKey>" _
                                                    & "</OperatorInfo>" _
                                                    & "<RequestItem>Platen</RequestItem>" _
                                                & "</AppReqGetDevicePartsStatus>", m_AuthKey)
            Dim maxItemCode As Integer = 0
            Dim maxDeviceCode As Integer = 0
            Try
                myLogger.XmlLog("GetDevicePartsStatus_Platen_In", strReq)
                Dim strRes As String = m_Req.Request("AppReqGetDevicePartsStatus", maxItemCode, maxDeviceCode, strReq)
                myLogger.XmlLog("GetDevicePartsStatus_Platen_Out", strRes)
                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    ' The parsed result goes into DevicePartStatus.Platen.
                    If Not CMessageUtility.SetDevicePartsStatus_Platen(strRes, Me.m_MessageNamespace, Me.m_targetDevice.AdminDeviceInfo.DevicePartStatus.Platen) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetDevicePartsStatus", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetDevicePartsStatus", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' 装置ステータス情報の取得（装置部品ステータス）の取得
        ''' </summary>
        Public Function GetDevicePartsStatus_Hdd() As Boolean

            ' RequestItem Hdd selects the Hdd part status. GetDevicePartsStatus calls this read
            ' after KeyDevice, even though it is defined before it here.
            Dim strReq As String = String.Format("<AppReqGetDevicePartsStatus>" _
                                                    & "<OperatorInfo>" _
                                                        & "<AuthKey>{0}</AuthKey>" _
                                                    & "</OperatorInfo>" _
                                                    & "<RequestItem>Hdd</RequestItem>" _
                                                & "</AppReqGetDevicePartsStatus>", m_AuthKey)
            Dim maxItemCode As Integer = 0
            Dim maxDeviceCode As Integer = 0
            Try
                myLogger.XmlLog("GetDevicePartsStatus_Hdd_In", strReq)
                Dim strRes As String = m_Req.Request("AppReqGetDevicePartsStatus", maxItemCode, maxDeviceCode, strReq)
                myLogger.XmlLog("GetDevicePartsStatus_Hdd_Out", strRes)
                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    ' The parsed result goes into DevicePartStatus.Hdd.
                    If Not CMessageUtility.SetDevicePartsStatus_Hdd(strRes, Me.m_MessageNamespace, Me.m_targetDevice.AdminDeviceInfo.DevicePartStatus.Hdd) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetDevicePartsStatus", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetDevicePartsStatus", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' 装置ステータス情報の取得（装置部品ステータス）の取得
        ''' </summary>
        Public Function GetDevicePartsStatus_KeyDevice() As Boolean

            ' RequestItem KeyDevice selects the KeyDevice part status.
            Dim strReq As String = String.Format("<AppReqGetDevicePartsStatus>" _
                                                    & "<OperatorInfo>" _
                                                        & "<AuthKey>{0}</AuthKey>" _
                                                    & "</OperatorInfo>" _
                                                    & "<RequestItem>KeyDevice</RequestItem>" _
                                                & "</AppReqGetDevicePartsStatus>", m_AuthKey)
            Dim maxItemCode As Integer = 0
            Dim maxDeviceCode As Integer = 0
            Try
                myLogger.XmlLog("GetDevicePartsStatus_KeyDevice_In", strReq)
                Dim strRes As String = m_Req.Request("AppReqGetDevicePartsStatus", maxItemCode, maxDeviceCode, strReq)
                myLogger.XmlLog("GetDevicePartsStatus_KeyDevice_Out", strRes)
                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    ' The parsed result goes into DevicePartStatus.KeyDevice.
                    If Not CMessageUtility.SetDevicePartsStatus_KeyDevice(strRes, Me.m_MessageNamespace, Me.m_targetDevice.AdminDeviceInfo.DevicePartStatus.KeyDevice) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetDevicePartsStatus", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetDevicePartsStatus", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' 装置ステータス情報の取得（装置部品ステータス）の取得
        ''' </summary>
        Public Function GetDevicePartsStatus_Rds() As Boolean

            ' RequestItem Rds selects the Rds part status. It is the last read in the
            ' GetDevicePartsStatus chain.
            Dim strReq As String = String.Format("<AppReqGetDevicePartsStatus>" _
                                                    & "<OperatorInfo>" _
                                                        & "<AuthKey>{0}</AuthKey>" _
                                                    & "</OperatorInfo>" _
                                                    & "<RequestItem>Rds</RequestItem>" _
                                                & "</AppReqGetDevicePartsStatus>", m_AuthKey)
            Dim maxItemCode As Integer = 0
            Dim maxDeviceCode As Integer = 0
            Try
                myLogger.XmlLog("GetDevicePartsStatus_Rds_In", strReq)
                Dim strRes As String = m_Req.Request("AppReqGetDevicePartsStatus", maxItemCode, maxDeviceCode, strReq)
                myLogger.XmlLog("GetDevicePartsStatus_Rds_Out", strRes)
                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    ' The parsed result goes into DevicePartStatus.Rds. Only after this read
                    ' succeeds does the caller write its success log entry.
                    If Not CMessageUtility.SetDevicePartsStatus_Rds(strRes, Me.m_MessageNamespace, Me.m_targetDevice.AdminDeviceInfo.DevicePartStatus.Rds) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetDevicePartsStatus", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetDevicePartsStatus", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' 消耗品情報一覧の取得
        ''' </summary>
        Public Function GetConsumableList() As Boolean

            ' The consumable list is requested through AppReqGetDeviceInfoDetail with RequestItem
            ' Consumable. The request also sets BackUp to true and includes a fixed BackUpPassword
            ' element, and only the auth key is substituted.
            Dim strReq As String = String.Format("<AppReqGetDeviceInfoDetail>" _
                                                    & "<OperatorInfo>" _
                                                        & "<AuthKey>{0}</AuthKey>" _
                                                    & "</OperatorInfo>" _
                                                    & "<RequestItem>Consumable</RequestItem>" _
                                                    & "<BackUp>true</BackUp>" _
                                                    & "<BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword>" _
                                                & "</AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim maxItemCode As Integer = 0
            Dim maxDeviceCode As Integer = 0
            Try
                myLogger.XmlLog("GetConsumableList_In", strReq)
                ' The request name passed to m_Req matches the root element of the XML built
                ' above, as it does in every read in this region.
                Dim strRes As String = m_Req.Request("AppReqGetDeviceInfoDetail", maxItemCode, maxDeviceCode, strReq)
                myLogger.XmlLog("GetConsumableList_Out", strRes)
                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    ' The parsed consumables are written into AdminDeviceInfo.ConsumableList. A
                    ' parse failure returns False without a log entry.
                    If Not CMessageUtility.SetConsumableList(strRes, Me.m_MessageNamespace, Me.m_targetDevice.AdminDeviceInfo.ConsumableList) Then
                        Return False
                    End If
                    log("GetConsumableList", True)
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetConsumableList", False)
                    ' A rejected consumable read records GET_OPTION.
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' An exception logs a failure and returns False, leaving LastError unchanged.
                log("GetConsumableList", False)
                Return False
            End Try


        End Function

#End Region

    End Class
End Namespace
