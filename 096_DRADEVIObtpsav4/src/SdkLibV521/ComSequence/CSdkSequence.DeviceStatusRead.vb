' Reads settings and status from the target device, one request type per method, and copies each
' reply into the device data model. Each method builds an XML request that carries m_AuthKey, logs
' it, and sends it through m_Req.Request under the request's element name. It then logs the reply,
' keeps it in m_Response, and on an Ack passes it to a matching CMessageUtility setter that fills
' one branch of m_targetDevice. On any other reply it stores m_Fault, calls GetOpenApiError, sets
' LastError and returns False; exceptions become False. Because m_Response and m_Fault are shared,
' only the most recent call's reply and fault survive.
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Common
Imports DRADEVIO.bt.psa.v4.Communication
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.Common

Namespace SdkLibV521.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region " 変数定義 "
#End Region


    ' 2018.02.27 UK Step2~3 マルチジャンルアカウント対応 
    '*****************************************************************************************************************
    ' 機能    : OpenapiApplicationEntryList情報を取得
    '
    ' 返り値  : True  -> 取得成功
    '           False -> 取得失敗
    '
    ' 機能説明: OpenapiApplicationEntryList情報を取得し、
    '           生XMLとDevice情報に設定を行う。
    '
    ' 備考    : 
    '*****************************************************************************************************************
    Public Function GetOpenapiApplicationEntryList() As Boolean

        ' The four locals follow the same pattern in every method here: the request text, two
        ' numeric arguments for m_Req.Request, and the raw reply.
        Dim strReq As String
        Dim intReqId As Integer
        Dim intSubSeqNo As Integer
        Dim strResponse As String

        ' The request names the function to list through SelectFunction. m_AuthKey is the only
        ' value inserted, at {0}, so the key must already be set before this method runs.
        strReq = String.Format("<AppReqGetFunctionEntryInfo>" & _
                                        "<OperatorInfo>" & _
                                        "<AuthKey>{0}</AuthKey>" & _
                                        "</OperatorInfo>" & _
                                        "<SelectFunction>OpenapiApplication</SelectFunction>" & _
                                         "</AppReqGetFunctionEntryInfo>", m_AuthKey)

        ' Both the request id and the sub-sequence number are passed as zero. Every method in this
        ' class does the same, so none of these reads depends on an earlier call's numbering.
        intReqId = 0
        intSubSeqNo = 0

        ' The Try covers logging, sending and parsing alike. Whichever step throws, control goes
        ' to the Catch, which only logs a failure and returns False, leaving LastError and m_Fault
        ' as they were.
        Try
            '・要求メッセージの作成時に例外が発生する箇所
            myLogger.XmlLog("GetOpenapiApplicationEntryList_In", strReq)

            '・要求メッセージの送信時に例外が発生する箇所
            strResponse = m_Req.Request("AppReqGetFunctionEntryInfo", intReqId, intSubSeqNo, strReq)

            ' The reply is logged before it is parsed, so the raw XML is in the log even when
            ' IsAck or the setter fails on it.
            myLogger.XmlLog("GetOpenapiApplicationEntryList_Out", strResponse)

            ' m_Response is overwritten here, before the Ack check, so it holds this reply whether
            ' it turns out to be an Ack or not. It is shared by every read method in this class.
            m_Response = strResponse

            ' Only IsAck selects the branch. Any reply it does not recognise as an Ack, whether a
            ' Fault or anything else, falls into the Else path.
            If CMessageUtility.IsAck(m_Response, m_MessageNamespace) Then
                '・Ack応答の場合

                ' 生XMLとDevice情報に設定を行う
                If CMessageUtility.SetOpenapiApplicationEntryList(m_Response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiApplicationEntryList) = False Then
                    ' When the setter rejects an Ack reply, the method returns False straight
                    ' away. It makes no log call and does not assign LastError here, so LastError
                    ' keeps whatever value it had before.
                    Return False
                End If

                ' Success is logged only after the setter has filled OpenapiApplicationEntryList,
                ' so a logged True means the device data was updated.
                log("GetOpenapiApplicationEntryList", True)
            Else

                '・Ack, Faultでない場合
                m_Fault = CMessageUtility.GetFault(m_Response, m_MessageNamespace)

                ' GetOpenApiError runs after m_Fault has been taken from this reply, so it sees
                ' the current fault rather than an earlier one.
                GetOpenApiError()

                log("GetOpenapiApplicationEntryList", False)

                '取得失敗
                LastError = ESDKLIBERROR.GET_OPTION

                ' GET_OPTION is the LastError value set for a non-Ack reply here. Callers see only
                ' False, so they must read LastError and m_Fault to tell a device fault from an
                ' exception.
                Return False

            End If

            '取得成功
            Return True

        Catch ex As Exception
            '取得失敗
            log("GetOpenapiApplicationEntryList", False)

            ' An exception ends up here with False, just like a fault. The difference is that no
            ' fault data is captured, which is the only way to tell the two apart afterwards.
            Return False
        End Try
    End Function

    ' 2015.09.04 UK Step2~3 StorageSetting情報のFault応答対応
    '*****************************************************************************************************************
    ' 機能    : StorageSetting情報を取得
    '
    ' 返り値  : True  -> 取得成功
    '           False -> 取得失敗
    '
    ' 機能説明: StorageSetting情報を取得し、
    '           生XMLとDevice情報に設定を行う。
    '
    ' 備考    : 
    '*****************************************************************************************************************
    Public Function GetStorageInf() As Boolean

        ' This method follows the same request, Ack check and setter pattern as
        ' GetOpenapiApplicationEntryList, applied to storage details.
        Dim strReq As String
        Dim intReqId As Integer
        Dim intSubSeqNo As Integer
        Dim strResponse As String

        ' Besides RequestItem Storage, the request always sends BackUp set to true and a
        ' BackUpPassword taken from a fixed literal. No argument or field changes either element.
        strReq = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                        "<OperatorInfo>" & _
                                        "<AuthKey>{0}</AuthKey>" & _
                                        "</OperatorInfo>" & _
                                        "<RequestItem>Storage</RequestItem>" & _
                                        "<BackUp>true</BackUp>" & _
                                        "<BackUpPassword>BACKUP_PASSWORD_PLACEHOLDER</BackUpPassword>" & _
                                         "</AppReqGetDeviceInfoDetail>", m_AuthKey)

        ' These are zero as in every other method, independent of the request type.
        intReqId = 0
        intSubSeqNo = 0

        Try
            '・要求メッセージの作成時に例外が発生する箇所
            myLogger.XmlLog("GetStorageInf_In", strReq)

            '・要求メッセージの送信時に例外が発生する箇所
            strResponse = m_Req.Request("AppReqGetDeviceInfoDetail", intReqId, intSubSeqNo, strReq)

            ' The XmlLog keys use the method name GetStorageInf, while the log calls below use
            ' GetStorageSetting. Searching for one name will not find the other.
            myLogger.XmlLog("GetStorageInf_Out", strResponse)

            ' Keeps the reply for the Ack check and for GetFault, and replaces whatever an earlier
            ' read left in m_Response.
            m_Response = strResponse

            ' A non-Ack reply skips the setter entirely, so StorageInf keeps its previous contents
            ' on failure.
            If CMessageUtility.IsAck(m_Response, m_MessageNamespace) Then
                '・Ack応答の場合

                ' 生XMLとDevice情報にStorageSetting情報の設定を行う
                If CMessageUtility.SetStorageInf(m_Response, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.StorageInf) = False Then
                    ' The setter fills m_targetDevice.AdminDeviceInfo.StorageInf, not a
                    ' DeviceDataB02 branch. A False from it returns without logging.
                    Return False
                End If

                ' The success entry is written under GetStorageSetting, the same label used on
                ' both failure paths below.
                log("GetStorageSetting", True)
            Else

                '・Ack, Faultでない場合
                m_Fault = CMessageUtility.GetFault(m_Response, m_MessageNamespace)

                ' m_Fault has just been set from this reply, so GetOpenApiError works on the
                ' storage fault.
                GetOpenApiError()

                log("GetStorageSetting", False)

                '取得失敗
                LastError = ESDKLIBERROR.GET_OPTION

                ' The caller must inspect LastError and m_Fault to learn why False came back.
                Return False

            End If

            '取得成功
            Return True

        Catch ex As Exception
            '取得失敗
            log("GetStorageSetting", False)

            ' Exceptions from logging, sending or parsing all return False here without setting
            ' LastError.
            Return False
        End Try
    End Function
    ' 2015.09.04 UK Step2~3 ここまで

#Region "初期設定"
    ''' <summary>
    ''' コピー設定を取得
    ''' </summary>
    ''' <returns>取得結果</returns>
    ''' <remarks>v3.0 新機能（C365共通コードを利用）</remarks>
    Public Function GetCopyConfiguration() As Boolean

        ' The request carries no RequestItem. The request element itself selects the copy program
        ' configuration.
        Dim strReq As String
        Dim intReqId As Integer
        Dim intSubSeqNo As Integer
        Dim strResponse As String

        ' Only m_AuthKey is inserted into this request.
        strReq = String.Format("<AppReqGetCopyProgramConfiguration>" & _
                                        "<OperatorInfo>" & _
                                        "<AuthKey>{0}</AuthKey>" & _
                                        "</OperatorInfo>" & _
                                         "</AppReqGetCopyProgramConfiguration>", m_AuthKey)

        ' Both are zero, matching every other read in this class.
        intReqId = 0
        intSubSeqNo = 0

        Try
            '・要求メッセージの作成時に例外が発生する箇所
            myLogger.XmlLog("GetCopyConfiguration_In", strReq)

            '・要求メッセージの送信時に例外が発生する箇所
            strResponse = m_Req.Request("AppReqGetCopyProgramConfiguration", intReqId, intSubSeqNo, strReq)

            ' This is logged before parsing, so a reply the setter cannot handle is still
            ' recorded.
            myLogger.XmlLog("GetCopyConfiguration_Out", strResponse)

            ' m_Response ends up holding the copy configuration reply until the next read replaces
            ' it.
            m_Response = strResponse

            ' The Ack check alone decides whether the setter runs.
            If CMessageUtility.IsAck(m_Response, m_MessageNamespace) Then
                '・Ack応答の場合

                '生XMLとDevice情報にコピー設定を設定する
                If CMessageUtility.SetCopyConfiguration(m_Response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.CopyConfiguration) = False Then
                    ' The setter writes to m_targetDevice.DeviceDataB02.Address.CopyConfiguration.
                    ' A False from it returns without logging or a LastError assignment.
                    Return False
                End If

                ' A success entry is written only after the setter has accepted the reply.
                log("GetCopyConfiguration", True)
            Else

                '・Ack, Faultでない場合
                m_Fault = CMessageUtility.GetFault(m_Response, m_MessageNamespace)

                ' The fault has been extracted first, so the error handling sees this request's
                ' fault.
                GetOpenApiError()

                log("GetCopyConfiguration", False)

                '取得失敗
                LastError = ESDKLIBERROR.GETCONFIG

                ' This is the only method in this class that sets LastError to GETCONFIG on a
                ' non-Ack reply, where most others use GET_OPTION.
                Return False

            End If

            '取得成功
            Return True

        Catch ex As Exception
            '取得失敗
            log("GetCopyConfiguration", False)

            ' Exceptions return False without a LastError assignment.
            Return False
        End Try
    End Function
#End Region

    ' 2015.09.04 UK Step2~3 Alert情報のFault応答に対応
    '*****************************************************************************************************************
    ' 機能    : Alert情報を取得
    '
    ' 返り値  : True  -> 取得成功
    '           False -> 取得失敗
    '
    ' 機能説明: Alert情報を取得し、
    '           生XMLとDevice情報に設定を行う。
    '
    ' 備考    : 
    '*****************************************************************************************************************
    Public Function GetAlertSetting() As Boolean

        ' This follows the same pattern, using the permanent-setting request with the Alert item.
        Dim strReq As String
        Dim intReqId As Integer
        Dim intSubSeqNo As Integer
        Dim strResponse As String

        ' AppReqGetDevicePermanentSetting is shared with GetSystemSetting, GetDateTimeSetting and
        ' GetOperationLevelSetting. Only the RequestItem value (Alert, System, DateTime,
        ' OperationLevel) tells the four apart, and each reply goes to a different setter.
        strReq = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                        "<OperatorInfo>" & _
                                        "<AuthKey>{0}</AuthKey>" & _
                                        "</OperatorInfo>" & _
                                        "<RequestItem>Alert</RequestItem>" & _
                                        "</AppReqGetDevicePermanentSetting>", m_AuthKey)

        ' Zero request id and sub-sequence number, as everywhere in this class.
        intReqId = 0
        intSubSeqNo = 0

        Try
            '・要求メッセージの作成時に例外が発生する箇所
            myLogger.XmlLog("GetAlertSetting_In", strReq)

            '・要求メッセージの送信時に例外が発生する箇所
            strResponse = m_Req.Request("AppReqGetDevicePermanentSetting", intReqId, intSubSeqNo, strReq)

            ' The _Out key is specific to this method, so this log entry identifies the Alert
            ' reply even though the request name is shared.
            myLogger.XmlLog("GetAlertSetting_Out", strResponse)

            ' This overwrites any reply a previous permanent-setting read left in m_Response.
            m_Response = strResponse

            ' A non-Ack reply leaves PermanentSetting.Alert untouched.
            If CMessageUtility.IsAck(m_Response, m_MessageNamespace) Then
                '・Ack応答の場合

                ' 生XMLとDevice情報にAlert情報の設定を行う
                If CMessageUtility.SetAlertSetting(m_Response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Alert) = False Then
                    ' SetAlertSetting fills
                    ' DeviceDataB02.DeviceAdminSetting.PermanentSetting.Alert. Its False return
                    ' skips logging.
                    Return False
                End If

                ' Logs success only once the Alert data is stored.
                log("GetAlertSetting", True)
            Else

                '・Ack, Faultでない場合
                m_Fault = CMessageUtility.GetFault(m_Response, m_MessageNamespace)

                ' This runs after m_Fault has been refreshed from this reply.
                GetOpenApiError()

                log("GetAlertSetting", False)

                '取得失敗
                LastError = ESDKLIBERROR.GET_OPTION

                ' The failure code is GET_OPTION, the same value most reads in this class use.
                Return False

            End If

            '取得成功
            Return True

        Catch ex As Exception
            '取得失敗
            log("GetAlertSetting", False)

            ' The Catch maps any exception to False, with a failure log entry.
            Return False
        End Try
    End Function

    ' 2015.09.08 UK Step2~3 DeviceStatus情報のFault応答に対応
    '*****************************************************************************************************************
    ' 機能    : DeviceStatus情報を取得
    '
    ' 返り値  : True  -> 取得成功
    '           False -> 取得失敗
    '
    ' 機能説明: DeviceStatus情報を取得し、
    '           生XMLとDevice情報に設定を行う。
    '
    ' 備考    : 
    '*****************************************************************************************************************
    Public Function GetDeviceStatus() As Boolean

        ' This follows the same pattern for the device status request, which has no RequestItem.
        Dim strReq As String
        Dim intReqId As Integer
        Dim intSubSeqNo As Integer
        Dim strResponse As String

        ' The element name AppReqGetDeviceStatus2 matches the first argument passed to
        ' m_Req.Request below. Every method here keeps those two names identical.
        strReq = String.Format("<AppReqGetDeviceStatus2>" & _
                                        "<OperatorInfo>" & _
                                        "<AuthKey>{0}</AuthKey>" & _
                                        "</OperatorInfo>" & _
                                        "</AppReqGetDeviceStatus2>", m_AuthKey)

        ' Both values are zero as in the other reads.
        intReqId = 0
        intSubSeqNo = 0

        Try
            '・要求メッセージの作成時に例外が発生する箇所
            myLogger.XmlLog("GetDeviceStatus_In", strReq)

            '・要求メッセージの送信時に例外が発生する箇所
            strResponse = m_Req.Request("AppReqGetDeviceStatus2", intReqId, intSubSeqNo, strReq)

            ' The reply is logged before it is examined.
            myLogger.XmlLog("GetDeviceStatus_Out", strResponse)

            ' m_Response now holds the status reply and is replaced by the next call.
            m_Response = strResponse

            ' Only an Ack reply reaches the status setter.
            If CMessageUtility.IsAck(m_Response, m_MessageNamespace) Then
                '・Ack応答の場合

                ' 生XMLとDevice情報にDeviceStatus情報の設定を行う
                If CMessageUtility.SetDeviceStatus(m_Response, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.StatusInfo) = False Then
                    ' The setter targets m_targetDevice.AdminDeviceInfo.StatusInfo. A False return
                    ' skips the log call.
                    Return False
                End If

                ' A success entry is written only after StatusInfo has been filled.
                log("GetDeviceStatus", True)
            Else

                '・Ack, Faultでない場合
                m_Fault = CMessageUtility.GetFault(m_Response, m_MessageNamespace)

                ' GetOpenApiError uses the fault just stored in m_Fault.
                GetOpenApiError()

                log("GetDeviceStatus", False)

                '取得失敗
                LastError = ESDKLIBERROR.GET_OPTION

                ' LastError is GET_OPTION for this failure.
                Return False

            End If

            '取得成功
            Return True

        Catch ex As Exception
            '取得失敗
            log("GetDeviceStatus", False)

            ' Exceptions yield False with a failure log entry and no LastError change.
            Return False
        End Try
    End Function

    '*****************************************************************************************************************
    ' 機能    : System Setting(Administrator)を取得する
    '
    ' 返り値  : True  -> 取得成功
    '           False -> 取得失敗
    '
    ' 機能説明: System Setting情報を取得して
    '           生XMLとDevice情報に設定を行う。
    '
    ' 備考    : 
    '*****************************************************************************************************************
    Public Function GetSystemSetting() As Boolean

        ' This is the permanent-setting read for RequestItem System.
        Dim strReq As String
        Dim intReqId As Integer
        Dim intSubSeqNo As Integer
        Dim strResponse As String

        ' The request differs from the Alert, DateTime and OperationLevel reads only in
        ' RequestItem.
        strReq = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                        "<OperatorInfo>" & _
                                        "<AuthKey>{0}</AuthKey>" & _
                                        "</OperatorInfo>" & _
                                        "<RequestItem>System</RequestItem>" & _
                                        "</AppReqGetDevicePermanentSetting>", m_AuthKey)

        ' Zero, as in every other method.
        intReqId = 0
        intSubSeqNo = 0

        Try
            '・要求メッセージの作成時に例外が発生する箇所
            myLogger.XmlLog("GetSystemSetting_In", strReq)

            '・要求メッセージの送信時に例外が発生する箇所
            strResponse = m_Req.Request("AppReqGetDevicePermanentSetting", intReqId, intSubSeqNo, strReq)

            ' The System reply is logged under this method's own key.
            myLogger.XmlLog("GetSystemSetting_Out", strResponse)

            ' This replaces the previous reply in the shared field.
            m_Response = strResponse

            ' Non-Ack replies do not touch SystemPermanentSetting.
            If CMessageUtility.IsAck(m_Response, m_MessageNamespace) Then
                '・Ack応答の場合

                If CMessageUtility.SetSystemSetting(m_Response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting) = False Then
                    ' SetSystemSetting writes PermanentSetting.SystemPermanentSetting. A False
                    ' from it returns without a log or a LastError change.
                    Return False
                End If

                ' Logged only after the data is stored.
                log("GetSystemSetting", True)
            Else

                '・Ack, Faultでない場合
                m_Fault = CMessageUtility.GetFault(m_Response, m_MessageNamespace)

                ' Fault handling runs on the reply just received.
                GetOpenApiError()

                log("GetSystemSetting", False)

                '取得失敗
                LastError = ESDKLIBERROR.GET_OPTION

                ' LastError is set to GET_OPTION.
                Return False

            End If

            '取得成功
            Return True

        Catch ex As Exception
            '取得失敗
            log("GetSystemSetting", False)

            ' Exceptions become False with a failure log entry.
            Return False
        End Try
    End Function


    ' 2018.02.13 UK Step2~3 日付とEnableFunctionを追加
    '*****************************************************************************************************************
    ' 機能    : 機能の利用可否に関する情報を取得する
    '
    ' 返り値  : True  -> 取得成功
    '           False -> 取得失敗
    '
    ' 機能説明: EnableFunction情報を取得して生XMLとDevice情報に設定を行う。
    '
    ' 備考    : 
    '*****************************************************************************************************************
    Public Function GetEnableFunctionInfo() As Boolean

        ' Before any request is built, the method returns True without sending anything when
        ' m_SupportApiList does not contain AppReqGetEnableFunctionInfo. An unsupported device
        ' therefore counts as success and EnableFunctionInfo is left as it was. Otherwise the
        ' request carries m_AuthKey as {0} and, as {1}, the serial number read from
        ' DeviceGeneralInfo at call time, so that field should already hold the device's serial
        ' number.
        Dim strReq As String
        Dim intReqId As Integer
        Dim intSubSeqNo As Integer
        Dim strResponse As String

        'APIサポートチェック
        If Not m_SupportApiList.Contains("AppReqGetEnableFunctionInfo") Then
            '未サポートの場合はXML取得を行わない
            Return True
        End If

        'デバイスのシリアルナンバーを取得
        Dim strSerialNo As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.SerialNumber

        ' 2018.02.27 UK Step2~3 マルチジャンルアカウント対応
        strReq = String.Format("<AppReqGetEnableFunctionInfo>" & _
                                        "<OperatorInfo>" & _
                                        "<AuthKey>{0}</AuthKey>" & _
                                        "</OperatorInfo>" & _
                                        "<DeviceSerialNumber>{1}</DeviceSerialNumber>" & _
                                        "</AppReqGetEnableFunctionInfo>", m_AuthKey, strSerialNo)

        ' Both values are zero, as in the other reads.
        intReqId = 0
        intSubSeqNo = 0

        ' Unlike most methods here, neither the success path nor either failure path calls log.
        ' Only the XmlLog entries record this exchange.
        Try
            '・要求メッセージの作成時に例外が発生する箇所
            myLogger.XmlLog("GetEnableFunctionInfo_In", strReq)

            '・要求メッセージの送信時に例外が発生する箇所
            strResponse = m_Req.Request("AppReqGetEnableFunctionInfo", intReqId, intSubSeqNo, strReq)

            ' The reply is logged before the Ack check.
            myLogger.XmlLog("GetEnableFunctionInfo_Out", strResponse)

            ' This overwrites m_Response with the enable-function reply.
            m_Response = strResponse

            ' The setter runs only on an Ack reply.
            If CMessageUtility.IsAck(m_Response, m_MessageNamespace) Then
                '・Ack応答の場合

                ' 生XMLとDevice情報にEnableFunctionInfo情報の設定を行う
                If CMessageUtility.SetEnableFunctionInfo(m_Response, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.EnableFunctionInfo) = False Then
                    ' SetEnableFunctionInfo fills AdminDeviceInfo.EnableFunctionInfo. A False from
                    ' it returns with LastError unchanged.
                    Return False
                End If

            Else

                '・Ack, Faultでない場合
                m_Fault = CMessageUtility.GetFault(m_Response, m_MessageNamespace)

                ' m_Fault is set before GetOpenApiError, as in every other method.
                GetOpenApiError()

                ' LastError is GET_OPTION for a non-Ack reply.
                LastError = ESDKLIBERROR.GET_OPTION

                ' This is the only False path here that assigns LastError. The setter and
                ' exception paths leave it as it was.
                Return False

            End If

            '取得成功
            Return True

        Catch ex As Exception
            '取得失敗
            Return False
        End Try

    End Function


    ' 2015.09.04 UK Step2~3 Modified
    ' 2015.04.08 REQ-546 Device time setting in DV
    ' 2015.09.04 UK Step2~3 DateTimeSetting情報のFault応答対応
    '*****************************************************************************************************************
    ' 機能    : DateTimeSetting(Administrator)を取得する(Micro SDHC対応)
    '
    ' 返り値  : True  -> 取得成功
    '           False -> 取得失敗
    '
    ' 機能説明: DateTimeSetting情報を取得し、
    '           生XMLとDevice情報に設定を行う。
    '
    ' 備考    : 
    '*****************************************************************************************************************
    Public Function GetDateTimeSetting() As Boolean

        ' This is the permanent-setting read for RequestItem DateTime.
        Dim strReq As String
        Dim intReqId As Integer
        Dim intSubSeqNo As Integer
        Dim strResponse As String

        ' Only RequestItem distinguishes this request from the other permanent-setting reads.
        strReq = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                        "<OperatorInfo>" & _
                                        "<AuthKey>{0}</AuthKey>" & _
                                        "</OperatorInfo>" & _
                                        "<RequestItem>DateTime</RequestItem>" & _
                                        "</AppReqGetDevicePermanentSetting>", m_AuthKey)

        ' Zero request id and sub-sequence number.
        intReqId = 0
        intSubSeqNo = 0

        Try
            '・要求メッセージの作成時に例外が発生する箇所
            myLogger.XmlLog("GetDateTimeSetting_In", strReq)

            '・要求メッセージの送信時に例外が発生する箇所
            strResponse = m_Req.Request("AppReqGetDevicePermanentSetting", intReqId, intSubSeqNo, strReq)

            ' The DateTime reply is logged under this method's key.
            myLogger.XmlLog("GetDateTimeSetting_Out", strResponse)

            ' The shared reply field now holds the DateTime reply.
            m_Response = strResponse

            ' A non-Ack reply leaves DateTimeSetting unchanged.
            If CMessageUtility.IsAck(m_Response, m_MessageNamespace) Then
                '・Ack応答の場合

                ' 生XMLとDevice情報にDateTimeSetting情報の設定を行う
                If CMessageUtility.SetDateTimeSetting(m_Response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting) = False Then
                    ' SetDateTimeSetting writes PermanentSetting.DateTimeSetting. A False return
                    ' skips logging.
                    Return False
                End If

                ' Logged only after the setting is stored.
                log("GetDateTimeSetting", True)
            Else

                '・Ack, Faultでない場合
                m_Fault = CMessageUtility.GetFault(m_Response, m_MessageNamespace)

                ' Handles the fault stored just above.
                GetOpenApiError()

                log("GetDateTimeSetting", False)

                '取得失敗
                LastError = ESDKLIBERROR.GET_DATETIME

                ' LastError here is GET_DATETIME, a value specific to this read, so callers can
                ' tell this failure apart from the GET_OPTION failures.
                Return False

            End If

            '取得成功
            Return True

        Catch ex As Exception
            '取得失敗
            log("GetDateTimeSetting", False)

            ' An exception returns False and logs failure without changing LastError.
            Return False
        End Try
    End Function


    ' 2015.03.25 REQ-4019 Administration Setting : Operation Level
    ' 2015.04.03 REQ-4019 Administration Setting : Operation Level(Add log("Set..."))
    ' 2015.09.04 UK Step2~3 OperationLevelSetting情報のFault応答対応
    '*****************************************************************************************************************
    ' 機能    : OperationLevelSetting(Administrator)を取得する(Micro SDHC対応)
    '
    ' 返り値  : True  -> 取得成功
    '           False -> 取得失敗
    '
    ' 機能説明: OperationLevelSetting情報を取得し、
    '           生XMLとDevice情報に設定を行う。
    '           
    '
    ' 備考    : 
    '*****************************************************************************************************************
    Public Function GetOperationLevelSetting() As Boolean

        ' This is the permanent-setting read for RequestItem OperationLevel.
        Dim strReq As String
        Dim intReqId As Integer
        Dim intSubSeqNo As Integer
        Dim strResponse As String

        ' Same request name as the Alert, System and DateTime reads, with a different RequestItem.
        strReq = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                        "<OperatorInfo>" & _
                                        "<AuthKey>{0}</AuthKey>" & _
                                        "</OperatorInfo>" & _
                                        "<RequestItem>OperationLevel</RequestItem>" & _
                                        "</AppReqGetDevicePermanentSetting>", m_AuthKey)

        ' Zero, as in the other methods.
        intReqId = 0
        intSubSeqNo = 0

        Try
            '・要求メッセージの作成時に例外が発生する箇所
            myLogger.XmlLog("GetOperationLevelSetting_In", strReq)

            '・要求メッセージの送信時に例外が発生する箇所
            strResponse = m_Req.Request("AppReqGetDevicePermanentSetting", intReqId, intSubSeqNo, strReq)

            ' The reply is logged before parsing.
            myLogger.XmlLog("GetOperationLevelSetting_Out", strResponse)

            ' This replaces the previous contents of m_Response.
            m_Response = strResponse

            ' Only an Ack reply reaches SetOperationLevelSetting.
            If CMessageUtility.IsAck(m_Response, m_MessageNamespace) Then
                '・Ack応答の場合
                ' 生XMLとDevice情報にOperationLevelSetting情報の設定を行う
                If CMessageUtility.SetOperationLevelSetting(m_Response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel) = False Then
                    ' The setter fills PermanentSetting.OperationLevel. A False from it returns
                    ' without logging.
                    Return False
                End If
                ' The success entry follows the stored data.
                log("GetOperationLevelSetting", True)

            Else

                '・Ack, Faultでない場合
                m_Fault = CMessageUtility.GetFault(m_Response, m_MessageNamespace)

                ' Works on the fault from this reply.
                GetOpenApiError()

                log("GetOperationLevelSetting", False)

                '取得失敗
                LastError = ESDKLIBERROR.GET_OPERATION_LEVEL

                ' LastError is set to GET_OPERATION_LEVEL, its own value, just before this return.
                Return False

            End If

            '取得成功
            Return True

        Catch ex As Exception
            '取得失敗
            log("GetOperationLevelSetting", False)

            ' An exception gives False with a failure log entry only.
            Return False
        End Try
    End Function

#Region " 消耗品 "

    '*****************************************************************************************************************
    ' 機能    : DevicePartsStatusを取得する
    '
    ' 返り値  : True  -> 取得成功
    '           False -> 取得失敗
    '
    ' 機能説明: DevicePartsStatus情報を項目ごとに取得し、
    '           生XMLとDevice情報に設定を行う。
    '           
    '
    ' 備考    : 
    '*****************************************************************************************************************
    Public Function GetDevicePartsStatus() As Boolean

        ' Runs the eight part reads in a fixed order: FeedTray, OutputTray, Toner, Adf, Platen,
        ' KeyDevice, Hdd, Rds. It stops at the first False, so later parts are not requested,
        ' while part lists already filled by earlier steps keep their new data.
        If GetDevicePartsStatus_FeedTray() = False Then
            Return False
        End If

        If GetDevicePartsStatus_OutputTray() = False Then
            Return False
        End If

        If GetDevicePartsStatus_Toner() = False Then
            Return False
        End If

        If GetDevicePartsStatus_Adf() = False Then
            Return False
        End If

        If GetDevicePartsStatus_Platen() = False Then
            Return False
        End If

        If GetDevicePartsStatus_KeyDevice() = False Then
            Return False
        End If

        If GetDevicePartsStatus_Hdd() = False Then
            Return False
        End If

        If GetDevicePartsStatus_Rds() = False Then
            Return False
        End If

        ' The single success entry for the whole group is written only after all eight reads have
        ' returned True. The per-part methods write no success entries of their own.
        log("GetDevicePartsStatus", True)

        Return True

    End Function

    ' 2015.09.04 UK Step2~3 DevicePartsStatus情報のFault応答対応
    '*****************************************************************************************************************
    ' 機能    : DevicePartsStatus(FeedTray)を取得する
    '
    ' 返り値  : True  -> 取得成功
    '           False -> 取得失敗
    '
    ' 機能説明: DevicePartsStatus(FeedTray)情報を取得し、
    '           生XMLとDevice情報に設定を行う。
    '           
    '
    ' 備考    : 
    '*****************************************************************************************************************
    Public Function GetDevicePartsStatus_FeedTray() As Boolean

        ' Like the other part reads, this sends AppReqGetDevicePartsStatus, with only RequestItem
        ' naming the part.
        Dim strReq As String
        Dim intReqId As Integer
        Dim intSubSeqNo As Integer
        Dim strResponse As String

        ' RequestItem FeedTray selects the feed-tray part.
        strReq = String.Format("<AppReqGetDevicePartsStatus>" & _
                                        "<OperatorInfo>" & _
                                        "<AuthKey>{0}</AuthKey>" & _
                                        "</OperatorInfo>" & _
                                        "<RequestItem>FeedTray</RequestItem>" & _
                                        "</AppReqGetDevicePartsStatus>", m_AuthKey)

        ' Zero, as in the other methods.
        intReqId = 0
        intSubSeqNo = 0

        Try
            '・要求メッセージの作成時に例外が発生する箇所
            myLogger.XmlLog("GetDevicePartsStatus_FeedTray_In", strReq)

            '・要求メッセージの送信時に例外が発生する箇所
            strResponse = m_Req.Request("AppReqGetDevicePartsStatus", intReqId, intSubSeqNo, strReq)

            ' The part name in the XmlLog key is the only log detail that says which part this
            ' exchange was.
            myLogger.XmlLog("GetDevicePartsStatus_FeedTray_Out", strResponse)

            ' The FeedTray reply replaces m_Response.
            m_Response = strResponse

            ' An Ack hands the reply to the FeedTray setter. There is no success log at this
            ' level.
            If CMessageUtility.IsAck(m_Response, m_MessageNamespace) Then
                '・Ack応答の場合
                If CMessageUtility.SetDevicePartsStatus_FeedTray(m_Response, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.FeedTrayStatusList) = False Then
                    ' The setter fills DevicePartStatus.FeedTrayStatusList. A False from it
                    ' returns without logging.
                    Return False
                End If
            Else

                '・Ack, Faultでない場合
                m_Fault = CMessageUtility.GetFault(m_Response, m_MessageNamespace)
                ' GetOpenApiError sees the fault taken from the FeedTray reply.
                GetOpenApiError()

                ' The failure is logged under the shared label GetDevicePartsStatus, so this entry
                ' alone does not identify which part failed.
                log("GetDevicePartsStatus", False)

                '取得失敗
                LastError = ESDKLIBERROR.GET_OPTION
                ' LastError is GET_OPTION. The caller GetDevicePartsStatus then stops before
                ' OutputTray.
                Return False

            End If

            '取得成功
            Return True

        Catch ex As Exception
            ' Exceptions are logged under the shared label as well.
            log("GetDevicePartsStatus", False)
            ' False here also halts GetDevicePartsStatus.
            Return False
        End Try
    End Function

    ' 2015.09.04 UK Step2~3 DevicePartsStatus情報のFault応答対応
    '*****************************************************************************************************************
    ' 機能    : DevicePartsStatus(OutputTray)を取得する
    '
    ' 返り値  : True  -> 取得成功
    '           False -> 取得失敗
    '
    ' 機能説明: DevicePartsStatus(OutputTray)情報を取得し、
    '           生XMLとDevice情報に設定を行う。
    '           
    '
    ' 備考    : 
    '*****************************************************************************************************************
    Public Function GetDevicePartsStatus_OutputTray() As Boolean

        ' Same pattern as the FeedTray read, with RequestItem OutputTray.
        Dim strReq As String
        Dim intReqId As Integer
        Dim intSubSeqNo As Integer
        Dim strResponse As String

        ' Only RequestItem OutputTray differs from the other part requests.
        strReq = String.Format("<AppReqGetDevicePartsStatus>" & _
                                        "<OperatorInfo>" & _
                                        "<AuthKey>{0}</AuthKey>" & _
                                        "</OperatorInfo>" & _
                                        "<RequestItem>OutputTray</RequestItem>" & _
                                        "</AppReqGetDevicePartsStatus>", m_AuthKey)

        ' Zero request id and sub-sequence number.
        intReqId = 0
        intSubSeqNo = 0

        Try
            '・要求メッセージの作成時に例外が発生する箇所
            myLogger.XmlLog("GetDevicePartsStatus_OutputTray_In", strReq)

            '・要求メッセージの送信時に例外が発生する箇所
            strResponse = m_Req.Request("AppReqGetDevicePartsStatus", intReqId, intSubSeqNo, strReq)

            ' The XmlLog key names OutputTray.
            myLogger.XmlLog("GetDevicePartsStatus_OutputTray_Out", strResponse)

            ' The OutputTray reply replaces m_Response.
            m_Response = strResponse

            ' Only an Ack reply reaches the setter.
            If CMessageUtility.IsAck(m_Response, m_MessageNamespace) Then
                '・Ack応答の場合
                If CMessageUtility.SetDevicePartsStatus_OutputTray(m_Response, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.OutputTrayStatusList) = False Then
                    ' The setter fills DevicePartStatus.OutputTrayStatusList. A False from it
                    ' returns without logging.
                    Return False
                End If
            Else
                '・Ack, Faultでない場合
                m_Fault = CMessageUtility.GetFault(m_Response, m_MessageNamespace)

                ' Handles the fault just extracted.
                GetOpenApiError()

                ' Logged under the shared GetDevicePartsStatus label.
                log("GetDevicePartsStatus", False)

                '取得失敗
                LastError = ESDKLIBERROR.GET_OPTION

                ' False here makes GetDevicePartsStatus skip Toner and the parts after it.
                Return False

            End If

            '取得成功
            Return True

        Catch ex As Exception
            ' Exceptions are logged under the shared label.
            log("GetDevicePartsStatus", False)
            ' This False also stops the aggregate sequence.
            Return False
        End Try
    End Function

    ' 2015.09.04 UK Step2~3 DevicePartsStatus情報のFault応答対応
    '*****************************************************************************************************************
    ' 機能    : DevicePartsStatus(Toner)を取得する
    '
    ' 返り値  : True  -> 取得成功
    '           False -> 取得失敗
    '
    ' 機能説明: DevicePartsStatus(Toner)情報を取得し、
    '           生XMLとDevice情報に設定を行う。
    '           
    '
    ' 備考    : 
    '*****************************************************************************************************************
    Public Function GetDevicePartsStatus_Toner() As Boolean

        ' Same pattern, with RequestItem Toner.
        Dim strReq As String
        Dim intReqId As Integer
        Dim intSubSeqNo As Integer
        Dim strResponse As String

        ' Only RequestItem Toner differs from the other part requests.
        strReq = String.Format("<AppReqGetDevicePartsStatus>" & _
                                        "<OperatorInfo>" & _
                                        "<AuthKey>{0}</AuthKey>" & _
                                        "</OperatorInfo>" & _
                                        "<RequestItem>Toner</RequestItem>" & _
                                        "</AppReqGetDevicePartsStatus>", m_AuthKey)

        ' Zero, as elsewhere.
        intReqId = 0
        intSubSeqNo = 0

        Try
            '・要求メッセージの作成時に例外が発生する箇所
            myLogger.XmlLog("GetDevicePartsStatus_Toner_In", strReq)

            '・要求メッセージの送信時に例外が発生する箇所
            strResponse = m_Req.Request("AppReqGetDevicePartsStatus", intReqId, intSubSeqNo, strReq)

            ' The Toner reply is logged under its own key.
            myLogger.XmlLog("GetDevicePartsStatus_Toner_Out", strResponse)

            ' The shared reply field now holds the Toner reply.
            m_Response = strResponse

            ' A non-Ack reply leaves TonerStatusList as it was.
            If CMessageUtility.IsAck(m_Response, m_MessageNamespace) Then
                '・Ack応答の場合
                If CMessageUtility.SetDevicePartsStatus_Toner(m_Response, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.TonerStatusList) = False Then
                    ' The setter fills DevicePartStatus.TonerStatusList. A False from it returns
                    ' without logging.
                    Return False
                End If
            Else
                '・Ack, Faultでない場合
                m_Fault = CMessageUtility.GetFault(m_Response, m_MessageNamespace)

                ' Works on the Toner fault.
                GetOpenApiError()

                ' Logged under the shared label, not the part name.
                log("GetDevicePartsStatus", False)

                '取得失敗
                LastError = ESDKLIBERROR.GET_OPTION

                ' A False return here stops the sequence before Adf.
                Return False

            End If

            '取得成功
            Return True

        Catch ex As Exception
            ' Exceptions are logged under the shared label.
            log("GetDevicePartsStatus", False)
            ' The sequence stops here too.
            Return False
        End Try
    End Function

    ' 2015.09.04 UK Step2~3 DevicePartsStatus情報のFault応答対応
    '*****************************************************************************************************************
    ' 機能    : DevicePartsStatus(Adf)を取得する
    '
    ' 返り値  : True  -> 取得成功
    '           False -> 取得失敗
    '
    ' 機能説明: DevicePartsStatus(Adf)情報を取得し、
    '           生XMLとDevice情報に設定を行う。
    '           
    '
    ' 備考    : 
    '*****************************************************************************************************************
    Public Function GetDevicePartsStatus_Adf() As Boolean

        ' Same pattern, with RequestItem Adf.
        Dim strReq As String
        Dim intReqId As Integer
        Dim intSubSeqNo As Integer
        Dim strResponse As String

        ' Only RequestItem Adf differs from the other part requests.
        strReq = String.Format("<AppReqGetDevicePartsStatus>" & _
                                        "<OperatorInfo>" & _
                                        "<AuthKey>{0}</AuthKey>" & _
                                        "</OperatorInfo>" & _
                                        "<RequestItem>Adf</RequestItem>" & _
                                        "</AppReqGetDevicePartsStatus>", m_AuthKey)

        ' Zero, as in every method.
        intReqId = 0
        intSubSeqNo = 0

        Try
            '・要求メッセージの作成時に例外が発生する箇所
            myLogger.XmlLog("GetDevicePartsStatus_Adf_In", strReq)

            '・要求メッセージの送信時に例外が発生する箇所
            strResponse = m_Req.Request("AppReqGetDevicePartsStatus", intReqId, intSubSeqNo, strReq)

            ' The Adf reply is logged under its own key.
            myLogger.XmlLog("GetDevicePartsStatus_Adf_Out", strResponse)

            ' This replaces m_Response with the Adf reply.
            m_Response = strResponse

            ' Only an Ack reply reaches SetDevicePartsStatus_Adf.
            If CMessageUtility.IsAck(m_Response, m_MessageNamespace) Then
                '・Ack応答の場合
                If CMessageUtility.SetDevicePartsStatus_Adf(m_Response, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Adf) = False Then
                    ' The target is DevicePartStatus.Adf itself, not a field named as a list. A
                    ' False from the setter returns without logging.
                    Return False
                End If
            Else

                '・Ack, Faultでない場合
                m_Fault = CMessageUtility.GetFault(m_Response, m_MessageNamespace)

                ' Handles the Adf fault.
                GetOpenApiError()

                ' Logged under the shared label.
                log("GetDevicePartsStatus", False)

                '取得失敗
                LastError = ESDKLIBERROR.GET_OPTION

                ' A False return here skips Platen and the parts after it.
                Return False

            End If

            '取得成功
            Return True

        Catch ex As Exception
            ' Exceptions are logged under the shared label.
            log("GetDevicePartsStatus", False)
            ' The sequence stops here as well.
            Return False
        End Try
    End Function

    ' 2015.09.04 UK Step2~3 DevicePartsStatus情報のFault応答対応
    '*****************************************************************************************************************
    ' 機能    : DevicePartsStatus(Platen)を取得する
    '
    ' 返り値  : True  -> 取得成功
    '           False -> 取得失敗
    '
    ' 機能説明: DevicePartsStatus(Platen)情報を取得し、
    '           生XMLとDevice情報に設定を行う。
    '           
    '
    ' 備考    : 
    '*****************************************************************************************************************
    Public Function GetDevicePartsStatus_Platen() As Boolean

        ' The last part read defined here, with RequestItem Platen.
        Dim strReq As String
        Dim intReqId As Integer
        Dim intSubSeqNo As Integer
        Dim strResponse As String

        ' Only RequestItem Platen differs from the other part requests.
        strReq = String.Format("<AppReqGetDevicePartsStatus>" & _
                                        "<OperatorInfo>" & _
                                        "<AuthKey>{0}</AuthKey>" & _
                                        "</OperatorInfo>" & _
                                        "<RequestItem>Platen</RequestItem>" & _
                                        "</AppReqGetDevicePartsStatus>", m_AuthKey)

        ' Zero request id and sub-sequence number.
        intReqId = 0
        intSubSeqNo = 0

        Try
            '・要求メッセージの作成時に例外が発生する箇所
            myLogger.XmlLog("GetDevicePartsStatus_Platen_In", strReq)

            '・要求メッセージの送信時に例外が発生する箇所
            strResponse = m_Req.Request("AppReqGetDevicePartsStatus", intReqId, intSubSeqNo, strReq)

            ' The Platen reply is logged under its own key.
            myLogger.XmlLog("GetDevicePartsStatus_Platen_Out", strResponse)

            ' The Platen reply replaces m_Response.
            m_Response = strResponse

            ' A non-Ack reply leaves the Platen data untouched.
            If CMessageUtility.IsAck(m_Response, m_MessageNamespace) Then
                '・Ack応答の場合
                If CMessageUtility.SetDevicePartsStatus_Platen(m_Response, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Platen) = False Then
                    ' The setter fills DevicePartStatus.Platen directly. A False from it returns
                    ' without logging.
                    Return False
                End If

            Else

                '・Ack, Faultでない場合
                m_Fault = CMessageUtility.GetFault(m_Response, m_MessageNamespace)

                ' Handles the fault from the Platen reply.
                GetOpenApiError()

                ' Logged under the shared GetDevicePartsStatus label.
                log("GetDevicePartsStatus", False)

                '取得失敗
                LastError = ESDKLIBERROR.GET_OPTION

                ' False here stops GetDevicePartsStatus before KeyDevice, Hdd and Rds.
                Return False

            End If

            '取得成功
            Return True

        Catch ex As Exception
            ' Exceptions are logged under the shared label.
            log("GetDevicePartsStatus", False)
            ' This False ends the aggregate sequence too.
            Return False
        End Try
    End Function

#End Region

End Class
End Namespace
