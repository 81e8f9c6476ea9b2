' Writes administrator settings to a device and reads some device detail and permanent settings
' back, each through one XML request and reply over m_Req. Write methods build the request body
' from m_targetDevice.DeviceData, add m_AuthKey and m_LockKey, and send it as a Set request. Read
' methods send only m_AuthKey and parse an acknowledged reply into DeviceDataB02. Every exchange
' logs the request and the reply, keeps the raw reply in m_Response, and on a non-acknowledged
' reply stores the fault in m_Fault and calls GetOpenApiError. A missing source section counts as
' nothing to write and returns True, and exceptions raised inside each method's Try block become
' False.
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV74.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV74

Namespace SdkLibV74.ComSequence

    Partial Public MustInherit Class CSdkSequence

        ''' <summary>
        ''' Compares the DeviceDataB02 and DeviceData panel top menu lists by position. For each
        ''' index present in both lists where the entries differ and the DeviceDataB02 entry's
        ''' SelectFunction is "OpenapiAppGroup", it blanks that entry and collects it. Only the
        ''' collected entries are sent, as the PanelTopMenu item. For example, if DeviceDataB02 has
        ''' 3 entries and DeviceData has 2, index 2 is never compared, so it is never cleared.
        ''' </summary>
        Public Function DeletePanelTopMenuList() As Boolean

            Dim appReq As String
            Dim response As String
            ' Both feature values stay 0 and are passed unchanged to m_Req.Request, as in every
            ' exchange in this file.
            Dim mopy_feature As Integer = 0
            Dim notify_feature As Integer = 0

            ' Devices for which IsSparrow_1_2_SFP_Device is true skip this step and count as
            ' success; WriteFaxSetting applies the same skip.
            If m_targetDevice.IsSparrow_1_2_SFP_Device() Then
                Return True
            End If

            Dim RestoreCPanelTopMenuList As New CPanelTopMenuList

            ' The loop indexes DeviceData's list. If that list were Nothing, the Count read inside
            ' the Try would throw and the method would return False rather than True.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList Is Nothing Then
                Return True
            End If

            Try

                ' The loop bound comes from DeviceDataB02's list. If that list is Nothing, the
                ' Count read throws inside the Try and the method returns False.
                For i As Integer = 0 To m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count - 1

                    Dim newOpenapiApp As CPanelTopMenu = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(i)

                    ' Indexes beyond the length of DeviceData's list are skipped, so extra
                    ' trailing DeviceDataB02 entries are never cleared.
                    If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count > i Then
                        ' Entries that CPanelTopMenu.Equals reports as equal to their DeviceData
                        ' counterpart are left out of the request.
                        If Not newOpenapiApp.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(i)) Then
                            If newOpenapiApp.SelectFunction.Equals("OpenapiAppGroup") Then
                                ' The collected entry is set to SelectFunction "None" with an
                                ' empty Application and OpenapiAppGroupId, and that cleared form
                                ' is what gets serialized for the device.
                                newOpenapiApp.SelectFunction = "None"
                                newOpenapiApp.Application = ""
                                newOpenapiApp.OpenapiAppGroupId = ""
                                RestoreCPanelTopMenuList.Add(newOpenapiApp)
                            End If
                        End If
                    End If

                Next

                ' If no entry qualified, no request is sent and the call counts as success.
                If RestoreCPanelTopMenuList.Count = 0 Then
                    Return True
                End If

                Dim appendix As String
                ' GetPermanentSettingPanelTopMenuList serializes only the collected entries, not
                ' the whole list, within m_MessageNamespace.
                appendix = CMessageUtility.GetPermanentSettingPanelTopMenuList(RestoreCPanelTopMenuList, m_MessageNamespace)
                ' The element order here is RequestItem, OperatorInfo with AuthKey, LockKey, then
                ' the serialized list. m_AuthKey and m_LockKey are joined in as they stand, so
                ' they must hold usable values before this call.
                appReq = "<AppReqSetDevicePermanentSetting>" & "<RequestItem>PanelTopMenu</RequestItem>" &
                    "<OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo>" & "<LockKey>" & m_LockKey & "</LockKey>" &
                    appendix & "</AppReqSetDevicePermanentSetting>"
                myLogger.XmlLog("WritePanelTopMenuList_In", appReq)
                response = m_Req.Request("AppReqSetDevicePermanentSetting", mopy_feature, notify_feature, appReq)
                myLogger.XmlLog("WritePanelTopMenuList_Out", response)
                ' The raw reply is kept in m_Response whether or not the device acknowledged it.
                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("DeletePanelTopMenuList", True)
                Else
                    ' m_Fault is assigned from this reply before GetOpenApiError runs.
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeletePanelTopMenuList", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("DeletePanelTopMenuList", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends DeviceData's DeviceGeneralInfo as the System item of an AppReqSetDeviceInfoDetail
        ''' request. A Nothing DeviceGeneralInfo means there is nothing to write, so the method
        ''' returns True without contacting the device.
        ''' </summary>
        Public Function WriteDeviceGeneralSetting() As Boolean
            Dim appReq As String
            Dim response As String
            Dim mopy_feature As Integer = 0
            Dim notify_feature As Integer = 0

            If m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo Is Nothing Then
                Return True
            End If

            Try
                Dim appendix As String
                ' The serialized general info becomes the body that follows the LockKey element.
                appendix = CMessageUtility.GetDeviceInfoDetailSystemMessage(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo, m_MessageNamespace)
                appReq = "<AppReqSetDeviceInfoDetail>" & "<RequestItem>System</RequestItem>" &
                    "<OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo>" & "<LockKey>" & m_LockKey & "</LockKey>" &
                    appendix & "</AppReqSetDeviceInfoDetail>"
                myLogger.XmlLog("WriteDeviceGeneralSetting_In", appReq)
                response = m_Req.Request("AppReqSetDeviceInfoDetail", mopy_feature, notify_feature, appReq)
                myLogger.XmlLog("WriteDeviceGeneralSetting_Out", response)
                m_Response = response
                ' Only an acknowledged reply returns True; otherwise the fault is recorded, a
                ' failure is logged and the method returns False.
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("WriteDeviceGeneralSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteDeviceGeneralSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("WriteDeviceGeneralSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends the whole DeviceData Scan section as the Scan item of a permanent setting request,
        ''' with no comparison against the values read back. A Nothing Scan section returns True
        ''' without a request.
        ''' </summary>
        Public Function WriteScanSetting() As Boolean
            Dim appReq As String
            Dim response As String
            Dim mopy_feature As Integer = 0
            Dim notify_feature As Integer = 0

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan Is Nothing Then
                Return True
            End If

            Try
                ' The builder receives only the DeviceData Scan section and the message namespace.
                Dim appendix As String = CMessageUtility.GetPermanentSettingScanMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, m_MessageNamespace)
                appReq = "<AppReqSetDevicePermanentSetting>" & "<RequestItem>Scan</RequestItem>" &
                    "<OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo>" & "<LockKey>" & m_LockKey & "</LockKey>" &
                    appendix & "</AppReqSetDevicePermanentSetting>"

                myLogger.XmlLog("WriteScanSetting_In", appReq)
                response = m_Req.Request("AppReqSetDevicePermanentSetting", mopy_feature, notify_feature, appReq)
                myLogger.XmlLog("WriteScanSetting_Out", response)
                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("WriteScanSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteScanSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("WriteScanSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Builds a Scan request from both DeviceData's and DeviceDataB02's Scan sections, so what
        ''' is sent depends on how the builder compares them. Only DeviceData's section is checked
        ''' for Nothing here; DeviceDataB02's is passed to the builder as it is.
        ''' </summary>
        Public Function WriteAbbrScanSetting() As Boolean
            Dim appReq As String
            Dim response As String
            Dim mopy_feature As Integer = 0
            Dim notify_feature As Integer = 0

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan Is Nothing Then
                Return True
            End If

            Try
                ' The first argument is the DeviceData Scan section and the second is the
                ' DeviceDataB02 one; keep this order when changing the call.
                Dim appendix As String = CMessageUtility.GetPermanentSettingAbbrScanMessage(
                    m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan,
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan,
                    m_MessageNamespace)

                ' An empty appendix from the builder means there is nothing to send, so the method
                ' returns True without any exchange. appReq is assigned only in the Else branch,
                ' and the request lines below are reached only through that branch.
                If appendix.Length = 0 Then
                    Return True
                Else
                    appReq = "<AppReqSetDevicePermanentSetting>" & "<RequestItem>Scan</RequestItem>" &
                    "<OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo>" & "<LockKey>" & m_LockKey & "</LockKey>" &
                    appendix & "</AppReqSetDevicePermanentSetting>"
                End If

                myLogger.XmlLog("WriteAbbrScanSetting_In", appReq)
                response = m_Req.Request("AppReqSetDevicePermanentSetting", mopy_feature, notify_feature, appReq)
                myLogger.XmlLog("WriteAbbrScanSetting_Out", response)
                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("WriteScanSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteScanSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("WriteScanSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends DeviceData's Fax section as the Fax item. The step is skipped, returning True, for
        ''' devices where IsSparrow_1_2_SFP_Device is true or when the Fax section is Nothing.
        ''' </summary>
        Public Function WriteFaxSetting() As Boolean
            Dim appReq As String
            Dim response As String
            Dim mopy_feature As Integer = 0
            Dim notify_feature As Integer = 0

            If m_targetDevice.IsSparrow_1_2_SFP_Device() Then
                Return True
            End If

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax Is Nothing Then
                Return True
            End If

            Try
                ' Unlike the other builders, this one also receives IsMonoMachine and the target
                ' device, so the serialized fax body can vary with the device.
                Dim appendix As String = CMessageUtility.GetPermanentSettingFaxMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax, m_MessageNamespace, m_targetDevice.IsMonoMachine, m_targetDevice)
                appReq = "<AppReqSetDevicePermanentSetting>" & "<RequestItem>Fax</RequestItem>" &
                    "<OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo>" & "<LockKey>" & m_LockKey & "</LockKey>" &
                    appendix & "</AppReqSetDevicePermanentSetting>"

                myLogger.XmlLog("WriteFaxSetting_In", appReq)
                response = m_Req.Request("AppReqSetDevicePermanentSetting", mopy_feature, notify_feature, appReq)
                myLogger.XmlLog("WriteFaxSetting_Out", response)
                m_Response = response
                ' An acknowledged reply logs success and returns True; anything else records the
                ' fault and returns False.
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("WriteFaxSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteFaxSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("WriteFaxSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends DeviceData's CommonPaperHandling section as the CommonPaperHandling item. A
        ''' Nothing section returns True with no request.
        ''' </summary>
        Public Function WriteCommonPaperHandlingSetting() As Boolean
            Dim appReq As String
            Dim response As String
            Dim mopy_feature As Integer = 0
            Dim notify_feature As Integer = 0

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.CommonPaperHandling Is Nothing Then
                Return True
            End If

            Try
                ' Serializes the whole CommonPaperHandling section within m_MessageNamespace.
                Dim appendix As String = CMessageUtility.GetPermanentSettingCommonPaperHandlingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.CommonPaperHandling, m_MessageNamespace)
                appReq = "<AppReqSetDevicePermanentSetting>" & "<RequestItem>CommonPaperHandling</RequestItem>" &
                    "<OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo>" & "<LockKey>" & m_LockKey & "</LockKey>" &
                    appendix & "</AppReqSetDevicePermanentSetting>"

                myLogger.XmlLog("WriteCommonPaperHandlingSetting_In", appReq)
                response = m_Req.Request("AppReqSetDevicePermanentSetting", mopy_feature, notify_feature, appReq)
                myLogger.XmlLog("WriteCommonPaperHandlingSetting_Out", response)
                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("WriteCommonPaperHandlingSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteCommonPaperHandlingSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("WriteCommonPaperHandlingSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends DeviceData's Power section as the Power item. A Nothing section returns True
        ''' without contacting the device.
        ''' </summary>
        Public Function WritePowerSetting() As Boolean
            Dim appReq As String
            Dim response As String
            Dim mopy_feature As Integer = 0
            Dim notify_feature As Integer = 0

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power Is Nothing Then
                Return True
            End If

            Try
                ' The target device is passed to the builder along with the section, so the
                ' serialized power body can vary with the device.
                Dim appendix As String = CMessageUtility.GetPermanentSettingPowerMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power, m_MessageNamespace, m_targetDevice)

                appReq = "<AppReqSetDevicePermanentSetting>" & "<RequestItem>Power</RequestItem>" &
                    "<OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo>" & "<LockKey>" & m_LockKey & "</LockKey>" &
                    appendix & "</AppReqSetDevicePermanentSetting>"

                myLogger.XmlLog("WritePowerSetting_In", appReq)
                response = m_Req.Request("AppReqSetDevicePermanentSetting", mopy_feature, notify_feature, appReq)
                myLogger.XmlLog("WritePowerSetting_Out", response)
                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("WritePowerSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("WritePowerSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("WritePowerSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Requests the Version item of the device detail info, with no LockKey, and parses an
        ''' acknowledged reply into DeviceDataB02's DeviceGeneralInfo. A parse that returns False
        ''' also makes this method return False. This read method writes no success or failure log
        ''' entries.
        ''' </summary>
        Public Function GetDeviceInfoDetail_FwVersion() As Boolean
            Dim response As String

            'Version情報取得
            Dim appReq As String = "<AppReqGetDeviceInfoDetail>" &
            "<RequestItem>Version</RequestItem>" &
            "<OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo>" &
            "</AppReqGetDeviceInfoDetail>"

            Dim mopy_feature As Integer = 0
            Dim notify_feature As Integer = 0

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_FwVersion_In", appReq)
                response = m_Req.Request("AppReqGetDeviceInfoDetail", mopy_feature, notify_feature, appReq)
                myLogger.XmlLog("GetDeviceInfoDetail_FwVersion_Out", response)
                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' If SetFwVersion reports failure, the method returns before m_ProductName is
                    ' touched, so the earlier product name stays in place.
                    If Not CMessageUtility.SetFwVersion(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo) Then
                        Return False
                    End If
                    ' m_ProductName is copied from the same DeviceGeneralInfo object that
                    ' SetFwVersion just filled.
                    m_ProductName = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.ProductName
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Exceptions return False without a log entry, unlike the write methods.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Requests the Sensor item and hands an acknowledged reply to SetSensorColorSpace, which
        ''' fills DeviceDataB02's DeviceDetailInfo. That call's outcome is not checked, so any
        ''' acknowledged reply returns True.
        ''' </summary>
        Public Function GetDeviceInfoDetail_Sensor() As Boolean
            Dim response As String

            Dim appReq As String = "<AppReqGetDeviceInfoDetail>" &
            "<RequestItem>Sensor</RequestItem>" &
            "<OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo>" &
            "</AppReqGetDeviceInfoDetail>"

            Dim mopy_feature As Integer = 0
            Dim notify_feature As Integer = 0

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_Sensor_In", appReq)
                response = m_Req.Request("AppReqGetDeviceInfoDetail", mopy_feature, notify_feature, appReq)
                myLogger.XmlLog("GetDeviceInfoDetail_Sensor_Out", response)
                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    CMessageUtility.SetSensorColorSpace(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Requests the WebDav item and passes an acknowledged reply to SetWebDavSettingEnable,
        ''' which fills DeviceDataB02's NetworkSetting. Any acknowledged reply returns True.
        ''' </summary>
        Public Function GetDeviceInfoDetail_WebDav() As Boolean
            Dim response As String

            Dim appReq As String = "<AppReqGetDeviceInfoDetail>" &
            "<RequestItem>WebDav</RequestItem>" &
            "<OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo>" &
            "</AppReqGetDeviceInfoDetail>"

            Dim mopy_feature As Integer = 0
            Dim notify_feature As Integer = 0

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_WebDav_In", appReq)
                response = m_Req.Request("AppReqGetDeviceInfoDetail", mopy_feature, notify_feature, appReq)
                myLogger.XmlLog("GetDeviceInfoDetail_WebDav_Out", response)
                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    CMessageUtility.SetWebDavSettingEnable(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads the Admin permanent setting into DeviceDataB02's Admin section. In this request,
        ''' OperatorInfo comes before RequestItem and there is no LockKey.
        ''' </summary>
        Public Function GetAdminPermanentSetting() As Boolean
            Dim response As String
            Dim appReq As String = "<AppReqGetDevicePermanentSetting>" & "<OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo>" & "<RequestItem>Admin</RequestItem></AppReqGetDevicePermanentSetting>"
            Dim mopy_feature As Integer = 0
            Dim notify_feature As Integer = 0

            Try
                myLogger.XmlLog("GetAdminPermanentSetting_In", appReq)
                response = m_Req.Request("AppReqGetDevicePermanentSetting", mopy_feature, notify_feature, appReq)
                myLogger.XmlLog("GetAdminPermanentSetting_Out", response)
                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' A parse failure returns False with no log entry and no LastError change;
                    ' only the non-acknowledged branch sets GETCONFIG.
                    If Not CMessageUtility.SetAdminPermanentSetting(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Admin) Then
                        Return False
                    End If
                    log("GetAdminPermanentSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetAdminPermanentSetting", False)
                    ' This is assigned after GetOpenApiError runs, so GETCONFIG is the value left
                    ' in LastError when this branch returns.
                    LastError = ESDKLIBERROR.GETCONFIG
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetAdminPermanentSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads the Security permanent setting into DeviceDataB02's Security section. It returns
        ''' False on a non-acknowledged reply, on a parse failure or on an exception.
        ''' </summary>
        Public Function GetDevicePermanentSetting_Security() As Boolean
            Dim response As String
            Dim appReq As String = "<AppReqGetDevicePermanentSetting>" & "<OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo>" & "<RequestItem>Security</RequestItem></AppReqGetDevicePermanentSetting>"
            Dim mopy_feature As Integer = 0
            Dim notify_feature As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Security_In", appReq)
                response = m_Req.Request("AppReqGetDevicePermanentSetting", mopy_feature, notify_feature, appReq)
                myLogger.XmlLog("GetDevicePermanentSetting_Security_Out", response)
                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    If Not CMessageUtility.SetSecuritySetting(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads the ReferLicence setting when IsSupportReferLicence allows it; otherwise it
        ''' returns True without a request. On an acknowledged reply it rebuilds DeviceDataB02's
        ''' ReferLicenceSetting from the reply. A non-acknowledged reply is recorded but still leads
        ''' to True.
        ''' </summary>
        Public Function GetDevicePermanentSetting_ReferLicence() As Boolean
            Dim response As String
            If Not Me.IsSupportReferLicence() Then
                Return True
            End If
            Dim appReq As String = "<AppReqGetDevicePermanentSetting>" & "<OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo>" & "<RequestItem>ReferLicence</RequestItem></AppReqGetDevicePermanentSetting>"
            Dim mopy_feature As Integer = 0
            Dim notify_feature As Integer = 0
            Dim m_result As Integer
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_ReferLicence_In", appReq)
                response = m_Req.Request("AppReqGetDevicePermanentSetting", mopy_feature, notify_feature, appReq)
                myLogger.XmlLog("GetDevicePermanentSetting_ReferLicence_Out", response)
                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' The setting is replaced by a new CReferLicenceSetting before parsing, so no
                    ' group entries from an earlier read remain alongside the new ones.
                    Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Nothing
                    Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = New CReferLicenceSetting
                    m_result = CMessageUtility.SetReferLicenceSetting(response, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting)
                Else
                    ' Reading the fault is wrapped in its own Try. If GetFault or GetOpenApiError
                    ' throws, LastError is set to GET_REFERLICENCESETTING and the method goes on
                    ' to return True.
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        'no fault
                        LastError = ESDKLIBERROR.GET_REFERLICENCESETTING
                    End Try
                End If
                ' Reached after both acknowledged and non-acknowledged replies; only an exception
                ' outside the inner Try returns False.
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Writes DeviceData's ReferLicenceSetting when IsSupportReferLicence allows it. The
        ''' setting or its ReferLicenceGroupList being Nothing, or the list being empty, counts as
        ''' nothing to write and returns True before any request.
        ''' </summary>
        Public Function WriteDevicePermanentSetting_ReferLicence() As Boolean
            Dim appReq As String
            Dim response As String
            Dim mopy_feature As Integer = 0
            Dim notify_feature As Integer = 0

            If Not Me.IsSupportReferLicence() Then
                Return True
            End If
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting Is Nothing Then
                Return True
            End If
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList Is Nothing Then
                Return True
            End If
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList.Count = 0 Then
                Return True
            End If
            Try
                ' The whole setting, including every group in ReferLicenceGroupList, is serialized
                ' here.
                Dim appendix As String = CMessageUtility.GetReferLicenceSettingMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting, m_MessageNamespace)
                ' In this request, RequestItem comes after OperatorInfo and LockKey instead of
                ' first.
                appReq = "<AppReqSetDevicePermanentSetting>" & "<OperatorInfo><AuthKey>" & m_AuthKey & "</AuthKey></OperatorInfo>" & "<LockKey>" & m_LockKey & "</LockKey>" &
                    "<RequestItem>ReferLicence</RequestItem>" & appendix & "</AppReqSetDevicePermanentSetting>"
                myLogger.XmlLog("WriteDevicePermanentSetting_ReferLicence_In", appReq)
                response = m_Req.Request("AppReqSetDevicePermanentSetting", mopy_feature, notify_feature, appReq)
                myLogger.XmlLog("WriteDevicePermanentSetting_ReferLicence_Out", response)
                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' Log entries for this method use the tag WriteReferLicenceSetting.
                    log("WriteReferLicenceSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteReferLicenceSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("WriteReferLicenceSetting", False)
                Return False
            End Try
        End Function
    End Class

End Namespace
