' Pushes sections of the target device's settings to the device, one request per method, each
' built from m_targetDevice.DeviceData. Each method returns True on success or when its section is
' absent, and False on a non-ack reply or a caught exception. Every method follows the same path:
' check the source object for Nothing, render the XML fragment (most through a
' Utility.CMessageUtility helper), wrap it in a request element carrying m_AuthKey and m_LockKey,
' log it, send it through m_Req.Request, keep the reply in m_Response and test it with IsAck. The
' icon writers also stage the icon bytes in a temporary file under m_DataFolder that goes out with
' the request and is removed afterwards. The panel top menu methods compare DeviceData with
' DeviceDataB02 index by index and send only entries that differ.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter

Namespace SdkLibV67.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region " Declarations "
#End Region



#Region " Seq43 Panel Common "
        ' Seq43 パネル共通処理
        ' A09 管理者パスワード・パネルタイムアウト設定
        Public Function WriteAdminPermanentSetting() As Boolean
            ' Both constants go unchanged into m_Req.Request as its retry count and send interval;
            ' every method in this file passes 0 for both.
            Const REQUEST_FAILED_RETRY_TIMES As Integer = 0
            Const REQUEST_SEND_INTERVAL As Integer = 0
            Dim Res As String

            ' A missing Admin section means there is nothing to write, so the method reports
            ' success without sending anything and leaves m_Response and m_Fault as they were.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Admin Is Nothing Then
                Return True
            End If

            Try
                ' Unlike the other permanent-setting writers, the admin fragment builder also
                ' receives the S/MIME IsCondition flag, so NetworkSetting.Smime must be set; if it
                ' is Nothing the resulting exception is caught below and the method returns False.
                Dim SettingMsg As String = Utility.CMessageUtility.GetPermanentSettingAdminMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Admin, m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Smime.IsCondition)
                ' RequestItem names the section being written; the rendered fragment is appended
                ' as-is after LockKey. AuthKey and LockKey are inserted verbatim, without XML
                ' escaping.
                Dim req As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Admin</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, SettingMsg)
                myLogger.XmlLog("WriteAdminPermanentSetting_In", req)
                ' The request name passed to m_Req.Request matches the root element of the XML it
                ' carries; the same pairing holds in every method here.
                Res = m_Req.Request("AppReqSetDevicePermanentSetting", REQUEST_FAILED_RETRY_TIMES, REQUEST_SEND_INTERVAL, req)
                myLogger.XmlLog("WriteAdminPermanentSetting_Out", Res)
                ' The raw reply is kept whether or not it is an ack, so a caller can inspect it
                ' after either outcome.
                m_Response = Res
                ' for debug
                If Utility.CMessageUtility.IsAck(Res, m_MessageNamespace) Then
                    log("WriteAdminPermanentSetting", True)
                Else
                    ' The fault parsed from this reply replaces m_Fault; on the exception path
                    ' below m_Fault is not touched.
                    m_Fault = Utility.CMessageUtility.GetFault(Res, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteAdminPermanentSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Any exception from building the fragment, sending or parsing ends here.
                ' GetOpenApiError is not called, and if the failure came before the reply was
                ' assigned, m_Response still holds the previous call's reply.
                log("WriteAdminPermanentSetting", False)
                Return False
            End Try

        End Function

        ' A11 システム設定
        Public Function WriteSystemSetting() As Boolean
            Const REQUEST_FAILED_RETRY_TIMES As Integer = 0
            Const REQUEST_SEND_INTERVAL As Integer = 0
            Dim Res As String

            ' Same flow as WriteAdminPermanentSetting, but for the System section with RequestItem
            ' System; an absent section is success.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting Is Nothing Then
                Return True
            End If

            Try
                ' No S/MIME flag is passed here; the builder gets only the section object and the
                ' namespace.
                Dim SettingMsg As String = Utility.CMessageUtility.GetPermanentSettingSystemMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting, m_MessageNamespace)
                Dim req As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>System</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, SettingMsg)
                myLogger.XmlLog("WriteSystemSetting_In", req)
                Res = m_Req.Request("AppReqSetDevicePermanentSetting", REQUEST_FAILED_RETRY_TIMES, REQUEST_SEND_INTERVAL, req)
                myLogger.XmlLog("WriteSystemSetting_Out", Res)
                m_Response = Res

                ' for debug
                If Utility.CMessageUtility.IsAck(Res, m_MessageNamespace) Then
                    log("WriteSystemSetting", True)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(Res, m_MessageNamespace)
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


        ' A17 操作パネル設定
        Public Function WritePanelSetting() As Boolean
            Const REQUEST_FAILED_RETRY_TIMES As Integer = 0
            Const REQUEST_SEND_INTERVAL As Integer = 0
            Dim Res As String


            ' Only Panel is checked here; the OpenAPI and top-menu methods below reach through
            ' Panel without checking it.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel Is Nothing Then
                Return True
            End If

            Try
                ' V6.7 data has no PanelSizeInDouble support flag: the panel message is the one for
                ' a panel that is not 10.1 inches.
                Dim SettingMsg As String = Utility.CMessageUtility.GetPermanentSettingPanelMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel, m_MessageNamespace, 0)
                ' RequestItem Panel reuses the AppReqSetDevicePermanentSetting request used by the
                ' admin and system writers.
                Dim req As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Panel</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, SettingMsg)
                myLogger.XmlLog("WritePanelSetting_In", req)
                Res = m_Req.Request("AppReqSetDevicePermanentSetting", REQUEST_FAILED_RETRY_TIMES, REQUEST_SEND_INTERVAL, req)
                myLogger.XmlLog("WritePanelSetting_Out", Res)
                m_Response = Res

                ' for debug
                If Utility.CMessageUtility.IsAck(Res, m_MessageNamespace) Then
                    log("WritePanelSetting", True)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(Res, m_MessageNamespace)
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


        ' A18 OpenAPIアプリ一覧設定　
        Public Function WriteOpenapiAppList() As Boolean
            Const REQUEST_FAILED_RETRY_TIMES As Integer = 0
            Const REQUEST_SEND_INTERVAL As Integer = 0
            Dim Res As String

            ' Panel and OpenapiAppSetting are dereferenced before the Try, so both must be
            ' non-Nothing; otherwise the exception reaches the caller instead of becoming False.
            ' Only the list itself may be Nothing, which counts as nothing to write.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList Is Nothing Then
                Return True
            End If
            Try
                Dim SettingMsg As String = Utility.CMessageUtility.GetOpenapiAppList(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList, m_MessageNamespace)
                ' ApplicationList App selects the application list; WriteOpenapiAppGroupList sends
                ' the same request with Group and a group fragment instead.
                Dim req As String = String.Format("<AppReqSetOpenapiAppSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>App</ApplicationList>{2}</AppReqSetOpenapiAppSetting>", m_AuthKey, m_LockKey, SettingMsg)
                myLogger.XmlLog("WriteOpenapiAppList_In", req)
                Res = m_Req.Request("AppReqSetOpenapiAppSetting", REQUEST_FAILED_RETRY_TIMES, REQUEST_SEND_INTERVAL, req)
                myLogger.XmlLog("WriteOpenapiAppList_Out", Res)
                m_Response = Res

                ' for debug
                If Utility.CMessageUtility.IsAck(Res, m_MessageNamespace) Then
                    log("WriteOpenapiAppList", True)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(Res, m_MessageNamespace)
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


        ' A192 OpenAPIアプリアイコン削除 App
        Public Function DeleteOpenapiAppIcon_App() As Boolean
            Const REQUEST_FAILED_RETRY_TIMES As Integer = 0
            Const REQUEST_SEND_INTERVAL As Integer = 0
            Dim Res As String

            ' Same precondition as WriteOpenapiAppList: Panel and OpenapiAppSetting must exist,
            ' while a Nothing list means no work.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList Is Nothing Then
                Return True
            End If
            ' Only the first list entry decides. A delete is sent only when IsIconRegistration is
            ' False, the opposite of WriteOpenapiAppIcon_App, so for one entry at most one of the
            ' pair sends a request. Index 0 is read outside the Try, so the list must hold at
            ' least one entry.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IsIconRegistration Then
                Return True
            End If

            Try
                ' The delete carries no settings fragment and no file, only the App selector.
                Dim req As String = String.Format("<AppReqDeleteOpenapiAppIcon><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>App</ApplicationList></AppReqDeleteOpenapiAppIcon>", m_AuthKey, m_LockKey)
                myLogger.XmlLog("DeleteOpenapiAppIcon_App_In", req)
                Res = m_Req.Request("AppReqDeleteOpenapiAppIcon", REQUEST_FAILED_RETRY_TIMES, REQUEST_SEND_INTERVAL, req)
                myLogger.XmlLog("DeleteOpenapiAppIcon_App_Out", Res)
                m_Response = Res

                ' for debug
                If Utility.CMessageUtility.IsAck(Res, m_MessageNamespace) Then
                    log("DeleteOpenapiAppIcon_App", True)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(Res, m_MessageNamespace)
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


        ' A19 OpenAPIアプリアイコン 書込み App
        Public Function WriteOpenapiAppIcon_App() As Boolean
            Const REQUEST_FAILED_RETRY_TIMES As Integer = 0
            Const REQUEST_SEND_INTERVAL As Integer = 0
            Dim Res As String

            ' FilePath starts empty so the Finally block can tell whether a temporary file name
            ' was ever assigned.
            Dim FilePath As String = ""
            ' The same 15414 is handed to the file-writing helper and placed in the FileSize
            ' element, keeping the declared size and the staged file consistent.
            Dim FileSize As Integer = 15414

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList Is Nothing Then
                Return True
            End If
            ' The write runs only when the first entry is marked as having an icon to register;
            ' the list must hold at least one entry because index 0 is read before the Try.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IsIconRegistration = False Then
                Return True
            End If

            Try
                ' m_DataFolder is concatenated straight into the format string, so it must end
                ' with a path separator and contain no braces. A random suffix from m_rnd makes
                ' the name; for example, a folder data\ and a draw of 42 give
                ' data\Icontemp_App_42.bin.
                FilePath = String.Format(m_DataFolder & "Icontemp_App_{0}.bin", m_rnd.Next)
                Utility.CMessageUtility.MakeAttachDataFile_IconData(FilePath, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IconData, FileSize)
                ' FileSize is the same value used when writing the file; no settings fragment is
                ' included, only the App selector.
                Dim Req As String = String.Format("<AppReqSetOpenapiAppIcon><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>App</ApplicationList><FileSize>{2}</FileSize></AppReqSetOpenapiAppIcon>", _
                                  m_AuthKey, m_LockKey, FileSize)
                myLogger.XmlLog("WriteOpenapiAppIcon_App_In", Req)
                ' The two extra arguments hand the staged file to m_Req.Request along with the
                ' XML; the requests without icons in this file use the four-argument form.
                Res = m_Req.Request("AppReqSetOpenapiAppIcon", REQUEST_FAILED_RETRY_TIMES, REQUEST_SEND_INTERVAL, Req, FilePath, True)
                myLogger.XmlLog("WriteOpenapiAppIcon_App_Out", Res)
                m_Response = Res

                ' for debug
                If Utility.CMessageUtility.IsAck(Res, m_MessageNamespace) Then
                    log("WriteOpenapiAppIcon_App", True)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(Res, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteOpenapiAppIcon_App", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                log("WriteOpenapiAppIcon_App", False)
                Return False
            Finally
                ' Runs after success, fault or exception. It deletes the temp file only if a name
                ' was assigned and the file exists, and swallows delete errors so cleanup never
                ' changes the returned result.
                If FilePath IsNot Nothing AndAlso Not ("".Equals(FilePath)) AndAlso IO.File.Exists(FilePath) Then
                    Try
                        IO.File.Delete(FilePath)
                    Catch ex As Exception

                    End Try
                End If
            End Try
        End Function


        ' A193 OpenAPIアプリグループ一覧設定　
        Public Function WriteOpenapiAppGroupList() As Boolean
            Const REQUEST_FAILED_RETRY_TIMES As Integer = 0
            Const REQUEST_SEND_INTERVAL As Integer = 0
            Dim Res As String

            ' Same preconditions as the App list: Panel and OpenapiAppSetting must be non-Nothing,
            ' and a Nothing group list means nothing to write.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList Is Nothing Then
                Return True
            End If
            Try
                Dim SettingMsg As String = Utility.CMessageUtility.GetOpenapiAppGroup(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList, m_MessageNamespace)
                ' Same request as WriteOpenapiAppList, distinguished only by ApplicationList Group
                ' and the group fragment.
                Dim req As String = String.Format("<AppReqSetOpenapiAppSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>Group</ApplicationList>{2}</AppReqSetOpenapiAppSetting>", m_AuthKey, m_LockKey, SettingMsg)
                myLogger.XmlLog("WriteOpenapiAppGroupList_In", req)
                Res = m_Req.Request("AppReqSetOpenapiAppSetting", REQUEST_FAILED_RETRY_TIMES, REQUEST_SEND_INTERVAL, req)
                myLogger.XmlLog("WriteOpenapiAppGroupList_Out", Res)
                m_Response = Res

                ' for debug
                If Utility.CMessageUtility.IsAck(Res, m_MessageNamespace) Then
                    log("WriteOpenapiAppGroupList", True)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(Res, m_MessageNamespace)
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

        ' A19 OpenAPIアプリアイコン 書込み Group
        Public Function WriteOpenapiAppIcon_Group(ByVal sIndex As String) As Boolean
            Const REQUEST_FAILED_RETRY_TIMES As Integer = 0
            Const REQUEST_SEND_INTERVAL As Integer = 0
            Dim Res As String
            Dim index As Integer

            Dim FilePath As String = ""
            Dim FileSize As Integer = 15414

            ' sIndex is a 1-based group number in text form. A non-numeric value throws
            ' FormatException here, outside the Try, so it reaches the caller instead of returning
            ' False.
            index = Convert.ToInt32(sIndex)

            ' The list is read at index - 1, so sIndex "3" selects element 2. "0" or a number past
            ' the list end throws before the Try. A Nothing entry means no icon write.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(index - 1) Is Nothing Then
                Return True
            End If
            ' As with the App icon, only entries marked for icon registration are written;
            ' DeleteOpenapiAppIcon_Group handles the opposite case.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(index - 1).IsIconRegistration = False Then
                Return True
            End If

            Try
                ' Group icons use the same Icontemp_App_ prefix as the App icon; the random suffix
                ' is what keeps file names apart.
                FilePath = String.Format(m_DataFolder & "Icontemp_App_{0}.bin", m_rnd.Next)
                Utility.CMessageUtility.MakeAttachDataFile_IconData(FilePath, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(index - 1).IconData, FileSize)
                ' The original sIndex string, not the parsed integer, goes into the Index element.
                ' "03" would read element 2 but send 03.
                Dim Req As String = String.Format("<AppReqSetOpenapiAppIcon><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>Group</ApplicationList><OpenapiAppGroup><Index>{2}</Index></OpenapiAppGroup><FileSize>{3}</FileSize></AppReqSetOpenapiAppIcon>", _
                                  m_AuthKey, m_LockKey, sIndex, FileSize)
                myLogger.XmlLog("WriteOpenapiAppIcon_Group_In", Req)
                Res = m_Req.Request("AppReqSetOpenapiAppIcon", REQUEST_FAILED_RETRY_TIMES, REQUEST_SEND_INTERVAL, Req, FilePath, True)
                myLogger.XmlLog("WriteOpenapiAppIcon_Group_Out", Res)
                m_Response = Res

                ' for debug
                If Utility.CMessageUtility.IsAck(Res, m_MessageNamespace) Then
                    log("WriteOpenapiAppIcon_Group", True)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(Res, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteOpenapiAppIcon_Group", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                log("WriteOpenapiAppIcon_Group", False)
                Return False
            Finally
                ' Same cleanup rule as the App icon writer: delete only a named file that exists,
                ' and ignore delete failures.
                If FilePath IsNot Nothing AndAlso Not ("".Equals(FilePath)) AndAlso System.IO.File.Exists(FilePath) Then
                    Try
                        IO.File.Delete(FilePath)
                    Catch ex As Exception

                    End Try
                End If
            End Try
        End Function


        ' A194 OpenAPIアプリアイコン削除 Group
        Public Function DeleteOpenapiAppIcon_Group(ByVal GroupIndex As String) As Boolean
            Const REQUEST_FAILED_RETRY_TIMES As Integer = 0
            Const REQUEST_SEND_INTERVAL As Integer = 0
            Dim Res As String
            Dim index As Integer

            ' GroupIndex follows the same 1-based rule as in WriteOpenapiAppIcon_Group. Parse and
            ' range errors on it or on the list lookup occur outside the Try and reach the caller.
            index = Convert.ToInt32(GroupIndex)
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(index - 1) Is Nothing Then
                Return True
            End If
            ' A delete is sent only when the entry is not marked for icon registration, the mirror
            ' of the group icon write.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(index - 1).IsIconRegistration Then
                Return True
            End If

            Try
                ' The index is echoed as the caller's string. The FileSize element carries the
                ' same 15414 as the write methods, written here as a literal.
                Dim req As String = String.Format("<AppReqDeleteOpenapiAppIcon><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>Group</ApplicationList><OpenapiAppGroup><Index>{2}</Index></OpenapiAppGroup><FileSize>15414</FileSize></AppReqDeleteOpenapiAppIcon>", _
                                                  m_AuthKey, m_LockKey, GroupIndex)
                myLogger.XmlLog("DeleteOpenapiAppIcon_Group_In", req)
                Res = m_Req.Request("AppReqDeleteOpenapiAppIcon", REQUEST_FAILED_RETRY_TIMES, REQUEST_SEND_INTERVAL, req)
                myLogger.XmlLog("DeleteOpenapiAppIcon_Group_Out", Res)
                m_Response = Res

                ' for debug
                If Utility.CMessageUtility.IsAck(Res, m_MessageNamespace) Then
                    log("DeleteOpenapiAppIcon_Group", True)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(Res, m_MessageNamespace)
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


        ' A195 アプリ所属グループリスト設定　
        Public Function WriteGroupAffiliationAppList() As Boolean
            Const REQUEST_FAILED_RETRY_TIMES As Integer = 0
            Const REQUEST_SEND_INTERVAL As Integer = 0
            Dim Res As String

            ' GroupAffiliationAppList sits directly under Panel, so only Panel must exist; a
            ' Nothing list is success with no request.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList Is Nothing Then
                Return True
            End If

            Try
                Dim SettingMsg As String = Utility.CMessageUtility.GetGroupAffiliationAppList(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList, m_MessageNamespace)
                ' This request has neither RequestItem nor ApplicationList; the rendered fragment
                ' follows LockKey directly.
                Dim req As String = String.Format("<AppReqSetOpenapiAppGroupAffiliation><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetOpenapiAppGroupAffiliation>", m_AuthKey, m_LockKey, SettingMsg)
                myLogger.XmlLog("WriteGroupAffiliationAppList_In", req)
                Res = m_Req.Request("AppReqSetOpenapiAppGroupAffiliation", REQUEST_FAILED_RETRY_TIMES, REQUEST_SEND_INTERVAL, req)
                myLogger.XmlLog("WriteGroupAffiliationAppList_Out", Res)
                m_Response = Res

                ' for debug
                If Utility.CMessageUtility.IsAck(Res, m_MessageNamespace) Then
                    log("WriteOpenapiAppGroupList", True)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(Res, m_MessageNamespace)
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


        ' A262 パネルトップメニューリスト設定
        Public Function WritePanelTopMenuList() As Boolean
            Const REQUEST_FAILED_RETRY_TIMES As Integer = 0
            Const REQUEST_SEND_INTERVAL As Integer = 0
            Dim Res As String
            Dim indexPanelTopMenuList As Integer
            ' Collects only the top menu entries that must be sent; the full list is never sent.
            Dim targetPanelTopMenuList As CPanelTopMenuList = New CPanelTopMenuList
            Dim addPanelTopMenu As CPanelTopMenu
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList Is Nothing Then
                Return True
            End If
            Try
                ' An entry is kept only if its SelectFunction is OpenapiAppGroup, DeviceDataB02
                ' has an entry at the same index and the two differ by Equals. Example: DeviceData
                ' holds three OpenapiAppGroup entries and DeviceDataB02 holds two, with index 0
                ' equal. Only index 1 is sent; index 2 has no counterpart. SelectFunction must be
                ' non-Nothing, or the exception ends in False.
                For indexPanelTopMenuList = 0 To m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count - 1
                    addPanelTopMenu = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(indexPanelTopMenuList)
                    If (addPanelTopMenu.SelectFunction.Equals("OpenapiAppGroup") = True AndAlso
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count > indexPanelTopMenuList) Then
                        If Not addPanelTopMenu.Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(indexPanelTopMenuList)) Then
                            targetPanelTopMenuList.Add(addPanelTopMenu)
                        End If
                    End If
                Next

                ' When nothing qualified, no request is sent and the method reports success,
                ' leaving m_Response unchanged.
                If targetPanelTopMenuList.Count = 0 Then Return True

                ' The fragment is rendered from the filtered list only, so unchanged and non-group
                ' entries are absent from the request.
                Dim SettingMsg As String = Utility.CMessageUtility.GetPermanentSettingPanelTopMenuList(targetPanelTopMenuList, m_MessageNamespace)
                Dim req As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>PanelTopMenu</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, SettingMsg)
                myLogger.XmlLog("WritePanelTopMenuList_In", req)
                Res = m_Req.Request("AppReqSetDevicePermanentSetting", REQUEST_FAILED_RETRY_TIMES, REQUEST_SEND_INTERVAL, req)
                myLogger.XmlLog("WritePanelTopMenuList_Out", Res)
                m_Response = Res

                ' for debug
                If Utility.CMessageUtility.IsAck(Res, m_MessageNamespace) Then
                    log("WritePanelTopMenuList", True)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(Res, m_MessageNamespace)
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

        ' A262 パネルトップメニューリスト_OpenAPIアプリグループのデータ設定値を削除
        Public Function DeletePanelTopMenuList() As Boolean
            Const REQUEST_FAILED_RETRY_TIMES As Integer = 0
            Const REQUEST_SEND_INTERVAL As Integer = 0
            Dim Res As String
            Dim indexPanelTopMenuList As Integer
            Dim targetPanelTopMenuList As CPanelTopMenuList = New CPanelTopMenuList
            Dim delPanelTopMenu As CPanelTopMenu

            ' Only DeviceData's list is checked for Nothing; DeviceDataB02's list is dereferenced
            ' inside the Try, so a Nothing there ends in False.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList Is Nothing Then
                Return True
            End If
            Try
                ' 機器データに比較して削除されたアイテムを洗い出す
                For indexPanelTopMenuList = 0 To m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count - 1
                    delPanelTopMenu = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(indexPanelTopMenuList)

                    ' Indexes that exist only in DeviceDataB02 are skipped. If DeviceDataB02 has
                    ' four entries and DeviceData two, indexes 2 and 3 produce nothing even when
                    ' they were groups.
                    If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count > indexPanelTopMenuList Then
                        If Not delPanelTopMenu.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(indexPanelTopMenuList)) Then
                            If delPanelTopMenu.SelectFunction.Equals("OpenapiAppGroup") Then
                                ' OpenAPIアプリグループのデータをNoneとして設定値を削除するため、
                                ' OpenAPIアプリグループからNoneに変更してDeviceDataに設定している。
                                delPanelTopMenu.SelectFunction = "None"
                                ' パネルトップメニューリスト_Noneの場合、アプリケーション,OpenAPIアプリグループIDを設定しない
                                ' (ただし、0004010のタグ値は設定する必要があるため、空文字を設定している。)
                                delPanelTopMenu.Application = ""
                                delPanelTopMenu.OpenapiAppGroupId = ""
                                ' When both lists hold different OpenapiAppGroup entries at the
                                ' same index, this method sends that index as None and
                                ' WritePanelTopMenuList sends the new group, so both methods
                                ' include it.
                                targetPanelTopMenuList.Add(delPanelTopMenu)
                            End If
                        End If
                    End If
                Next
                ' No changed group entries means success without a request.
                If targetPanelTopMenuList.Count = 0 Then Return True

                Dim SettingMsg As String = Utility.CMessageUtility.GetPermanentSettingPanelTopMenuList(targetPanelTopMenuList, m_MessageNamespace)
                ' Same request and RequestItem as WritePanelTopMenuList; the difference is only in
                ' which entries are collected and that they are sent as None.
                Dim req As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>PanelTopMenu</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, SettingMsg)
                myLogger.XmlLog("WritePanelTopMenuList_In", req)
                Res = m_Req.Request("AppReqSetDevicePermanentSetting", REQUEST_FAILED_RETRY_TIMES, REQUEST_SEND_INTERVAL, req)
                myLogger.XmlLog("WritePanelTopMenuList_Out", Res)
                m_Response = Res

                ' for debug
                If Utility.CMessageUtility.IsAck(Res, m_MessageNamespace) Then
                    log("DeletePanelTopMenuList", True)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(Res, m_MessageNamespace)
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
        ' G01 装置基本設定
        Public Function WriteDeviceGeneralSetting() As Boolean
            Const REQUEST_FAILED_RETRY_TIMES As Integer = 0
            Const REQUEST_SEND_INTERVAL As Integer = 0
            Dim Res As String

            ' G01 reads from DeviceDetailInfo rather than PermanentSetting; a Nothing
            ' DeviceGeneralInfo is treated as nothing to write.
            If m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo Is Nothing Then
                Return True
            End If
            Try
                Dim SettingMsg As String = Utility.CMessageUtility.GetDeviceInfoDetailSystemMessage(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo, m_MessageNamespace)
                ' Uses AppReqSetDeviceInfoDetail, a different request from the A11 system writer,
                ' even though both send RequestItem System.
                Dim req As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>System</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, SettingMsg)
                myLogger.XmlLog("WriteDeviceGeneralSetting_In", req)
                Res = m_Req.Request("AppReqSetDeviceInfoDetail", REQUEST_FAILED_RETRY_TIMES, REQUEST_SEND_INTERVAL, req)
                myLogger.XmlLog("WriteDeviceGeneralSetting_Out", Res)
                m_Response = Res
                ' for debug
                If Utility.CMessageUtility.IsAck(Res, m_MessageNamespace) Then
                    log("WriteDeviceGeneralSetting", True)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(Res, m_MessageNamespace)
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

    End Class
End Namespace
