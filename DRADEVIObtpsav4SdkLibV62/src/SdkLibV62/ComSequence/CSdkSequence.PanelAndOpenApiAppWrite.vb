' Pushes administrator settings held in m_targetDevice to the device as XML request messages, one
' method per setting area: system, panel, scan, general device info, OpenAPI application and group
' lists, their icons, group membership and the panel top menu. Every method follows the same path:
' return True when its source object is Nothing, serialize the data through CMessageUtility, wrap
' it with m_AuthKey and m_LockKey, log the request, send it through m_Req.Request, then log the
' reply, store it in m_Response and test it with IsAck. On a non-ack reply m_Fault is filled and
' GetOpenApiError is called before False is returned; on an exception only log runs before False
' is returned, so m_Fault keeps whatever an earlier call left there. Because m_Response and
' m_Fault are shared by all methods, a caller has to read them after each call and before the next
' one. The icon upload methods also write a temporary attachment file under m_DataFolder, which is
' removed in Finally.
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Logger
Imports System.IO

Namespace SdkLibV62.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "メンバー変数"

#End Region

#Region "操作メソッド"
        ''' <summary>
        ''' Sends the system permanent setting as an AppReqSetDevicePermanentSetting request with
        ''' RequestItem System. It returns True when there is nothing to send or the device
        ''' acknowledges, and False on a fault reply or on any exception inside the Try.
        ''' </summary>
        Public Function WriteSystemSetting() As Boolean
            'Sdk_Devices_管理者設定_Write_システム設定_型定義.doc
            'Sdk_Devices_管理者設定_Write_システム設定_シーケンス図.doc
            'Sdk_Devices_管理者設定_Write_システム設定-Request.xml
            'Sdk_Devices_管理者設定_Write_システム設定-Response.xml
            'Sdk_Devices_管理者設定_Write_システム設定-Fault.xml
            Dim unyouMode As Integer = 0
            Dim rfu1 As Integer = 0
            ' A Nothing system setting means there is nothing to write, and that counts as
            ' success. Only the last member of the chain is tested, and the check sits outside the
            ' Try, so an exception raised while reading the chain reaches the caller instead of
            ' becoming False.
            If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting Is Nothing) Then
                Return True
            End If

            Try
                ' The serialized fragment is placed into the request text as placeholder {2}
                ' without any escaping, so its namespace and structure come entirely from
                ' GetPermanentSettingSystemMessage and m_MessageNamespace.
                Dim permanentSetting As String = CMessageUtility.GetPermanentSettingSystemMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting, m_MessageNamespace)

                'set device permanent setting request作成
                Dim setDevicePermanentSetting As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>System</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", New Object() {m_AuthKey, m_LockKey, permanentSetting})
                myLogger.XmlLog("WriteSystemSetting_In", setDevicePermanentSetting)

                ' The message name in the first argument matches the root element of the XML body.
                ' unyouMode and rfu1 are both passed as 0 here, as in every method below.
                Dim response As String = m_Req.Request("AppReqSetDevicePermanentSetting", unyouMode, rfu1, setDevicePermanentSetting)
                myLogger.XmlLog("WriteSystemSetting_Out", response)

                ' The reply is stored before the ack test, so the raw reply stays available to the
                ' caller on both success and fault.
                m_Response = response

                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                    log("WriteSystemSetting", True)
                Else
                    ' m_Fault is replaced before GetOpenApiError is called, so that call runs only
                    ' after the fault from this reply is in place.
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteSystemSetting", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                log("WriteSystemSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Follows the same sequence as WriteSystemSetting for the Panel object, with RequestItem
        ''' Panel.
        ''' </summary>
        Public Function WritePanelSetting() As Boolean
            'Sdk_Devices_管理者設定_Write_パネル設定_型定義.doc
            'Sdk_Devices_管理者設定_Write_パネル設定_シーケンス図.doc
            'Sdk_Devices_管理者設定_Write_パネル設定-Request.xml
            'Sdk_Devices_管理者設定_Write_パネル設定-Response.xml
            'Sdk_Devices_管理者設定_Write_パネル設定-Fault.xml
            Dim unyouMode As Integer = 0
            Dim rfu1 As Integer = 0
            If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel Is Nothing) Then
                Return True
            End If

            Try
                Dim permanentSetting As String = CMessageUtility.GetPermanentSettingPanelMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel, m_MessageNamespace)

                'set device permanent setting request作成
                Dim setDevicePermanentSetting As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Panel</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", New Object() {m_AuthKey, m_LockKey, permanentSetting})
                myLogger.XmlLog("WritePanelSetting_In", setDevicePermanentSetting)

                Dim response As String = m_Req.Request("AppReqSetDevicePermanentSetting", unyouMode, rfu1, setDevicePermanentSetting)
                myLogger.XmlLog("WritePanelSetting_Out", response)

                m_Response = response

                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                    log("WritePanelSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("WritePanelSetting", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                log("WritePanelSetting", False)
                Return False
            End Try

        End Function


        ''' <summary>
        ''' Sends the OpenAPI application list through AppReqSetOpenapiAppSetting. The
        ''' ApplicationList value App selects the application list; WriteOpenapiAppGroupList sends
        ''' the same message with Group.
        ''' </summary>
        Public Function WriteOpenapiAppList() As Boolean
            Dim unyouMode As Integer = 0
            Dim rfu1 As Integer = 0
            ' Only OpenapiAppList is tested for Nothing. Panel and OpenapiAppSetting are read
            ' before the Try.
            If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList Is Nothing) Then
                Return True
            End If

            Try
                Dim openapiAppList As String = CMessageUtility.GetOpenapiAppList(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList, m_MessageNamespace)

                Dim setDevicePermanentSetting As String = String.Format("<AppReqSetOpenapiAppSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>App</ApplicationList>{2}</AppReqSetOpenapiAppSetting>", New Object() {m_AuthKey, m_LockKey, openapiAppList})
                myLogger.XmlLog("WriteOpenapiAppList_In", setDevicePermanentSetting)

                Dim response As String = m_Req.Request("AppReqSetOpenapiAppSetting", unyouMode, rfu1, setDevicePermanentSetting)
                myLogger.XmlLog("WriteOpenapiAppList_Out", response)

                m_Response = response

                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                    log("WriteOpenapiAppList", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteOpenapiAppList", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                log("WriteOpenapiAppList", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Asks the device to remove the application icon. It sends nothing when the first
        ''' application entry is marked for icon registration. Together with WriteOpenapiAppIcon_App
        ''' it covers both values of that flag: for a given entry 0, one of the two methods sends a
        ''' request and the other returns True at once.
        ''' </summary>
        Public Function DeleteOpenapiAppIcon_App() As Boolean
            Dim unyouMode As Integer = 0
            Dim rfu1 As Integer = 0

            If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList Is Nothing) Then
                Return True
            End If
            ' Only entry 0 of the list is consulted, and the other entries' flags play no part.
            ' Example: if entry 0 has IsIconRegistration True, this method returns True with no
            ' request.
            If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IsIconRegistration) Then
                Return True
            End If

            Try

                ' The body carries only the keys and the App selector, with no icon data, and the
                ' request is sent without an attachment.
                Dim reqOpenapiAppIcon As String = String.Format("<AppReqDeleteOpenapiAppIcon><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>App</ApplicationList></AppReqDeleteOpenapiAppIcon>", m_AuthKey, m_LockKey)
                myLogger.XmlLog("DeleteOpenapiAppIcon_App_In", reqOpenapiAppIcon)
                Dim response As String = m_Req.Request("AppReqDeleteOpenapiAppIcon", unyouMode, rfu1, reqOpenapiAppIcon)
                myLogger.XmlLog("DeleteOpenapiAppIcon_App_Out", response)
                m_Response = response
                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                    log("DeleteOpenapiAppIcon_App", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeleteOpenapiAppIcon_App", False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                log("DeleteOpenapiAppIcon_App", False)
                Return False

            End Try
        End Function

        ''' <summary>
        ''' Uploads the first application's IconData as a file attachment of
        ''' AppReqSetOpenapiAppIcon. It does this only when that entry's IsIconRegistration is True.
        ''' </summary>
        Public Function WriteOpenapiAppIcon_App() As Boolean
            Dim unyouMode As Integer = 0
            Dim rfu1 As Integer = 0
            Dim filePath As String = ""
            ' This value is passed as the size of the attachment file built from IconData. The
            ' request body states FileSize 15414 as a literal, so any change to one has to be made
            ' to the other.
            Dim fileSize As Integer = 15414

            If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList Is Nothing) Then
                Return True
            End If
            If (Not m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IsIconRegistration) Then
                Return True
            End If

            Try
                '添付ファイル作成
                filePath = m_DataFolder & String.Format("Icontemp_App_{0}.bin", m_rnd.Next)
                CMessageUtility.MakeAttachDataFile_IconData(filePath, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IconData, fileSize)


                Dim reqOpenapiAppIcon As String = String.Format("<AppReqSetOpenapiAppIcon><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>App</ApplicationList><FileSize>15414</FileSize></AppReqSetOpenapiAppIcon>", m_AuthKey, m_LockKey)
                myLogger.XmlLog("WriteOpenapiAppIcon_App_In", reqOpenapiAppIcon)
                ' Unlike the body-only requests, this call also passes filePath and True, which
                ' hands the temporary file to m_Req together with the XML body.
                Dim response As String = m_Req.Request("AppReqSetOpenapiAppIcon", unyouMode, rfu1, reqOpenapiAppIcon, filePath, True)
                myLogger.XmlLog("WriteOpenapiAppIcon_App_Out", response)
                m_Response = response
                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                    log("WriteOpenapiAppIcon_App", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteOpenapiAppIcon_App", False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                log("WriteOpenapiAppIcon_App", False)
                Return False
            Finally
                ' This cleanup runs on ack, on fault and on exception alike. The empty-string test
                ' covers the case where the Try failed before filePath was assigned. A failing
                ' delete is swallowed, so it cannot replace the method's result.
                If (filePath IsNot Nothing) AndAlso (Not "".Equals(filePath)) Then
                    If (File.Exists(filePath)) Then
                        Try
                            File.Delete(filePath)
                        Catch ex As Exception
                        End Try
                    End If
                End If
            End Try

        End Function

        ''' <summary>
        ''' Works like WriteOpenapiAppList but sends OpenapiAppGroupList, serialized by
        ''' GetOpenapiAppGroup, with ApplicationList Group.
        ''' </summary>
        Public Function WriteOpenapiAppGroupList() As Boolean
            Dim unyouMode As Integer = 0
            Dim rfu1 As Integer = 0
            If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList Is Nothing) Then
                Return True
            End If

            Try
                Dim openapiAppGroupList As String = CMessageUtility.GetOpenapiAppGroup(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList, m_MessageNamespace)

                Dim setDevicePermanentSetting As String = String.Format("<AppReqSetOpenapiAppSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>Group</ApplicationList>{2}</AppReqSetOpenapiAppSetting>", New Object() {m_AuthKey, m_LockKey, openapiAppGroupList})
                myLogger.XmlLog("WriteOpenapiAppGroupList_In", setDevicePermanentSetting)

                Dim response As String = m_Req.Request("AppReqSetOpenapiAppSetting", unyouMode, rfu1, setDevicePermanentSetting)
                myLogger.XmlLog("WriteOpenapiAppGroupList_Out", response)

                m_Response = response

                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                    log("WriteOpenapiAppGroupList", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteOpenapiAppGroupList", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                log("WriteOpenapiAppGroupList", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Uploads the icon of one application group, where sIndex is a 1-based group number given
        ''' as text. Example: sIndex "2" reads OpenapiAppGroupList(1) and writes 2 into the Index
        ''' element of the request.
        ''' </summary>
        Public Function WriteOpenapiAppIcon_Group(ByVal sIndex As String) As Boolean
            Dim unyouMode As Integer = 0
            Dim rfu1 As Integer = 0
            Dim filePath As String = ""
            Dim fileSize As Integer = 15414
            ' The conversion happens outside the Try, so a non-numeric sIndex raises a
            ' FormatException to the caller rather than returning False.
            Dim Index As Integer = Convert.ToInt32(sIndex)

            ' Apart from the flag test below, the only skip case is a Nothing entry at Index - 1.
            ' The list itself and the index range are not tested here.
            If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(Index - 1) Is Nothing) Then
                Return True
            End If
            If (Not m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(Index - 1).IsIconRegistration) Then
                Return True
            End If

            Try
                '添付ファイル作成
                filePath = m_DataFolder & String.Format("Icontemp_App_{0}.bin", m_rnd.Next)
                CMessageUtility.MakeAttachDataFile_IconData(filePath, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(Index - 1).IconData, fileSize)

                ' The original text sIndex, not the converted Index, goes into the Index element,
                ' so the device receives the 1-based number exactly as the caller gave it.
                Dim reqOpenapiAppIcon As String = String.Format("<AppReqSetOpenapiAppIcon><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>Group</ApplicationList><OpenapiAppGroup><Index>{2}</Index></OpenapiAppGroup><FileSize>15414</FileSize></AppReqSetOpenapiAppIcon>", New Object() {m_AuthKey, m_LockKey, sIndex})
                myLogger.XmlLog("WriteOpenapiAppIcon_Group_In", reqOpenapiAppIcon)
                Dim response As String = m_Req.Request("AppReqSetOpenapiAppIcon", unyouMode, rfu1, reqOpenapiAppIcon, filePath, True)
                myLogger.XmlLog("WriteOpenapiAppIcon_Group_Out", response)
                m_Response = response
                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                    log("WriteOpenapiAppIcon_Group", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteOpenapiAppIcon_Group", False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                log("WriteOpenapiAppIcon_Group", False)
                Return False
            Finally
                ' This is the same cleanup as in WriteOpenapiAppIcon_App: it runs on every outcome
                ' and ignores delete failures.
                If (filePath IsNot Nothing) AndAlso (Not "".Equals(filePath)) Then
                    If (File.Exists(filePath)) Then
                        Try
                            File.Delete(filePath)
                        Catch ex As Exception
                        End Try
                    End If
                End If
            End Try

        End Function

        ''' <summary>
        ''' Deletes one group's icon, where GroupIndex is 1-based like sIndex in
        ''' WriteOpenapiAppIcon_Group. The request is skipped when that group is marked for icon
        ''' registration, so this method and WriteOpenapiAppIcon_Group send requests for opposite
        ''' values of the flag.
        ''' </summary>
        Public Function DeleteOpenapiAppIcon_Group(ByVal GroupIndex As String) As Boolean
            Dim unyouMode As Integer = 0
            Dim rfu1 As Integer = 0
            Dim Index As Integer = Convert.ToInt32(GroupIndex)

            If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(Index - 1) Is Nothing) Then
                Return True
            End If
            If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(Index - 1).IsIconRegistration) Then
                Return True
            End If

            Try
                ' GroupIndex goes into the Index element unchanged, and no attachment file is
                ' created or sent.
                Dim reqOpenapiAppIcon As String = String.Format("<AppReqDeleteOpenapiAppIcon><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>Group</ApplicationList><OpenapiAppGroup><Index>{2}</Index></OpenapiAppGroup><FileSize>15414</FileSize></AppReqDeleteOpenapiAppIcon>", m_AuthKey, m_LockKey, GroupIndex)
                myLogger.XmlLog("DeleteOpenapiAppIcon_Group_In", reqOpenapiAppIcon)
                Dim response As String = m_Req.Request("AppReqDeleteOpenapiAppIcon", unyouMode, rfu1, reqOpenapiAppIcon)
                myLogger.XmlLog("DeleteOpenapiAppIcon_Group_Out", response)
                m_Response = response
                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                    log("DeleteOpenapiAppIcon_Group", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeleteOpenapiAppIcon_Group", False)
                    Return False
                End If
                Return True

            Catch ex As Exception
                log("DeleteOpenapiAppIcon_Group", False)
                Return False

            End Try

        End Function

        ''' <summary>
        ''' Sends the panel's GroupAffiliationAppList, serialized by GetGroupAffiliationAppList, in
        ''' an AppReqSetOpenapiAppGroupAffiliation request. This message has no ApplicationList
        ''' selector and no RequestItem.
        ''' </summary>
        Public Function WriteGroupAffiliationAppList() As Boolean
            Dim unyouMode As Integer = 0
            Dim rfu1 As Integer = 0
            If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList Is Nothing) Then
                Return True
            End If

            Try
                Dim GroupAffiliationAppList As String = CMessageUtility.GetGroupAffiliationAppList(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList, m_MessageNamespace)

                Dim setDevicePermanentSetting As String = String.Format("<AppReqSetOpenapiAppGroupAffiliation><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetOpenapiAppGroupAffiliation>", New Object() {m_AuthKey, m_LockKey, GroupAffiliationAppList})
                myLogger.XmlLog("WriteGroupAffiliationAppList_In", setDevicePermanentSetting)

                Dim response As String = m_Req.Request("AppReqSetOpenapiAppGroupAffiliation", unyouMode, rfu1, setDevicePermanentSetting)
                myLogger.XmlLog("WriteGroupAffiliationAppList_Out", response)

                m_Response = response

                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                    log("WriteOpenapiAppGroupList", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteOpenapiAppGroupList", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                log("WriteOpenapiAppGroupList", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Sends only those top-menu entries that point at an OpenAPI application group and differ
        ''' from the entry at the same position in DeviceDataB02. Unchanged entries and entries of
        ''' other kinds are left out of the request.
        ''' </summary>
        Public Function WritePanelTopMenuList() As Boolean
            Dim unyouMode As Integer = 0
            Dim rfu1 As Integer = 0
            Dim newPanelTopMenuList As New Device.AdminSetting.Permanent.CPanelTopMenuList

            If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList Is Nothing) Then
                Return True
            End If

            Try
                'ポイント5-1)　但し書き３について
                For counter As Integer = 0 To m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count - 1
                    Dim panelTopMenuData As Device.AdminSetting.Permanent.Parameter.CPanelTopMenu
                    panelTopMenuData = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(counter)

                    ' AndAlso short-circuits here, so the Count test guards the index into the
                    ' DeviceDataB02 list and positions past its end are never added. Example: with
                    ' 4 entries in DeviceData and 3 in DeviceDataB02, position 3 is skipped even
                    ' if it is an OpenapiAppGroup entry.
                    If (panelTopMenuData.SelectFunction.Equals("OpenapiAppGroup")) AndAlso _
                        (m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count > counter) AndAlso _
                        (Not panelTopMenuData.Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(counter))) Then
                        newPanelTopMenuList.Add(panelTopMenuData)
                    End If
                Next
                ' When no entry qualifies, no request is sent and the result is True.
                If (newPanelTopMenuList.Count = 0) Then
                    Return True
                End If
                ' Only the filtered list is serialized, so the device receives just the changed
                ' group positions and not the whole top menu.
                Dim panelTopMenuList As String = CMessageUtility.GetPermanentSettingPanelTopMenuList(newPanelTopMenuList, m_MessageNamespace)

                Dim setDevicePermanentSetting As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>PanelTopMenu</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", New Object() {m_AuthKey, m_LockKey, panelTopMenuList})
                myLogger.XmlLog("WritePanelTopMenuList_In", setDevicePermanentSetting)
                Dim response As String = m_Req.Request("AppReqSetDevicePermanentSetting", unyouMode, rfu1, setDevicePermanentSetting)
                myLogger.XmlLog("WritePanelTopMenuList_Out", response)
                m_Response = response
                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                    log("WritePanelTopMenuList", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("WritePanelTopMenuList", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                log("WritePanelTopMenuList", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Clears top-menu positions that held an OpenAPI application group in DeviceDataB02 but
        ''' differ in DeviceData. Each such entry is sent with SelectFunction None and with
        ''' Application and OpenapiAppGroupId empty.
        ''' </summary>
        Public Function DeletePanelTopMenuList() As Boolean
            Dim unyouMode As Integer = 0
            Dim rfu1 As Integer = 0
            Dim newPanelTopMenuList As New Device.AdminSetting.Permanent.CPanelTopMenuList

            ' The Nothing test is on the DeviceData list, while the loop below walks the
            ' DeviceDataB02 list.
            If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList Is Nothing) Then
                Return True
            End If

            Try
                'ポイント5-1)　但し書き３について
                For counter As Integer = 0 To m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count - 1
                    Dim panelTopMenuData As Device.AdminSetting.Permanent.Parameter.CPanelTopMenu
                    panelTopMenuData = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(counter)

                    If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count > counter) AndAlso _
                    (Not panelTopMenuData.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(counter))) Then

                        ' Only former group entries are reset. A changed entry with any other
                        ' SelectFunction is not sent.
                        If (panelTopMenuData.SelectFunction.Equals("OpenapiAppGroup")) Then
                            ' These assignments act on the entry read from DeviceDataB02, and that
                            ' modified entry is the one added to the outgoing list.
                            panelTopMenuData.SelectFunction = "None"
                            panelTopMenuData.Application = ""
                            panelTopMenuData.OpenapiAppGroupId = ""
                            newPanelTopMenuList.Add(panelTopMenuData)
                        End If

                    End If
                Next

                ' When no group position changed, no request is sent and the result is True.
                If (newPanelTopMenuList.Count = 0) Then
                    Return True
                End If
                Dim panelTopMenuList As String = CMessageUtility.GetPermanentSettingPanelTopMenuList(newPanelTopMenuList, m_MessageNamespace)

                Dim setDevicePermanentSetting As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>PanelTopMenu</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", New Object() {m_AuthKey, m_LockKey, panelTopMenuList})
                myLogger.XmlLog("WritePanelTopMenuList_In", setDevicePermanentSetting)

                Dim response As String = m_Req.Request("AppReqSetDevicePermanentSetting", unyouMode, rfu1, setDevicePermanentSetting)
                myLogger.XmlLog("WritePanelTopMenuList_Out", response)

                m_Response = response

                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                    log("DeletePanelTopMenuList", True)
                Else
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
        ''' Sends DeviceGeneralInfo, which comes from DeviceDetailInfo rather than PermanentSetting,
        ''' in an AppReqSetDeviceInfoDetail request with RequestItem System. The reply handling is
        ''' the same as in the permanent-setting writes.
        ''' </summary>
        Public Function WriteDeviceGeneralSetting() As Boolean
            Dim unyouMode As Integer = 0
            Dim rfu1 As Integer = 0
            If (m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo Is Nothing) Then
                Return True
            End If

            Try
                Dim deviceInfoDetailSystem As String = CMessageUtility.GetDeviceInfoDetailSystemMessage(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo, m_MessageNamespace)

                Dim setDeviceInfoDetail As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>System</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", New Object() {m_AuthKey, m_LockKey, deviceInfoDetailSystem})
                myLogger.XmlLog("WriteDeviceGeneralSetting_In", setDeviceInfoDetail)

                Dim response As String = m_Req.Request("AppReqSetDeviceInfoDetail", unyouMode, rfu1, setDeviceInfoDetail)
                myLogger.XmlLog("WriteDeviceGeneralSetting_Out", response)

                m_Response = response

                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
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
        ''' Follows the same sequence as WriteSystemSetting for the Scan object, with RequestItem
        ''' Scan, and returns True when Scan is Nothing.
        ''' </summary>
        Public Function WriteScanSetting() As Boolean
            Dim unyouMode As Integer = 0
            Dim rfu1 As Integer = 0
            If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan Is Nothing) Then
                Return True
            End If

            Try
                Dim permanentSetting As String = CMessageUtility.GetPermanentSettingScanMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, m_MessageNamespace)

                'set device permanent setting request作成
                Dim setDevicePermanentSetting As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Scan</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", New Object() {m_AuthKey, m_LockKey, permanentSetting})
                myLogger.XmlLog("WriteScanSetting_In", setDevicePermanentSetting)

                Dim response As String = m_Req.Request("AppReqSetDevicePermanentSetting", unyouMode, rfu1, setDevicePermanentSetting)
                myLogger.XmlLog("WriteScanSetting_Out", response)

                m_Response = response

                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                    log("WriteScanSetting", True)
                Else
                    ' As in every method here, a fault reply replaces m_Fault and triggers
                    ' GetOpenApiError before the method returns False.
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

#End Region

    End Class

End Namespace
