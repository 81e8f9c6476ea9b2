' Sends settings and panel-application changes from the target device model to the device as XML
' requests, and reads back the device's system detail info. Each method takes one section of
' m_targetDevice.DeviceData (the info read instead fills DeviceDataB02) and turns it into an XML
' body through CMessageUtility. It wraps the body with m_AuthKey and, for writes, m_LockKey, logs
' request and reply with myLogger.XmlLog, and sends it through m_Req.Request. Every method stores
' the raw reply in m_Response; a non-ack reply sets m_Fault, calls GetOpenApiError and returns
' False, as does any exception caught inside the Try. A section that is Nothing means nothing to
' send and returns True without a request, while the top-menu pair compares DeviceData with
' DeviceDataB02 by position and sends only differing entries.
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV613.RequestLog

Namespace SdkLibV613.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region "GetDeviceInfoDetail(System)"

        ''' <summary>
        ''' Reads the device's system detail info to fill the product name, using only m_AuthKey
        ''' with no LockKey. It returns True only when the reply is an ack and SetProductName
        ''' succeeds. A failed SetProductName returns False without setting m_Fault, and unlike the
        ''' write methods nothing here calls log().
        ''' </summary>
        Public Function GetDeviceInfoDetail_System() As Boolean

            'Create Message
            Dim sbMessage As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>System</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

            Dim sResponse As String
            ' requestID and fragmentNo start at zero for a single request, and every method in
            ' this file passes them the same way.
            Dim requestID As Integer = 0
            Dim fragmentNo As Integer = 0
            'Send Message

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_System_In", sbMessage)
                ' The first argument repeats the root element name of sbMessage, the same pairing
                ' every request in this file uses.
                sResponse = m_Req.Request("AppReqGetDeviceInfoDetail", requestID, fragmentNo, sbMessage)
                myLogger.XmlLog("GetDeviceInfoDetail_System_Out", sResponse)

                ' The raw reply is kept before any parsing, so it stays available to callers even
                ' when the method returns False.
                m_Response = sResponse

                If CMessageUtility.IsAck(sResponse, m_MessageNamespace) = True Then

                    ' SetProductName writes into DeviceDataB02's DeviceGeneralInfo, not
                    ' DeviceData. DeviceDataB02 is the copy the top-menu methods below compare
                    ' DeviceData against. m_ProductName is copied only after that parse succeeds.
                    If CMessageUtility.SetProductName(sResponse, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo) = True Then
                        m_ProductName = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.ProductName
                    Else
                        Return False
                    End If

                Else

                    'respose fault
                    m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                    ' m_Fault is assigned first, so GetOpenApiError runs with this reply's fault
                    ' in place; every fault branch in the file keeps this order.
                    GetOpenApiError()
                    Return False
                End If

            Catch expt As Exception

                ' Any exception from logging, the request or parsing ends here as False. m_Fault
                ' is not assigned on this path, so it may still hold an earlier fault.
                Return False
            End Try

            Return True

        End Function

#End Region

#Region "WriteAdminPermanentSetting"

        ''' <summary>
        ''' Writes the Admin permanent block. The chain down to PermanentSetting is dereferenced
        ''' outside the Try, so it must exist; only a Nothing Admin section returns True quietly.
        ''' </summary>
        Public Function WriteAdminPermanentSetting() As Boolean

            Dim requestID As Integer = 0
            Dim fragmentNo As Integer = 0

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Admin Is Nothing Then
                Return True
            End If

            Dim TmpMessageString As String
            Dim sbMessage As String

            Try

                ' The Admin builder also receives the S/MIME IsCondition flag from the network
                ' settings, so the Admin body can depend on that setting. A Nothing NetworkSetting
                ' or Smime throws here and becomes False.
                TmpMessageString = CMessageUtility.GetPermanentSettingAdminMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Admin, m_MessageNamespace, Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Smime.IsCondition)

                ' The builder's body is inserted verbatim after LockKey by String.Format, with no
                ' escaping, so it must already be finished XML.
                sbMessage = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Admin</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, TmpMessageString)

                myLogger.XmlLog("WriteAdminPermanentSetting_In", sbMessage)
                Dim response As String = m_Req.Request("AppReqSetDevicePermanentSetting", requestID, fragmentNo, sbMessage)

                myLogger.XmlLog("WriteAdminPermanentSetting_Out", response)
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    ' log() records the outcome under the method name; success is logged only
                    ' after an ack.
                    log("WriteAdminPermanentSetting", True)
                Else
                    'respose fault
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteAdminPermanentSetting", False)
                    Return False
                End If

            Catch e As Exception
                log("WriteAdminPermanentSetting", False)
                Return False
            End Try

            Return True

        End Function
#End Region

#Region "WriteSystemPermanentSetting"

        ''' <summary>
        ''' Send "AppReqSetDevicePermanentSetting(System)" method
        ''' </summary>
        ''' <returns>Is the result of a "AppReqSetDevicePermanentSetting(System)" success?</returns>
        Public Function WriteSystemSetting() As Boolean

            Dim requestID As Integer = 0
            Dim fragmentNo As Integer = 0

            ' A Nothing SystemPermanentSetting returns True without a request. A True result
            ' therefore also covers the case of having nothing to send.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting Is Nothing Then
                Return True
            End If

            Dim TmpMessageString As String
            Dim sbMessage As String

            Try

                ' Unlike the Admin builder, the System builder takes only the section and the
                ' namespace.
                TmpMessageString = CMessageUtility.GetPermanentSettingSystemMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting, m_MessageNamespace)

                ' RequestItem selects the permanent block. The one request type
                ' AppReqSetDevicePermanentSetting carries Admin, System, Panel and PanelTopMenu
                ' bodies in this file.
                sbMessage = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>System</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, TmpMessageString)

                myLogger.XmlLog("WriteSystemSetting_In", sbMessage)
                Dim response As String = m_Req.Request("AppReqSetDevicePermanentSetting", requestID, fragmentNo, sbMessage)

                myLogger.XmlLog("WriteSystemSetting_Out", response)
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    log("WriteSystemSetting", True)
                Else
                    'respose fault
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteSystemSetting", False)
                    Return False
                End If

            Catch e As Exception
                log("WriteSystemSetting", False)
                Return False
            End Try

            Return True

        End Function

#End Region

#Region "WritePanelPermanentSetting"

        ''' <summary>
        ''' Send "AppReqSetDevicePermanentSetting(Panel)" method
        ''' </summary>
        ''' <returns>Is the result of a "AppReqSetDevicePermanentSetting(Panel)" success?</returns>
        Public Function WritePanelSetting() As Boolean

            Dim requestID As Integer = 0
            Dim fragmentNo As Integer = 0

            ' This is the only method here that tolerates a Nothing Panel. The OpenAPI and
            ' top-menu methods below dereference Panel directly.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel Is Nothing Then
                Return True
            End If

            Dim TmpMessageString As String
            Dim sbMessage As String

            Try

                ' V6.1.3 reports no panel size, so the panel message takes the smaller soft-key range.
                TmpMessageString = CMessageUtility.GetPermanentSettingPanelMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel, m_MessageNamespace, 0.0)

                ' Same envelope as the Admin and System writes; only RequestItem and the body
                ' differ.
                sbMessage = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Panel</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, TmpMessageString)

                myLogger.XmlLog("WritePanelSetting_In", sbMessage)
                Dim response As String = m_Req.Request("AppReqSetDevicePermanentSetting", requestID, fragmentNo, sbMessage)

                myLogger.XmlLog("WritePanelSetting_Out", response)
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    log("WritePanelSetting", True)
                Else
                    'respose fault
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("WritePanelSetting", False)
                    Return False
                End If

            Catch e As Exception
                log("WritePanelSetting", False)
                Return False
            End Try

            Return True

        End Function

#End Region

#Region "WriteOpenapiAppList"

        ''' <summary>
        ''' Sends the OpenAPI app list with ApplicationList App. Panel and OpenapiAppSetting must be
        ''' non-null, because this Nothing check sits outside the Try and would throw to the caller
        ''' instead of returning False.
        ''' </summary>
        Public Function WriteOpenapiAppList() As Boolean

            Dim requestID As Integer = 0
            Dim fragmentNo As Integer = 0

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList Is Nothing Then
                Return True
            End If

            Dim TmpMessageString As String
            Dim sbMessage As String

            Try

                TmpMessageString = CMessageUtility.GetOpenapiAppList(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList, m_MessageNamespace)

                ' AppReqSetOpenapiAppSetting is shared with WriteOpenapiAppGroupList. The
                ' ApplicationList element, App or Group, marks which list the body holds.
                sbMessage = String.Format("<AppReqSetOpenapiAppSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>App</ApplicationList>{2}</AppReqSetOpenapiAppSetting>", m_AuthKey, m_LockKey, TmpMessageString)

                myLogger.XmlLog("WriteOpenapiAppList_In", sbMessage)
                Dim response As String = m_Req.Request("AppReqSetOpenapiAppSetting", requestID, fragmentNo, sbMessage)

                myLogger.XmlLog("WriteOpenapiAppList_Out", response)
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    log("WriteOpenapiAppList", True)
                Else
                    'respose fault
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteOpenapiAppList", False)
                    Return False
                End If

            Catch e As Exception
                log("WriteOpenapiAppList", False)
                Return False
            End Try

            Return True

        End Function

#End Region

#Region "DeleteOpenapiAppIcon(App)"

        ''' <summary>
        ''' Deletes the App icon only when the first app entry is not registered for an icon.
        ''' WriteOpenapiAppIcon_App handles the True case, so for one list state exactly one of the
        ''' pair sends a request.
        ''' </summary>
        Public Function DeleteOpenapiAppIcon_App() As Boolean

            Dim requestID As Integer = 0
            Dim fragmentNo As Integer = 0

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList Is Nothing Then
                Return True
            End If

            'App
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IsIconRegistration = True Then
                Return True
            End If

            Try
                ' The delete carries no body from the app list, only ApplicationList App.
                Dim sbMessage As String = String.Format("<AppReqDeleteOpenapiAppIcon><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>App</ApplicationList></AppReqDeleteOpenapiAppIcon>", m_AuthKey, m_LockKey)
                myLogger.XmlLog("DeleteOpenapiAppIcon_App_In", sbMessage)
                Dim response As String = m_Req.Request("AppReqDeleteOpenapiAppIcon", requestID, fragmentNo, sbMessage)

                myLogger.XmlLog("DeleteOpenapiAppIcon_App_Out", response)

                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    log("DeleteOpenapiAppIcon_App", True)
                Else
                    'respose fault
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeleteOpenapiAppIcon_App", False)
                    Return False
                End If

            Catch e As Exception
                log("DeleteOpenapiAppIcon_App", False)
                Return False
            End Try

            Return True

        End Function

#End Region

#Region "WriteOpenapiAppIcon(App)"

        ''' <summary>
        ''' Uploads the icon of the first app entry as an attached file, and only when
        ''' IsIconRegistration is True.
        ''' </summary>
        Public Function WriteOpenapiAppIcon_App() As Boolean

            Dim requestID As Integer = 0
            Dim fragmentNo As Integer = 0
            Dim attachFile As String = ""
            ' fileSize is used twice: MakeAttachDataFile_IconData receives it when building the
            ' file, and the FileSize element announces it. Both uses must change together.
            Dim fileSize As Integer = 15414

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList Is Nothing Then
                Return True
            End If

            'App
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IsIconRegistration = False Then
                Return True
            End If

            Try
                ' The random number from m_rnd forms the temporary name, e.g.
                ' Icontemp_App_123456.bin. m_DataFolder is concatenated directly, so it needs its
                ' own trailing separator.
                attachFile = String.Format(m_DataFolder & "Icontemp_App_{0}.bin", m_rnd.Next())
                CMessageUtility.MakeAttachDataFile_IconData(attachFile, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IconData, fileSize)

                Dim sbMessage As String = String.Format("<AppReqSetOpenapiAppIcon><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>App</ApplicationList><FileSize>{2}</FileSize></AppReqSetOpenapiAppIcon>", m_AuthKey, m_LockKey, fileSize)
                myLogger.XmlLog("WriteOpenapiAppIcon_App_In", sbMessage)
                ' This overload adds the attachment path and True to the XML; every other request
                ' in the file sends XML only.
                Dim response As String = m_Req.Request("AppReqSetOpenapiAppIcon", requestID, fragmentNo, sbMessage, attachFile, True)

                myLogger.XmlLog("WriteOpenapiAppIcon_App_Out", response)
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    log("WriteOpenapiAppIcon_App", True)
                Else
                    'respose fault
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteOpenapiAppIcon_App", False)
                    Return False
                End If

                ' A Return inside the Try still runs the Finally, so the temporary file is removed
                ' after success, fault and exception alike.
                Return True

            Catch expt As Exception
                log("WriteOpenapiAppIcon_App", False)
                Return False
            Finally
                ' The guard skips cleanup when no name was built yet. Exists skips a file that was
                ' never created, and delete errors are swallowed so cleanup cannot change the
                ' returned result.
                If attachFile IsNot Nothing AndAlso "".Equals(attachFile) <> True Then
                    If System.IO.File.Exists(attachFile) = True Then
                        Try
                            System.IO.File.Delete(attachFile)
                        Catch ex As Exception
                        End Try
                    End If
                End If
            End Try

        End Function

#End Region

#Region "WriteOpenapiAppGroupList"

        ''' <summary>
        ''' Sends the OpenAPI group list with ApplicationList Group through the same request type as
        ''' the app list. Only a Nothing group list returns True.
        ''' </summary>
        Public Function WriteOpenapiAppGroupList() As Boolean

            Dim requestID As Integer = 0
            Dim fragmentNo As Integer = 0

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList Is Nothing Then
                Return True
            End If

            Dim TmpMessageString As String
            Dim sbMessage As String

            Try

                TmpMessageString = CMessageUtility.GetOpenapiAppGroup(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList, m_MessageNamespace)

                sbMessage = String.Format("<AppReqSetOpenapiAppSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>Group</ApplicationList>{2}</AppReqSetOpenapiAppSetting>", m_AuthKey, m_LockKey, TmpMessageString)

                myLogger.XmlLog("WriteOpenapiAppGroupList_In", sbMessage)
                Dim response As String = m_Req.Request("AppReqSetOpenapiAppSetting", requestID, fragmentNo, sbMessage)

                myLogger.XmlLog("WriteOpenapiAppGroupList_Out", response)
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    log("WriteOpenapiAppGroupList", True)
                Else
                    'respose fault
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteOpenapiAppGroupList", False)
                    Return False
                End If

            Catch e As Exception
                log("WriteOpenapiAppGroupList", False)
                Return False
            End Try

            Return True

        End Function

#End Region

#Region "WriteOpenapiAppIcon(Group)"

        ''' <summary>
        ''' Uploads one group's icon when that entry is registered for an icon. sIndex is 1-based:
        ''' the lookup uses intIndex - 1 but Index carries sIndex. For example, "3" reads
        ''' OpenapiAppGroupList(2) and sends Index 3.
        ''' </summary>
        Public Function WriteOpenapiAppIcon_Group(ByVal sIndex As String) As Boolean

            Dim requestID As Integer = 0
            Dim fragmentNo As Integer = 0
            Dim attachFile As String = ""
            Dim fileSize As Integer = 15414
            Dim intIndex As Integer

            ' A non-numeric sIndex makes Convert.ToInt32 throw FormatException to the caller
            ' rather than return False. The list lookups below are also outside the Try.
            intIndex = Convert.ToInt32(sIndex)

            'Group
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(intIndex - 1) Is Nothing Then
                Return True
            End If

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(intIndex - 1).IsIconRegistration = False Then
                Return True
            End If

            Try
                ' Group icons use the same Icontemp_App_ prefix as the app icon; only the random
                ' suffix differs.
                attachFile = String.Format(m_DataFolder & "Icontemp_App_{0}.bin", m_rnd.Next())
                CMessageUtility.MakeAttachDataFile_IconData(attachFile, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(intIndex - 1).IconData, fileSize)

                ' The original string is sent, not intIndex. A value such as "03" converts to 3
                ' and reads entry 2, but reaches the device as 03.
                Dim sbMessage As String = String.Format("<AppReqSetOpenapiAppIcon><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>Group</ApplicationList><OpenapiAppGroup><Index>{2}</Index></OpenapiAppGroup><FileSize>{3}</FileSize></AppReqSetOpenapiAppIcon>", m_AuthKey, m_LockKey, sIndex, fileSize)

                myLogger.XmlLog("WriteOpenapiAppIcon_Group_In", sbMessage)
                Dim response As String = m_Req.Request("AppReqSetOpenapiAppIcon", requestID, fragmentNo, sbMessage, attachFile, True)

                myLogger.XmlLog("WriteOpenapiAppIcon_Group_Out", response)
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    log("WriteOpenapiAppIcon_Group", True)
                Else
                    'respose fault
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteOpenapiAppIcon_Group", False)
                    Return False
                End If

                Return True

            Catch expt As Exception
                log("WriteOpenapiAppIcon_Group", False)
                Return False
            Finally
                ' Same cleanup as the App icon upload: it runs on every exit and ignores delete
                ' errors.
                If attachFile IsNot Nothing AndAlso "".Equals(attachFile) <> True Then
                    If System.IO.File.Exists(attachFile) = True Then
                        Try
                            System.IO.File.Delete(attachFile)
                        Catch ex As Exception
                        End Try
                    End If
                End If
            End Try

        End Function

#End Region

#Region "DeleteOpenapiAppIcon(Group)"

        ''' <summary>
        ''' Mirror of WriteOpenapiAppIcon_Group with the same 1-based index rule. It sends the
        ''' delete only when that group entry is not registered for an icon.
        ''' </summary>
        Public Function DeleteOpenapiAppIcon_Group(ByVal GroupIndex As String) As Boolean

            Dim requestID As Integer = 0
            Dim fragmentNo As Integer = 0
            Dim iGroupIndex As Integer

            ' As in the group icon upload, a non-numeric GroupIndex throws here, outside the Try.
            iGroupIndex = Convert.ToInt32(GroupIndex)

            'Group
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(iGroupIndex - 1) Is Nothing Then
                Return True
            End If

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(iGroupIndex - 1).IsIconRegistration = True Then
                Return True
            End If

            Try
                ' Unlike the App delete, this message carries the Index and a fixed FileSize of
                ' 15414. GroupIndex is sent exactly as the caller gave it.
                Dim sbMessage As String = String.Format("<AppReqDeleteOpenapiAppIcon><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>Group</ApplicationList><OpenapiAppGroup><Index>{2}</Index></OpenapiAppGroup><FileSize>15414</FileSize></AppReqDeleteOpenapiAppIcon>", m_AuthKey, m_LockKey, GroupIndex)
                myLogger.XmlLog("DeleteOpenapiAppIcon_Group_In", sbMessage)
                Dim response As String = m_Req.Request("AppReqDeleteOpenapiAppIcon", requestID, fragmentNo, sbMessage)

                myLogger.XmlLog("DeleteOpenapiAppIcon_Group_Out", response)

                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    log("DeleteOpenapiAppIcon_Group", True)
                Else
                    'respose fault
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeleteOpenapiAppIcon_Group", False)
                    Return False
                End If

            Catch e As Exception
                log("DeleteOpenapiAppIcon_Group", False)
                Return False
            End Try

            Return True

        End Function

#End Region

#Region "WriteGroupAffiliationAppList"

        ''' <summary>
        ''' Sends the Panel's GroupAffiliationAppList in its own request type, with no RequestItem
        ''' or ApplicationList selector. A Nothing list returns True.
        ''' </summary>
        Public Function WriteGroupAffiliationAppList() As Boolean

            Dim requestID As Integer = 0
            Dim fragmentNo As Integer = 0

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList Is Nothing Then
                Return True
            End If

            Dim TmpMessageString As String
            Dim sbMessage As String

            Try

                ' Panel must be non-null here; a Nothing Panel throws inside the Try and becomes
                ' False.
                TmpMessageString = CMessageUtility.GetGroupAffiliationAppList(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList, m_MessageNamespace)

                sbMessage = String.Format("<AppReqSetOpenapiAppGroupAffiliation><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetOpenapiAppGroupAffiliation>", m_AuthKey, m_LockKey, TmpMessageString)

                myLogger.XmlLog("WriteGroupAffiliationAppList_In", sbMessage)
                Dim response As String = m_Req.Request("AppReqSetOpenapiAppGroupAffiliation", requestID, fragmentNo, sbMessage)

                myLogger.XmlLog("WriteGroupAffiliationAppList_Out", response)
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    log("WriteOpenapiAppGroupList", True)
                Else
                    'respose fault
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteOpenapiAppGroupList", False)
                    Return False
                End If

            Catch e As Exception
                log("WriteOpenapiAppGroupList", False)
                Return False
            End Try

            Return True

        End Function

#End Region

#Region "WritePanelTopMenuList"

        ''' <summary>
        ''' Send "AppReqSetDevicePermanentSetting(PanelTopMenuList)" method
        ''' </summary>
        ''' <returns>Is the result of a "AppReqSetDevicePermanentSetting(PanelTopMenuList)" success?</returns>
        Public Function WritePanelTopMenuList() As Boolean

            Dim requestID As Integer = 0
            Dim fragmentNo As Integer = 0
            ' Only changed group entries are collected and sent; the full top-menu list never goes
            ' out.
            Dim diffPanelTopMenuList As CPanelTopMenuList
            diffPanelTopMenuList = New CPanelTopMenuList

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList Is Nothing Then
                Return True
            End If

            Dim TmpMessageString As String
            Dim sbMessage As String

            Try

                ' Walks DeviceData's list and compares each position with the same position in
                ' DeviceDataB02. For example, if slot 1 is now OpenapiAppGroup and differs from
                ' DeviceDataB02 slot 1, only slot 1 is sent.
                For i = 0 To m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count - 1
                    Dim panelTopMenu = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(i)
                    ' Only entries that now select an OpenAPI app group are candidates, so a slot
                    ' changed to any other function is not sent by this method. A Nothing
                    ' SelectFunction throws and becomes False.
                    If panelTopMenu.SelectFunction.Equals("OpenapiAppGroup") Then
                        ' Positions past the end of DeviceDataB02's list are skipped. With 3
                        ' entries in DeviceData and 2 in DeviceDataB02, index 2 is never sent.
                        ' DeviceDataB02's list must be non-null or this throws inside the Try.
                        If (m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count > i) = True Then
                            ' The entry type's Equals decides what counts as changed; an entry
                            ' equal to its DeviceDataB02 counterpart is left out.
                            If panelTopMenu.Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(i)) = False Then
                                diffPanelTopMenuList.Add(panelTopMenu)
                            End If
                        End If
                    End If
                Next

                ' When no group entry differs, no request is made and True is returned without a
                ' log() call.
                If diffPanelTopMenuList.Count = 0 Then
                    Return True
                End If

                ' The builder receives only the diff list, so the PanelTopMenu body holds just the
                ' changed slots.
                TmpMessageString = CMessageUtility.GetPermanentSettingPanelTopMenuList(diffPanelTopMenuList, m_MessageNamespace)
                sbMessage = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>PanelTopMenu</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, TmpMessageString)

                myLogger.XmlLog("WritePanelTopMenuList_In", sbMessage)
                Dim response As String = m_Req.Request("AppReqSetDevicePermanentSetting", requestID, fragmentNo, sbMessage)

                myLogger.XmlLog("WritePanelTopMenuList_Out", response)
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    log("WritePanelTopMenuList", True)
                Else
                    'respose fault
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("WritePanelTopMenuList", False)
                    Return False
                End If

            Catch e As Exception
                log("WritePanelTopMenuList", False)
                Return False
            End Try

            Return True

        End Function

#End Region

#Region "DeletePanelTopMenuList"

        ''' <summary>
        ''' Send "AppReqSetDevicePermanentSetting(PanelTopMenuList)" method
        ''' </summary>
        ''' <returns>Is the result of a "AppReqSetDevicePermanentSetting(PanelTopMenuList)" success?</returns>
        Public Function DeletePanelTopMenuList() As Boolean

            Dim requestID As Integer = 0
            Dim fragmentNo As Integer = 0
            Dim diffPanelTopMenuList As CPanelTopMenuList
            diffPanelTopMenuList = New CPanelTopMenuList

            ' Only DeviceData's list is checked for Nothing, but the loop walks DeviceDataB02's
            ' list. If that list is Nothing, the exception becomes False.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList Is Nothing Then
                Return True
            End If

            Dim TmpMessageString As String
            Dim sbMessage As String

            Try

                ' Walks DeviceDataB02's list, the reverse of WritePanelTopMenuList. It picks
                ' positions that differ from DeviceData and that in DeviceDataB02 still select a
                ' group. For example, if slot 1 was OpenapiAppGroup and DeviceData slot 1 now
                ' differs, slot 1 is sent as None.
                For i = 0 To m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count - 1
                    Dim panelTopMenuData = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(i)
                    If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count > i) = True Then
                        If panelTopMenuData.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(i)) = False Then
                            ' The function test reads the DeviceDataB02 entry, so it finds slots
                            ' that selected a group before, whatever function DeviceData now
                            ' holds.
                            If panelTopMenuData.SelectFunction.Equals("OpenapiAppGroup") Then
                                ' The entry is set to None with empty Application and
                                ' OpenapiAppGroupId before it is added. The request therefore
                                ' clears the slot instead of writing DeviceData's new function.
                                panelTopMenuData.SelectFunction = "None"
                                panelTopMenuData.Application = String.Empty
                                panelTopMenuData.OpenapiAppGroupId = String.Empty
                                diffPanelTopMenuList.Add(panelTopMenuData)
                            End If
                        End If
                    End If
                Next

                ' If no group slot changed, there is nothing to clear and True is returned without
                ' a request.
                If diffPanelTopMenuList.Count = 0 Then
                    Return True
                End If

                TmpMessageString = CMessageUtility.GetPermanentSettingPanelTopMenuList(diffPanelTopMenuList, m_MessageNamespace)
                sbMessage = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>PanelTopMenu</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, TmpMessageString)

                ' XmlLog here reuses the WritePanelTopMenuList labels, so both methods' XML shares
                ' them. The log() calls below use DeletePanelTopMenuList.
                myLogger.XmlLog("WritePanelTopMenuList_In", sbMessage)
                Dim response As String = m_Req.Request("AppReqSetDevicePermanentSetting", requestID, fragmentNo, sbMessage)

                myLogger.XmlLog("WritePanelTopMenuList_Out", response)
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    log("DeletePanelTopMenuList", True)
                Else
                    'respose fault
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeletePanelTopMenuList", False)
                    Return False
                End If

            Catch e As Exception
                log("DeletePanelTopMenuList", False)
                Return False
            End Try

            Return True

        End Function

#End Region

    End Class

End Namespace
