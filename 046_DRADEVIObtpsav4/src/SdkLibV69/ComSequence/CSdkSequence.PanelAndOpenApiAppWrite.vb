' Pushes locally held device settings to a device as XML requests, one public function per setting
' area: permanent Admin, System and Panel settings, the top-level app list and its icon, app
' groups and their icons, group membership, the panel's top menu, and general device information.
' Each function reads its data from m_targetDevice.DeviceData, turns it into an XML fragment with
' CMessageUtility, wraps that in a request carrying m_AuthKey and m_LockKey, and sends it through
' m_Req.Request. The raw reply is always kept in m_Response; an acknowledged reply logs success,
' while any other reply sets m_Fault, calls GetOpenApiError and returns False. Missing source data
' counts as success, so a caller can run every write in sequence and stop only on a real failure.
' The top-menu pair compares DeviceData with DeviceDataB02 index by index, and each icon write
' builds a temporary file that is deleted whatever the outcome.
Imports System.IO
Imports System.Text.RegularExpressions
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.Utility


Namespace SdkLibV69.ComSequence

    ''' <summary>
    ''' 共通シーケンスを表す抽象クラス
    ''' </summary>
    Partial Public MustInherit Class CSdkSequence

#Region "データ設定系"

        ''' <summary>
        ''' Admin設定情報をデバイスに書き込む
        ''' </summary>
        ''' <returns></returns>
        Public Function WriteAdminPermanentSetting() As Boolean

            ' The id and DataKind constants are both zero, and every function here passes them
            ' unchanged as the second and third arguments of m_Req.Request.
            Const id As Integer = 0
            Const DataKind As Integer = 0

            ' When there are no Admin settings to send, no request is made and the function
            ' reports success.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Admin Is Nothing Then Return True

            Try

                Dim Message As String

                ' The S/MIME condition flag from the network settings goes to the message builder
                ' along with the Admin data, so the Admin fragment depends on state outside the
                ' Admin object.
                Message = CMessageUtility.GetPermanentSettingAdminMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Admin _
                                                                           , m_MessageNamespace _
                                                                           , m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Smime.IsCondition)

                ' The fragment returned by the builder is inserted verbatim after LockKey, and the
                ' keys are also inserted without escaping, so all three must already be valid XML
                ' text.
                Dim body As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Admin</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>" _
                                                   , m_AuthKey _
                                                    , m_LockKey _
                                                    , Message)

                myLogger.XmlLog("WriteAdminPermanentSetting_In", body)
                ' The request blocks here until the device's reply string comes back; both the
                ' request and the reply are written to the XML log under names that end in _In and
                ' _Out.
                Dim res As String = m_Req.Request("AppReqSetDevicePermanentSetting", id, DataKind, body)
                myLogger.XmlLog("WriteAdminPermanentSetting_Out", res)

                ' The raw reply is stored before it is checked, so m_Response holds the last reply
                ' whether or not it was an acknowledgement.
                m_Response = res

                ' Only an acknowledgement in m_MessageNamespace counts as success; any other reply
                ' is read as a fault.
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    log("WriteAdminPermanentSetting", True)
                Else
                    ' m_Fault is filled before GetOpenApiError is called, and that order is kept
                    ' in every function here; on the exception path below, m_Fault is left
                    ' unchanged.
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteAdminPermanentSetting", False)
                    Return False
                End If

            Catch e As Exception
                ' Any exception thrown while the message is built, sent or parsed is caught and
                ' turned into False, so the caller never sees it.
                log("WriteAdminPermanentSetting", False)
                Return False
            End Try
            ' This line is reached only after an acknowledgement.
            Return True
        End Function

        ''' <summary>
        ''' System設定情報をデバイスに書き込む
        ''' </summary>
        ''' <returns></returns>
        Public Function WriteSystemSetting() As Boolean

            Const id As Integer = 0
            Const DataKind As Integer = 0

            'システム設定が無い場合は処理終了
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting Is Nothing Then Return True

            Try

                Dim Message As String

                ' The System message builder takes only the settings and the namespace, without
                ' the extra device-dependent arguments passed for Admin and Panel.
                Message = CMessageUtility.GetPermanentSettingSystemMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting _
                                                                           , m_MessageNamespace)


                ' This body has the same shape as the Admin request; only the RequestItem value
                ' changes, and it selects which permanent-setting section the device updates.
                Dim body As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>System</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>" _
                                                   , m_AuthKey _
                                                    , m_LockKey _
                                                    , Message)

                myLogger.XmlLog("WriteSystemSetting_In", body)
                Dim res As String = m_Req.Request("AppReqSetDevicePermanentSetting", id, DataKind, body)
                myLogger.XmlLog("WriteSystemSetting_Out", res)

                m_Response = res

                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    log("WriteSystemSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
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

        ''' <summary>
        ''' パネル設定情報をデバイスに書き込む
        ''' </summary>
        ''' <returns></returns>
        Public Function WritePanelSetting() As Boolean

            Const id As Integer = 0
            Const DataKind As Integer = 0

            ' A missing Panel object skips the whole Panel write and counts as success.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel Is Nothing Then Return True

            Try

                Dim Message As String

                ' The panel size reported in the device's supported functions goes to the builder,
                ' so the same Panel data can produce different XML on different devices.
                Message = CMessageUtility.GetPermanentSettingPanelMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel _
                                                                          , m_MessageNamespace _
                                                                          , m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.PanelSizeInDouble)

                ' RequestItem Panel targets the same device request name used for Admin and
                ' System.
                Dim body As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Panel</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>" _
                                                   , m_AuthKey _
                                                    , m_LockKey _
                                                    , Message)

                myLogger.XmlLog("WritePanelSetting_In", body)
                Dim res As String = m_Req.Request("AppReqSetDevicePermanentSetting", id, DataKind, body)
                myLogger.XmlLog("WritePanelSetting_Out", res)

                m_Response = res

                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    log("WritePanelSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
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

        ''' <summary>
        ''' OpenapiAppListをデバイスに書き込む
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteOpenapiAppList() As Boolean
            Const id As Integer = 0
            Const DataKind As Integer = 0

            ' This check reaches through Panel and OpenapiAppSetting to the list, so both must
            ' already exist for the check to run.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList Is Nothing Then Return True

            Try

                Dim Message As String

                ' The app list fragment is sent through a different request name,
                ' AppReqSetOpenapiAppSetting, and not through the permanent-setting request.
                Message = CMessageUtility.GetOpenapiAppList(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList _
                                                                       , m_MessageNamespace)

                ' ApplicationList App marks this as the top-level app list; the group list below
                ' uses the same request with Group.
                Dim body As String = String.Format("<AppReqSetOpenapiAppSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>App</ApplicationList>{2}</AppReqSetOpenapiAppSetting>" _
                                                   , m_AuthKey _
                                                    , m_LockKey _
                                                   , Message)

                myLogger.XmlLog("WriteOpenapiAppList_In", body)
                Dim res As String = m_Req.Request("AppReqSetOpenapiAppSetting", id, DataKind, body)
                myLogger.XmlLog("WriteOpenapiAppList_Out", res)

                m_Response = res

                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    log("WriteOpenapiAppList", True)
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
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

        ''' <summary>
        ''' Sends a request that removes the top-level app icon, but only when the first app-list
        ''' entry says no icon is registered.
        ''' </summary>
        Public Function DeleteOpenapiAppIcon_App() As Boolean

            Const id As Integer = 0
            Const DataKind As Integer = 0

            ' No app list means there is nothing to delete, and the function returns success.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList Is Nothing Then Return True
            ' Only element 0 is checked: when it has IsIconRegistration set, this delete is
            ' skipped, and WriteOpenapiAppIcon_App uploads the icon instead, so for a given entry
            ' only one of the two sends a request.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IsIconRegistration Then Return True

            Try
                ' The delete request carries no icon data, only the keys and the ApplicationList
                ' selector.
                Dim body As String = String.Format("<AppReqDeleteOpenapiAppIcon><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>App</ApplicationList></AppReqDeleteOpenapiAppIcon>" _
                                                   , m_AuthKey _
                                                    , m_LockKey)

                myLogger.XmlLog("DeleteOpenapiAppIcon_App_In", body)
                Dim res As String = m_Req.Request("AppReqDeleteOpenapiAppIcon", id, DataKind, body)
                myLogger.XmlLog("DeleteOpenapiAppIcon_App_Out", res)

                m_Response = res

                If CMessageUtility.IsAck(res, CStr(m_MessageNamespace)) Then
                    log("DeleteOpenapiAppIcon_App", True)
                Else
                    m_Fault = CMessageUtility.GetFault(res, CStr(m_MessageNamespace))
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

        ''' <summary>
        ''' Uploads the icon of the first app-list entry as a file attached to the request, when
        ''' that entry has an icon registered.
        ''' </summary>
        Public Function WriteOpenapiAppIcon_App() As Boolean

            Const id As Integer = 0
            Const DataKind As Integer = 0

            ' The fixed value in FileSize goes to the attachment builder and then into the
            ' FileSize element of the body.
            Dim FileSize As Integer = 15414
            ' The empty start value lets the Finally block see that no temporary file name was
            ' ever assigned.
            Dim FileName As String = ""

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList Is Nothing Then Return True
            ' Skipping when IsIconRegistration is False mirrors the check in
            ' DeleteOpenapiAppIcon_App, which handles that case.
            If Not m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IsIconRegistration Then Return True

            Try
                ' The random number from m_rnd is added to the file name under m_DataFolder, so
                ' uploads that overlap are unlikely to share a file.
                FileName = String.Format(m_DataFolder & "Icontemp_App_{0}.bin", m_rnd.Next())

                ' Writes the entry's IconData to the temporary file; if this throws, the Catch
                ' returns False and the Finally still removes any file that was created.
                CMessageUtility.MakeAttachDataFile_IconData(FileName, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IconData, FileSize)

                ' The body only declares the size; the icon bytes travel in the attached file, not
                ' inside the XML.
                Dim body As String = String.Format("<AppReqSetOpenapiAppIcon><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>App</ApplicationList><FileSize>{2}</FileSize></AppReqSetOpenapiAppIcon>" _
                                                   , m_AuthKey _
                                                    , m_LockKey _
                                                    , FileSize)

                myLogger.XmlLog("WriteOpenapiAppIcon_App_In", body)
                ' This overload also passes the temporary file name and True, unlike the plain
                ' setting writes, which send the body alone.
                Dim res As String = m_Req.Request("AppReqSetOpenapiAppIcon", id, DataKind, body, FileName, True)
                myLogger.XmlLog("WriteOpenapiAppIcon_App_Out", res)

                m_Response = res

                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    log("WriteOpenapiAppIcon_App", True)
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteOpenapiAppIcon_App", False)
                    Return False
                End If

            Catch e As Exception
                log("WriteOpenapiAppIcon_App", False)
                Return False
            Finally
                ' Cleanup runs on success, on a fault reply and after an exception; errors from
                ' File.Delete are ignored so they cannot replace the function's result.
                If FileName IsNot Nothing AndAlso Not "".Equals(FileName) Then
                    If File.Exists(FileName) Then
                        Try
                            File.Delete(FileName)
                        Catch ex As Exception
                        End Try
                    End If
                End If
            End Try
            Return True

        End Function

        ''' <summary>
        ''' OpenapiAppGroupListをデバイスに書き込む
        ''' </summary>
        ''' <returns></returns>
        Public Function WriteOpenapiAppGroupList() As Boolean

            Const id As Integer = 0
            Const DataKind As Integer = 0

            ' No group list means no request, and the function returns success.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList Is Nothing Then Return True

            Try

                Dim Message As String

                Message = CMessageUtility.GetOpenapiAppGroup(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList _
                                                                       , m_MessageNamespace)

                ' This body is the same as the app-list request except that ApplicationList is
                ' Group, so the builder's group fragment takes the place of the app list.
                Dim body As String = String.Format("<AppReqSetOpenapiAppSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>Group</ApplicationList>{2}</AppReqSetOpenapiAppSetting>" _
                                                   , m_AuthKey _
                                                    , m_LockKey _
                                                   , Message)

                myLogger.XmlLog("WriteOpenapiAppGroupList_In", body)
                Dim res As String = m_Req.Request("AppReqSetOpenapiAppSetting", id, DataKind, body)
                myLogger.XmlLog("WriteOpenapiAppGroupList_Out", res)

                m_Response = res

                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    log("WriteOpenapiAppGroupList", True)
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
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

        ''' <summary>
        ''' Uploads the icon of one app group; sIndex is a one-based index held as a string.
        ''' </summary>
        Public Function WriteOpenapiAppIcon_Group(ByVal sIndex As String) As Boolean

            Const id As Integer = 0
            Const DataKind As Integer = 0

            Dim FileSize As Integer = 15414
            Dim FileName As String = ""
            Dim iIndex As Integer
            Dim res As String

            ' The conversion runs before the Try, so a non-numeric sIndex throws out of this
            ' function instead of returning False.
            iIndex = Convert.ToInt32(sIndex)
            ' The list holds entries from zero, so an sIndex of "3" reads element 2; the list
            ' lookups are also outside the Try, so an index outside the list throws to the caller.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(iIndex - 1) Is Nothing Then Return True
            ' A group without a registered icon is left to DeleteOpenapiAppIcon_Group, which acts
            ' only in that case.
            If Not m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(iIndex - 1).IsIconRegistration Then Return True

            Try
                ' The temporary file uses the same Icontemp_App_ prefix as the top-level icon,
                ' with a random suffix from m_rnd.
                FileName = String.Format(m_DataFolder & "Icontemp_App_{0}.bin", m_rnd.Next())
                CMessageUtility.MakeAttachDataFile_IconData(FileName, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(iIndex - 1).IconData, FileSize)

                ' sIndex goes into Index unchanged, one-based, so for "3" the device receives
                ' Index 3 while element 2 supplied the icon data.
                Dim body As String = String.Format("<AppReqSetOpenapiAppIcon><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>Group</ApplicationList><OpenapiAppGroup><Index>{2}</Index></OpenapiAppGroup><FileSize>{3}</FileSize></AppReqSetOpenapiAppIcon>" _
                                          , m_AuthKey _
                                          , m_LockKey _
                                          , sIndex _
                                          , FileSize)


                myLogger.XmlLog("WriteOpenapiAppIcon_Group_In", body)

                ' The group icon is attached as a file in the same way as the top-level icon.
                res = m_Req.Request("AppReqSetOpenapiAppIcon", id, DataKind, body, FileName, True)

                myLogger.XmlLog("WriteOpenapiAppIcon_Group_Out", res)

                m_Response = res

                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    log("WriteOpenapiAppIcon_Group", True)
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteOpenapiAppIcon_Group", False)
                    Return False
                End If

            Catch e As Exception
                log("WriteOpenapiAppIcon_Group", False)
                Return False
            Finally
                ' Deletes the temporary group icon file on every path, and any error from the
                ' delete is ignored.
                If FileName IsNot Nothing AndAlso Not "".Equals(FileName) Then
                    If File.Exists(FileName) Then
                        Try
                            File.Delete(FileName)
                        Catch ex As Exception
                        End Try
                    End If
                End If
            End Try
            Return True

        End Function

        ''' <summary>
        ''' Removes one group's icon from the device when that group has no icon registered;
        ''' GroupIndex is one-based, as in WriteOpenapiAppIcon_Group.
        ''' </summary>
        Public Function DeleteOpenapiAppIcon_Group(ByVal GroupIndex As String) As Boolean

            Const id As Integer = 0
            Const DataKind As Integer = 0

            Dim index As Integer

            ' As in the icon upload, the conversion and the list lookup below run before the Try,
            ' so bad or out-of-range input throws rather than returning False.
            index = Convert.ToInt32(GroupIndex)
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(index - 1) Is Nothing Then Return True
            ' A group that has an icon registered is skipped here, because the upload function
            ' handles it.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(index - 1).IsIconRegistration Then Return True

            Try
                ' GroupIndex is sent as given, and the body ends with a fixed FileSize element
                ' even though no file is attached to this request.
                Dim body As String = String.Format("<AppReqDeleteOpenapiAppIcon><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>Group</ApplicationList><OpenapiAppGroup><Index>{2}</Index></OpenapiAppGroup><FileSize>15414</FileSize></AppReqDeleteOpenapiAppIcon>" _
                                                   , m_AuthKey _
                                                    , m_LockKey _
                                                    , GroupIndex)

                myLogger.XmlLog("DeleteOpenapiAppIcon_Group_In", body)

                Dim res As String = m_Req.Request("AppReqDeleteOpenapiAppIcon", id, DataKind, body)

                myLogger.XmlLog("DeleteOpenapiAppIcon_Group_Out", res)

                m_Response = res

                If CMessageUtility.IsAck(res, CStr(m_MessageNamespace)) Then
                    log("DeleteOpenapiAppIcon_Group", True)
                Else
                    m_Fault = CMessageUtility.GetFault(res, CStr(m_MessageNamespace))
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

        ''' <summary>
        ''' GroupAffiliationAppListをデバイスに書き込む
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteGroupAffiliationAppList() As Boolean

            Const id As Integer = 0
            Const DataKind As Integer = 0

            ' This list sits directly under Panel, not under OpenapiAppSetting like the app and
            ' group lists.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList Is Nothing Then Return True

            Try

                Dim Message As String

                Message = CMessageUtility.GetGroupAffiliationAppList(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList _
                                                                       , m_MessageNamespace)

                ' The group membership fragment is sent through its own request name, with no
                ' RequestItem or ApplicationList selector.
                Dim body As String = String.Format("<AppReqSetOpenapiAppGroupAffiliation><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetOpenapiAppGroupAffiliation>" _
                                                   , m_AuthKey _
                                                    , m_LockKey _
                                                   , Message)

                myLogger.XmlLog("WriteGroupAffiliationAppList_In", body)
                Dim res As String = m_Req.Request("AppReqSetOpenapiAppGroupAffiliation", id, DataKind, body)
                myLogger.XmlLog("WriteGroupAffiliationAppList_Out", res)


                m_Response = res

                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    log("WriteOpenapiAppGroupList", True)
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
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

        ''' <summary>
        ''' PanelTopMenuListをデバイスに書き込む
        ''' </summary>
        ''' <returns></returns>
        Public Function WritePanelTopMenuList() As Boolean

            Const id As Integer = 0
            Const DataKind As Integer = 0
            ' Collects only the top-menu entries that need to be sent, so the request carries the
            ' changed slots and not the whole menu.
            Dim pList As New CPanelTopMenuList
            Dim Message As String
            Dim Body As String
            Dim Res As String

            ' The check covers only DeviceData; DeviceDataB02 and its list must also be present,
            ' or the loop below throws and the function returns False.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList Is Nothing Then Return True

            Try
                ' Entries are compared by position, so slot i in DeviceData is matched only with
                ' slot i in DeviceDataB02.
                For index As Integer = 0 To m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count - 1
                    Dim panel As Device.AdminSetting.Permanent.Parameter.CPanelTopMenu
                    panel = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(index)
                    ' Only slots assigned to an app group are candidates; slots with any other
                    ' SelectFunction are never written by this function.
                    If panel.SelectFunction.Equals("OpenapiAppGroup") Then
                        ' A slot with no counterpart in DeviceDataB02 is skipped; for example,
                        ' with 5 entries in DeviceData and 4 in DeviceDataB02, index 4 is never
                        ' sent.
                        If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count > index Then
                            ' A slot identical to its DeviceDataB02 counterpart, by
                            ' CPanelTopMenu.Equals, needs no update and is left out.
                            If Not panel.Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(index)) Then
                                pList.Add(panel)
                            End If
                        End If
                    End If
                Next
                ' When no group slot changed, no request is made and the function reports success.
                If pList.Count = 0 Then Return True

                ' Only the filtered entries go to the builder, so the device receives a partial
                ' top-menu list.
                Message = CMessageUtility.GetPermanentSettingPanelTopMenuList _
                                                    (pList _
                                                   , m_MessageNamespace)

                ' The filtered list goes out as the PanelTopMenu item of the permanent-setting
                ' request.
                Body = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>PanelTopMenu</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>" _
                                                   , m_AuthKey _
                                                    , m_LockKey _
                                                   , Message)

                myLogger.XmlLog("WritePanelTopMenuList_In", Body)
                Res = m_Req.Request("AppReqSetDevicePermanentSetting", id, DataKind, Body)
                myLogger.XmlLog("WritePanelTopMenuList_Out", Res)

                m_Response = Res

                If CMessageUtility.IsAck(Res, m_MessageNamespace) Then
                    log("WritePanelTopMenuList", True)
                Else
                    m_Fault = CMessageUtility.GetFault(Res, m_MessageNamespace)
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

        ''' <summary>
        ''' Clears top-menu slots that DeviceDataB02 assigns to an app group when DeviceData holds
        ''' something different at the same position, by resetting them to None and sending them.
        ''' </summary>
        Public Function DeletePanelTopMenuList() As Boolean

            Const id As Integer = 0
            Const DataKind As Integer = 0
            Dim pList As New CPanelTopMenuList
            Dim Message As String
            Dim Body As String
            Dim Res As String

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList Is Nothing Then Return True

            Try
                ' This loop runs over DeviceDataB02 instead of DeviceData, the mirror of
                ' WritePanelTopMenuList, so it finds group slots that are being replaced or
                ' dropped.
                For index As Integer = 0 To m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count - 1
                    Dim panel As Device.AdminSetting.Permanent.Parameter.CPanelTopMenu
                    panel = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(index)
                    ' Positions beyond the end of the DeviceData list are skipped, so trailing
                    ' DeviceDataB02 slots are not cleared.
                    If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count > index Then
                        If Not panel.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(index)) Then
                            ' Only changed slots that were app groups in DeviceDataB02 are
                            ' cleared; a changed slot of any other kind is left for other writes.
                            If panel.SelectFunction.Equals("OpenapiAppGroup") Then
                                ' The slot is reset before it is sent: SelectFunction becomes
                                ' None, and Application and OpenapiAppGroupId become empty
                                ' strings.
                                panel.SelectFunction = "None"
                                panel.Application = ""
                                panel.OpenapiAppGroupId = ""
                                pList.Add(panel)
                            End If
                        End If
                    End If
                Next
                ' Nothing to clear counts as success, and no request is sent.
                If pList.Count = 0 Then Return True

                ' The reset entries use the same builder and request as the write, so the device
                ' simply receives None for those slots.
                Message = CMessageUtility.GetPermanentSettingPanelTopMenuList _
                                                    (pList _
                                                   , m_MessageNamespace)

                Body = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>PanelTopMenu</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>" _
                                                   , m_AuthKey _
                                                    , m_LockKey _
                                                   , Message)

                ' The request and reply are logged under the WritePanelTopMenuList names, while
                ' success and failure are logged as DeletePanelTopMenuList.
                myLogger.XmlLog("WritePanelTopMenuList_In", Body)
                Res = m_Req.Request("AppReqSetDevicePermanentSetting", id, DataKind, Body)
                myLogger.XmlLog("WritePanelTopMenuList_Out", Res)

                m_Response = Res

                If CMessageUtility.IsAck(Res, m_MessageNamespace) Then
                    log("DeletePanelTopMenuList", True)
                Else
                    m_Fault = CMessageUtility.GetFault(Res, m_MessageNamespace)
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
        ''' <summary>
        ''' General情報をデバイスに書き込む
        ''' </summary>
        ''' <returns></returns>
        Public Function WriteDeviceGeneralSetting() As Boolean

            Const id As Integer = 0
            Const DataKind As Integer = 0

            'General情報が無い場合は処理終了
            If m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo Is Nothing Then Return True

            Try
                Dim Message As String

                ' General device information comes from DeviceDetailInfo and not from the
                ' permanent settings, so it goes through the device-info builder.
                Message = CMessageUtility.GetDeviceInfoDetailSystemMessage(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo, m_MessageNamespace)

                ' RequestItem System here selects the System section of AppReqSetDeviceInfoDetail,
                ' which is a different request from the permanent System setting written by
                ' WriteSystemSetting.
                Dim body As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>System</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>" _
                                           , m_AuthKey _
                                           , m_LockKey _
                                           , Message)

                myLogger.XmlLog("WriteDeviceGeneralSetting_In", body)
                Dim res As String = m_Req.Request("AppReqSetDeviceInfoDetail", id, DataKind, body)
                myLogger.XmlLog("WriteDeviceGeneralSetting_Out", res)

                m_Response = res

                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    log("WriteDeviceGeneralSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteDeviceGeneralSetting", False)
                    Return False
                End If

            Catch e As Exception
                log("WriteDeviceGeneralSetting", False)
                Return False
            End Try
            ' As in every function here, True means the device acknowledged the request or there
            ' was nothing to send.
            Return True
        End Function


#End Region

    End Class

End Namespace
