' Reads device settings, function information, part status and consumables over an XML request API
' and copies each parsed reply into the matching part of m_targetDevice. Each query method follows
' the same path. It builds a request string that carries m_AuthKey, logs it, sends it through
' m_Req.Request, logs the reply and keeps it in m_Response. On an ack it hands the reply to a
' CMessageUtility Set routine; otherwise it stores the fault in m_Fault, calls GetOpenApiError and
' sets LastError. GetDevicePartsStatus runs the eight part queries in a fixed order and stops at
' the first failure. Each method returns True only when the reply was acknowledged and parsed,
' apart from the skip in GetEnableFunctionInfo.
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Permanent
Imports DRADEVIO.bt.psa.v4.SDKBaseLibrary
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.Utility
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminInfo.PartStatus

Namespace SdkLibV62.ComSequence

''' <summary>シーケンスの基本機能を提供します。</summary>
Partial Public MustInherit Class CSdkSequence

    ''' <summary>
    ''' システムの設定情報を、デバイスから取得します。
    ''' </summary>
    ''' <returns>処理が成功した場合は、True が返ります。</returns>
    Public Function GetSystemSetting() As Boolean

        ' The AuthKey element receives m_AuthKey as-is through String.Format. The
        ' permanent-setting queries in this file differ only in the RequestItem text, which
        ' selects System here. The string is built before the Try, so any exception while building
        ' it goes to the caller instead of becoming a False result.
        Dim strCmd As String = _
        String.Format("<AppReqGetDevicePermanentSetting>" + _
                        "<OperatorInfo>" + _
                            "<AuthKey>{0}</AuthKey>" + _
                        "</OperatorInfo>" + _
                        "<RequestItem>System</RequestItem>" + _
                    "</AppReqGetDevicePermanentSetting>", m_AuthKey)

        ' Both codes start at zero and are passed to Request. This method never reads them
        ' afterwards, so success is judged only from the reply body through IsAck.
        Dim resCode As Integer = 0
        Dim resSubCode As Integer = 0

        Try
            ' The request is logged before sending, so the log holds the outgoing XML even when
            ' Request throws and control jumps to the Catch.
            myLogger.XmlLog("GetSystemSetting_In", strCmd)
            Dim respon As String = m_Req.Request("AppReqGetDevicePermanentSetting", resCode, resSubCode, strCmd)
            myLogger.XmlLog("GetSystemSetting_Out", respon)

            ' m_Response is shared by every method here and keeps only the reply of the most
            ' recent request. After GetDevicePartsStatus it holds the last part reply that was
            ' received, not all of them.
            m_Response = respon

            ' An ack alone does not give True. The Set call below must also succeed, so two
            ' separate checks decide the result.
            If CMessageUtility.IsAck(respon, m_MessageNamespace) = True Then
                ' SetSystemSetting fills SystemPermanentSetting inside m_targetDevice. On a False
                ' result the method returns without logging, without touching m_Fault and without
                ' setting LastError, so LastError still holds whatever an earlier call left there.
                If CMessageUtility.SetSystemSetting(respon, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting) = False Then
                    'Parse出来ません、チャレンジ失敗
                    Return False
                End If
                ' The success entry is written only after parsing has succeeded, so a logged True
                ' means the device object was updated.
                log("GetSystemSetting", True)
            Else
                'AppReqGetDevicePermanentSettingに失敗された
                m_Fault = CMessageUtility.GetFault(respon, m_MessageNamespace)
                ' GetOpenApiError is called only after m_Fault has been replaced with the fault
                ' read from this reply.
                GetOpenApiError()
                log("GetSystemSetting", False)
                ' GET_OPTION is also the code used by the ubiquitous print, function info, part
                ' status and consumable queries, so LastError by itself does not show which of
                ' these requests was refused.
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

        Catch ex As Exception
            ' Exceptions from Request, logging or parsing all end here. The exception object is
            ' discarded, a failure is logged, and m_Fault and LastError are left unchanged.
            log("GetSystemSetting", False)
            Return False
        End Try

        ' Reached only when the reply was acknowledged and SetSystemSetting returned True.
        Return True
    End Function

    ''' <summary>
    ''' ユビキタスプリントの設定情報を、デバイスから取得します。
    ''' </summary>
    ''' <returns>処理が成功した場合は、True が返ります。</returns>
    Public Function GetUbiquitousPrintSetting() As Boolean

        ' Same request shape as GetSystemSetting, with RequestItem UbiquitousPrint. The reply is
        ' parsed into PermanentSetting.UbiquitousPrintSetting.
        Dim strCmd As String = _
        String.Format("<AppReqGetDevicePermanentSetting>" + _
                        "<OperatorInfo>" + _
                            "<AuthKey>{0}</AuthKey>" + _
                        "</OperatorInfo>" + _
                        "<RequestItem>UbiquitousPrint</RequestItem>" + _
                    "</AppReqGetDevicePermanentSetting>", m_AuthKey)

        Dim resCode As Integer = 0
        Dim resSubCode As Integer = 0

        Try
            myLogger.XmlLog("GetUbiquitousPrintSetting_In", strCmd)
            Dim respon As String = m_Req.Request("AppReqGetDevicePermanentSetting", resCode, resSubCode, strCmd)
            myLogger.XmlLog("GetUbiquitousPrintSetting_Out", respon)

            m_Response = respon

            If CMessageUtility.IsAck(respon, m_MessageNamespace) = True Then
                ' A parse failure here returns False with no log entry and no LastError change,
                ' the same as the other Set failures in this file.
                If CMessageUtility.SetUbiquitousPrintSetting(respon, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.UbiquitousPrintSetting) = False Then
                    'Parse出来ません、チャレンジ失敗
                    Return False
                End If
            Else
                'AppReqGetDevicePermanentSettingに失敗された
                m_Fault = CMessageUtility.GetFault(respon, m_MessageNamespace)
                ' Neither this refused path nor the success path writes a log entry; in this
                ' method only the exception path calls log.
                GetOpenApiError()
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

        Catch ex As Exception
            log("GetUbiquitousPrintSetting", False)
            ' The exception path also sets GET_OPTION, so a caught exception and a refused request
            ' leave the same LastError here. In GetSystemSetting, by contrast, an exception leaves
            ' LastError alone.
            LastError = ESDKLIBERROR.GET_OPTION
            Return False
        End Try

        Return True
    End Function
    ''' <summary>
    ''' システムの機能情報を、デバイスから取得します。
    ''' </summary>
    ''' <returns>処理が成功した場合は、True が返ります。</returns>
    Public Function GetEnableFunctionInfo() As Boolean
        'ApiList確認
        If m_SupportApiList.Contains("AppReqGetEnableFunctionInfo") = False Then
            ' If the device's supported API list lacks AppReqGetEnableFunctionInfo, the method
            ' returns True without sending anything. EnableFunctionInfo then keeps its previous
            ' contents, so True here does not prove fresh data was read.
            Return True
        End If
        ' The serial number comes from DeviceGeneralInfo, which must already be populated. The
        ' property chain is evaluated before the Try, so a Nothing anywhere along it throws to the
        ' caller instead of returning False. A Nothing serial itself is formatted as an empty
        ' element.
        Dim strCmd As String = _
        String.Format("<AppReqGetEnableFunctionInfo>" + _
                        "<OperatorInfo>" + _
                            "<AuthKey>{0}</AuthKey>" + _
                        "</OperatorInfo>" + _
                        "<DeviceSerialNumber>{1}</DeviceSerialNumber>" + _
                    "</AppReqGetEnableFunctionInfo>", m_AuthKey, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.SerialNumber)

        Dim resCode As Integer = 0
        Dim resSubCode As Integer = 0

        Try
            myLogger.XmlLog("GetEnableFunctionInfo_In", strCmd)
            ' The API name passed to Request must match the root element of strCmd, as it does in
            ' every method here. This is the only request in this file that carries the serial
            ' number.
            Dim respon As String = m_Req.Request("AppReqGetEnableFunctionInfo", resCode, resSubCode, strCmd)
            myLogger.XmlLog("GetEnableFunctionInfo_Out", respon)

            m_Response = respon

            If CMessageUtility.IsAck(respon, m_MessageNamespace) = True Then
                ' The reply goes into AdminDeviceInfo.EnableFunctionInfo, not into the
                ' DeviceDataB02 settings tree used by the permanent-setting queries.
                If CMessageUtility.SetEnableFunctionInfo(respon, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.EnableFunctionInfo) = False Then
                    'Parse出来ません、チャレンジ失敗
                    Return False
                End If
            Else
                'AppReqGetEnableFunctionInfoに失敗された
                m_Fault = CMessageUtility.GetFault(respon, m_MessageNamespace)
                GetOpenApiError()
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

        Catch ex As Exception
            ' This Catch neither logs nor sets LastError, so the False result is the only sign of
            ' the exception.
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' 日時の設定情報を、デバイスから取得します。
    ''' </summary>
    ''' <returns>処理が成功した場合は、True が返ります。</returns>
    Public Function GetDateTimeSetting() As Boolean

        ' RequestItem DateTime selects the date and time block of the permanent settings. The
        ' reply is parsed into PermanentSetting.DateTimeSetting.
        Dim strCmd As String = _
            String.Format("<AppReqGetDevicePermanentSetting>" + _
                              "<OperatorInfo>" + _
                                  "<AuthKey>{0}</AuthKey>" + _
                              "</OperatorInfo>" + _
                              "<RequestItem>DateTime</RequestItem>" + _
                          "</AppReqGetDevicePermanentSetting>", m_AuthKey)

        Dim resCode As Integer = 0
        Dim resSubCode As Integer = 0

        Try
            myLogger.XmlLog("GetDateTimeSetting_In", strCmd)
            Dim respon As String = m_Req.Request("AppReqGetDevicePermanentSetting", resCode, resSubCode, strCmd)
            myLogger.XmlLog("GetDateTimeSetting_Out", respon)

            m_Response = respon

            If CMessageUtility.IsAck(respon, m_MessageNamespace) = True Then
                If CMessageUtility.SetDateTimeSetting(respon, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting) = False Then
                    'Parse出来ません、チャレンジ失敗
                    Return False
                End If
                ' The success log is written after parsing, just as in GetSystemSetting.
                log("GetDateTimeSetting", True)
            Else
                'AppReqGetDevicePermanentSettingに失敗された
                m_Fault = CMessageUtility.GetFault(respon, m_MessageNamespace)
                GetOpenApiError()
                log("GetDateTimeSetting", False)
                ' GET_DATETIME is specific to this query, so a caller can tell this refusal apart
                ' from the GET_OPTION group.
                LastError = ESDKLIBERROR.GET_DATETIME
                Return False
            End If
        Catch ex As Exception
            log("GetDateTimeSetting", False)
            ' An exception logs a failure but does not set GET_DATETIME, so LastError keeps its
            ' previous value.
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' 稼動レベルの設定情報を、デバイスから取得します。
    ''' </summary>
    ''' <returns>処理が成功した場合は、True が返ります。</returns>
    Public Function GetOperationLevelSetting() As Boolean

        ' RequestItem OperationLevel. The reply is parsed into PermanentSetting.OperationLevel.
        Dim strCmd As String = _
            String.Format("<AppReqGetDevicePermanentSetting>" + _
                              "<OperatorInfo>" + _
                                  "<AuthKey>{0}</AuthKey>" + _
                              "</OperatorInfo>" + _
                              "<RequestItem>OperationLevel</RequestItem>" + _
                          "</AppReqGetDevicePermanentSetting>", m_AuthKey)

        Dim resCode As Integer = 0
        Dim resSubCode As Integer = 0

        Try
            myLogger.XmlLog("GetOperationLevelSetting_In", strCmd)
            Dim respon As String = m_Req.Request("AppReqGetDevicePermanentSetting", resCode, resSubCode, strCmd)
            myLogger.XmlLog("GetOperationLevelSetting_Out", respon)

            m_Response = respon

            If CMessageUtility.IsAck(respon, m_MessageNamespace) = True Then
                If CMessageUtility.SetOperationLevelSetting(respon, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel) = False Then
                    'Parse出来ません、チャレンジ失敗
                    Return False
                End If
                ' The success log is written after parsing.
                log("GetOperationLevelSetting", True)
            Else
                'AppReqGetDevicePermanentSettingに失敗された
                m_Fault = CMessageUtility.GetFault(respon, m_MessageNamespace)
                GetOpenApiError()
                log("GetOperationLevelSetting", False)
                ' GET_OPERATION_LEVEL is set only for a refused request. Exceptions and parse
                ' failures leave LastError unchanged.
                LastError = ESDKLIBERROR.GET_OPERATION_LEVEL
                Return False
            End If
        Catch ex As Exception
            log("GetOperationLevelSetting", False)
            ' Same exception handling as the other permanent-setting queries: log a failure and
            ' return False.
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' デバイスパーツの稼動状況を、デバイスから全て取得します。
    ''' </summary>
    ''' <returns>処理が成功した場合は、True が返ります。</returns>
    Public Function GetDevicePartsStatus() As Boolean
        'FeedTrayの状況を取得する
        If (GetDevicePartsStatus_FeedTray() = False) Then
            ' Parts are queried one request at a time in this order: FeedTray, OutputTray, Toner,
            ' Adf, Platen, KeyDevice, Hdd, Rds. The first False ends the chain. For example, if
            ' Toner fails, the FeedTray and OutputTray lists already hold new data while Adf
            ' through Rds keep their older values.
            Return False
        End If
        'OutputTrayの状況を取得する
        If (GetDevicePartsStatus_OutputTray() = False) Then
            ' Each part method reports its own failure, so this method only stops and passes False
            ' upward.
            Return False
        End If
        'トナーの状況を取得する
        If (GetDevicePartsStatus_Toner() = False) Then
            Return False
        End If
        'Adfの状況を取得する
        If (GetDevicePartsStatus_Adf() = False) Then
            Return False
        End If
        'Platenの状況を取得する
        If (GetDevicePartsStatus_Platen() = False) Then
            Return False
        End If
        'KeyDeviceの状況を取得する
        If (GetDevicePartsStatus_KeyDevice() = False) Then
            ' KeyDevice is queried before Hdd here, although the Hdd method appears earlier in the
            ' file.
            Return False
        End If
        'Hddの状況を取得する
        If (GetDevicePartsStatus_Hdd() = False) Then
            Return False
        End If
        'Rdsの状況を取得する
        If (GetDevicePartsStatus_Rds() = False) Then
            Return False
        End If
        ' Overall success is logged once, here. The part methods log only failures, under this
        ' same name.
        Me.log("GetDevicePartsStatus", True)
        Return True
    End Function

    ''' <summary>
    ''' デバイスパーツの稼動状況を、デバイスから取得します。
    ''' </summary>
    ''' <returns>処理が成功した場合は、True が返ります。</returns>
    Public Function GetDevicePartsStatus_FeedTray() As Boolean

        ' Each part method sends the same AppReqGetDevicePartsStatus request; only RequestItem
        ' changes, and it selects FeedTray here.
        Dim strCmd As String = _
            String.Format("<AppReqGetDevicePartsStatus>" + _
                              "<OperatorInfo>" + _
                                  "<AuthKey>{0}</AuthKey>" + _
                              "</OperatorInfo>" + _
                              "<RequestItem>FeedTray</RequestItem>" + _
                          "</AppReqGetDevicePartsStatus>", m_AuthKey)

        Dim resCode As Integer = 0
        Dim resSubCode As Integer = 0

        Try
            myLogger.XmlLog("GetDevicePartsStatus_FeedTray_In", strCmd)
            ' The per-part XmlLog tags carry the part name, which the plain log calls below do
            ' not.
            Dim respon As String = m_Req.Request("AppReqGetDevicePartsStatus", resCode, resSubCode, strCmd)
            myLogger.XmlLog("GetDevicePartsStatus_FeedTray_Out", respon)

            m_Response = respon

            If CMessageUtility.IsAck(respon, m_MessageNamespace) = True Then
                ' FeedTray status is parsed into FeedTrayStatusList. A parse failure returns False
                ' without any log entry, m_Fault or LastError change.
                If CMessageUtility.SetDevicePartsStatus_FeedTray(respon, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.FeedTrayStatusList) = False Then
                    ' When this method is called through GetDevicePartsStatus, this False stops
                    ' every later part query.
                    Return False
                End If
            Else
                'AppReqGetDevicePartsStatusに失敗された
                m_Fault = CMessageUtility.GetFault(respon, m_MessageNamespace)
                GetOpenApiError()
                ' The failure is logged under the combined name GetDevicePartsStatus, so only the
                ' XmlLog tags show which part was refused.
                Me.log("GetDevicePartsStatus", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

        Catch ex As Exception
            ' The exception path logs under the combined name and leaves LastError unchanged.
            Me.log("GetDevicePartsStatus", False)
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' デバイスパーツの稼動状況を、デバイスから取得します。
    ''' </summary>
    ''' <returns>処理が成功した場合は、True が返ります。</returns>
    Public Function GetDevicePartsStatus_OutputTray() As Boolean

        ' RequestItem OutputTray. The reply is parsed into OutputTrayStatusList.
        Dim strCmd As String = _
            String.Format("<AppReqGetDevicePartsStatus>" + _
                              "<OperatorInfo>" + _
                                  "<AuthKey>{0}</AuthKey>" + _
                              "</OperatorInfo>" + _
                              "<RequestItem>OutputTray</RequestItem>" + _
                          "</AppReqGetDevicePartsStatus>", m_AuthKey)

        Dim resCode As Integer = 0
        Dim resSubCode As Integer = 0

        Try
            myLogger.XmlLog("GetDevicePartsStatus_OutputTray_In", strCmd)
            Dim respon As String = m_Req.Request("AppReqGetDevicePartsStatus", resCode, resSubCode, strCmd)
            myLogger.XmlLog("GetDevicePartsStatus_OutputTray_Out", respon)

            m_Response = respon

            If CMessageUtility.IsAck(respon, m_MessageNamespace) = True Then
                ' A parse failure returns False silently, as in the FeedTray method.
                If CMessageUtility.SetDevicePartsStatus_OutputTray(respon, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.OutputTrayStatusList) = False Then
                    Return False
                End If
            Else
                'AppReqGetDevicePartsStatusに失敗された
                m_Fault = CMessageUtility.GetFault(respon, m_MessageNamespace)
                GetOpenApiError()
                ' The log name here is the shared GetDevicePartsStatus rather than the part name.
                Me.log("GetDevicePartsStatus", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

        Catch ex As Exception
            Me.log("GetDevicePartsStatus", False)
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' デバイスパーツの稼動状況を、デバイスから取得します。
    ''' </summary>
    ''' <returns>処理が成功した場合は、True が返ります。</returns>
    Public Function GetDevicePartsStatus_Toner() As Boolean

        ' RequestItem Toner. The reply is parsed into TonerStatusList.
        Dim strCmd As String = _
            String.Format("<AppReqGetDevicePartsStatus>" + _
                              "<OperatorInfo>" + _
                                  "<AuthKey>{0}</AuthKey>" + _
                              "</OperatorInfo>" + _
                              "<RequestItem>Toner</RequestItem>" + _
                          "</AppReqGetDevicePartsStatus>", m_AuthKey)

        Dim resCode As Integer = 0
        Dim resSubCode As Integer = 0

        Try
            myLogger.XmlLog("GetDevicePartsStatus_Toner_In", strCmd)
            Dim respon As String = m_Req.Request("AppReqGetDevicePartsStatus", resCode, resSubCode, strCmd)
            myLogger.XmlLog("GetDevicePartsStatus_Toner_Out", respon)

            m_Response = respon

            If CMessageUtility.IsAck(respon, m_MessageNamespace) = True Then
                ' A parse failure returns False without a log entry or a LastError change.
                If CMessageUtility.SetDevicePartsStatus_Toner(respon, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.TonerStatusList) = False Then
                    Return False
                End If
            Else
                'AppReqGetDevicePartsStatusに失敗された
                m_Fault = CMessageUtility.GetFault(respon, m_MessageNamespace)
                GetOpenApiError()
                ' Refusals of every part set GET_OPTION, so LastError alone does not show which
                ' part failed.
                Me.log("GetDevicePartsStatus", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

        Catch ex As Exception
            Me.log("GetDevicePartsStatus", False)
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' デバイスパーツの稼動状況を、デバイスから取得します。
    ''' </summary>
    ''' <returns>処理が成功した場合は、True が返ります。</returns>
    Public Function GetDevicePartsStatus_Adf() As Boolean

        ' RequestItem Adf. Unlike the trays and toner, the target is the single Adf member, not a
        ' list.
        Dim strCmd As String = _
            String.Format("<AppReqGetDevicePartsStatus>" + _
                              "<OperatorInfo>" + _
                                  "<AuthKey>{0}</AuthKey>" + _
                              "</OperatorInfo>" + _
                              "<RequestItem>Adf</RequestItem>" + _
                          "</AppReqGetDevicePartsStatus>", m_AuthKey)

        Dim resCode As Integer = 0
        Dim resSubCode As Integer = 0

        Try
            myLogger.XmlLog("GetDevicePartsStatus_Adf_In", strCmd)
            Dim respon As String = m_Req.Request("AppReqGetDevicePartsStatus", resCode, resSubCode, strCmd)
            myLogger.XmlLog("GetDevicePartsStatus_Adf_Out", respon)

            m_Response = respon

            If CMessageUtility.IsAck(respon, m_MessageNamespace) = True Then
                ' The parsed Adf data replaces the contents of DevicePartStatus.Adf only when the
                ' Set call returns True.
                If CMessageUtility.SetDevicePartsStatus_Adf(respon, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Adf) = False Then
                    Return False
                End If
            Else
                'AppReqGetDevicePartsStatusに失敗された
                m_Fault = CMessageUtility.GetFault(respon, m_MessageNamespace)
                GetOpenApiError()
                Me.log("GetDevicePartsStatus", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

        Catch ex As Exception
            Me.log("GetDevicePartsStatus", False)
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' デバイスパーツの稼動状況を、デバイスから取得します。
    ''' </summary>
    ''' <returns>処理が成功した場合は、True が返ります。</returns>
    Public Function GetDevicePartsStatus_Platen() As Boolean

        ' RequestItem Platen. The reply is parsed into the single Platen member.
        Dim strCmd As String = _
            String.Format("<AppReqGetDevicePartsStatus>" + _
                              "<OperatorInfo>" + _
                                  "<AuthKey>{0}</AuthKey>" + _
                              "</OperatorInfo>" + _
                              "<RequestItem>Platen</RequestItem>" + _
                          "</AppReqGetDevicePartsStatus>", m_AuthKey)

        Dim resCode As Integer = 0
        Dim resSubCode As Integer = 0

        Try
            myLogger.XmlLog("GetDevicePartsStatus_Platen_In", strCmd)
            Dim respon As String = m_Req.Request("AppReqGetDevicePartsStatus", resCode, resSubCode, strCmd)
            myLogger.XmlLog("GetDevicePartsStatus_Platen_Out", respon)

            m_Response = respon

            If CMessageUtility.IsAck(respon, m_MessageNamespace) = True Then
                ' A parse failure returns False without logging.
                If CMessageUtility.SetDevicePartsStatus_Platen(respon, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Platen) = False Then
                    Return False
                End If
            Else
                'AppReqGetDevicePartsStatusに失敗された
                m_Fault = CMessageUtility.GetFault(respon, m_MessageNamespace)
                GetOpenApiError()
                Me.log("GetDevicePartsStatus", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

        Catch ex As Exception
            Me.log("GetDevicePartsStatus", False)
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' デバイスパーツの稼動状況を、デバイスから取得します。
    ''' </summary>
    ''' <returns>処理が成功した場合は、True が返ります。</returns>
    Public Function GetDevicePartsStatus_Hdd() As Boolean

        ' RequestItem Hdd. In GetDevicePartsStatus this runs after KeyDevice and before Rds.
        Dim strCmd As String = _
            String.Format("<AppReqGetDevicePartsStatus>" + _
                              "<OperatorInfo>" + _
                                  "<AuthKey>{0}</AuthKey>" + _
                              "</OperatorInfo>" + _
                              "<RequestItem>Hdd</RequestItem>" + _
                          "</AppReqGetDevicePartsStatus>", m_AuthKey)

        Dim resCode As Integer = 0
        Dim resSubCode As Integer = 0

        Try
            myLogger.XmlLog("GetDevicePartsStatus_Hdd_In", strCmd)
            Dim respon As String = m_Req.Request("AppReqGetDevicePartsStatus", resCode, resSubCode, strCmd)
            myLogger.XmlLog("GetDevicePartsStatus_Hdd_Out", respon)

            m_Response = respon

            If CMessageUtility.IsAck(respon, m_MessageNamespace) = True Then
                ' The parsed reply goes into DevicePartStatus.Hdd.
                If CMessageUtility.SetDevicePartsStatus_Hdd(respon, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Hdd) = False Then
                    Return False
                End If
            Else
                'AppReqGetDevicePartsStatusに失敗された
                m_Fault = CMessageUtility.GetFault(respon, m_MessageNamespace)
                GetOpenApiError()
                Me.log("GetDevicePartsStatus", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

        Catch ex As Exception
            Me.log("GetDevicePartsStatus", False)
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' デバイスパーツの稼動状況を、デバイスから取得します。
    ''' </summary>
    ''' <returns>処理が成功した場合は、True が返ります。</returns>
    Public Function GetDevicePartsStatus_KeyDevice() As Boolean

        ' RequestItem KeyDevice. It is called sixth in GetDevicePartsStatus.
        Dim strCmd As String = _
            String.Format("<AppReqGetDevicePartsStatus>" + _
                              "<OperatorInfo>" + _
                                  "<AuthKey>{0}</AuthKey>" + _
                              "</OperatorInfo>" + _
                              "<RequestItem>KeyDevice</RequestItem>" + _
                          "</AppReqGetDevicePartsStatus>", m_AuthKey)

        Dim resCode As Integer = 0
        Dim resSubCode As Integer = 0

        Try
            myLogger.XmlLog("GetDevicePartsStatus_KeyDevice_In", strCmd)
            Dim respon As String = m_Req.Request("AppReqGetDevicePartsStatus", resCode, resSubCode, strCmd)
            myLogger.XmlLog("GetDevicePartsStatus_KeyDevice_Out", respon)

            m_Response = respon

            If CMessageUtility.IsAck(respon, m_MessageNamespace) = True Then
                ' The parsed reply goes into DevicePartStatus.KeyDevice.
                If CMessageUtility.SetDevicePartsStatus_KeyDevice(respon, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.KeyDevice) = False Then
                    Return False
                End If
            Else
                'AppReqGetDevicePartsStatusに失敗された
                m_Fault = CMessageUtility.GetFault(respon, m_MessageNamespace)
                GetOpenApiError()
                Me.log("GetDevicePartsStatus", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

        Catch ex As Exception
            Me.log("GetDevicePartsStatus", False)
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' デバイスパーツの稼動状況を、デバイスから取得します。
    ''' </summary>
    ''' <returns>処理が成功した場合は、True が返ります。</returns>
    Public Function GetDevicePartsStatus_Rds() As Boolean

        ' RequestItem Rds, the last part queried by GetDevicePartsStatus.
        Dim strCmd As String = _
            String.Format("<AppReqGetDevicePartsStatus>" + _
                              "<OperatorInfo>" + _
                                  "<AuthKey>{0}</AuthKey>" + _
                              "</OperatorInfo>" + _
                              "<RequestItem>Rds</RequestItem>" + _
                          "</AppReqGetDevicePartsStatus>", m_AuthKey)

        Dim resCode As Integer = 0
        Dim resSubCode As Integer = 0

        Try
            myLogger.XmlLog("GetDevicePartsStatus_Rds_In", strCmd)
            Dim respon As String = m_Req.Request("AppReqGetDevicePartsStatus", resCode, resSubCode, strCmd)
            myLogger.XmlLog("GetDevicePartsStatus_Rds_Out", respon)

            m_Response = respon

            If CMessageUtility.IsAck(respon, m_MessageNamespace) = True Then
                ' A True result here lets GetDevicePartsStatus log overall success.
                If CMessageUtility.SetDevicePartsStatus_Rds(respon, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Rds) = False Then
                    Return False
                End If
            Else
                'AppReqGetDevicePartsStatusに失敗された
                m_Fault = CMessageUtility.GetFault(respon, m_MessageNamespace)
                GetOpenApiError()
                Me.log("GetDevicePartsStatus", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

        Catch ex As Exception
            Me.log("GetDevicePartsStatus", False)
            ' An exception in this last query still makes the whole GetDevicePartsStatus call
            ' return False.
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' 消耗品の状態情報を、デバイスから取得します。
    ''' </summary>
    ''' <remarks>TonerListとTrayをLaterとせず取得します</remarks>
    ''' <returns>処理が成功した場合は、True が返ります。</returns>
    Public Function GetConsumableList() As Boolean

        ' This uses AppReqGetDeviceInfoDetail with RequestItem Consumable and adds BackUp set to
        ' true and a BackUpPassword element. The password text is written into the string itself
        ' and does not come from a field or parameter.
        Dim strCmd As String = _
        String.Format("<AppReqGetDeviceInfoDetail>" + _
                             "<OperatorInfo>" + _
                                 "<AuthKey>{0}</AuthKey>" + _
                             "</OperatorInfo>" + _
                             "<RequestItem>Consumable</RequestItem>" + _
                             "<BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword>" + _
                         "</AppReqGetDeviceInfoDetail>", m_AuthKey)

        Dim resCode As Integer = 0
        Dim resSubCode As Integer = 0

        Try
            myLogger.XmlLog("GetConsumableList_In", strCmd)
            ' The API name must match the root element AppReqGetDeviceInfoDetail, not the
            ' permanent-setting or part-status names used above.
            Dim respon As String = m_Req.Request("AppReqGetDeviceInfoDetail", resCode, resSubCode, strCmd)
            myLogger.XmlLog("GetConsumableList_Out", respon)

            m_Response = respon

            If CMessageUtility.IsAck(respon, m_MessageNamespace) = True Then
                ' The reply is parsed into AdminDeviceInfo.ConsumableList.
                If CMessageUtility.SetConsumableList(respon, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.ConsumableList) = False Then
                    'Parse出来ません、チャレンジ失敗
                    Return False
                End If
                ' The log entries in this method are written under the name GetStorageSetting, so
                ' searching the log for GetConsumableList finds only the XmlLog In and Out
                ' records.
                log("GetStorageSetting", True)
            Else
                'AppReqGetDeviceInfoDetailに失敗された
                m_Fault = CMessageUtility.GetFault(respon, m_MessageNamespace)
                GetOpenApiError()
                log("GetStorageSetting", False)
                ' A refused request sets GET_OPTION, the same code as the other general queries.
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

        Catch ex As Exception
            ' An exception logs a failure under the same GetStorageSetting name and leaves
            ' LastError unchanged.
            log("GetStorageSetting", False)
            Return False
        End Try

        Return True
    End Function
End Class
End Namespace
