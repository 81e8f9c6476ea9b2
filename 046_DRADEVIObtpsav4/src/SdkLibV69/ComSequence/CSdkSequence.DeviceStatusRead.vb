' Reads configuration and status data from the device through XML application requests and stores
' the parsed results in the target device model held in m_targetDevice. Each single-request method
' builds its XML with the operator auth key, logs it, sends it through m_Req.Request and logs the
' reply, which it also keeps in m_Response. An acknowledged reply goes to a CMessageUtility parser
' that fills one branch of the device model. Any other reply has its fault stored in m_Fault,
' GetOpenApiError is called and a LastError code is set. The single-request methods catch
' exceptions and return False, and GetDevicePartsStatus chains several part-status reads in a
' fixed order.
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Logger
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.SDKBaseLibrary
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.Utility
Imports System.Management

Namespace SdkLibV69.ComSequence
    Partial Public MustInherit Class CSdkSequence
#Region "Variable "
#End Region

#Region "Method "
        ''' <summary>
        ''' Fetches the group-affiliation application list into the panel's GroupAffiliationAppList.
        ''' Its log calls use the label GetOpenapiAppSetting_Group rather than the method name, so
        ''' search the log by that label.
        ''' </summary>
        Public Function GetOpenapiAppGroupAffiliation() As Boolean
            ' The root element name of this XML matches the request name passed to Request below;
            ' if either is changed, the other must change with it.
            Dim req As String = String.Format("<AppReqGetOpenapiAppGroupAffiliation><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetOpenapiAppGroupAffiliation>", m_AuthKey)
            Dim taskID As Integer = 0
            Dim itemID As Integer = 0
            Dim res As String

            Try
                ' The outgoing XML, including the auth key, is written to the XML log under this
                ' label before the request is sent.
                myLogger.XmlLog("GetOpenapiAppGroupAffiliation", req)

                ' The reply string returned here is the only input to every later step, both the
                ' acknowledgement check and the parser.
                res = m_Req.Request("AppReqGetOpenapiAppGroupAffiliation", taskID, itemID, req)

                myLogger.XmlLog("GetOpenapiAppGroupAffiliation", res)
                ' Each read overwrites m_Response, so after a chain of reads it holds only the
                ' most recent raw reply.
                m_Response = res

                ' IsAck chooses the branch: an acknowledged reply is parsed, and any other reply
                ' is handled as a device fault.
                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    ' If the parser returns False, the method returns False with no log call and
                    ' without touching m_Fault or LastError, so those still hold values from
                    ' earlier calls.
                    If CMessageUtility.SetGroupAffiliationAppList(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList) = False Then
                        Return False
                    End If

                    log("GetOpenapiAppSetting_Group", True)
                Else
                    ' The fault from the reply is kept in m_Fault, so callers can inspect it after
                    ' False is returned.
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetOpenapiAppSetting_Group", False)
                    ' Most reads in this file set GET_OPTION on a fault. GetCopyConfiguration,
                    ' GetDateTimeSetting and GetOperationLevelSetting each set a code of their
                    ' own.
                    LastError = ESDKLIBERROR.GET_OPTION

                    Return False
                End If

                ' True is reached only when the reply was acknowledged and the parser accepted it.
                Return True
            Catch ex As Exception
                log("GetOpenapiAppSetting_Group", False)

                Return False
            End Try
        End Function


        ''' <summary>
        ''' get topmenu list
        ''' </summary>
        ''' <returns>result</returns>
        Public Function GetPanelTopMenu() As Boolean
            ' Uses the generic permanent-setting request with RequestItem PanelTopMenu. Several
            ' methods below send the same request name and differ only in RequestItem, the parser
            ' and the target field.
            Dim req As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>PanelTopMenu</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim taskID As Integer = 0
            Dim itemID As Integer = 0
            Dim res As String

            Try
                myLogger.XmlLog("GetPanelTopMenu", req)

                res = m_Req.Request("AppReqGetDevicePermanentSetting", taskID, itemID, req)

                myLogger.XmlLog("GetPanelTopMenu", res)
                m_Response = res

                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    ' Parsed menu entries go into PanelTopMenuList under the panel permanent
                    ' settings.
                    If CMessageUtility.SetPanelTopMenu(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList) = False Then
                        Return False
                    End If

                    log("GetPanelTopMenu", True)
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetPanelTopMenu", False)
                    LastError = ESDKLIBERROR.GET_OPTION

                    Return False
                End If

                Return True
            Catch ex As Exception
                ' An exception produces the same failure log entry as a fault reply, but LastError
                ' is not set.
                log("GetPanelTopMenu", False)

                Return False
            End Try
        End Function

        ''' <summary>
        ''' Requests the function entry info filtered to OpenapiApplication and fills
        ''' OpenapiApplicationEntryList. From this method on, the XML log labels carry _In and _Out
        ''' suffixes to separate request from reply.
        ''' </summary>
        Public Function GetOpenapiApplicationEntryList() As Boolean
            Dim req As String = String.Format("<AppReqGetFunctionEntryInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><SelectFunction>OpenapiApplication</SelectFunction></AppReqGetFunctionEntryInfo>", m_AuthKey)
            Dim taskID As Integer = 0
            Dim itemID As Integer = 0
            Dim res As String

            Try
                myLogger.XmlLog("GetOpenapiApplicationEntryList_In", req)

                res = m_Req.Request("AppReqGetFunctionEntryInfo", taskID, itemID, req)

                myLogger.XmlLog("GetOpenapiApplicationEntryList_Out", res)
                m_Response = res

                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    ' The parser writes into the panel's OpenapiApplicationEntryList, next to the
                    ' lists filled by the two methods above.
                    If CMessageUtility.SetOpenapiApplicationEntryList(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiApplicationEntryList) = False Then
                        Return False
                    End If

                    log("GetOpenapiApplicationEntryList", True)
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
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

        ''' <summary>
        ''' Reads storage details into AdminDeviceInfo.StorageInf, which lies outside the
        ''' DeviceDataB02 tree used by most reads here. Its log calls use the label
        ''' GetStorageSetting.
        ''' </summary>
        Public Function GetStorageInf() As Boolean
            ' Besides RequestItem Storage, the request sets BackUp to true and sends the
            ' BackUpPassword text fixed in this format string, not a value taken from any field.
            Dim req As String = String.Format("<AppReqGetDeviceInfoDetail><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Storage</RequestItem><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim taskID As Integer = 0
            Dim itemID As Integer = 0
            Dim res As String

            Try
                myLogger.XmlLog("GetStorageInf_In", req)

                res = m_Req.Request("AppReqGetDeviceInfoDetail", taskID, itemID, req)

                myLogger.XmlLog("GetStorageInf_Out", res)
                m_Response = res

                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    If CMessageUtility.SetStorageInf(res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.StorageInf) = False Then
                        Return False
                    End If

                    log("GetStorageSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetStorageSetting", False)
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
        ''' Stores the copy program configuration under DeviceDataB02.Address rather than under the
        ''' permanent settings.
        ''' </summary>
        Public Function GetCopyConfiguration() As Boolean
            Dim req As String = String.Format("<AppReqGetCopyProgramConfiguration><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetCopyProgramConfiguration>", m_AuthKey)
            Dim taskID As Integer = 0
            Dim itemID As Integer = 0
            Dim res As String

            Try
                myLogger.XmlLog("GetCopyConfiguration_In", req)

                res = m_Req.Request("AppReqGetCopyProgramConfiguration", taskID, itemID, req)

                myLogger.XmlLog("GetCopyConfiguration_Out", res)
                m_Response = res

                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    If CMessageUtility.SetCopyConfiguration(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.CopyConfiguration) = False Then
                        Return False
                    End If

                    log("GetCopyConfiguration", True)
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetCopyConfiguration", False)
                    ' A fault here sets GETCONFIG instead of GET_OPTION, so a caller checking
                    ' LastError can tell a failed copy-configuration read from the other reads.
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
        ''' Permanent-setting request with RequestItem Alert. The parsed result goes into
        ''' PermanentSetting.Alert.
        ''' </summary>
        Public Function GetAlertSetting() As Boolean
            Dim req As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Alert</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim taskID As Integer = 0
            Dim itemID As Integer = 0
            Dim res As String

            Try
                myLogger.XmlLog("GetAlertSetting_In", req)

                res = m_Req.Request("AppReqGetDevicePermanentSetting", taskID, itemID, req)

                myLogger.XmlLog("GetAlertSetting_Out", res)
                m_Response = res

                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    If CMessageUtility.SetAlertSetting(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Alert) = False Then
                        Return False
                    End If

                    log("GetAlertSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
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

        ''' <summary>
        ''' Sends AppReqGetDeviceStatus2 with no RequestItem and writes the parsed status into
        ''' AdminDeviceInfo.StatusInfo.
        ''' </summary>
        Public Function GetDeviceStatus() As Boolean
            Dim req As String = String.Format("<AppReqGetDeviceStatus2><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceStatus2>", m_AuthKey)
            Dim taskID As Integer = 0
            Dim itemID As Integer = 0
            Dim res As String

            Try
                myLogger.XmlLog("GetDeviceStatus_In", req)

                res = m_Req.Request("AppReqGetDeviceStatus2", taskID, itemID, req)

                myLogger.XmlLog("GetDeviceStatus_Out", res)
                m_Response = res

                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    ' Because the result goes to StatusInfo, a repeated call overwrites that field
                    ' with whatever the parser stores from the new reply.
                    If CMessageUtility.SetDeviceStatus(res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.StatusInfo) = False Then
                        Return False
                    End If

                    log("GetDeviceStatus", True)
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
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

        ''' <summary>
        ''' Permanent-setting request with RequestItem System. The parsed values go into
        ''' SystemPermanentSetting.
        ''' </summary>
        Public Function GetSystemSetting() As Boolean
            Dim req As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>System</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim taskID As Integer = 0
            Dim itemID As Integer = 0
            Dim res As String

            Try
                myLogger.XmlLog("GetSystemSetting_In", req)

                res = m_Req.Request("AppReqGetDevicePermanentSetting", taskID, itemID, req)

                myLogger.XmlLog("GetSystemSetting_Out", res)
                m_Response = res

                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    If CMessageUtility.SetSystemSetting(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting) = False Then
                        Return False
                    End If

                    log("GetSystemSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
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

        ''' <summary>
        ''' Follows the same flow as the other permanent-setting reads, with RequestItem
        ''' UbiquitousPrint. It calls log on no path, so its outcome shows only in the XML log
        ''' entries and the return value.
        ''' </summary>
        Public Function GetUbiquitousPrintSetting() As Boolean
            Dim req As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>UbiquitousPrint</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim taskID As Integer = 0
            Dim itemID As Integer = 0
            Dim res As String

            Try
                myLogger.XmlLog("GetUbiquitousPrintSetting_In", req)

                res = m_Req.Request("AppReqGetDevicePermanentSetting", taskID, itemID, req)

                myLogger.XmlLog("GetUbiquitousPrintSetting_Out", res)
                m_Response = res

                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    ' Parsed values go into PermanentSetting.UbiquitousPrintSetting.
                    If CMessageUtility.SetUbiquitousPrintSetting(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.UbiquitousPrintSetting) = False Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    LastError = ESDKLIBERROR.GET_OPTION

                    Return False
                End If

                Return True
            Catch ex As Exception
                ' An exception returns False with no log entry and with LastError unchanged.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads enabled-function information for the device identified by its serial number, and
        ''' stores it in AdminDeviceInfo.EnableFunctionInfo.
        ''' </summary>
        Public Function GetEnableFunctionInfo() As Boolean
            Dim req As String
            Dim taskID As Integer = 0
            Dim itemID As Integer = 0
            Dim res As String

            ' When the device's supported-API list lacks this request, the method returns True at
            ' once. No request is sent, and EnableFunctionInfo is not touched.
            If m_SupportApiList.Contains("AppReqGetEnableFunctionInfo") = False Then
                Return True
            End If

            ' The serial number is read from the device model. Whatever fills
            ' DeviceGeneralInfo.SerialNumber must run before this. This line is outside the Try,
            ' so a Nothing anywhere in the property chain raises an exception to the caller
            ' instead of returning False.
            Dim serialNumber As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.SerialNumber

            ' Unlike the other requests, this one has two format arguments: {0} is the auth key
            ' and {1} is the serial number.
            req = String.Format("<AppReqGetEnableFunctionInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><DeviceSerialNumber>{1}</DeviceSerialNumber></AppReqGetEnableFunctionInfo>", m_AuthKey, serialNumber)
            Try
                myLogger.XmlLog("GetEnableFunctionInfo_In", req)

                res = m_Req.Request("AppReqGetEnableFunctionInfo", taskID, itemID, req)

                myLogger.XmlLog("GetEnableFunctionInfo_Out", res)
                m_Response = res

                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    If CMessageUtility.SetEnableFunctionInfo(res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.EnableFunctionInfo) = False Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    LastError = ESDKLIBERROR.GET_OPTION

                    Return False
                End If

                Return True
            Catch ex As Exception
                ' As with GetUbiquitousPrintSetting, neither this path nor the fault path calls
                ' log.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Permanent-setting request with RequestItem DateTime, parsed into DateTimeSetting. A
        ''' fault sets GET_DATETIME.
        ''' </summary>
        Public Function GetDateTimeSetting() As Boolean
            Dim req As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>DateTime</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim taskID As Integer = 0
            Dim itemID As Integer = 0
            Dim res As String

            Try
                myLogger.XmlLog("GetDateTimeSetting_In", req)

                res = m_Req.Request("AppReqGetDevicePermanentSetting", taskID, itemID, req)

                myLogger.XmlLog("GetDateTimeSetting_Out", res)
                m_Response = res

                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    If CMessageUtility.SetDateTimeSetting(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting) = False Then
                        Return False
                    End If

                    log("GetDateTimeSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetDateTimeSetting", False)
                    ' This is the only fault branch in the file with no blank line before its
                    ' return. Its behavior matches the others: the fault is stored,
                    ' GetOpenApiError runs, and False is returned.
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
        ''' Permanent-setting request with RequestItem OperationLevel. The parsed value goes into
        ''' PermanentSetting.OperationLevel.
        ''' </summary>
        Public Function GetOperationLevelSetting() As Boolean
            Dim req As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>OperationLevel</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim taskID As Integer = 0
            Dim itemID As Integer = 0
            Dim res As String

            Try
                myLogger.XmlLog("GetOperationLevelSetting_In", req)

                res = m_Req.Request("AppReqGetDevicePermanentSetting", taskID, itemID, req)

                myLogger.XmlLog("GetOperationLevelSetting_Out", res)
                m_Response = res

                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    If CMessageUtility.SetOperationLevelSetting(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel) = False Then
                        Return False
                    End If

                    log("GetOperationLevelSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetOperationLevelSetting", False)
                    ' A fault sets GET_OPERATION_LEVEL, which is specific to this read.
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
        ''' Runs the part-status reads in this order: FeedTray, OutputTray, Toner, Adf, Platen,
        ''' KeyDevice, Hdd and Rds. It stops at the first one that returns False, so the parts after
        ''' it are not read and keep whatever values they held before. It has no Try, so an
        ''' exception raised by a called method reaches the caller.
        ''' </summary>
        Public Function GetDevicePartsStatus() As Boolean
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

            ' The success entry is written once, and only after all eight reads have returned
            ' True.
            log("GetDevicePartsStatus", True)

            Return True
        End Function

        ''' <summary>
        ''' Reads feed-tray status into DevicePartStatus.FeedTrayStatusList. It writes no success
        ''' log entry and leaves that to GetDevicePartsStatus.
        ''' </summary>
        Public Function GetDevicePartsStatus_FeedTray() As Boolean
            Dim req As String = String.Format("<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>FeedTray</RequestItem></AppReqGetDevicePartsStatus>", m_AuthKey)
            Dim taskID As Integer = 0
            Dim itemID As Integer = 0
            Dim res As String

            Try
                myLogger.XmlLog("GetDevicePartsStatus_FeedTray_In", req)

                res = m_Req.Request("AppReqGetDevicePartsStatus", taskID, itemID, req)

                myLogger.XmlLog("GetDevicePartsStatus_FeedTray_Out", res)
                m_Response = res

                If CMessageUtility.IsAck(res, m_MessageNamespace) = True Then
                    ' If the parser returns False, the method returns False with no log call, and
                    ' GetDevicePartsStatus then stops before reading OutputTray.
                    If CMessageUtility.SetDevicePartsStatus_FeedTray(res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.FeedTrayStatusList) = False Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    ' Failures are logged under the parent label GetDevicePartsStatus, so the log
                    ' does not show which part's read failed.
                    log("GetDevicePartsStatus", False)
                    LastError = ESDKLIBERROR.GET_OPTION

                    Return False
                End If

                Return True
            Catch ex As Exception
                ' An exception is logged under the same parent label, and LastError is not set.
                log("GetDevicePartsStatus", False)

                Return False
            End Try
        End Function


#End Region

    End Class


End Namespace
