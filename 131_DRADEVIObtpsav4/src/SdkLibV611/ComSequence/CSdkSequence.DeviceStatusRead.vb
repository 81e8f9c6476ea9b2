' Shared with SdkLibV613, which compiles this file with SDKLIBV613 defined.
#Region "Imports"

Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Data

#End Region '"Imports"

#If SDKLIBV613 Then
Namespace SdkLibV613.ComSequence
#Else
Namespace SdkLibV611.ComSequence
#End If
    Partial Public MustInherit Class CSdkSequence

#Region "Member"

#Region "Instance"

#Region "target Data"

#End Region '"target Data"

#Region "Local Data"

#Region "communication setting"

#End Region '"communication setting"

#Region "Last Error"

#End Region '"Last Error"

#End Region '"Local Data"

#Region "Process Class"

#End Region '"Process Class"

#Region "Support Api List"

#End Region

#End Region '"Instance"

#End Region '"Member"

#Region "Method"

#Region "Instance"

#Region "Communication With Device"

#Region "Application"

        ''' <summary>
        ''' Reads which Openapi applications belong to which group and stores them in
        ''' Panel.GroupAffiliationAppList. Returns True only when the device acknowledges and the
        ''' reply is parsed.
        ''' </summary>
        Public Function GetOpenapiAppGroupAffiliation() As Boolean
            ' AuthKey is placed into the XML text as is, with no escaping, so it must already be
            ' valid element content. The same holds for every request built below.
            Dim request As String = String.Format("<AppReqGetOpenapiAppGroupAffiliation>" & _
                                                     "<OperatorInfo>" & _
                                                        "<AuthKey>{0}</AuthKey>" & _
                                                     "</OperatorInfo>" & _
                                                  "</AppReqGetOpenapiAppGroupAffiliation>", _
                                                  m_AuthKey)

            'Send Request
            Dim reqMethod As Integer = 0
            Dim timeOut As Integer = 0
            Try
                myLogger.XmlLog("GetOpenapiAppGroupAffiliation", request)
                ' The first argument repeats the root element name of the request. Every call in
                ' this class passes zero for reqMethod and timeOut.
                Dim response As String = m_Req.Request("AppReqGetOpenapiAppGroupAffiliation", reqMethod, timeOut, request)
                myLogger.XmlLog("GetOpenapiAppGroupAffiliation", response)
                ' Stored before the ack check, so m_Response holds the raw reply of the latest
                ' call whether it was an ack or a fault. If Request throws, the previous reply
                ' stays.
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' A parse failure returns False without a log entry, without setting LastError
                    ' and without touching m_Fault. Those still describe an earlier call.
                    If Not CMessageUtility.SetGroupAffiliationAppList(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList) Then
                        Return False
                    End If
            
                    ' The log tag differs from the method name, so searching logs for
                    ' GetOpenapiAppGroupAffiliation will not find these entries.
                    log("GetOpenapiAppSetting_Group", True)
                Else
                    ' The fault is read into m_Fault before GetOpenApiError runs, and LastError is
                    ' set after it. Each method below keeps this order.
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetOpenapiAppSetting_Group", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Exceptions end here with only a log line, whether they come from the transport
                ' or from walking the model path. LastError and m_Fault are not updated.
                log("GetOpenapiAppSetting_Group", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads the panel top menu through the shared permanent-setting command. The RequestItem
        ''' value selects which section the device returns, and the reply is parsed into
        ''' PanelTopMenuList.
        ''' </summary>
        Public Function GetPanelTopMenu() As Boolean
            Dim request As String = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                                     "<OperatorInfo>" & _
                                                        "<AuthKey>{0}</AuthKey>" & _
                                                     "</OperatorInfo>" & _
                                                     "<RequestItem>PanelTopMenu</RequestItem>" & _
                                                  "</AppReqGetDevicePermanentSetting>", _
                                                  m_AuthKey)

            'Send Request
            Dim reqMethod As Integer = 0
            Dim timeOut As Integer = 0
            Try
                ' The same label is used for request and reply, so the two entries are told apart
                ' only by their order in the log.
                myLogger.XmlLog("GetPanelTopMenu", request)
                Dim response As String = m_Req.Request("AppReqGetDevicePermanentSetting", reqMethod, timeOut, request)
                myLogger.XmlLog("GetPanelTopMenu", response)
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    If Not CMessageUtility.SetPanelTopMenu(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList) Then
                        Return False
                    End If

                    log("GetPanelTopMenu", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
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
        ''' request Openapi Application Entry List
        ''' </summary>
        Public Function GetOpenapiApplicationEntryList() As Boolean
            Dim request As String = String.Format("<AppReqGetFunctionEntryInfo>" & _
                                                      "<OperatorInfo>" & _
                                                         "<AuthKey>{0}</AuthKey>" & _
                                                      "</OperatorInfo>" & _
                                                      "<SelectFunction>OpenapiApplication</SelectFunction>" & _
                                                  "</AppReqGetFunctionEntryInfo>", _
                                                  m_AuthKey)

            'Send Request
            Dim reqMethod As Integer = 0
            Dim timeOut As Integer = 0
            Try
                ' From here on, labels end in _In and _Out to separate request from reply.
                myLogger.XmlLog("GetOpenapiApplicationEntryList_In", request)
                Dim response As String = m_Req.Request("AppReqGetFunctionEntryInfo", reqMethod, timeOut, request)
                myLogger.XmlLog("GetOpenapiApplicationEntryList_Out", response)
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    If Not CMessageUtility.SetOpenapiApplicationEntryList(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiApplicationEntryList) Then
                        Return False
                    End If

                    log("GetOpenapiApplicationEntryList", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetOpenapiApplicationEntryList", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetOpenapiApplicationEntryList", False)
                Return False
            End Try
        End Function

#End Region 'Application

#Region "Getting Configuration"

#Region "Info"

        ''' <summary>
        ''' Reads storage details into AdminDeviceInfo.StorageInf rather than DeviceDataB02. The
        ''' BackUp and BackUpPassword elements are fixed text, not parameters.
        ''' </summary>
        Public Function GetStorageInf() As Boolean
            '機器に問い合わせするためのXMLを作成
            Dim request As String = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                                    "<OperatorInfo>" & _
                                                        "<AuthKey>{0}</AuthKey>" & _
                                                    "</OperatorInfo>" & _
                                                    "<RequestItem>Storage</RequestItem>" & _
                                                    "<BackUp>true</BackUp>" & _
                                                    "<BackUpPassword>BACKUP_PASSWORD_PLACEHOLDER</BackUpPassword>" & _
                                                "</AppReqGetDeviceInfoDetail>", m_AuthKey)

            'Send Request
            Dim reqMethod As Integer = 0
            Dim timeOut As Integer = 0
            Try
                myLogger.XmlLog("GetStorageInf_In", request)
                Dim response As String = m_Req.Request("AppReqGetDeviceInfoDetail", reqMethod, timeOut, request)
                myLogger.XmlLog("GetStorageInf_Out", response)
                m_Response = response

                ' This method tests for the negative case first. The outcome is the same as the
                ' nested form used in the other methods.
                If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    ' Logged under GetStorageSetting, not the method name.
                    log("GetStorageSetting", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                If Not CMessageUtility.SetStorageInf(response, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.StorageInf) Then
                    Return False
                End If

                log("GetStorageSetting", True)
                Return True
            Catch ex As Exception
                log("GetStorageSetting", False)
                Return False
            End Try
        End Function

#End Region 'Info

#Region "Address"

#Region "Copy"

        '^^^<2014/01/16 add start
        Public Function GetCopyConfiguration() As Boolean
            '機器に問い合わせするためのXMLを作成
            Dim request As String = String.Format("<AppReqGetCopyProgramConfiguration>" & _
                                                    "<OperatorInfo>" & _
                                                        "<AuthKey>{0}</AuthKey>" & _
                                                    "</OperatorInfo>" & _
                                                  "</AppReqGetCopyProgramConfiguration>", _
                                                  m_AuthKey)

            'Send Request
            Dim reqMethod As Integer = 0
            Dim timeOut As Integer = 0
            Try
                myLogger.XmlLog("GetCopyConfiguration_In", request)
                Dim response As String = m_Req.Request("AppReqGetCopyProgramConfiguration", reqMethod, timeOut, request)
                myLogger.XmlLog("GetCopyConfiguration_Out", response)
                m_Response = response

                If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetCopyConfiguration", False)
                    ' Copy configuration failures report GETCONFIG rather than GET_OPTION, so
                    ' callers can tell them apart.
                    LastError = ESDKLIBERROR.GETCONFIG
                    Return False
                End If

                ' The result goes to DeviceDataB02.Address.CopyConfiguration, outside the
                ' permanent-setting branch.
                If Not CMessageUtility.SetCopyConfiguration(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.CopyConfiguration) Then
                    Return False
                End If

                log("GetCopyConfiguration", True)
                Return True
            Catch ex As Exception
                log("GetCopyConfiguration", False)
                Return False
            End Try
        End Function
        '^^^<2014/01/16 add end

#End Region 'Copy

#End Region 'Address

#End Region 'Getting Configuration

#Region "Permanent Setting"

#Region "Alert"

        ''' <summary>
        ''' request Alert Setting
        ''' </summary>
        Public Function GetAlertSetting() As Boolean
            Dim request As String = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                                      "<OperatorInfo>" & _
                                                         "<AuthKey>{0}</AuthKey>" & _
                                                      "</OperatorInfo>" & _
                                                      "<RequestItem>Alert</RequestItem>" & _
                                                  "</AppReqGetDevicePermanentSetting>", _
                                                  m_AuthKey)

            'Send Request
            Dim reqMethod As Integer = 0
            Dim timeOut As Integer = 0
            Try
                myLogger.XmlLog("GetAlertSetting_In", request)
                Dim response As String = m_Req.Request("AppReqGetDevicePermanentSetting", reqMethod, timeOut, request)
                myLogger.XmlLog("GetAlertSetting_Out", response)
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    If Not CMessageUtility.SetAlertSetting(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Alert) Then
                        Return False
                    End If

                    log("GetAlertSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetAlertSetting", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetAlertSetting", False)
                Return False
            End Try
        End Function

#End Region 'Alert

#Region "Device Status"

        ''' <summary>
        ''' Uses the AppReqGetDeviceStatus2 command instead of the permanent-setting one. The result
        ''' is stored in AdminDeviceInfo.StatusInfo.
        ''' </summary>
        Public Function GetDeviceStatus() As Boolean
            Dim request As String = String.Format("<AppReqGetDeviceStatus2>" & _
                                                      "<OperatorInfo>" & _
                                                         "<AuthKey>{0}</AuthKey>" & _
                                                      "</OperatorInfo>" & _
                                                  "</AppReqGetDeviceStatus2>", _
                                                  m_AuthKey)

            'Send Request
            Dim reqMethod As Integer = 0
            Dim timeOut As Integer = 0
            Try
                myLogger.XmlLog("GetDeviceStatus_In", request)
                Dim response As String = m_Req.Request("AppReqGetDeviceStatus2", reqMethod, timeOut, request)
                myLogger.XmlLog("GetDeviceStatus_Out", response)
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    If Not CMessageUtility.SetDeviceStatus(response, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.StatusInfo) Then
                        Return False
                    End If

                    log("GetDeviceStatus", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetDeviceStatus", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetDeviceStatus", False)
                Return False
            End Try
        End Function

#End Region 'Device Status

#Region "System Setting"

        ''' <summary>
        ''' The System section of the permanent settings is parsed into SystemPermanentSetting.
        ''' </summary>
        Public Function GetSystemSetting() As Boolean
            Dim request As String = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                                      "<OperatorInfo>" & _
                                                         "<AuthKey>{0}</AuthKey>" & _
                                                      "</OperatorInfo>" & _
                                                      "<RequestItem>System</RequestItem>" & _
                                                  "</AppReqGetDevicePermanentSetting>", _
                                                  m_AuthKey)

            'Send Request
            Dim reqMethod As Integer = 0
            Dim timeOut As Integer = 0
            Try
                myLogger.XmlLog("GetSystemSetting_In", request)
                Dim response As String = m_Req.Request("AppReqGetDevicePermanentSetting", reqMethod, timeOut, request)
                myLogger.XmlLog("GetSystemSetting_Out", response)
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    If Not CMessageUtility.SetSystemSetting(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting) Then
                        Return False
                    End If

                    log("GetSystemSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetSystemSetting", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetSystemSetting", False)
                Return False
            End Try
        End Function

#End Region 'System Setting

#Region "Ubiquitous Print Setting"

        '^^^<2013/12/10 add start
        Public Function GetUbiquitousPrintSetting() As Boolean
            ' This method writes no log entry on success, on fault or on exception; only XmlLog
            ' records the exchange. LastError is still set when the device returns a fault.
            Dim request As String = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                                      "<OperatorInfo>" & _
                                                         "<AuthKey>{0}</AuthKey>" & _
                                                      "</OperatorInfo>" & _
                                                      "<RequestItem>UbiquitousPrint</RequestItem>" & _
                                                  "</AppReqGetDevicePermanentSetting>", _
                                                  m_AuthKey)

            'Send Request
            Dim reqMethod As Integer = 0
            Dim timeOut As Integer = 0
            Try
                myLogger.XmlLog("GetUbiquitousPrintSetting_In", request)
                Dim response As String = m_Req.Request("AppReqGetDevicePermanentSetting", reqMethod, timeOut, request)
                myLogger.XmlLog("GetUbiquitousPrintSetting_Out", response)
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    If Not CMessageUtility.SetUbiquitousPrintSetting(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.UbiquitousPrintSetting) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
        '^^^<2013/12/10 add end

#End Region

#Region "Enable Function Info"

        ''' <summary>
        ''' Enable Function Info
        ''' </summary>
        ''' <returns>True - Success, False - Failed</returns>
        Public Function GetEnableFunctionInfo() As Boolean
            ' An absent command counts as success. True is returned with EnableFunctionInfo left
            ' as it was, so callers cannot tell a skip from a fresh read. This check and the
            ' serial number lookup run before the Try, so a missing list or model object throws to
            ' the caller.
            If Not m_SupportApiList.Contains("AppReqGetEnableFunctionInfo") Then
                'Not support this API
                Return True
            End If

            'Create xml request data
            Dim devSerial As String = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.SerialNumber
            ' The serial number is read from the model at call time, so it is only current if
            ' DeviceGeneralInfo was filled earlier. It is inserted unescaped, like the AuthKey.
            Dim request As String = String.Format("<AppReqGetEnableFunctionInfo>" & _
                                                    "<OperatorInfo>" & _
                                                        "<AuthKey>{0}</AuthKey>" & _
                                                    "</OperatorInfo>" & _
                                                    "<DeviceSerialNumber>{1}</DeviceSerialNumber>" & _
                                                  "</AppReqGetEnableFunctionInfo>", _
                                                  m_AuthKey, _
                                                  devSerial)

            'Send Request
            Dim reqMethod As Integer = 0
            Dim timeOut As Integer = 0
            Try
                myLogger.XmlLog("GetEnableFunctionInfo_In", request)
                Dim response As String = m_Req.Request("AppReqGetEnableFunctionInfo", reqMethod, timeOut, request)
                myLogger.XmlLog("GetEnableFunctionInfo_Out", response)
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    If Not CMessageUtility.SetEnableFunctionInfo(response, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.EnableFunctionInfo) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' As in GetUbiquitousPrintSetting, exceptions here are not logged.
                Return False
            End Try
        End Function

#End Region 'Enable Function Info

#Region "Date Time Setting"

        ''' <summary>
        ''' get Datetime Setting
        ''' </summary>
        Public Function GetDateTimeSetting() As Boolean
            Dim request As String = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                                      "<OperatorInfo>" & _
                                                         "<AuthKey>{0}</AuthKey>" & _
                                                      "</OperatorInfo>" & _
                                                      "<RequestItem>DateTime</RequestItem>" & _
                                                  "</AppReqGetDevicePermanentSetting>", _
                                                  m_AuthKey)

            'Send Request
            Dim reqMethod As Integer = 0
            Dim timeOut As Integer = 0
            Try
                myLogger.XmlLog("GetDateTimeSetting_In", request)
                Dim response As String = m_Req.Request("AppReqGetDevicePermanentSetting", reqMethod, timeOut, request)
                myLogger.XmlLog("GetDateTimeSetting_Out", response)
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    If Not CMessageUtility.SetDateTimeSetting(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting) Then
                        Return False
                    End If

                    log("GetDateTimeSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetDateTimeSetting", False)
                    ' Date and time failures report GET_DATETIME.
                    LastError = ESDKLIBERROR.GET_DATETIME
                    Return False
                End If
                Return True

            Catch ex As Exception
                log("GetDateTimeSetting", False)
                Return False
            End Try

        End Function

#End Region 'Date Time Setting

#Region "Operation Level Setting"

        Public Function GetOperationLevelSetting() As Boolean
            Dim request As String = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                                      "<OperatorInfo>" & _
                                                         "<AuthKey>{0}</AuthKey>" & _
                                                      "</OperatorInfo>" & _
                                                      "<RequestItem>OperationLevel</RequestItem>" & _
                                                  "</AppReqGetDevicePermanentSetting>", _
                                                  m_AuthKey)

            'Send Request
            Dim reqMethod As Integer = 0
            Dim timeOut As Integer = 0
            Try
                myLogger.XmlLog("GetOperationLevelSetting_In", request)
                Dim response As String = m_Req.Request("AppReqGetDevicePermanentSetting", reqMethod, timeOut, request)
                myLogger.XmlLog("GetOperationLevelSetting_Out", response)
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    If Not CMessageUtility.SetOperationLevelSetting(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel) Then
                        Return False
                    End If

                    log("GetOperationLevelSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetOperationLevelSetting", False)
                    ' Operation level failures report GET_OPERATION_LEVEL.
                    LastError = ESDKLIBERROR.GET_OPERATION_LEVEL
                    Return False
                End If
                Return True

            Catch ex As Exception
                log("GetOperationLevelSetting", False)
                Return False
            End Try
        End Function

#End Region 'Operation Level Setting

#End Region 'Permanent Setting

#Region "Device Parts Status"

        ''' <summary>
        ''' Reads each part group in a fixed order and stops at the first failure. Groups after the
        ''' failing one are not requested and keep whatever the model held before. The success entry
        ''' is written once here, after every group has succeeded.
        ''' </summary>
        Public Function GetDevicePartsStatus() As Boolean
            If Not GetDevicePartsStatus_FeedTray() Then
                Return False
            End If

            If Not GetDevicePartsStatus_OutputTray() Then
                Return False
            End If

            If Not GetDevicePartsStatus_Toner() Then
                Return False
            End If

            If Not GetDevicePartsStatus_Adf() Then
                Return False
            End If

            If Not GetDevicePartsStatus_Platen() Then
                Return False
            End If

            If Not GetDevicePartsStatus_KeyDevice() Then
                Return False
            End If

            If Not GetDevicePartsStatus_Hdd() Then
                Return False
            End If

            If Not GetDevicePartsStatus_Rds() Then
                Return False
            End If

            log("GetDevicePartsStatus", True)

            Return True
        End Function

        ''' <summary>
        ''' Fills FeedTrayStatusList. Success is logged by GetDevicePartsStatus, not here. Failures
        ''' are logged under that aggregate tag, so the entry does not say which part failed.
        ''' </summary>
        Public Function GetDevicePartsStatus_FeedTray() As Boolean
            Dim request As String = String.Format("<AppReqGetDevicePartsStatus>" & _
                                                      "<OperatorInfo>" & _
                                                         "<AuthKey>{0}</AuthKey>" & _
                                                      "</OperatorInfo>" & _
                                                      "<RequestItem>FeedTray</RequestItem>" & _
                                                  "</AppReqGetDevicePartsStatus>", _
                                                  m_AuthKey)

            'Send Request
            Dim reqMethod As Integer = 0
            Dim timeOut As Integer = 0
            Try
                myLogger.XmlLog("GetDevicePartsStatus_FeedTray_In", request)
                Dim response As String = m_Req.Request("AppReqGetDevicePartsStatus", reqMethod, timeOut, request)
                myLogger.XmlLog("GetDevicePartsStatus_FeedTray_Out", response)
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    If Not CMessageUtility.SetDevicePartsStatus_FeedTray(response, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.FeedTrayStatusList) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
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

#End Region 'Device Parts Status

#End Region 'Communication With Device

#End Region 'Instance

#End Region 'Method

#Region "Enumulation"

#End Region 'Enumulation

    End Class 'CSdkSequence

End Namespace 'DRADEVIO.bt.psa.v4.SdkLibV611.ComSequence
