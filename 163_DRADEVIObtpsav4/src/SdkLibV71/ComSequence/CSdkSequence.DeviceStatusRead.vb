' Reads settings and status from the target device through XML request and reply exchanges, and
' copies each parsed reply into the matching part of m_targetDevice. Each Get method follows the
' same path: build a request that carries m_AuthKey, log it, send it with m_Req.Request, log the
' reply, and keep it in m_Response. An acknowledged reply is then handed to a CMessageUtility Set
' routine; a refused one has its fault and an error code recorded. The state the methods share
' lives in class fields: m_AuthKey, m_Req, m_MessageNamespace, m_targetDevice, m_Response, m_Fault
' and LastError. GetDevicePartsStatus runs several per-part reads in a fixed order and stops at
' the first one that fails.
Imports DRADEVIO.bt.psa.v4.SdkLibV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.DataConvertV71
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Data

Namespace SdkLibV71.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region " Declaration "
        '変更依頼No.80 Start
        '変更依頼No.80 End
        ' Cuatomize start
        ' End of customize

#End Region

#Region " Get Panel Top Menu "

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Get Panel Top Menu
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' (r)2019.03.xx
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Function GetPanelTopMenu() As Boolean
            ' Reads the PanelTopMenu permanent setting and stores the parsed entries in the panel
            ' settings' PanelTopMenuList, returning True only when the device acknowledged and the
            ' parse succeeded.
            Dim reqItem As String
            Dim strRes As String
            ' Sparrow_1_2_SFP devices skip the exchange entirely and report success, so
            ' PanelTopMenuList keeps whatever it held before the call.
            If m_targetDevice.IsSparrow_1_2_SFP_Device() Then
                Return True
            End If

            ' Create Request
            reqItem = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>PanelTopMenu</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            'LOG追加変更依頼No.80
            Dim retry As Integer = 0
            ' Both retry values start at zero and go to m_Req.Request together with the operation
            ' name, which here and in every method below matches the root element of the request
            ' XML.
            Dim retryWait As Integer = 0
            ' Anything thrown inside this block, whether by the request, the logging or the
            ' parsing, is caught below and turned into a plain False result.
            Try
                '送信ログ
                myLogger.XmlLog("GetPanelTopMenu", reqItem)
                ' Request
                strRes = m_Req.Request("AppReqGetDevicePermanentSetting", retry, retryWait, reqItem)
                '受信ログ
                myLogger.XmlLog("GetPanelTopMenu", strRes)
                ' The raw reply is stored before it is judged, so callers can read it from
                ' m_Response whatever the outcome; if Request throws, m_Response still holds the
                ' reply of the previous exchange.
                m_Response = strRes

                ' IsAck picks the branch using m_MessageNamespace, and only an acknowledged reply
                ' is parsed into the device data.
                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    ' SetPanelTopMenu fills the existing PanelTopMenuList object taken from the
                    ' device data tree, rather than returning a new list.
                    If Not CMessageUtility.SetPanelTopMenu(strRes, m_MessageNamespace,
                                                     m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList) Then
                        ' A parse failure returns False here with no result log and without
                        ' touching LastError, so LastError may still hold a code from an earlier
                        ' call.
                        Return False
                    End If

                    ' The success log is written only after the parse has succeeded.
                    log("GetPanelTopMenu", True)
                Else
                    'ng時の対応をおこなう
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    ' m_Fault keeps the fault parsed from the refused reply after the method
                    ' returns, so the caller can see why the device declined.
                    GetOpenApiError()
                    log("GetPanelTopMenu", False)
                    ' GET_OPTION is set only on the refused-reply path; the parse-failure and
                    ' exception paths leave LastError alone.
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' The exception is swallowed: only a failure log entry is written, and LastError
                ' and m_Fault stay as they were.
                log("GetPanelTopMenu", False)
                Return False
            End Try
        End Function

#End Region

#Region " Get OpenapiApplication Entry List "

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' OpenapiApplication Entry List
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' (r)2019.03.xx
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Function GetOpenapiApplicationEntryList() As Boolean
            ' Asks for function entry information limited to OpenapiApplication and copies the
            ' entries into the panel settings' OpenapiApplicationEntryList.
            Dim reqItem As String
            Dim strRes As String

            ' Create Request
            reqItem = String.Format("<AppReqGetFunctionEntryInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><SelectFunction>OpenapiApplication</SelectFunction></AppReqGetFunctionEntryInfo>", m_AuthKey)
            'LOG追加変更依頼No.80
            Dim retry As Integer = 0
            Dim retryWait As Integer = 0
            ' The send and reply logs use the _In and _Out suffixes here, while the result logs
            ' below use the plain method name.
            Try
                '送信ログ
                myLogger.XmlLog("GetOpenapiApplicationEntryList_In", reqItem)
                ' Request
                strRes = m_Req.Request("AppReqGetFunctionEntryInfo", retry, retryWait, reqItem)
                '受信ログ
                myLogger.XmlLog("GetOpenapiApplicationEntryList_Out", strRes)
                ' The reply is kept before the ack check, so it is available to callers even when
                ' the method returns False.
                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    ' The parsed entries go into the existing OpenapiApplicationEntryList under
                    ' the panel's permanent settings.
                    If Not CMessageUtility.SetOpenapiApplicationEntryList(strRes, m_MessageNamespace,
                                                     m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiApplicationEntryList) Then
                        ' A parse failure ends the call with False, no result log and LastError
                        ' left unchanged.
                        Return False
                    End If

                    log("GetOpenapiApplicationEntryList", True)
                Else
                    'ng時の対応をおこなう
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    ' The fault from the reply has already been kept in m_Fault when
                    ' GetOpenApiError is called.
                    GetOpenApiError()
                    log("GetOpenapiApplicationEntryList", False)
                    ' A refusal is reported with the same GET_OPTION code as the panel menu read,
                    ' so LastError alone does not tell the two apart.
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Exceptions produce only a failure log and a False result.
                log("GetOpenapiApplicationEntryList", False)
                Return False
            End Try
        End Function

#End Region


#Region " Get StorageInfo "

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' StorageInfo
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' (r)2019.03.xx
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Function GetStorageInf() As Boolean
            ' Requests Storage detail with the BackUp flag set to true and a BackUpPassword
            ' element taken literally from the request template, along with m_AuthKey.
            Dim reqItem As String
            Dim strRes As String

            ' Create Request
            reqItem = String.Format("<AppReqGetDeviceInfoDetail><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Storage</RequestItem><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword></AppReqGetDeviceInfoDetail>", m_AuthKey)
            'LOG追加変更依頼No.80
            Dim retry As Integer = 0
            Dim retryWait As Integer = 0
            ' The Request operation name must match the AppReqGetDeviceInfoDetail root element of
            ' the request.
            Try
                '送信ログ
                myLogger.XmlLog("GetStorageInf_In", reqItem)
                ' Request
                strRes = m_Req.Request("AppReqGetDeviceInfoDetail", retry, retryWait, reqItem)
                '受信ログ
                myLogger.XmlLog("GetStorageInf_Out", strRes)
                ' The raw reply stays in m_Response for callers whether it is acknowledged or not.
                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then

                    ' The parsed storage information goes to AdminDeviceInfo.StorageInf, not to
                    ' the DeviceDataB02 tree that the settings reads fill.
                    If Not CMessageUtility.SetStorageInf(strRes, m_MessageNamespace,
                                                         m_targetDevice.AdminDeviceInfo.StorageInf) Then
                        ' The parse-failure exit writes no result log and leaves LastError
                        ' unchanged.
                        Return False
                    End If

                    ' Result logs for this method are written under the tag GetStorageSetting
                    ' rather than GetStorageInf, which matters when searching the log.
                    log("GetStorageSetting", True)

                Else
                    'ng時の対応をおこなう
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetStorageSetting", False)
                    ' Refusal sets GET_OPTION, as most reads in this file do.
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' The exception path uses the same GetStorageSetting tag as the other result logs
                ' of this method.
                log("GetStorageSetting", False)
                Return False
            End Try

        End Function

#End Region

#Region " Get Copy Configuration "
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Get Copy Configuration 
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' (r)2019.03.xx
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Function GetCopyConfiguration() As Boolean
            ' Reads the copy program configuration; this request carries only the operator info,
            ' with no RequestItem to narrow it.
            Dim reqItem As String
            Dim strRes As String

            ' Create Request
            reqItem = String.Format("<AppReqGetCopyProgramConfiguration><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetCopyProgramConfiguration>", m_AuthKey)
            'LOG追加変更依頼No.80
            Dim retry As Integer = 0
            Dim retryWait As Integer = 0
            ' The Request operation name has to match the AppReqGetCopyProgramConfiguration root
            ' element.
            Try
                '送信ログ
                myLogger.XmlLog("GetCopyConfiguration_In", reqItem)
                ' Request
                strRes = m_Req.Request("AppReqGetCopyProgramConfiguration", retry, retryWait, reqItem)
                '受信ログ
                myLogger.XmlLog("GetCopyConfiguration_Out", strRes)
                ' The reply is stored before it is checked, as in the other reads.
                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    ' The parsed configuration lands in DeviceDataB02.Address.CopyConfiguration,
                    ' not under the permanent settings.
                    If Not CMessageUtility.SetCopyConfiguration(strRes, m_MessageNamespace,
                                                     m_targetDevice.DeviceDataB02.Address.CopyConfiguration) Then
                        Return False
                    End If
                    log("GetCopyConfiguration", True)
                Else
                    'ng時の対応をおこなう
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetCopyConfiguration", False)
                    ' Refusal is reported as GETCONFIG here, unlike the GET_OPTION used by most
                    ' reads in this file, so callers can tell this failure apart.
                    Me.LastError = ESDKLIBERROR.GETCONFIG
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' An exception leaves LastError at its previous value and only logs the failure.
                log("GetCopyConfiguration", False)
                Return False
            End Try
        End Function

#End Region

#Region " Get Alert Setting "
        ' AppReqGetAlertSetting_OK00000000
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Get Alert Setting
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' (r)2019.03.xx
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Function GetAlertSetting() As Boolean
            ' Uses the same permanent-setting operation as the panel menu read, selected by
            ' RequestItem Alert; each RequestItem value has its own Set routine to parse the
            ' matching reply.
            Dim reqItem As String
            Dim strRes As String

            ' Create Request
            reqItem = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Alert</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            'LOG追加変更依頼No.80
            Dim retry As Integer = 0
            Dim retryWait As Integer = 0
            ' The send and reply XML are both logged, under the _In and _Out tags.
            Try
                '送信ログ
                myLogger.XmlLog("GetAlertSetting_In", reqItem)
                ' Request
                strRes = m_Req.Request("AppReqGetDevicePermanentSetting", retry, retryWait, reqItem)
                '受信ログ
                myLogger.XmlLog("GetAlertSetting_Out", strRes)
                ' m_Response keeps this reply until the next exchange replaces it.
                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then

                    ' SetAlertSetting writes into PermanentSetting.Alert in the device data tree.
                    If Not CMessageUtility.SetAlertSetting(strRes, m_MessageNamespace,
                                                     m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Alert) Then
                        ' A parse failure returns False with no result log and LastError
                        ' unchanged.
                        Return False
                    End If

                    log("GetAlertSetting", True)
                Else
                    'ng時の対応をおこなう
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetAlertSetting", False)
                    ' Refusal sets GET_OPTION after GetOpenApiError has run.
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' The exception is not rethrown; the caller only sees False.
                log("GetAlertSetting", False)

                Return False
            End Try
        End Function
#End Region

#Region " Get DeviceStatus "
        ' AppReqGetDeviceStatus2_OK00000000
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Get Device Status
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' (r)2019.03.xx
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Function GetDeviceStatus() As Boolean
            ' Reads the live device status through the AppReqGetDeviceStatus2 operation, which
            ' takes no RequestItem.
            Dim reqItem As String
            Dim strRes As String

            ' Create Request
            reqItem = String.Format("<AppReqGetDeviceStatus2><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceStatus2>", m_AuthKey)

            'LOG追加変更依頼No.80
            Dim retry As Integer = 0
            Dim retryWait As Integer = 0
            ' The operation name passed to Request is AppReqGetDeviceStatus2, the same as the
            ' request's root element.
            Try
                '送信ログ
                myLogger.XmlLog("GetDeviceStatus_In", reqItem)
                ' Request
                strRes = m_Req.Request("AppReqGetDeviceStatus2", retry, retryWait, reqItem)
                '受信ログ
                myLogger.XmlLog("GetDeviceStatus_Out", strRes)
                ' The raw status reply is stored before the ack check.
                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then

                    ' The parsed status goes to AdminDeviceInfo.StatusInfo, next to the storage
                    ' and enable-function data.
                    If Not CMessageUtility.SetDeviceStatus(strRes, m_MessageNamespace,
                                                     m_targetDevice.AdminDeviceInfo.StatusInfo) Then
                        ' A parse failure exits with False, no result log, and LastError as it
                        ' was.
                        Return False
                    End If

                    log("GetDeviceStatus", True)
                Else
                    'ng時の対応をおこなう
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetDeviceStatus", False)
                    ' Refusal sets GET_OPTION, the same code the settings reads use.
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Exceptions give False with only a failure log.
                log("GetDeviceStatus", False)
                Return False
            End Try
        End Function
#End Region

#Region " Get System Setting "
        ' AppReqGetSystemSetting_OK00000000
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Get System Setting
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' (r)2019.03.xx
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Function GetSystemSetting() As Boolean
            ' Reads the System permanent setting with the shared AppReqGetDevicePermanentSetting
            ' operation, chosen by RequestItem System.
            Dim reqItem As String
            Dim strRes As String

            ' Create Request
            reqItem = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>System</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            'LOG追加変更依頼No.80
            Dim retry As Integer = 0
            Dim retryWait As Integer = 0
            Try
                '送信ログ
                myLogger.XmlLog("GetSystemSetting_In", reqItem)
                ' Request
                strRes = m_Req.Request("AppReqGetDevicePermanentSetting", retry, retryWait, reqItem)
                '受信ログ
                myLogger.XmlLog("GetSystemSetting_Out", strRes)
                ' The reply is available in m_Response after the call, whatever the result.
                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    ' SetSystemSetting fills PermanentSetting.SystemPermanentSetting from the
                    ' acknowledged reply.
                    If Not CMessageUtility.SetSystemSetting(strRes, m_MessageNamespace,
                                                     m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting) Then
                        ' The parse-failure exit writes no result log and does not set LastError.
                        Return False
                    End If

                    log("GetSystemSetting", True)
                Else
                    'ng時の対応をおこなう
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetSystemSetting", False)
                    ' Refusal sets GET_OPTION.
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' An exception only logs the failure before returning False.
                log("GetSystemSetting", False)
                Return False
            End Try
        End Function
#End Region

#Region "Get UbiquitousPrint Setting"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Get Ubiquitous Print Setting
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' (r)2019.03.xx
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Function GetUbiquitousPrintSetting() As Boolean
            ' Reads the UbiquitousPrint permanent setting; apart from the XML send and reply logs,
            ' this method writes no result log on success, refusal or exception.
            Dim reqItem As String
            Dim strRes As String

            'Ubiquitous Print settingの取得
            reqItem = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>UbiquitousPrint</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim retry As Integer = 0
            Dim retryWait As Integer = 0
            ' Every failure inside this block ends as a silent False, with no result log entry.
            Try
                myLogger.XmlLog("GetUbiquitousPrintSetting_In", reqItem)
                strRes = m_Req.Request("AppReqGetDevicePermanentSetting", retry, retryWait, reqItem)
                myLogger.XmlLog("GetUbiquitousPrintSetting_Out", strRes)
                ' The reply is kept in m_Response before it is judged.
                m_Response = strRes
                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    ' The parsed setting goes to PermanentSetting.UbiquitousPrintSetting.
                    If Not CMessageUtility.SetUbiquitousPrintSetting(strRes,
                                                        m_MessageNamespace,
                                                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.UbiquitousPrintSetting) Then
                        ' A parse failure returns False with LastError unchanged.
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    GetOpenApiError()
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    ' Refusal stores the fault, calls GetOpenApiError and sets GET_OPTION, with no
                    ' result log.
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' The exception is swallowed, and LastError and m_Fault keep their earlier values.
                Return False
            End Try
        End Function
#End Region
#Region " GetEnableFunctionInfo "
        '変更依頼No.7 start
        ' AppReqGetEnableFunctionInfo_OK00000000
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' GetEnableFunctionInfo
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' AppReqGetEnableFunctionInfo
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Function GetEnableFunctionInfo() As Boolean
            ' Reads the enabled-function information for the device, identified by its serial
            ' number, into AdminDeviceInfo.EnableFunctionInfo.
            Dim reqItem As String
            Dim strRes As String
            Dim serialNumber As String

            ' Cuatomize start
            If Not m_SupportApiList.Contains("AppReqGetEnableFunctionInfo") Then
                ' When m_SupportApiList lacks AppReqGetEnableFunctionInfo, no request is sent and
                ' the method reports success, so callers that chain reads carry on and
                ' EnableFunctionInfo keeps its previous contents.
                Return True
            End If
            ' End of customize
            'EnableFunctionの取得
            serialNumber = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.SerialNumber
            ' The serial number is read from DeviceGeneralInfo at call time and fills the second
            ' placeholder; with serial ABC123 the request carries DeviceSerialNumber ABC123, so
            ' that field has to be filled before this runs for the request to name the device.
            reqItem = String.Format("<AppReqGetEnableFunctionInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><DeviceSerialNumber>{1}</DeviceSerialNumber></AppReqGetEnableFunctionInfo>", m_AuthKey, serialNumber)
            Dim retry As Integer = 0
            Dim retryWait As Integer = 0
            ' Like the UbiquitousPrint read, this method writes only the XML send and reply logs,
            ' with no result log.
            Try
                myLogger.XmlLog("GetEnableFunctionInfo_In", reqItem)
                strRes = m_Req.Request("AppReqGetEnableFunctionInfo", retry, retryWait, reqItem)
                myLogger.XmlLog("GetEnableFunctionInfo_Out", strRes)
                ' The reply is stored in m_Response before the ack check.
                m_Response = strRes
                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    ' The acknowledged reply is parsed into AdminDeviceInfo.EnableFunctionInfo.
                    If Not CMessageUtility.SetEnableFunctionInfo(strRes,
                                                        m_MessageNamespace,
                                                        m_targetDevice.AdminDeviceInfo.EnableFunctionInfo) Then
                        ' A parse failure returns False with LastError unchanged.
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    GetOpenApiError()
                    ' Refusal sets GET_OPTION once the fault has been kept in m_Fault.
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' An exception leaves no log entry beyond the XML logs already written.
                Return False
            End Try
        End Function
        '変更依頼No.7 end
#End Region


#Region "Get DateTimeSetting"
        ''' <summary>
        '''  Get DateTimeSetting
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetDateTimeSetting() As Boolean  'L＠サポート外
            ' Reads the DateTime permanent setting into PermanentSetting.DateTimeSetting through
            ' the shared permanent-setting operation.
            Dim reqItem As String
            Dim strRes As String

            'PermanentSettingの取得
            reqItem = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>DateTime</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim retry As Integer = 0 '変更依頼No.80
            Dim retryWait As Integer = 0  '変更依頼No.80
            ' The send and reply XML are logged under the _In and _Out tags, and the result under
            ' GetDateTimeSetting.
            Try
                myLogger.XmlLog("GetDateTimeSetting_In", reqItem)  '変更依頼No.80
                strRes = m_Req.Request("AppReqGetDevicePermanentSetting", retry, retryWait, reqItem)  '変更依頼No.80
                myLogger.XmlLog("GetDateTimeSetting_Out", strRes)  '変更依頼No.80
                ' m_Response holds this reply after the call, whatever the outcome.
                m_Response = strRes
                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    ' Only an acknowledged reply is parsed into DateTimeSetting.
                    If Not CMessageUtility.SetDateTimeSetting(strRes, m_MessageNamespace,
                                                                  m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting) Then
                        ' A parse failure exits without a result log or LastError change.
                        Return False
                    End If
                    log("GetDateTimeSetting", True)
                Else
                    'ng時の対応をおこなう
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetDateTimeSetting", False)
                    ' Refusal is reported as GET_DATETIME, a code specific to this read.
                    Me.LastError = ESDKLIBERROR.GET_DATETIME
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' An exception gives False and a failure log, with LastError untouched.
                log("GetDateTimeSetting", False)
                Return False
            End Try
        End Function

#End Region

#Region " Get OperationLevel Setting "
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Get OperationLevel Setting
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' (r)2019.03.xx 
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Function GetOperationLevelSetting() As Boolean
            ' Reads the OperationLevel permanent setting into PermanentSetting.OperationLevel.
            Dim reqItem As String
            Dim strRes As String

            ' Create Request
            reqItem = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>OperationLevel</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim retry As Integer = 0 '変更依頼No.80
            Dim retryWait As Integer = 0  '変更依頼No.80
            Try
                myLogger.XmlLog("GetOperationLevelSetting_In", reqItem)  '変更依頼No.80
                ' Request
                strRes = m_Req.Request("AppReqGetDevicePermanentSetting", retry, retryWait, reqItem)  '変更依頼No.80
                myLogger.XmlLog("GetOperationLevelSetting_Out", strRes)  '変更依頼No.80
                ' The reply is kept before the ack check, as in the other reads.
                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    ' SetOperationLevelSetting parses the acknowledged reply into OperationLevel.
                    If Not CMessageUtility.SetOperationLevelSetting(strRes, m_MessageNamespace,
                                                     m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel) Then
                        ' The parse-failure exit leaves LastError at its earlier value.
                        Return False
                    End If

                    log("GetOperationLevelSetting", True)
                Else
                    'ng時の対応をおこなう
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetOperationLevelSetting", False)
                    ' Refusal is reported as GET_OPERATION_LEVEL, so callers can tell this failure
                    ' apart from the GET_OPTION reads.
                    Me.LastError = ESDKLIBERROR.GET_OPERATION_LEVEL
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Exceptions give only a failure log and False.
                log("GetOperationLevelSetting", False)
                Return False
            End Try
        End Function
#End Region

#Region " Get DevicePartsStatus "
        '変更依頼No.8 start
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' GetDevicePartsStatus 
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' AppReqGetDevicePartsStatus
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Function GetDevicePartsStatus() As Boolean
            ' The parts are read in a fixed order, and the first False stops the chain, which then
            ' returns False. For example, if OutputTray fails, FeedTrayStatusList is already
            ' updated, Adf through Rds are never requested, and LastError and m_Fault describe the
            ' OutputTray refusal. GetDevicePartsStatus_Toner is not among these calls, so toner
            ' status is read only when that method is called on its own.
            If Not Me.GetDevicePartsStatus_FeedTray() Then
                Return False
            End If
            If Not Me.GetDevicePartsStatus_OutputTray() Then
                Return False
            End If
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

            ' Success is logged once here for the whole chain, because the per-part readers log
            ' only their failures.
            log("GetDevicePartsStatus", True)
            Return True
        End Function
        '変更依頼No.8 end

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Get DevicePartsStatus_FeedTray
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' (r)2019.03.xx
        ''' </history>
        ''' -----------------------------------------------------------------------------
        '変更依頼No.8 start
        Public Function GetDevicePartsStatus_FeedTray() As Boolean
            ' Reads the FeedTray part status into DevicePartStatus.FeedTrayStatusList and logs
            ' only failures, leaving the success log to GetDevicePartsStatus.
            Dim reqItem As String
            Dim strRes As String

            ' Create Request
            reqItem = String.Format("<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>FeedTray</RequestItem></AppReqGetDevicePartsStatus>", m_AuthKey)
            Dim retry As Integer = 0
            Dim retryWait As Integer = 0
            ' The XML logs carry the part name, the only place in the log that shows which part
            ' was being read.
            Try
                myLogger.XmlLog("GetDevicePartsStatus_FeedTray_In", reqItem)
                strRes = m_Req.Request("AppReqGetDevicePartsStatus", retry, retryWait, reqItem)
                myLogger.XmlLog("GetDevicePartsStatus_FeedTray_Out", strRes)
                ' Each part read overwrites m_Response, so after the chain it holds the reply of
                ' the last part requested.
                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    ' The acknowledged reply fills FeedTrayStatusList in place.
                    If Not CMessageUtility.SetDevicePartsStatus_FeedTray(strRes, m_MessageNamespace,
                                                                      m_targetDevice.AdminDeviceInfo.DevicePartStatus.FeedTrayStatusList) Then
                        ' A parse failure returns False without any log entry, which also stops
                        ' the parent chain.
                        Return False
                    End If
                Else
                    'ng時の対応をおこなう
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    GetOpenApiError()
                    ' Failures are logged under the shared GetDevicePartsStatus tag, so this entry
                    ' does not say which part failed.
                    log("GetDevicePartsStatus", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' An exception logs the same shared tag and returns False, leaving LastError
                ' unchanged.
                log("GetDevicePartsStatus", False)
                Return False
            End Try
        End Function
        '変更依頼No.8 end
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Get DevicePartsStatus_OutputTray
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' (r)2019.03.xx
        ''' </history>
        ''' -----------------------------------------------------------------------------
        '変更依頼No.8 start
        Public Function GetDevicePartsStatus_OutputTray() As Boolean
            ' Reads the OutputTray part status into DevicePartStatus.OutputTrayStatusList,
            ' following the same request and reply path as the FeedTray read.
            Dim reqItem As String
            Dim strRes As String

            ' Create Request
            reqItem = String.Format("<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>OutputTray</RequestItem></AppReqGetDevicePartsStatus>", m_AuthKey)
            Dim retry As Integer = 0
            Dim retryWait As Integer = 0
            Try
                myLogger.XmlLog("GetDevicePartsStatus_OutputTray_In", reqItem)
                strRes = m_Req.Request("AppReqGetDevicePartsStatus", retry, retryWait, reqItem)
                myLogger.XmlLog("GetDevicePartsStatus_OutputTray_Out", strRes)
                ' This reply replaces the FeedTray reply in m_Response when the two run in
                ' sequence.
                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    ' The acknowledged reply fills OutputTrayStatusList in place.
                    If Not CMessageUtility.SetDevicePartsStatus_OutputTray(strRes, m_MessageNamespace,
                                                                      m_targetDevice.AdminDeviceInfo.DevicePartStatus.OutputTrayStatusList) Then
                        Return False
                    End If
                Else
                    'ng時の対応をおこなう
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    GetOpenApiError()
                    ' The failure log uses the shared GetDevicePartsStatus tag, with the part
                    ' named only in the XML logs.
                    log("GetDevicePartsStatus", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' An exception ends the read with False and the shared failure log.
                log("GetDevicePartsStatus", False)
                Return False
            End Try
        End Function
        '変更依頼No.8 end
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Get DevicePartsStatus_Toner
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' (r)2019.03.xx
        ''' </history>
        ''' -----------------------------------------------------------------------------
        '変更依頼No.8 start
        Public Function GetDevicePartsStatus_Toner() As Boolean
            ' Reads the Toner part status into DevicePartStatus.TonerStatusList;
            ' GetDevicePartsStatus does not call it, so it runs only when invoked directly.
            Dim reqItem As String
            Dim strRes As String

            ' Create Request
            reqItem = String.Format("<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Toner</RequestItem></AppReqGetDevicePartsStatus>", m_AuthKey)
            Dim retry As Integer = 0
            Dim retryWait As Integer = 0
            Try
                myLogger.XmlLog("GetDevicePartsStatus_Toner_In", reqItem)
                strRes = m_Req.Request("AppReqGetDevicePartsStatus", retry, retryWait, reqItem)
                myLogger.XmlLog("GetDevicePartsStatus_Toner_Out", strRes)
                ' The toner reply replaces whatever reply m_Response held before.
                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    ' The acknowledged reply fills TonerStatusList in place.
                    If Not CMessageUtility.SetDevicePartsStatus_Toner(strRes, m_MessageNamespace,
                                                                      m_targetDevice.AdminDeviceInfo.DevicePartStatus.TonerStatusList) Then
                        ' A parse failure returns False with no log entry and LastError unchanged.
                        Return False
                    End If
                Else
                    'ng時の対応をおこなう
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    GetOpenApiError()
                    ' Failure is logged under the GetDevicePartsStatus tag even though this read
                    ' is not part of that chain.
                    log("GetDevicePartsStatus", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' An exception is logged under the same shared tag and gives False.
                log("GetDevicePartsStatus", False)
                Return False
            End Try
        End Function
        '変更依頼No.8 end

#End Region


    End Class

End Namespace
