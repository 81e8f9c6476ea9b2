' Pushes permanent device settings and Open API app configuration to a target device, one request
' per setting area. Every method follows one pattern: return True when its source data under
' m_targetDevice is missing, build a request element carrying m_AuthKey and m_LockKey (most also
' embed an XML fragment built by CMessageUtility), send it through m_Req.Request, store the reply
' in m_Response, then return True on ACK or fill m_Fault and return False on NAK. The icon methods
' come in pairs that test IsIconRegistration with opposite values, so for one app list or group at
' most one of delete and write sends anything. The panel top menu methods compare DeviceData with
' DeviceDataB02 index by index and send only changed OpenapiAppGroup slots.
Imports System.net
Imports System.IO
Imports System.Xml
Imports System.Windows.Forms

Imports CardPluginLibrary

Imports DRADEVIO.bt.psa.v4.SdkLibV53.Logger
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Authentication
Imports DRADEVIO.bt.psa.v4.DataObjectV53.SSO
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest

Namespace SdkLibV53.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Setting write"
        ''' <summary>
        ''' Write System setting (When target devices are 3 line models) 
        ''' 
        ''' (2011/01/06 [100302_AF_TD8 ][TD-6038], [TD-6039]
        ''' </summary>
        Public Function WriteSystemSetting() As Boolean
            ' Both timeouts stay 0 and are handed unchanged to m_Req.Request; each method in this
            ' file declares its own pair the same way.
            Dim ScockTimeout As Integer = 0
            Dim httpTimeout As Integer = 0
            ' A Nothing SystemPermanentSetting means there is nothing to send, and it is reported
            ' as success rather than failure. The property chain is read before the Try, so a
            ' Nothing link above SystemPermanentSetting throws to the caller instead of returning
            ' False.
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting Is Nothing Then
                Return True
            End If
            Try
                ' CMessageUtility turns the settings object into an XML fragment in
                ' m_MessageNamespace, which becomes {2} after RequestItem System, AuthKey and
                ' LockKey. String.Format inserts all three values as they are, with no escaping.
                Dim strXMLParameterTemp As String = CMessageUtility.GetPermanentSettingSystemMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting, m_MessageNamespace)
                ''Create XML
                Dim strRequest As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>System</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", Me.m_AuthKey, Me.m_LockKey, strXMLParameterTemp)


                'Send
                myLogger.XmlLog("WriteSystemSetting_In", strRequest)
                ' The first argument names the request type and matches the root element of
                ' strRequest; the same pairing holds in every method here.
                Dim strResponse As String = Me.m_Req.Request("AppReqSetDevicePermanentSetting", ScockTimeout, httpTimeout, strRequest)
                myLogger.XmlLog("WriteSystemSetting_Out", strResponse)
                ' The raw reply is kept in m_Response whether it is an ACK or a NAK, replacing the
                ' reply of any earlier write.
                m_Response = strResponse
                'Receive 
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    'ACK			
                    log("WriteSystemSetting", True)
                Else
                    'NAK
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    ' m_Fault is filled from the NAK before GetOpenApiError runs, and the method
                    ' then reports False so the caller sees that the device refused the setting.
                    GetOpenApiError()
                    log("WriteSystemSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Any exception from building, logging or sending ends here; m_Fault is not
                ' touched on this path, so it keeps whatever an earlier NAK left in it.
                log("WriteSystemSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Write Panel setting
        ''' </summary>
        Public Function WritePanelSetting() As Boolean
            Dim ScockTimeout As Integer = 0
            Dim httpTimeout As Integer = 0
            ' Same skip rule as WriteSystemSetting, applied to the Panel object that the Open API
            ' and top menu methods below also read through.
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel Is Nothing Then
                Return True
            End If
            Try
                ' The whole Panel object is serialized under RequestItem Panel; the app lists,
                ' group affiliation and top menu reached through Panel also have their own methods
                ' below with their own request content.
                Dim strXMLParameterTemp As String = CMessageUtility.GetPermanentSettingPanelMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel, m_MessageNamespace)
                ''Create XML
                Dim strRequest As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Panel</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", Me.m_AuthKey, Me.m_LockKey, strXMLParameterTemp)

                'Send
                myLogger.XmlLog("WritePanelSetting_In", strRequest)
                Dim strResponse As String = Me.m_Req.Request("AppReqSetDevicePermanentSetting", ScockTimeout, httpTimeout, strRequest)
                myLogger.XmlLog("WritePanelSetting_Out", strResponse)
                m_Response = strResponse
                'Receive 
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    'ACK			
                    log("WritePanelSetting", True)
                Else
                    'NAK
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    ' Fault handling matches WriteSystemSetting: m_Fault first, then
                    ' GetOpenApiError, then False.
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

#End Region

#Region "Openapi app set write"
        ''' <summary>
        ''' Write openapi app information
        ''' </summary>
        Public Function WriteOpenapiAppList() As Boolean
            Dim ScockTimeout As Integer = 0
            Dim httpTimeout As Integer = 0
            ' Only OpenapiAppList is checked for Nothing; Panel and OpenapiAppSetting are
            ' dereferenced before the Try, so either one being Nothing throws to the caller. A
            ' present but empty list still goes on to be sent.
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList Is Nothing Then
                Return True
            End If
            Try
                ' ApplicationList App here and ApplicationList Group in WriteOpenapiAppGroupList
                ' are the only difference in the wrapper between the two
                ' AppReqSetOpenapiAppSetting requests; the fragment that follows carries the list
                ' itself.
                Dim strXMLParameterTemp As String = CMessageUtility.GetOpenapiAppList(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList, m_MessageNamespace)
                'Create XML
                Dim strRequest As String = String.Format("<AppReqSetOpenapiAppSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>App</ApplicationList>{2}</AppReqSetOpenapiAppSetting>", Me.m_AuthKey, Me.m_LockKey, strXMLParameterTemp)

                'Send
                myLogger.XmlLog("WriteOpenapiAppList_In", strRequest)
                Dim strResponse As String = Me.m_Req.Request("AppReqSetOpenapiAppSetting", ScockTimeout, httpTimeout, strRequest)
                myLogger.XmlLog("WriteOpenapiAppList_Out", strResponse)
                m_Response = strResponse
                'Receive 
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    'ACK			
                    log("WriteOpenapiAppList", True)
                Else
                    'NAK
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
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
        ''' If the icon registration flag of OpenapiApp is false, then delete icon of Openapiapp before register icon 
        ''' </summary>
        Public Function DeleteOpenapiAppIcon_App() As Boolean
            Dim ScockTimeout As Integer = 0
            Dim httpTimeout As Integer = 0
            ' Nothing and empty are tested together so that the OpenapiAppList(0) read below can
            ' never go out of range.
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList Is Nothing OrElse Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList.Count = 0 Then
                Return True
            End If
            ' Only entry 0 of the app list decides for the whole list. It is read outside the Try;
            ' an empty list counts as nothing to send.
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IsIconRegistration = True Then
                ' A True flag leaves the work to WriteOpenapiAppIcon_App, which tests the same
                ' flag with the opposite value, so for a non-empty list exactly one of the two
                ' methods sends a request.
                Return True
            End If
            Try
                ''Create XML
                Dim strRequest As String = String.Format("<AppReqDeleteOpenapiAppIcon><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>App</ApplicationList></AppReqDeleteOpenapiAppIcon>", Me.m_AuthKey, Me.m_LockKey)
                'Send
                myLogger.XmlLog("DeleteOpenapiAppIcon_App_In", strRequest)
                ' Unlike the icon write, this request has no file argument and no FileSize
                ' element; only ApplicationList App selects what is deleted.
                Dim strResponse As String = Me.m_Req.Request("AppReqDeleteOpenapiAppIcon", ScockTimeout, httpTimeout, strRequest)
                myLogger.XmlLog("DeleteOpenapiAppIcon_App_Out", strResponse)
                m_Response = strResponse
                'Receive 
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    'ACK			
                    log("DeleteOpenapiAppIcon_App", True)
                Else
                    'NAK
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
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
        ''' Write icon of OpenapiApp 
        ''' </summary>
        Public Function WriteOpenapiAppIcon_App() As Boolean
            Dim ScockTimeout As Integer = 0
            Dim appListIconFileSize As Integer
            Dim httpTimeout As Integer = 0
            Dim tmpFilePath As String = ""
            ' 15414 is passed as the size for the temporary icon file, while the request XML below
            ' carries its own literal FileSize of 15414; the two are written separately and only
            ' agree while both keep that value.
            appListIconFileSize = 15414
            ' Same Nothing/empty guard as DeleteOpenapiAppIcon_App, needed before
            ' OpenapiAppList(0) is read.
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList Is Nothing OrElse Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList.Count = 0 Then
                Return True
            End If
            ' Only entry 0 is checked and only its IconData is sent; a False flag leaves the work
            ' to DeleteOpenapiAppIcon_App.
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IsIconRegistration = False Then
                Return True
            End If

            Try
                ' The name is m_DataFolder joined directly to Icontemp_App_ and a random number,
                ' so a draw of 48213 gives Icontemp_App_48213.bin, and m_DataFolder must already
                ' end with a path separator. Setting the path before the file is written lets the
                ' Finally remove a partly written file if the next call throws.
                tmpFilePath = String.Format(m_DataFolder & "Icontemp_App_{0}.bin", m_rnd.Next())
                ' IconData of entry 0 is written to the temp file with the 15414 size; that file
                ' is the attachment handed to Request below.
                CMessageUtility.MakeAttachDataFile_IconData(tmpFilePath, Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IconData, appListIconFileSize)
                ''Create XML
                Dim strRequest As String = String.Format("<AppReqSetOpenapiAppIcon><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>App</ApplicationList><FileSize>15414</FileSize></AppReqSetOpenapiAppIcon>", Me.m_AuthKey, Me.m_LockKey)
                'Send
                myLogger.XmlLog("WriteOpenapiAppIcon_App_In", strRequest)
                ' tmpFilePath and True are passed as extra arguments; the icon bytes travel in
                ' that file, not in strRequest.
                Dim strResponse As String = Me.m_Req.Request("AppReqSetOpenapiAppIcon", ScockTimeout, httpTimeout, strRequest, tmpFilePath, True)
                myLogger.XmlLog("WriteOpenapiAppIcon_App_Out", strResponse)
                m_Response = strResponse
                'Receive 
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    'ACK			
                    log("WriteOpenapiAppIcon_App", True)
                Else
                    'NAK
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteOpenapiAppIcon_App", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("WriteOpenapiAppIcon_App", False)
                Return False
            Finally
                ' The Finally runs on ACK, NAK and exception alike. An empty tmpFilePath means the
                ' name was never built, so there is nothing to delete; a failed delete is
                ' swallowed so it cannot replace the Boolean already chosen with an exception.
                If tmpFilePath IsNot Nothing AndAlso Not "".Equals(tmpFilePath) Then
                    If System.IO.File.Exists(tmpFilePath) Then
                        Try
                            System.IO.File.Delete(tmpFilePath)
                        Catch ex As Exception
                        End Try
                    End If
                End If
            End Try
        End Function

        ''' <summary>
        ''' Write openapi group information
        ''' </summary>
        Public Function WriteOpenapiAppGroupList() As Boolean
            Dim ScockTimeout As Integer = 0
            Dim httpTimeout As Integer = 0
            ' Guard and dereference chain as in WriteOpenapiAppList; a present but empty group
            ' list is still sent.
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList Is Nothing Then
                Return True
            End If
            Try
                ' Group entries are serialized by GetOpenapiAppGroup and placed after
                ' ApplicationList Group in the same request type that carries the app list.
                Dim strXMLParameterTemp As String = CMessageUtility.GetOpenapiAppGroup(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList, m_MessageNamespace)
                ''Create XML
                Dim strRequest As String = String.Format("<AppReqSetOpenapiAppSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>Group</ApplicationList>{2}</AppReqSetOpenapiAppSetting>", Me.m_AuthKey, Me.m_LockKey, strXMLParameterTemp)

                'Send
                myLogger.XmlLog("WriteOpenapiAppGroupList_In", strRequest)
                Dim strResponse As String = Me.m_Req.Request("AppReqSetOpenapiAppSetting", ScockTimeout, httpTimeout, strRequest)
                myLogger.XmlLog("WriteOpenapiAppGroupList_Out", strResponse)
                m_Response = strResponse
                'Receive 
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    'ACK			
                    log("WriteOpenapiAppGroupList", True)
                Else
                    'NAK
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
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
        ''' Write icon of OpenapiApp group
        ''' </summary>
        Public Function WriteOpenapiAppIcon_Group(ByVal sIndex As String) As Boolean
            Dim groupIndex As Integer
            Dim ScockTimeout As Integer = 0
            Dim appListIconFileSize As Integer
            Dim httpTimeout As Integer = 0
            Dim tmpFilePath As String = ""
            appListIconFileSize = 15414

            ' sIndex is a 1-based group index held as text: "3" selects OpenapiAppGroupList(2),
            ' while sIndex itself is written into the Index element as given. Parsing and the list
            ' lookups run before the Try, so a non-numeric or out-of-range index throws to the
            ' caller instead of returning False.
            groupIndex = Convert.ToInt32(sIndex)
            ' A Nothing slot at that position counts as nothing to write and returns True.
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(groupIndex - 1) Is Nothing Then
                Return True
            End If
            ' Mirrors DeleteOpenapiAppIcon_Group: a True flag sends the icon here and a False flag
            ' leaves it to the delete call, so one group index produces at most one of the two
            ' requests.
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(groupIndex - 1).IsIconRegistration = False Then
                Return True
            End If

            Try
                ' Uses the same Icontemp_App_ prefix as the app list icon; only the random suffix
                ' separates the file names, and the Finally removes each file after the call.
                tmpFilePath = String.Format(m_DataFolder & "Icontemp_App_{0}.bin", m_rnd.Next())
                CMessageUtility.MakeAttachDataFile_IconData(tmpFilePath, Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(groupIndex - 1).IconData, appListIconFileSize)
                ''Create XML
                Dim strRequest As String = String.Format("<AppReqSetOpenapiAppIcon><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>Group</ApplicationList><OpenapiAppGroup><Index>{2}</Index></OpenapiAppGroup><FileSize>15414</FileSize></AppReqSetOpenapiAppIcon>", Me.m_AuthKey, Me.m_LockKey, sIndex)
                'Send
                myLogger.XmlLog("WriteOpenapiAppIcon_Group_In", strRequest)
                ' Besides ApplicationList Group, the request names the group by Index, tying the
                ' attached icon to that one group.
                Dim strResponse As String = Me.m_Req.Request("AppReqSetOpenapiAppIcon", ScockTimeout, httpTimeout, strRequest, tmpFilePath, True)
                myLogger.XmlLog("WriteOpenapiAppIcon_Group_Out", strResponse)

                m_Response = strResponse
                'Receive 
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    'ACK			
                    log("WriteOpenapiAppIcon_Group", True)
                Else
                    'NAK
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteOpenapiAppIcon_Group", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("WriteOpenapiAppIcon_Group", False)
                Return False
            Finally
                ' Same cleanup as WriteOpenapiAppIcon_App: runs on every exit from the Try and
                ' ignores delete failures.
                If tmpFilePath IsNot Nothing AndAlso Not "".Equals(tmpFilePath) Then
                    If System.IO.File.Exists(tmpFilePath) Then
                        Try
                            System.IO.File.Delete(tmpFilePath)
                        Catch ex As Exception
                        End Try
                    End If

                End If
            End Try
        End Function

        ''' <summary>
        ''' If the icon registration flag of OpenapiApp group is false, then delete icon of Openapiapp group before register icon 
        ''' </summary>
        Public Function DeleteOpenapiAppIcon_Group(ByVal GroupIndex As String) As Boolean
            Dim groupIdx As Integer
            Dim ScockTimeout As Integer = 0
            Dim httpTimeout As Integer = 0

            ' GroupIndex is 1-based like sIndex in WriteOpenapiAppIcon_Group, and its parsing and
            ' lookup also happen before the Try, with the same effect on bad input.
            groupIdx = Convert.ToInt32(GroupIndex)
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(groupIdx - 1) Is Nothing Then
                Return True
            End If
            ' A True flag means WriteOpenapiAppIcon_Group writes the icon instead, so nothing is
            ' deleted here.
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(groupIdx - 1).IsIconRegistration = True Then
                Return True
            End If
            Try
                ''Create XML
                Dim strRequest As String = String.Format("<AppReqDeleteOpenapiAppIcon><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>Group</ApplicationList><OpenapiAppGroup><Index>{2}</Index></OpenapiAppGroup><FileSize>15414</FileSize></AppReqDeleteOpenapiAppIcon>", Me.m_AuthKey, Me.m_LockKey, GroupIndex)
                'Send
                myLogger.XmlLog("DeleteOpenapiAppIcon_Group_In", strRequest)
                ' This request carries the group Index and a FileSize element but no attachment
                ' file.
                Dim strResponse As String = Me.m_Req.Request("AppReqDeleteOpenapiAppIcon", ScockTimeout, httpTimeout, strRequest)
                myLogger.XmlLog("DeleteOpenapiAppIcon_Group_Out", strResponse)
                m_Response = strResponse
                'Receive 
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    'ACK			
                    log("DeleteOpenapiAppIcon_Group", True)
                Else
                    'NAK
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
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
#End Region

#Region "Group authority setting write"
        ''' <summary>
        ''' Write Openapi application group affiliation for global function 
        ''' </summary>
        Public Function WriteGroupAffiliationAppList() As Boolean
            Dim ScockTimeout As Integer = 0
            Dim httpTimeout As Integer = 0
            ' GroupAffiliationAppList sits directly on Panel, not under OpenapiAppSetting; Nothing
            ' means nothing to send and counts as success.
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList Is Nothing Then
                Return True
            End If
            Try
                ' The affiliation fragment follows LockKey directly, with no RequestItem or
                ' ApplicationList selector, unlike the other Open API requests here.
                Dim strXMLParameterTemp As String = CMessageUtility.GetGroupAffiliationAppList(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList, m_MessageNamespace)
                ''Create XML
                Dim strRequest As String = String.Format("<AppReqSetOpenapiAppGroupAffiliation><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetOpenapiAppGroupAffiliation>", Me.m_AuthKey, Me.m_LockKey, strXMLParameterTemp)

                'Send
                myLogger.XmlLog("WriteGroupAffiliationAppList_In", strRequest)
                Dim strResponse As String = Me.m_Req.Request("AppReqSetOpenapiAppGroupAffiliation", ScockTimeout, httpTimeout, strRequest)
                myLogger.XmlLog("WriteGroupAffiliationAppList_Out", strResponse)
                m_Response = strResponse
                'Receive 
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    'ACK			
                    log("WriteOpenapiAppGroupList", True)
                Else
                    'NAK
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    ' Same NAK order as the other writes: m_Fault, GetOpenApiError, then False.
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

#End Region

#Region "PanelTopMenu write"
        ''' <summary>
        ''' Write panel topmenu information
        ''' </summary>
        Public Function WritePanelTopMenuList() As Boolean
            Dim ScockTimeout As Integer = 0
            Dim httpTimeout As Integer = 0
            ' Collects only the top menu entries to send; the rest of the current list is left out
            ' of the request.
            Dim temp_psa_PanelTopMenuList As New CPanelTopMenuList
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList Is Nothing Then
                Return True
            End If
            Try
                ' Walks the current DeviceData top menu by index. An entry is queued only when its
                ' SelectFunction is OpenapiAppGroup, DeviceDataB02 has an entry at the same index,
                ' and the two differ by CPanelTopMenu.Equals. Example: current list of 4 with
                ' indexes 1 and 3 set to OpenapiAppGroup, B02 list of 3, index 1 changed: index 1
                ' is queued, and index 3 is skipped because B02 has no entry 3.
                For i As Integer = 0 To Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count - 1
                    Dim top As CPanelTopMenu = Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(i)
                    ' Equals is called on SelectFunction, so a Nothing value there throws inside
                    ' the Try and the method returns False.
                    If top.SelectFunction.Equals("OpenapiAppGroup") Then
                        'Add openapiAppGroup
                        If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count > i Then
                            If Not top.Equals(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(i)) Then
                                temp_psa_PanelTopMenuList.Add(top)
                            End If
                        End If
                    End If
                Next i

                ' No changed OpenapiAppGroup entries means no request at all, reported as success.
                If temp_psa_PanelTopMenuList.Count = 0 Then
                    Return True
                End If
                ' Only the queued entries are serialized under RequestItem PanelTopMenu, so
                ' unqueued slots are absent from the request.
                Dim strXMLParameterTemp As String = CMessageUtility.GetPermanentSettingPanelTopMenuList(temp_psa_PanelTopMenuList, m_MessageNamespace)
                ''Create XML
                Dim strRequest As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>PanelTopMenu</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", Me.m_AuthKey, Me.m_LockKey, strXMLParameterTemp)
                'Send
                myLogger.XmlLog("WritePanelTopMenuList_In", strRequest)
                Dim strResponse As String = Me.m_Req.Request("AppReqSetDevicePermanentSetting", ScockTimeout, httpTimeout, strRequest)
                myLogger.XmlLog("WritePanelTopMenuList_Out", strResponse)
                m_Response = strResponse
                'Receive 
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    'ACK			
                    log("WritePanelTopMenuList", True)
                Else
                    'NAK
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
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
        ''' Clears top menu slots that held an OpenapiAppGroup in DeviceDataB02 and hold something
        ''' different in DeviceData, by sending those slots with SelectFunction None and empty
        ''' Application and OpenapiAppGroupId. It uses the same Nothing check and the same
        ''' PanelTopMenu request as WritePanelTopMenuList and returns True when nothing needs
        ''' clearing.
        ''' </summary>
        Public Function DeletePanelTopMenuList() As Boolean
            Dim ScockTimeout As Integer = 0
            Dim httpTimeout As Integer = 0
            Dim temp_psa_PanelTopMenuList As New CPanelTopMenuList
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList Is Nothing Then
                Return True
            End If
            Try
                ' The loop runs over the DeviceDataB02 list, the reverse of WritePanelTopMenuList,
                ' and skips B02 indexes past the end of the DeviceData list. Example: B02 index 2
                ' is OpenapiAppGroup and DeviceData index 2 differs, so index 2 is sent as a
                ' cleared slot; a B02 entry equal to its DeviceData counterpart is left alone.
                For i As Integer = 0 To Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count - 1
                    Dim top As CPanelTopMenu = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(i)
                    'GroupAffiliation is write first, Write openapiAppGroup
                    If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count > i Then
                        If Not top.Equals(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(i)) Then
                            ' The test reads the B02 entry's SelectFunction before the three
                            ' fields below are reset.
                            If top.SelectFunction.Equals("OpenapiAppGroup") Then
                                ' The slot keeps its other fields and is sent with SelectFunction
                                ' None and empty Application and OpenapiAppGroupId.
                                top.SelectFunction = "None"
                                top.Application = ""
                                top.OpenapiAppGroupId = ""
                                temp_psa_PanelTopMenuList.Add(top)
                            End If
                        End If
                    End If
                Next i

                ' Nothing to clear means no request and a True result.
                If temp_psa_PanelTopMenuList.Count = 0 Then
                    Return True
                End If
                Dim strXMLParameterTemp As String = CMessageUtility.GetPermanentSettingPanelTopMenuList(temp_psa_PanelTopMenuList, m_MessageNamespace)
                ''Create XML
                Dim strRequest As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>PanelTopMenu</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", Me.m_AuthKey, Me.m_LockKey, strXMLParameterTemp)
                'Send
                myLogger.XmlLog("WritePanelTopMenuList_In", strRequest)
                ' Same request type and RequestItem as WritePanelTopMenuList; only the queued
                ' entries differ.
                Dim strResponse As String = Me.m_Req.Request("AppReqSetDevicePermanentSetting", ScockTimeout, httpTimeout, strRequest)
                myLogger.XmlLog("WritePanelTopMenuList_Out", strResponse)
                m_Response = strResponse
                'Receive 
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    'ACK			
                    log("DeletePanelTopMenuList", True)
                Else
                    'NAK
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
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
#End Region

#Region "Write General setting"
        ''' <summary>
        ''' Write General setting (System)
        ''' </summary>
        Public Function WriteDeviceGeneralSetting() As Boolean
            Dim ScockTimeout As Integer = 0
            Dim httpTimeout As Integer = 0
            ' The source is DeviceDetailInfo.DeviceGeneralInfo rather than PermanentSetting, and a
            ' Nothing value is treated as nothing to write.
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo Is Nothing Then
                Return True
            End If
            Try
                ' The fragment goes under RequestItem System in AppReqSetDeviceInfoDetail, a
                ' different request type from the System item sent by WriteSystemSetting.
                Dim strXMLParameterTemp As String = CMessageUtility.GetDeviceInfoDetailSystemMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo, m_MessageNamespace)
                ''Create XML
                Dim strRequest As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>System</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", Me.m_AuthKey, Me.m_LockKey, strXMLParameterTemp)

                'Send
                myLogger.XmlLog("WriteDeviceGeneralSetting_In", strRequest)
                Dim strResponse As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", ScockTimeout, httpTimeout, strRequest)
                myLogger.XmlLog("WriteDeviceGeneralSetting_Out", strResponse)
                m_Response = strResponse
                'Receive 
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    'ACK			
                    log("WriteDeviceGeneralSetting", True)
                Else
                    'NAK
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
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

#End Region

#Region "Scan setting write (support low end devices)"
        ''' <summary>
        ''' Write Scan setting (when target devices are 3 line models) 
        ''' 
        '''(2011/02/26 Append A-1.1.4.2.2 )
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' (2011/02/26 [Append A-1.1.4.2.2 ], [100302_AF_TD8 ][TD-6311] No. 1)
        ''' </history>
        Public Function WriteScanSetting() As Boolean
            Dim ScockTimeout As Integer = 0
            Dim httpTimeout As Integer = 0
            ' Nothing Scan settings mean nothing to send; otherwise the request has the shape of
            ' WriteSystemSetting with RequestItem Scan.
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan Is Nothing Then
                Return True
            End If
            Try
                ' GetPermanentSettingScanMessage builds the Scan fragment in m_MessageNamespace,
                ' inserted as {2} after the keys.
                Dim strXMLParameterTemp As String = CMessageUtility.GetPermanentSettingScanMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, m_MessageNamespace)
                ''Create XML
                Dim strRequest As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Scan</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", Me.m_AuthKey, Me.m_LockKey, strXMLParameterTemp)

                'Send
                myLogger.XmlLog("WriteScanSetting_In", strRequest)
                Dim strResponse As String = Me.m_Req.Request("AppReqSetDevicePermanentSetting", ScockTimeout, httpTimeout, strRequest)
                myLogger.XmlLog("WriteScanSetting_Out", strResponse)
                m_Response = strResponse
                'Receive 
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    'ACK			
                    log("WriteScanSetting", True)
                Else
                    'NAK
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    ' On NAK the order is m_Fault, GetOpenApiError, then a False result, as in
                    ' every write here.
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
