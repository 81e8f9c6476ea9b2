' Fetches panel, Open API application and group, top menu, entry list, storage, copy, alert and
' status settings from the device as XML requests over m_Req, and copies each parsed reply into
' m_targetDevice. Each request method embeds m_AuthKey in a fixed body, logs it masked by
' MaskAuthKeyForLog, sends it, logs the reply and keeps it in m_Response. It then passes an
' acknowledgement to a CMessageUtility setter, or stores the fault in m_Fault and LastError.
' Results are only True or False. The icon methods read flags from lists that the setting methods
' hand to their setters, so those settings must be fetched first.
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.OpenAPISDK
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV62.ComSequence.CommonUtil
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV62.ComSequence.ErrorChecker
Imports DRADEVIO.bt.psa.v4.SdkLibV62.ComSequence.CommonDefinition

Namespace SdkLibV62.ComSequence
Partial Public MustInherit Class CSdkSequence

    #Region " SettingB01: PanelConfigration "

    ''' <summary>
    ''' Replaces the authentication key in a request text before it is logged.
    ''' </summary>
    Private Shared Function MaskAuthKeyForLog(ByVal text As String, ByVal authKey As String) As String
        ' Returns the text as is when there is nothing to search or no key to hide. The empty-key
        ' check matters because String.Replace throws ArgumentException on an empty search value.
        If text Is Nothing OrElse String.IsNullOrEmpty(authKey) Then
            Return text
        End If
        ' Every occurrence of the key is swapped for eight asterisks wherever it appears, so with
        ' key "abc" the fragment <AuthKey>abc</AuthKey> is logged as <AuthKey>********</AuthKey>.
        ' Only the returned copy goes to the log; the string that is sent keeps the real key.
        Return text.Replace(authKey, "********")
    End Function

    ''' <summary>
    ''' Get Panel Setting
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetPanelSetting() As Boolean
        ' Asks AppReqGetDevicePermanentSetting for the Panel item. String.Format places m_AuthKey
        ' at {0}, which is the text MaskAuthKeyForLog later hides in the logged copy.
        Dim m_Req_String As String = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                                       "<OperatorInfo>" & _
                                                           "<AuthKey>{0}</AuthKey>" & _
                                                       "</OperatorInfo>" & _
                                                       "<RequestItem>Panel</RequestItem>" & _
                                                   "</AppReqGetDevicePermanentSetting>", m_AuthKey)
        ' Both values are passed unchanged to m_Req.Request, and every request method in this
        ' region uses the same pair.
        Const iTimeOut As Integer = 0
        Const retryCount As Integer = 0

        Try
            ' The masked copy is only for the log; the unmasked m_Req_String is what the next line
            ' sends.
            myLogger.XmlLog("GetPanelSetting_In", MaskAuthKeyForLog(m_Req_String, m_AuthKey))
            ' The first argument names the operation and matches the root element of the body; the
            ' reply comes back as XML text.
            Dim resp As String = m_Req.Request("AppReqGetDevicePermanentSetting", iTimeOut, retryCount, m_Req_String)
            myLogger.XmlLog("GetPanelSetting_Out", resp)

            ' The reply is stored before it is checked, so m_Response holds the latest reply
            ' whether it is an acknowledgement or a fault.
            m_Response = resp

            ' An acknowledgement leads to parsing; any other reply takes the fault branch.
            If CMessageUtility.IsAck(resp, m_MessageNamespace) = True Then
                ' The parsed panel values are written into the Panel object of m_targetDevice. A
                ' False from the setter ends the method with False without a log entry or a
                ' LastError value, unlike the fault branch.
                If CMessageUtility.SetPanelSetting(resp, m_MessageNamespace, _
                                                   m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel) = False Then
                    Return False
                End If
                ' The success entry is logged only after parsing has succeeded.
                log("GetPanelSetting", True)
            Else
                ' Getting fault
                m_Fault = CMessageUtility.GetFault(resp, m_MessageNamespace)
                ' Called only on the fault branch, right after m_Fault has been filled from this
                ' reply.
                GetOpenApiError()
                log("GetPanelSetting", False)
                ' GET_OPTION is the code set by every method in this region except
                ' GetCopyConfiguration, which sets GETCONFIG.
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            Return True
        Catch ex As Exception
            ' An exception from logging, sending or parsing is logged as a failure and turned into
            ' False. LastError and m_Fault are not touched here, so they may still hold values
            ' from an earlier call.
            log("GetPanelSetting", False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Get OpenApiAppSetting
    '''   ApplicationList = App
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetOpenapiAppSetting_App() As Boolean
        ' Same flow as GetPanelSetting, but sends AppReqGetOpenapiAppSetting with ApplicationList
        ' App instead of Group.
        Dim m_Req_String As String = String.Format("<AppReqGetOpenapiAppSetting>" & _
                                                       "<OperatorInfo>" & _
                                                           "<AuthKey>{0}</AuthKey>" & _
                                                       "</OperatorInfo>" & _
                                                       "<ApplicationList>App</ApplicationList>" & _
                                                   "</AppReqGetOpenapiAppSetting>", m_AuthKey)
        Const iTimeOut As Integer = 0
        Const retryCount As Integer = 0
        Try
            myLogger.XmlLog("GetOpenapiAppSetting_App_In", MaskAuthKeyForLog(m_Req_String, m_AuthKey))
            Dim resp As String = m_Req.Request("AppReqGetOpenapiAppSetting", iTimeOut, retryCount, m_Req_String)
            myLogger.XmlLog("GetOpenapiAppSetting_App_Out", resp)

            m_Response = resp

            If CMessageUtility.IsAck(resp, m_MessageNamespace) = True Then
                ' The reply goes to OpenapiAppList under the panel's OpenapiAppSetting.
                ' GetOpenapiAppIcon_App later reads the first entry of this list to decide whether
                ' to fetch an icon.
                If (CMessageUtility.SetOpenapiAppList(resp, m_MessageNamespace, _
                      m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList) = False) Then
                    Return False
                End If
                log("GetOpenapiAppSetting_App", True)
            Else
                ' Getting fault
                m_Fault = CMessageUtility.GetFault(resp, m_MessageNamespace)
                GetOpenApiError()
                log("GetOpenapiAppSetting_App", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            Return True
        Catch ex As Exception
            log("GetOpenapiAppSetting_App", False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Function GetOpenapiAppIcon_App
    '''   ApplicationList = App
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetOpenapiAppIcon_App() As Boolean
        ' Unlike the setting requests, the icon request also passes a file path to m_Req.Request.
        ' The icon data is then parsed from that file together with the reply.
        Dim m_Req_String As String = String.Format("<AppReqGetOpenapiAppIcon>" & _
                                                       "<OperatorInfo>" & _
                                                           "<AuthKey>{0}</AuthKey>" & _
                                                       "</OperatorInfo>" & _
                                                       "<ApplicationList>App</ApplicationList>" & _
                                                   "</AppReqGetOpenapiAppIcon>", m_AuthKey)
        Const iTimeOut As Integer = 0
        Const retryCount As Integer = 0
        Dim resp As String
        ' Temporary file that receives the icon data
        Dim iconFile = String.Empty

        ' The icon check sits inside the Try, so an exception from reading OpenapiAppList(0) is
        ' caught and returns False, and the Finally still runs.
        Try
            ' No icon was registered
            ' => exit the function
            If (Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IsIconRegistration) Then
                ' Nothing is requested when the first application has no registered icon. iconFile
                ' is still empty at this point, so the Finally block skips its delete.
                Return True
            End If

            ' m_rnd.Next gives a non-negative random Int32, so a name like Icontemp_App_12345.bin
            ' is appended straight to m_DataFolder. The folder string must therefore end with a
            ' path separator for the file to land inside it.
            iconFile = m_DataFolder & String.Format("Icontemp_App_{0}.bin", m_rnd.Next())
            ' Remove file to be sure not having file already
            If IO.File.Exists(iconFile) Then IO.File.Delete(iconFile)

            myLogger.XmlLog("GetOpenapiAppIcon_App_In", MaskAuthKeyForLog(m_Req_String, m_AuthKey))
            ' The extra path tells the request where to put the received icon data; the trailing
            ' False is passed through to m_Req unchanged.
            resp = m_Req.Request("AppReqGetOpenapiAppIcon", iTimeOut, retryCount, m_Req_String, iconFile, False)
            myLogger.XmlLog("GetOpenapiAppIcon_App_Out", resp)

            m_Response = resp

            myLogger.XmlLog("GetOpenapiAppIcon_App_AttachmentFile", resp)
            If CMessageUtility.IsAck(resp, m_MessageNamespace) = True Then
                ' Only the first entry of OpenapiAppList receives the icon, which is the same
                ' entry whose IsIconRegistration flag was checked above.
                If (CMessageUtility.SetOpenapiIconData_App(resp, m_MessageNamespace, iconFile, _
                      m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0)) = False) Then
                    Return False
                End If
                log("AppReqGetOpenapiAppIcon", True)
            Else
                ' Getting fault
                m_Fault = CMessageUtility.GetFault(resp, m_MessageNamespace)
                GetOpenApiError()
                log("AppReqGetOpenapiAppIcon", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            Return True
        Catch ex As Exception
            log("AppReqGetOpenapiAppIcon", False)
            Return False
        Finally
            ' Remove file 
            If Not iconFile Is Nothing AndAlso Not "".Equals(iconFile) AndAlso IO.File.Exists(iconFile) Then
                ' The Finally runs on each exit above, including the early returns with True or
                ' False, so the temporary file is removed whatever the outcome. A failed delete is
                ' swallowed so that cleanup cannot replace the method's result with an exception.
                Try
                    System.IO.File.Delete(iconFile)
                Catch ex As Exception
                    'nothing
                End Try
            End If
        End Try
    End Function

    ''' <summary>
    ''' GetOpenapiAppSetting_Group 
    '''   ApplicationList = Group
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetOpenapiAppSetting_Group() As Boolean
        ' Same flow as GetOpenapiAppSetting_App, but with ApplicationList Group. The reply goes to
        ' OpenapiAppGroupList, whose entries GetOpenapiAppIcon_GroupList then walks.
        Dim m_Req_String As String = String.Format("<AppReqGetOpenapiAppSetting>" & _
                                                       "<OperatorInfo>" & _
                                                           "<AuthKey>{0}</AuthKey>" & _
                                                       "</OperatorInfo>" & _
                                                       "<ApplicationList>Group</ApplicationList>" & _
                                                   "</AppReqGetOpenapiAppSetting>", m_AuthKey)
        Const iTimeOut As Integer = 0
        Const retryCount As Integer = 0
        Try
            ' The request and reply are logged under the same tag here, so the two entries are
            ' told apart only by their order.
            myLogger.XmlLog("GetOpenapiAppSetting_Group", MaskAuthKeyForLog(m_Req_String, m_AuthKey))
            Dim resp As String = m_Req.Request("AppReqGetOpenapiAppSetting", iTimeOut, retryCount, m_Req_String)
            myLogger.XmlLog("GetOpenapiAppSetting_Group", resp)

            m_Response = resp

            If CMessageUtility.IsAck(resp, m_MessageNamespace) = True Then
                If (CMessageUtility.SetOpenapiAppGroupList(resp, m_MessageNamespace, _
                       m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList) = False) Then
                    Return False
                End If
                log("GetOpenapiAppSetting_Group", True)
            Else
                ' Getting fault
                m_Fault = CMessageUtility.GetFault(resp, m_MessageNamespace)
                GetOpenApiError()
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
    ''' GetOpenapiAppIcon_GroupList
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetOpenapiAppIcon_GroupList() As Boolean
        ' Walks positions 0 to 5 of OpenapiAppGroupList and fetches an icon for each group marked
        ' as having one, stopping at the first failed fetch.
        Dim nIndex As Integer = 0
        Dim openapiAppGroup As DataObjectV62.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup
        Do
            openapiAppGroup = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(nIndex)
            ' Empty slots are skipped, and so are groups without a registered icon.
            If openapiAppGroup IsNot Nothing AndAlso openapiAppGroup.IsIconRegistration Then
                ' The group's own Index value is sent, not the loop position.
                ' GetOpenapiAppIcon_Group turns it back into a list position by subtracting one,
                ' so a group whose Index is 3 is written to OpenapiAppGroupList(2).
                If (GetOpenapiAppIcon_Group(openapiAppGroup.Index) = False) Then
                    Return False
                End If
            End If
            ' Do ... Loop While runs the body before testing, so positions 0 through 5 are
            ' visited, six groups in all.
            nIndex = nIndex + 1
        Loop While nIndex < 6
        ' True comes back when all six positions were passed without a failed fetch, which
        ' includes the case where no group has an icon.
        Return True
    End Function

    ''' <summary>
    ''' GetOpenapiAppIcon_Group
    '''   ApplicationList = Group,
    '''   OpenapiAppGroup_Index
    ''' </summary>
    ''' <param name="sIndex">Open api application group index</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetOpenapiAppIcon_Group(ByVal sIndex As String) As Boolean
        ' The group index is inserted as text at {1} inside OpenapiAppGroup, next to the auth key
        ' at {0}.
        Dim m_Req_String As String = String.Format("<AppReqGetOpenapiAppIcon>" & _
                                                       "<OperatorInfo>" & _
                                                           "<AuthKey>{0}</AuthKey>" & _
                                                       "</OperatorInfo>" & _
                                                       "<ApplicationList>Group</ApplicationList>" & _
                                                       "<OpenapiAppGroup>" & _
                                                           "<Index>{1}</Index>" & _
                                                       "</OpenapiAppGroup>" & _
                                                   "</AppReqGetOpenapiAppIcon>", m_AuthKey, sIndex)
        Const iTimeOut As Integer = 0
        Const retryCount As Integer = 0
        Dim resp As String
        ' Temporary file that receives the icon data
        Dim iconFile As String = String.Empty
        ' sIndex is parsed before the Try, and the number is used only to pick the list entry that
        ' receives the icon.
        Dim index As Integer = Convert.ToInt32(sIndex)
        Try

            ' Uses the same Icontemp_App_ naming as the application icon, with a fresh random
            ' number on each call.
            iconFile = m_DataFolder & String.Format("Icontemp_App_{0}.bin", m_rnd.Next())
            ' Remove file to be sure not having file already
            If IO.File.Exists(iconFile) Then IO.File.Delete(iconFile)

            myLogger.XmlLog("GetOpenapiAppIcon_Group_In", MaskAuthKeyForLog(m_Req_String, m_AuthKey))
            resp = m_Req.Request("AppReqGetOpenapiAppIcon", iTimeOut, retryCount, m_Req_String, iconFile, False)
            myLogger.XmlLog("GetOpenapiAppIcon_Group_Out", resp)

            m_Response = resp

            If CMessageUtility.IsAck(resp, m_MessageNamespace) = True Then
                ' The icon goes to entry index - 1, so Index 1 lands in entry 0 and Index 6 in
                ' entry 5, matching the six positions GetOpenapiAppIcon_GroupList walks.
                If (CMessageUtility.SetOpenapiIconData_Group(resp, m_MessageNamespace, iconFile, _
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(index - 1)) = False) Then
                    Return False
                End If
                log("GetOpenapiAppIcon_Group", True)
            Else
                ' Getting fault
                m_Fault = CMessageUtility.GetFault(resp, m_MessageNamespace)
                GetOpenApiError()
                log("GetOpenapiAppIcon_Group", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            Return True
        Catch ex As Exception
            log("GetOpenapiAppIcon_Group", False)
            Return False
        Finally
            ' Remove file 
            If Not iconFile Is Nothing AndAlso Not "".Equals(iconFile) AndAlso IO.File.Exists(iconFile) Then
                ' Same cleanup as GetOpenapiAppIcon_App: it runs on each exit and ignores a failed
                ' delete.
                Try
                    System.IO.File.Delete(iconFile)
                Catch ex As Exception
                    'nothing
                End Try
            End If
        End Try
    End Function

    ''' <summary>
    ''' GetOpenapiAppGroupAffiliation
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetOpenapiAppGroupAffiliation() As Boolean
        ' The body carries only the operator's auth key; no item or list is selected.
        Dim m_Req_String As String = String.Format("<AppReqGetOpenapiAppGroupAffiliation>" & _
                                                       "<OperatorInfo>" & _
                                                           "<AuthKey>{0}</AuthKey>" & _
                                                       "</OperatorInfo>" & _
                                                   "</AppReqGetOpenapiAppGroupAffiliation>", m_AuthKey)
        Const iTimeOut As Integer = 0
        Const retryCount As Integer = 0

        Try
            myLogger.XmlLog("GetOpenapiAppGroupAffiliation", MaskAuthKeyForLog(m_Req_String, m_AuthKey))
            Dim resp As String = m_Req.Request("AppReqGetOpenapiAppGroupAffiliation", iTimeOut, retryCount, m_Req_String)
            myLogger.XmlLog("GetOpenapiAppGroupAffiliation", resp)

            m_Response = resp

            If CMessageUtility.IsAck(resp, m_MessageNamespace) = True Then
                ' The reply goes to GroupAffiliationAppList on the Panel object. The log calls in
                ' this method use the tag GetOpenapiAppSetting_Group, so their entries appear
                ' under that name.
                If (CMessageUtility.SetGroupAffiliationAppList(resp, m_MessageNamespace, _
                       m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList) = False) Then
                    Return False
                End If
                log("GetOpenapiAppSetting_Group", True)
            Else
                ' Getting fault
                m_Fault = CMessageUtility.GetFault(resp, m_MessageNamespace)
                GetOpenApiError()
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

    Public Function GetPanelTopMenu() As Boolean
        ' Same AppReqGetDevicePermanentSetting request as GetPanelSetting, with RequestItem
        ' PanelTopMenu. The body is written on one line but has the same structure.
        Dim m_Req_String As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>PanelTopMenu</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
        Const iTimeOut As Integer = 0
        Const retryCount As Integer = 0

        Try
            myLogger.XmlLog("GetPanelTopMenu", MaskAuthKeyForLog(m_Req_String, m_AuthKey))
            Dim resp As String = m_Req.Request("AppReqGetDevicePermanentSetting", iTimeOut, retryCount, m_Req_String)
            myLogger.XmlLog("GetPanelTopMenu", resp)

            m_Response = resp

            If CMessageUtility.IsAck(resp, m_MessageNamespace) = True Then
                ' The reply goes to PanelTopMenuList rather than to the Panel object itself.
                If CMessageUtility.SetPanelTopMenu(resp, m_MessageNamespace, _
                                                   m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList) = False Then
                    Return False
                End If
                log("GetPanelTopMenu", True)
            Else
                ' Getting fault
                m_Fault = CMessageUtility.GetFault(resp, m_MessageNamespace)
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
    ''' Function GetOpenapiApplicationEntryList
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetOpenapiApplicationEntryList() As Boolean
        ' Sends AppReqGetFunctionEntryInfo with SelectFunction OpenapiApplication instead of a
        ' permanent-setting request.
        Dim m_Req_String As String = String.Format("<AppReqGetFunctionEntryInfo>" & _
                                                       "<OperatorInfo>" & _
                                                           "<AuthKey>{0}</AuthKey>" & _
                                                       "</OperatorInfo>" & _
                                                       "<SelectFunction>OpenapiApplication</SelectFunction>" & _
                                                   "</AppReqGetFunctionEntryInfo>", m_AuthKey)
        Const iTimeOut As Integer = 0
        Const retryCount As Integer = 0

        Try
            myLogger.XmlLog("GetOpenapiApplicationEntryList_In", MaskAuthKeyForLog(m_Req_String, m_AuthKey))
            Dim resp As String = m_Req.Request("AppReqGetFunctionEntryInfo", iTimeOut, retryCount, m_Req_String)
            myLogger.XmlLog("GetOpenapiApplicationEntryList_Out", resp)

            m_Response = resp

            If CMessageUtility.IsAck(resp, m_MessageNamespace) = True Then
                ' The parsed entries go to OpenapiApplicationEntryList on the Panel object.
                If CMessageUtility.SetOpenapiApplicationEntryList(resp, m_MessageNamespace, _
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiApplicationEntryList) = False Then
                    Return False
                End If
                log("GetOpenapiApplicationEntryList", True)
            Else
                ' Getting fault
                m_Fault = CMessageUtility.GetFault(resp, m_MessageNamespace)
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

    Public Function GetStorageInf() As Boolean
        ' Requests the Storage item from AppReqGetDeviceInfoDetail with BackUp set to true and a
        ' fixed BackUpPassword element; only the auth key is filled in by String.Format.
        Dim m_Req_String As String = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                                       "<OperatorInfo>" & _
                                                           "<AuthKey>{0}</AuthKey>" & _
                                                       "</OperatorInfo>" & _
                                                       "<RequestItem>Storage</RequestItem>" & _
                                                       "<BackUp>true</BackUp>" & _
                                                       "<BackUpPassword>BACKUP_PASSWORD_PLACEHOLDER</BackUpPassword>" & _
                                                   "</AppReqGetDeviceInfoDetail>", m_AuthKey)
        Const iTimeOut As Integer = 0
        Const retryCount As Integer = 0

        Try
            myLogger.XmlLog("GetStorageInf_In", MaskAuthKeyForLog(m_Req_String, m_AuthKey))
            Dim resp As String = m_Req.Request("AppReqGetDeviceInfoDetail", iTimeOut, retryCount, m_Req_String)
            myLogger.XmlLog("GetStorageInf_Out", resp)

            m_Response = resp

            If CMessageUtility.IsAck(resp, m_MessageNamespace) = True Then
                ' Storage details go to AdminDeviceInfo.StorageInf, outside the DeviceDataB02 tree
                ' where the panel methods write. The log tag used for this method is
                ' GetStorageSetting.
                If CMessageUtility.SetStorageInf(resp, m_MessageNamespace, _
                                                 m_targetDevice.AdminDeviceInfo.StorageInf) = False Then
                    Return False
                End If
                log("GetStorageSetting", True)
            Else
                ' Getting fault
                m_Fault = CMessageUtility.GetFault(resp, m_MessageNamespace)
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
    ''' Get CopyConfiguration settings.
    ''' </summary>
    ''' <returns>True if succeed; False if failed.</returns>
    Public Function GetCopyConfiguration() As Boolean
        ' The copy program configuration request carries only the auth key.
        Dim m_Req_String As String = String.Format("<AppReqGetCopyProgramConfiguration>" & _
                                                         "<OperatorInfo>" & _
                                                             "<AuthKey>{0}</AuthKey>" & _
                                                         "</OperatorInfo>" & _
                                                   "</AppReqGetCopyProgramConfiguration>", m_AuthKey)
        Const iTimeOut As Integer = 0
        Const retryCount As Integer = 0

        Try
            myLogger.XmlLog("GetCopyConfiguration_In", MaskAuthKeyForLog(m_Req_String, m_AuthKey))
            Dim resp As String = m_Req.Request("AppReqGetCopyProgramConfiguration", iTimeOut, retryCount, m_Req_String)
            myLogger.XmlLog("GetCopyConfiguration_Out", resp)

            m_Response = resp

            If CMessageUtility.IsAck(resp, m_MessageNamespace) = True Then
                ' The parsed values go to Address.CopyConfiguration under DeviceDataB02.
                If CMessageUtility.SetCopyConfiguration(resp, m_MessageNamespace, _
                                                        m_targetDevice.DeviceDataB02.Address.CopyConfiguration) = False Then
                    Return False
                End If
                log("GetCopyConfiguration", True)
            Else
                ' Getting fault
                m_Fault = CMessageUtility.GetFault(resp, m_MessageNamespace)
                GetOpenApiError()
                log("GetCopyConfiguration", False)
                ' A fault reply here sets GETCONFIG, so callers checking LastError see a different
                ' code than from the other methods.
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
    ''' Get Alert Setting
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetAlertSetting() As Boolean
        ' Same permanent-setting request as GetPanelSetting, selecting the Alert item. The result
        ' goes to PermanentSetting.Alert rather than Panel.
        Dim m_Req_String As String = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                                       "<OperatorInfo>" & _
                                                           "<AuthKey>{0}</AuthKey>" & _
                                                       "</OperatorInfo>" & _
                                                       "<RequestItem>Alert</RequestItem>" & _
                                                   "</AppReqGetDevicePermanentSetting>", m_AuthKey)
        Const iTimeOut As Integer = 0
        Const retryCount As Integer = 0

        Try
            myLogger.XmlLog("GetAlertSetting_In", MaskAuthKeyForLog(m_Req_String, m_AuthKey))
            Dim resp As String = m_Req.Request("AppReqGetDevicePermanentSetting", iTimeOut, retryCount, m_Req_String)
            myLogger.XmlLog("GetAlertSetting_Out", resp)

            m_Response = resp

            If CMessageUtility.IsAck(resp, m_MessageNamespace) = True Then
                If CMessageUtility.SetAlertSetting(resp, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Alert) = False Then
                    Return False
                End If
                log("GetAlertSetting", True)
            Else
                ' Getting fault
                m_Fault = CMessageUtility.GetFault(resp, m_MessageNamespace)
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
    ''' Get Device Status
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetDeviceStatus() As Boolean
        ' Uses the AppReqGetDeviceStatus2 operation, whose name is passed to m_Req.Request
        ' unchanged, and selects no specific item.
        Dim m_Req_String As String = String.Format("<AppReqGetDeviceStatus2>" & _
                                                       "<OperatorInfo>" & _
                                                           "<AuthKey>{0}</AuthKey>" & _
                                                       "</OperatorInfo>" & _
                                                   "</AppReqGetDeviceStatus2>", m_AuthKey)
        Const iTimeOut As Integer = 0
        Const retryCount As Integer = 0

        Try
            myLogger.XmlLog("GetDeviceStatus_In", MaskAuthKeyForLog(m_Req_String, m_AuthKey))
            Dim resp As String = m_Req.Request("AppReqGetDeviceStatus2", iTimeOut, retryCount, m_Req_String)
            myLogger.XmlLog("GetDeviceStatus_Out", resp)

            m_Response = resp

            If CMessageUtility.IsAck(resp, m_MessageNamespace) = True Then
                ' Status values go to AdminDeviceInfo.StatusInfo, beside StorageInf, rather than
                ' into DeviceDataB02.
                If CMessageUtility.SetDeviceStatus(resp, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.StatusInfo) = False Then
                    Return False
                End If
                log("GetDeviceStatus", True)
            Else
                ' Getting fault
                m_Fault = CMessageUtility.GetFault(resp, m_MessageNamespace)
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

#End Region

End Class
End Namespace
