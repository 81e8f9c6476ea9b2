' Each public function reads one slice of a device's settings or status and copies it into the
' in-memory model reached through m_targetDevice. They share one pattern: build an XML request
' that carries m_AuthKey, log it, send it through m_Req.Request with zero group and device codes,
' log the reply, keep it in m_Response, and on an acknowledged reply hand it to a CMessageUtility
' setter that fills one part of the model. On a non-acknowledged reply the fault goes into
' m_Fault, GetOpenApiError runs and LastError gets a category code. A function returns True only
' when the reply is acknowledged and the setter reports success, with one exception:
' GetEnableFunctionInfo returns True at once when its API is unsupported. GetDevicePartsStatus
' chains the per-part queries and stops at the first failure.
Option Explicit On
Imports System.Collections.Specialized
Imports System.Windows.Forms
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.SdkLibV55.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Logger
Imports DRADEVIO.bt.psa.v4.SDKCommonAPI


Namespace SdkLibV55.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "GetDeviceSetting"

        ''' <summary>
        ''' Asks for the OpenAPI application group affiliation and fills
        ''' Panel.GroupAffiliationAppList. Its success and failure entries are written under the
        ''' label "GetOpenapiAppSetting_Group", not the function name, so search the log for that
        ''' label.
        ''' </summary>
        Public Function GetOpenapiAppGroupAffiliation() As Boolean
            Dim Args As String
            ' The request carries only the operator's AuthKey and no item selector. The root
            ' element name must match the request name passed to m_Req.Request below, as it does
            ' in every function here.
            Args = String.Format("<AppReqGetOpenapiAppGroupAffiliation>" _
                            & "<OperatorInfo>" _
                            & "<AuthKey>{0}</AuthKey>" _
                            & "</OperatorInfo>" _
                            & "</AppReqGetOpenapiAppGroupAffiliation>", m_AuthKey)
            ' Every request in this region sends zero for both codes. They are declared as locals
            ' only so they can be passed to Request.
            Dim appgroupCode As Integer
            Dim deviceid As Integer
            appgroupCode = 0
            deviceid = 0
            Dim ret As String

            Try

                myLogger.XmlLog("GetOpenapiAppGroupAffiliation", Args)
                ' The first argument names the request type. The reply comes back as an XML string
                ' and is logged before any parsing, so a malformed reply still shows up in the XML
                ' log.
                ret = m_Req.Request("AppReqGetOpenapiAppGroupAffiliation", appgroupCode, deviceid, Args)
                myLogger.XmlLog("GetOpenapiAppGroupAffiliation", ret)

                ' m_Response is overwritten by every call in this region, so callers must read it
                ' right after the call whose reply they want.
                m_Response = ret

                ' IsAck parses the reply within m_MessageNamespace. Everything other than an
                ' acknowledgement, including an error reply, takes the fault branch.
                If CMessageUtility.IsAck(ret, m_MessageNamespace) Then

                    ' The setter writes into the list object the model already holds, so Panel and
                    ' the objects above it must exist. If the setter returns False, the function
                    ' returns False with m_Fault and LastError left as they were.
                    If Not CMessageUtility.SetGroupAffiliationAppList(ret, Me.m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList) Then
                        log("GetOpenapiAppSetting_Group", False)
                        Return False
                    End If
                    log("GetOpenapiAppSetting_Group", True)
                Else
                    ' m_Fault is assigned before GetOpenApiError is called, so anything that call
                    ' reads from m_Fault comes from this reply.
                    m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetOpenapiAppSetting_Group", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True
            Catch ex As Exception
                log("GetOpenapiAppSetting_Group", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Sends the shared AppReqGetDevicePermanentSetting request with RequestItem PanelTopMenu.
        ''' The same request type serves several functions below; only the RequestItem value and the
        ''' setter that parses the reply differ.
        ''' </summary>
        Public Function GetPanelTopMenu() As Boolean
            Dim Args As String
            Args = String.Format("<AppReqGetDevicePermanentSetting>" _
                            & "<OperatorInfo>" _
                            & "<AuthKey>{0}</AuthKey>" _
                            & "</OperatorInfo>" _
                            & "<RequestItem>PanelTopMenu</RequestItem>" _
                            & "</AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim appgroupCode As Integer
            Dim deviceid As Integer
            appgroupCode = 0
            deviceid = 0
            Dim ret As String

            Try

                myLogger.XmlLog("GetPanelTopMenu", Args)
                ret = m_Req.Request("AppReqGetDevicePermanentSetting", appgroupCode, deviceid, Args)
                myLogger.XmlLog("GetPanelTopMenu", ret)

                m_Response = ret

                If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                    ' Fills Panel.PanelTopMenuList. As elsewhere, a setter failure logs False but
                    ' leaves LastError untouched.
                    If Not CMessageUtility.SetPanelTopMenu(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList) Then
                        log("GetPanelTopMenu", False)
                        Return False
                    End If
                    log("GetPanelTopMenu", True)
                Else
                    m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetPanelTopMenu", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True
            Catch ex As Exception
                log("GetPanelTopMenu", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' GetOpenapiApplicationEntryInfo
        ''' </summary>
        ''' <returns>Boolean</returns>
        ''' <remarks>Bug #27539 対応 (Optionにより表示の有無が変わるため、mda-core機能からコールする)</remarks>
        Public Function GetOpenapiApplicationEntryList() As Boolean
            ' Uses AppReqGetFunctionEntryInfo with SelectFunction set to OpenapiApplication. The
            ' XML log labels carry _In and _Out suffixes, while the status log uses the bare
            ' function name.
            Dim Args As String
            Args = String.Format("<AppReqGetFunctionEntryInfo>" _
                            & "<OperatorInfo>" _
                            & "<AuthKey>{0}</AuthKey>" _
                            & "</OperatorInfo>" _
                            & "<SelectFunction>OpenapiApplication</SelectFunction>" _
                            & "</AppReqGetFunctionEntryInfo>", m_AuthKey)
            Dim appgroupCode As Integer
            Dim deviceid As Integer
            appgroupCode = 0
            deviceid = 0
            Dim ret As String

            Try
                '電文出力
                myLogger.XmlLog("GetOpenapiApplicationEntryList_In", Args)
                ret = m_Req.Request("AppReqGetFunctionEntryInfo", appgroupCode, deviceid, Args)
                myLogger.XmlLog("GetOpenapiApplicationEntryList_Out", ret)

                m_Response = ret

                If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                    ' The parsed entries land in Panel.OpenapiApplicationEntryList, beside the
                    ' group affiliation and top menu lists that the earlier functions fill.
                    If Not CMessageUtility.SetOpenapiApplicationEntryList(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiApplicationEntryList) Then
                        log("GetOpenapiApplicationEntryList", False)
                        Return False
                    End If
                    log("GetOpenapiApplicationEntryList", True)
                Else
                    m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetOpenapiApplicationEntryList", False)
                    '戻り値はタイムアウトの時にしか見ないので不要
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True
            Catch ex As Exception
                log("GetOpenapiApplicationEntryList", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' GetStorageInf
        ''' </summary>
        Public Function GetStorageInf() As Boolean
            ' Asks AppReqGetDeviceInfoDetail for the Storage item with the BackUp flag set and a
            ' BackUpPassword element. Unlike most functions here, it writes into AdminDeviceInfo
            ' rather than DeviceDataB02, and it logs status under "GetStorageSetting".
            Dim Args As String
            Args = String.Format("<AppReqGetDeviceInfoDetail>" _
                            & "<OperatorInfo>" _
                            & "<AuthKey>{0}</AuthKey>" _
                            & "</OperatorInfo>" _
                            & "<RequestItem>Storage</RequestItem>" _
                            & "<BackUp>true</BackUp>" _
                            & "<BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword>" _
                            & "</AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim appgroupCode As Integer
            Dim deviceid As Integer
            appgroupCode = 0
            deviceid = 0
            Dim ret As String

            Try
                myLogger.XmlLog("GetStorageInf_In", Args)
                ret = m_Req.Request("AppReqGetDeviceInfoDetail", appgroupCode, deviceid, Args)
                myLogger.XmlLog("GetStorageInf_Out", ret)

                m_Response = ret

                If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                    ' Fills AdminDeviceInfo.StorageInf. A False from the setter returns False
                    ' without touching m_Fault or LastError.
                    If Not CMessageUtility.SetStorageInf(ret, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.StorageInf) Then
                        log("GetStorageSetting", False)
                        Return False
                    End If
                    log("GetStorageSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetStorageSetting", False)
                    '戻り値はタイムアウトの時にしか見ないので不要
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True
            Catch ex As Exception
                log("GetStorageSetting", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' GetCopyConfiguration
        ''' </summary>
        ''' <returns>Boolean</returns>
        Public Function GetCopyConfiguration() As Boolean
            ' Reads the copy program configuration with a request that has no RequestItem
            ' selector. The result is stored under DeviceDataB02.Address, not under the permanent
            ' settings.
            Dim Args As String
            Args = String.Format("<AppReqGetCopyProgramConfiguration>" _
                            & "<OperatorInfo>" _
                            & "<AuthKey>{0}</AuthKey>" _
                            & "</OperatorInfo>" _
                            & "</AppReqGetCopyProgramConfiguration>", m_AuthKey)
            Dim appgroupCode As Integer
            Dim deviceid As Integer
            appgroupCode = 0
            deviceid = 0
            Dim ret As String

            Try
                '電文出力
                myLogger.XmlLog("GetCopyConfiguration_In", Args)
                ret = m_Req.Request("AppReqGetCopyProgramConfiguration", appgroupCode, deviceid, Args)
                myLogger.XmlLog("GetCopyConfiguration_Out", ret)

                m_Response = ret

                If CMessageUtility.IsAck(ret, m_MessageNamespace) Then

                    ' The reply is parsed into Address.CopyConfiguration, which must already exist
                    ' in the model.
                    If Not CMessageUtility.SetCopyConfiguration(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.CopyConfiguration) Then
                        log("GetCopyConfiguration", False)
                        Return False
                    End If
                    log("GetCopyConfiguration", True)
                Else
                    m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetCopyConfiguration", False)
                    '戻り値はタイムアウトの時にしか見ないので不要
                    LastError = ESDKLIBERROR.GETCONFIG
                    Return False
                End If

                Return True
            Catch ex As Exception
                log("GetCopyConfiguration", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' GetAlertSetting
        ''' </summary>
        ''' <returns>Boolean</returns>
        ''' <remarks>Bug #26970 対応</remarks>
        Public Function GetAlertSetting() As Boolean
            ' Same permanent-setting request with RequestItem Alert. The reply fills
            ' PermanentSetting.Alert.
            Dim Args As String
            Args = String.Format("<AppReqGetDevicePermanentSetting>" _
                            & "<OperatorInfo>" _
                            & "<AuthKey>{0}</AuthKey>" _
                            & "</OperatorInfo>" _
                            & "<RequestItem>Alert</RequestItem>" _
                            & "</AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim appgroupCode As Integer
            Dim deviceid As Integer
            appgroupCode = 0
            deviceid = 0
            Dim ret As String

            Try
                '電文出力
                myLogger.XmlLog("GetAlertSetting_In", Args)
                ret = m_Req.Request("AppReqGetDevicePermanentSetting", appgroupCode, deviceid, Args)
                myLogger.XmlLog("GetAlertSetting_Out", ret)

                m_Response = ret

                If CMessageUtility.IsAck(ret, m_MessageNamespace) Then

                    ' Parses the alert section into PermanentSetting.Alert. The success log entry
                    ' is written only after the setter returns True.
                    If Not CMessageUtility.SetAlertSetting(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Alert) Then
                        log("GetAlertSetting", False)
                        Return False
                    End If
                    log("GetAlertSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetAlertSetting", False)
                    '戻り値はタイムアウトの時にしか見ないので不要
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True
            Catch ex As Exception
                log("GetAlertSetting", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' C-3-5'.デバイス状態取得要求
        ''' </summary>
        ''' <returns>Boolean</returns>
        Public Function GetDeviceStatus() As Boolean
            ' Uses the AppReqGetDeviceStatus2 request, which takes only the AuthKey. The reply is
            ' stored in AdminDeviceInfo.StatusInfo, so it refreshes live status rather than
            ' permanent settings.
            Dim Args As String
            Args = String.Format("<AppReqGetDeviceStatus2>" _
                            & "<OperatorInfo>" _
                            & "<AuthKey>{0}</AuthKey>" _
                            & "</OperatorInfo>" _
                            & "</AppReqGetDeviceStatus2>", m_AuthKey)
            Dim appgroupCode As Integer
            Dim deviceid As Integer
            appgroupCode = 0
            deviceid = 0
            Dim ret As String

            Try
                '電文出力
                myLogger.XmlLog("GetDeviceStatus_In", Args)
                ret = m_Req.Request("AppReqGetDeviceStatus2", appgroupCode, deviceid, Args)
                myLogger.XmlLog("GetDeviceStatus_Out", ret)

                m_Response = ret

                If CMessageUtility.IsAck(ret, m_MessageNamespace) Then

                    ' The same name must appear in the request root element and in the Request
                    ' call above; a change to one alone would send a mismatched request.
                    If Not CMessageUtility.SetDeviceStatus(ret, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.StatusInfo) Then
                        log("GetDeviceStatus", False)
                        Return False
                    End If
                    log("GetDeviceStatus", True)
                Else
                    m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetDeviceStatus", False)
                    '戻り値はタイムアウトの時にしか見ないので不要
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
        ''' C-3-22. システム設定情報一部取得要求
        ''' </summary>
        ''' <remarks>Bug #18430 コストカット対応</remarks>
        Public Function GetSystemSetting() As Boolean
            '電文(Args)の作成
            Dim Args As String
            ' Permanent-setting request with RequestItem System. The reply fills
            ' PermanentSetting.SystemPermanentSetting.
            Args = String.Format("<AppReqGetDevicePermanentSetting>" _
                            & "<OperatorInfo>" _
                            & "<AuthKey>{0}</AuthKey>" _
                            & "</OperatorInfo>" _
                            & "<RequestItem>System</RequestItem>" _
                            & "</AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim appgroupCode As Integer
            Dim deviceid As Integer
            appgroupCode = 0
            deviceid = 0
            Dim ret As String                                   'レスポンス文字列(XML)

            Try
                '電文出力
                myLogger.XmlLog("GetSystemSetting_In", Args)
                ret = m_Req.Request("AppReqGetDevicePermanentSetting", appgroupCode, deviceid, Args)
                myLogger.XmlLog("GetSystemSetting_Out", ret)

                m_Response = ret

                If CMessageUtility.IsAck(ret, m_MessageNamespace) Then

                    ' Only the System section is requested and parsed, so other parts of
                    ' PermanentSetting are left as they were.
                    If Not CMessageUtility.SetSystemSetting(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting) Then
                        log("GetSystemSetting", False)
                        Return False
                    End If
                    log("GetSystemSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetSystemSetting", False)
                    '戻り値はタイムアウトの時にしか見ないので不要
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
        ''' Ubiquitous印刷設定一部取得要求
        ''' </summary>
        ''' <returns>Boolean</returns>
        Public Function GetUbiquitousPrintSetting() As Boolean
            '電文(Args)の作成
            Dim Args As String
            ' Permanent-setting request with RequestItem UbiquitousPrint. Unlike its neighbours,
            ' this function writes no success or failure entry with log on any path; only the
            ' request and reply XML are logged.
            Args = String.Format("<AppReqGetDevicePermanentSetting>" _
                            & "<OperatorInfo>" _
                            & "<AuthKey>{0}</AuthKey>" _
                            & "</OperatorInfo>" _
                            & "<RequestItem>UbiquitousPrint</RequestItem>" _
                            & "</AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim appgroupCode As Integer
            Dim deviceid As Integer
            appgroupCode = 0
            deviceid = 0
            Dim ret As String

            Try
                '電文出力
                myLogger.XmlLog("GetUbiquitousPrintSetting_In", Args)
                ret = m_Req.Request("AppReqGetDevicePermanentSetting", appgroupCode, deviceid, Args)
                myLogger.XmlLog("GetUbiquitousPrintSetting_Out", ret)

                m_Response = ret

                If CMessageUtility.IsAck(ret, m_MessageNamespace) Then

                    ' On setter failure it returns False with no log entry and LastError
                    ' unchanged, so the XML log is the only trace.
                    If Not CMessageUtility.SetUbiquitousPrintSetting(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.UbiquitousPrintSetting) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                    Me.GetOpenApiError()
                    '戻り値はタイムアウトの時にしか見ないので不要
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' The exception is swallowed with no log entry, so a failure here leaves no
                ' status-log trace either.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Returns True at once, without sending anything, when m_SupportApiList lacks
        ''' AppReqGetEnableFunctionInfo. In that case True does not mean EnableFunctionInfo was
        ''' refreshed; it keeps whatever it held before.
        ''' </summary>
        Public Function GetEnableFunctionInfo() As Boolean

            '非サポートAPIであればスルー。2017/03/01
            If Not m_SupportApiList.Contains("AppReqGetEnableFunctionInfo") Then
                Return True
            End If

            '電文(Args)の作成
            Dim DeviceSerialNumber As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.SerialNumber        'Parameter:SerialNumber
            Dim Args As String
            ' This is the only request in the region with a second placeholder: {1} receives the
            ' serial number, inserted as given.
            Args = String.Format("<AppReqGetEnableFunctionInfo>" _
                            & "<OperatorInfo>" _
                            & "<AuthKey>{0}</AuthKey>" _
                            & "</OperatorInfo>" _
                            & "<DeviceSerialNumber>{1}</DeviceSerialNumber>" _
                            & "</AppReqGetEnableFunctionInfo>", m_AuthKey, DeviceSerialNumber)
            Dim appgroupCode As Integer
            Dim deviceid As Integer
            appgroupCode = 0
            deviceid = 0
            Dim ret As String

            Try
                '電文出力
                myLogger.XmlLog("GetEnableFunctionInfo_In", Args)
                ret = m_Req.Request("AppReqGetEnableFunctionInfo", appgroupCode, deviceid, Args)
                myLogger.XmlLog("GetEnableFunctionInfo_Out", ret)

                m_Response = ret

                If CMessageUtility.IsAck(ret, m_MessageNamespace) Then

                    ' Fills AdminDeviceInfo.EnableFunctionInfo. Like GetUbiquitousPrintSetting,
                    ' this function never calls log on any path.
                    If Not CMessageUtility.SetEnableFunctionInfo(ret, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.EnableFunctionInfo) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                    Me.GetOpenApiError()
                    '戻り値はタイムアウトの時にしか見ないので不要
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Permanent-setting request with RequestItem DateTime. The reply fills
        ''' PermanentSetting.DateTimeSetting.
        ''' </summary>
        Public Function GetDateTimeSetting() As Boolean
            '電文(Args)の作成
            Dim Args As String
            Args = String.Format("<AppReqGetDevicePermanentSetting>" _
                            & "<OperatorInfo>" _
                            & "<AuthKey>{0}</AuthKey>" _
                            & "</OperatorInfo>" _
                            & "<RequestItem>DateTime</RequestItem>" _
                            & "</AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim appgroupCode As Integer
            Dim deviceid As Integer
            appgroupCode = 0
            deviceid = 0
            Dim ret As String                                   'レスポンス文字列(XML)

            Try
                '電文出力
                myLogger.XmlLog("GetDateTimeSetting_In", Args)
                ret = m_Req.Request("AppReqGetDevicePermanentSetting", appgroupCode, deviceid, Args)
                myLogger.XmlLog("GetDateTimeSetting_Out", ret)

                m_Response = ret

                If CMessageUtility.IsAck(ret, m_MessageNamespace) Then

                    If Not CMessageUtility.SetDateTimeSetting(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting) Then
                        log("GetDateTimeSetting", False)
                        Return False
                    End If
                    log("GetDateTimeSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetDateTimeSetting", False)
                    '戻り値はタイムアウトの時にしか見ないので不要
                    LastError = ESDKLIBERROR.GET_DATETIME
                    Return False
                End If

                Return True
            Catch ex As Exception
                log("GetDateTimeSetting", False)
                Return False
            End Try

        End Function

        ''' <summary>
        '''  操作レベル設定取得要求
        ''' </summary>
        ''' <returns>Boolean</returns>
        Public Function GetOperationLevelSetting() As Boolean
            '電文(Args)の作成
            Dim Args As String
            ' Permanent-setting request with RequestItem OperationLevel. The reply fills
            ' PermanentSetting.OperationLevel.
            Args = String.Format("<AppReqGetDevicePermanentSetting>" _
                            & "<OperatorInfo>" _
                            & "<AuthKey>{0}</AuthKey>" _
                            & "</OperatorInfo>" _
                            & "<RequestItem>OperationLevel</RequestItem>" _
                            & "</AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim appgroupCode As Integer
            Dim deviceid As Integer
            appgroupCode = 0
            deviceid = 0
            Dim ret As String                                   'レスポンス文字列(XML)

            Try
                '電文出力
                myLogger.XmlLog("GetOperationLevelSetting_In", Args)
                ret = m_Req.Request("AppReqGetDevicePermanentSetting", appgroupCode, deviceid, Args)
                myLogger.XmlLog("GetOperationLevelSetting_Out", ret)

                m_Response = ret

                If CMessageUtility.IsAck(ret, m_MessageNamespace) Then

                    If Not CMessageUtility.SetOperationLevelSetting(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel) Then
                        log("GetOperationLevelSetting", False)
                        Return False
                    End If
                    log("GetOperationLevelSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetOperationLevelSetting", False)
                    '戻り値はタイムアウトの時にしか見ないので不要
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
        ''' 機器パーツ情報取得
        ''' </summary>
        Public Function GetDevicePartsStatus() As Boolean
            ' Runs the eight part queries in this fixed order, and the first that returns False
            ' ends the chain. For example, if Toner fails, the feed tray and output tray data
            ' already written stay in the model, while Adf through Rds are not requested. There is
            ' no Try here, so exception handling is left to each part query.
            If GetDevicePartsStatus_FeedTray() = False Then Return False
            If GetDevicePartsStatus_OutputTray() = False Then Return False
            If GetDevicePartsStatus_Toner() = False Then Return False
            If GetDevicePartsStatus_Adf() = False Then Return False
            If GetDevicePartsStatus_Platen() = False Then Return False
            If GetDevicePartsStatus_KeyDevice() = False Then Return False
            If GetDevicePartsStatus_Hdd() = False Then Return False
            If GetDevicePartsStatus_Rds() = False Then Return False
            ' This success entry is written only after all eight queries have returned True.
            log("GetDevicePartsStatus", True)
            Return True
        End Function

        ''' <summary>
        ''' C-3-9-' 機器パーツ情報(給紙ユニット)取得要求
        ''' </summary>
        ''' <returns>Boolean</returns>
        Public Function GetDevicePartsStatus_FeedTray() As Boolean
            '電文(Args)の作成
            Dim Args As String
            ' Asks AppReqGetDevicePartsStatus for the FeedTray item. Its failure entries use the
            ' label "GetDevicePartsStatus", so a log line under that name can come from this part
            ' query as well as from the aggregate function.
            Args = String.Format("<AppReqGetDevicePartsStatus>" _
                            & "<OperatorInfo>" _
                            & "<AuthKey>{0}</AuthKey>" _
                            & "</OperatorInfo>" _
                            & "<RequestItem>FeedTray</RequestItem>" _
                            & "</AppReqGetDevicePartsStatus>", m_AuthKey)
            Dim appgroupCode As Integer
            Dim deviceid As Integer
            appgroupCode = 0
            deviceid = 0
            Dim ret As String                                   'レスポンス文字列(XML)

            Try
                '電文出力
                myLogger.XmlLog("GetDevicePartsStatus_FeedTray_In", Args)
                ret = m_Req.Request("AppReqGetDevicePartsStatus", appgroupCode, deviceid, Args)
                myLogger.XmlLog("GetDevicePartsStatus_FeedTray_Out", ret)

                m_Response = ret

                If CMessageUtility.IsAck(ret, m_MessageNamespace) Then

                    ' Fills DevicePartStatus.FeedTrayStatusList. A setter failure returns False
                    ' with no log entry, which GetDevicePartsStatus then treats as a reason to
                    ' stop the chain.
                    If Not CMessageUtility.SetDevicePartsStatus_FeedTray(ret, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.FeedTrayStatusList) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("GetDevicePartsStatus", False)
                    '戻り値はタイムアウトの時にしか見ないので不要
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' A caught exception is logged under the aggregate label and becomes False, which
                ' stops the GetDevicePartsStatus chain before OutputTray is requested.
                log("GetDevicePartsStatus", False)
                Return False
            End Try

        End Function

#End Region

    End Class
End Namespace
