' Pushes sections of the target device's stored settings to the device as XML requests, with one
' method per setting area: system, panel, OpenAPI app and group lists and their icons, group
' affiliation, panel top menu, general device info and scan. Each method reads its section from
' m_targetDevice.DeviceData and returns True without a request when that section is Nothing.
' Otherwise it wraps a body from CMessageUtility in an envelope carrying m_AuthKey and m_LockKey,
' logs the request and the reply, and sends it through m_Req.Request. The raw reply goes to
' m_Response; an Ack gives True, and any other reply fills m_Fault, calls GetOpenApiError and
' gives False. The icon methods attach a temporary icon file that is deleted afterwards, and the
' panel top-menu methods send only the entries that differ between DeviceData and DeviceDataB02.
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports System.IO
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.SdkLibV65.Logger
Imports DRADEVIO.bt.psa.v4.CommLib
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV65.ComSequence
Partial Public MustInherit Class CSdkSequence


    ''' <summary>
    ''' System情報を書き込みます。
    ''' </summary>
    ''' <returns></returns>
    Public Function WriteSystemSetting() As Boolean

        ' MimeCount and AttachCount start at zero and are passed to m_Req.Request by every method
        ' in this file; no method reads them again after the call.
        Dim MimeCount As Integer = 0
        Dim AttachCount As Integer = 0

        ' A Nothing System section means there is nothing to write, and that case counts as
        ' success: True is returned and the device is not contacted.
        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting Is Nothing Then
            Return True
        End If

        Try

            ' The body is built from the System section in m_MessageNamespace and is inserted
            ' unchanged as the {2} part of the envelope, after AuthKey and LockKey.
            Dim sysStr As String = CMessageUtility.GetPermanentSettingSystemMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting, m_MessageNamespace)

            ' WritePanelSetting, WritePanelTopMenuList, DeletePanelTopMenuList and
            ' WriteScanSetting use the same AppReqSetDevicePermanentSetting envelope. Only the
            ' RequestItem value (here System) and the body differ. String.Format places the key
            ' values exactly as they are held.
            Dim sysMessage As String = _
                    String.Format("<AppReqSetDevicePermanentSetting><RequestItem>System</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", _
                                 m_AuthKey, m_LockKey, sysStr)

            ' The request is logged under the _In label before sending and the reply under _Out
            ' afterwards. If Request throws, only the _In entry exists for this call.
            myLogger.XmlLog("WriteSystemSetting_In", sysMessage)
            ' The first argument is the same name as the root element of sysMessage. The reply
            ' comes back as a raw XML string.
            Dim response As String = m_Req.Request("AppReqSetDevicePermanentSetting", _
                                                    MimeCount, _
                                                    AttachCount, _
                                                    sysMessage)
            myLogger.XmlLog("WriteSystemSetting_Out", response)

            ' m_Response keeps the raw reply of the latest completed request, whether or not it
            ' was an Ack. Every method in this file overwrites it.
            m_Response = response

            ' Only an Ack in m_MessageNamespace counts as success. Any other reply, including a
            ' well-formed fault, takes the failure path.
            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                log("WriteSystemSetting", True)
            Else
                ' Ackでない場合
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                ' GetOpenApiError runs only on the non-Ack path, after m_Fault has been filled
                ' from this same reply.
                GetOpenApiError()
                log("WriteSystemSetting", False)
                Return False
            End If

            Return True

        Catch ex As Exception
            ' Any exception inside the Try becomes a plain False without touching m_Fault. If the
            ' failure came before a reply arrived, m_Response still holds the previous request's
            ' reply.
            log("WriteSystemSetting", False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Panel 情報を書き込みます。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WritePanelSetting() As Boolean

        Dim MimeCount As Integer = 0
        Dim AttachCount As Integer = 0

        ' A Nothing Panel section is treated as nothing to write, so True is returned with no
        ' request.
        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel Is Nothing Then
            Return True
        End If

        Try

            ' V6.5 data has no PanelSizeInDouble support flag: the panel message is the one for
            ' a panel that is not 10.1 inches.
            Dim sysStr As String = CMessageUtility.GetPermanentSettingPanelMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel, _
                                                                                   m_MessageNamespace, 0)


            ' This is the same permanent-setting envelope with RequestItem Panel. The body comes
            ' from the panel message built just above.
            Dim sysMessage As String = _
                    String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Panel</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", _
                                 m_AuthKey, m_LockKey, sysStr)

            myLogger.XmlLog("WritePanelSetting_In", sysMessage)
            ' This follows the same send, log and Ack handling as WriteSystemSetting, with
            ' WritePanelSetting as the log label.
            Dim response As String = m_Req.Request("AppReqSetDevicePermanentSetting", _
                                                    MimeCount, _
                                                    AttachCount, _
                                                    sysMessage)
            myLogger.XmlLog("WritePanelSetting_Out", response)

            m_Response = response

            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                log("WritePanelSetting", True)
            Else
                ' Ackでない場合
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
    ''' APL登録状態を更新する。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteOpenapiAppList() As Boolean

        Dim MimeCount As Integer = 0
        Dim AttachCount As Integer = 0

        ' Panel and OpenapiAppSetting are dereferenced before the Try, so both must exist. This
        ' check only covers a Nothing OpenapiAppList, and an absent Panel raises an exception to
        ' the caller instead of returning False.
        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList Is Nothing Then
            Return True
        End If

        Try

            ' The whole app list is serialised into one body, so the device receives every entry
            ' in a single request.
            Dim sysStr As String = CMessageUtility.GetOpenapiAppList(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList, _
                                                                     m_MessageNamespace)


            ' The ApplicationList value App selects the app list. WriteOpenapiAppGroupList sends
            ' the same request type with Group instead.
            Dim sysMessage As String = _
                    String.Format("<AppReqSetOpenapiAppSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>App</ApplicationList>{2}</AppReqSetOpenapiAppSetting>", _
                                 m_AuthKey, m_LockKey, sysStr)

            myLogger.XmlLog("WriteOpenapiAppList_In", sysMessage)
            Dim response As String = m_Req.Request("AppReqSetOpenapiAppSetting", _
                                                    MimeCount, _
                                                    AttachCount, _
                                                    sysMessage)
            myLogger.XmlLog("WriteOpenapiAppList_Out", response)

            m_Response = response

            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                log("WriteOpenapiAppList", True)
            Else
                ' Ackでない場合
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
    ''' AP一覧のAPLアイコンを削除する。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DeleteOpenapiAppIcon_App() As Boolean
        Dim MimeCount As Integer = 0
        Dim AttachCount As Integer = 0

        ' As in WriteOpenapiAppList, the chain through Panel and OpenapiAppSetting must be
        ' non-Nothing, and only a Nothing list returns early.
        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList Is Nothing Then
            Return True
        End If

        ' Only the first list entry's IsIconRegistration decides. When it is True the icon is
        ' meant to stay, so nothing is deleted. WriteOpenapiAppIcon_App tests the same flag the
        ' other way, so for a given non-Nothing list exactly one of the two methods sends a
        ' request.
        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList.Item(0).IsIconRegistration = True Then
            'アイコン有のときは終了
            Return True
        End If
        
        Try
            ' The delete request carries no body beyond the App selector. No file is attached,
            ' because Request gets only the message here.
            Dim sysMessage As String = _
                    String.Format("<AppReqDeleteOpenapiAppIcon><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>App</ApplicationList></AppReqDeleteOpenapiAppIcon>", _
                                 m_AuthKey, m_LockKey)

            myLogger.XmlLog("DeleteOpenapiAppIcon_App_In", sysMessage)
            Dim response As String = m_Req.Request("AppReqDeleteOpenapiAppIcon", _
                                                    MimeCount, _
                                                    AttachCount, _
                                                    sysMessage)
            myLogger.XmlLog("DeleteOpenapiAppIcon_App_Out", response)

            m_Response = response

            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                log("DeleteOpenapiAppIcon_App", True)
            Else
                ' Ackでない場合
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
    ''' OpenAPI AP一覧用アイコンを登録します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteOpenapiAppIcon_App() As Boolean

        Dim MimeCount As Integer = 0
        Dim AttachCount As Integer = 0
        Dim filepath = ""

        ' The value 15414 serves both as the length handed to MakeAttachDataFile_IconData and as
        ' the FileSize element of the message. Keeping it in one variable keeps the declared size
        ' equal to the length used to write the file.
        Dim attachdataLength As Integer = 15414

        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList Is Nothing Then
            Return True
        End If

        ' When the first entry has no registered icon there is nothing to upload, and the method
        ' returns True.
        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList.Item(0).IsIconRegistration = False Then
            'アイコン無しのときは終了
            Return True
        End If

        Try

            ' The temporary name is m_DataFolder followed directly by Icontemp_App_ and a
            ' non-negative random integer. For example, a folder of work\ and a draw of 12345 give
            ' work\Icontemp_App_12345.bin, so m_DataFolder must end with a path separator.
            filepath = String.Format(m_DataFolder + "Icontemp_App_{0}.bin", m_rnd.Next())
            ' The first entry's IconData is written to the file at the given length. This has to
            ' happen before Request, which is handed the file path.
            CMessageUtility.MakeAttachDataFile_IconData(filepath, _
                                                        m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList.Item(0).IconData, _
                                                        attachdataLength)


            ' FileSize is the same attachdataLength used to write the file. The App selector
            ' targets the app list's icon.
            Dim sysMessage As String = _
                    String.Format("<AppReqSetOpenapiAppIcon><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>App</ApplicationList><FileSize>{2}</FileSize></AppReqSetOpenapiAppIcon>", _
                                 m_AuthKey, m_LockKey, attachdataLength)

            myLogger.XmlLog("WriteOpenapiAppIcon_App_In", sysMessage)

            ' Unlike the other requests, this call also passes filepath and True, so the icon file
            ' is sent along with the XML message.
            Dim response As String = m_Req.Request("AppReqSetOpenapiAppIcon", _
                                                    MimeCount, _
                                                    AttachCount, _
                                                   sysMessage, _
                                                   filepath, _
                                                   True)
            myLogger.XmlLog("WriteOpenapiAppIcon_App_Out", response)

            m_Response = response

            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                log("WriteOpenapiAppIcon_App", True)
            Else
                ' Ackでない場合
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
            ' The Finally block runs after an Ack, a non-Ack or an exception. Because filepath
            ' starts empty and is checked with File.Exists, nothing is deleted when the failure
            ' came before the file was named or written. Delete errors are swallowed, so the
            ' result is always the one set in the Try or Catch.
            If filepath IsNot Nothing AndAlso "".Equals(filepath) = False AndAlso File.Exists(filepath) Then
                Try
                    File.Delete(filepath)
                Catch ex As Exception
                End Try
            End If
        End Try

    End Function

    ''' <summary>
    ''' AP一覧の設定を設定します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteOpenapiAppGroupList() As Boolean

        Dim MimeCount As Integer = 0
        Dim AttachCount As Integer = 0

        ' A Nothing group list returns True without a request; Panel and OpenapiAppSetting must
        ' already exist.
        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList Is Nothing Then
            Return True
        End If

        Try

            ' All groups are serialised into one body and sent together.
            Dim sysStr As String = CMessageUtility.GetOpenapiAppGroup(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList, _
                                                                      m_MessageNamespace)


            ' This is the same AppReqSetOpenapiAppSetting request as WriteOpenapiAppList, with
            ' ApplicationList Group.
            Dim sysMessage As String = _
                    String.Format("<AppReqSetOpenapiAppSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>Group</ApplicationList>{2}</AppReqSetOpenapiAppSetting>", _
                                 m_AuthKey, m_LockKey, sysStr)

            myLogger.XmlLog("WriteOpenapiAppGroupList_In", sysMessage)
            Dim response As String = m_Req.Request("AppReqSetOpenapiAppSetting", _
                                                    MimeCount, _
                                                    AttachCount, _
                                                    sysMessage)
            myLogger.XmlLog("WriteOpenapiAppGroupList_Out", response)

            m_Response = response

            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                log("WriteOpenapiAppGroupList", True)
            Else
                ' Ackでない場合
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
    ''' OpenAPI グループ用アイコンを登録します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteOpenapiAppIcon_Group(ByVal sIndex As String) As Boolean

        Dim MimeCount As Integer = 0
        Dim AttachCount As Integer = 0
        Dim filepath = ""
        Dim idx As Integer

        Dim attachdataLength As Integer = 15414

        ' sIndex is 1-based: "3" gives idx 3 and reads OpenapiAppGroupList(2). The conversion is
        ' outside the Try, so a non-numeric sIndex raises FormatException to the caller instead of
        ' returning False.
        idx = Convert.ToInt32(sIndex)
        ' A Nothing group at that position is treated as nothing to send.
        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(idx - 1) Is Nothing Then
            Return True
        End If

        ' When the group has no registered icon there is nothing to upload, and the method returns
        ' True.
        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(idx - 1).IsIconRegistration = False Then
            'アイコン無しのときは終了
            Return True
        End If

        Try

            ' Group icons use the same Icontemp_App_ prefix as the app icon, so the two names
            ' differ only by the random number.
            filepath = String.Format(m_DataFolder + "Icontemp_App_{0}.bin", m_rnd.Next())
            ' The chosen group's IconData is written at attachdataLength before the request reads
            ' the file.
            CMessageUtility.MakeAttachDataFile_IconData(filepath, _
                                                        m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(idx - 1).IconData, _
                                                        attachdataLength)


            ' Index is filled from the sIndex text, not from idx. An input of "03" reads entry 2
            ' but sends the text 03.
            Dim sysMessage As String = _
                    String.Format("<AppReqSetOpenapiAppIcon><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>Group</ApplicationList><OpenapiAppGroup><Index>{2}</Index></OpenapiAppGroup><FileSize>{3}</FileSize></AppReqSetOpenapiAppIcon>", _
                                 m_AuthKey, m_LockKey, sIndex, attachdataLength)

            myLogger.XmlLog("WriteOpenapiAppIcon_Group_In", sysMessage)

            ' The icon file is attached exactly as in WriteOpenapiAppIcon_App.
            Dim response As String = m_Req.Request("AppReqSetOpenapiAppIcon", _
                                                    MimeCount, _
                                                    AttachCount, _
                                                   sysMessage, _
                                                   filepath, _
                                                   True)
            myLogger.XmlLog("WriteOpenapiAppIcon_Group_Out", response)

            m_Response = response

            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                log("WriteOpenapiAppIcon_Group", True)
            Else
                ' Ackでない場合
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
            ' The temporary file is removed whatever the outcome, and delete errors are swallowed,
            ' as in WriteOpenapiAppIcon_App.
            If filepath IsNot Nothing AndAlso "".Equals(filepath) = False AndAlso File.Exists(filepath) Then
                Try
                    File.Delete(filepath)
                Catch ex As Exception
                End Try
            End If
        End Try

    End Function

    ''' <summary>
    ''' グループ用アイコンを削除する。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DeleteOpenapiAppIcon_Group(ByVal GroupIndex As String) As Boolean
        Dim MimeCount As Integer = 0
        Dim AttachCount As Integer = 0
        Dim idx As Integer

        ' GroupIndex follows the same 1-based rule: "1" reads OpenapiAppGroupList(0). A
        ' non-numeric value raises FormatException before the Try.
        idx = Convert.ToInt32(GroupIndex)
        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(idx - 1) Is Nothing Then
            Return True
        End If

        ' A group that still has a registered icon is left alone. WriteOpenapiAppIcon_Group
        ' handles that case, so for one existing group only one of the two sends.
        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(idx - 1).IsIconRegistration = True Then
            'アイコン有のときは終了
            Return True
        End If

        Try
            ' The message names the group by the GroupIndex text and contains a literal FileSize
            ' element. No file argument is passed to Request.
            Dim sysMessage As String = _
                    String.Format("<AppReqDeleteOpenapiAppIcon><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><ApplicationList>Group</ApplicationList><OpenapiAppGroup><Index>{2}</Index></OpenapiAppGroup><FileSize>15414</FileSize></AppReqDeleteOpenapiAppIcon>", _
                                 m_AuthKey, m_LockKey, GroupIndex)

            myLogger.XmlLog("DeleteOpenapiAppIcon_Group_In", sysMessage)
            Dim response As String = m_Req.Request("AppReqDeleteOpenapiAppIcon", _
                                                    MimeCount, _
                                                    AttachCount, _
                                                    sysMessage)
            myLogger.XmlLog("DeleteOpenapiAppIcon_Group_Out", response)

            m_Response = response

            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                log("DeleteOpenapiAppIcon_Group", True)
            Else
                ' Ackでない場合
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
    ''' Group所属APP一覧を設定します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteGroupAffiliationAppList() As Boolean

        Dim MimeCount As Integer = 0
        Dim AttachCount As Integer = 0

        ' Only a Nothing GroupAffiliationAppList short-circuits; Panel must already exist.
        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList Is Nothing Then
            Return True
        End If

        Try

            ' The full affiliation list is serialised into one body.
            Dim sysStr As String = CMessageUtility.GetGroupAffiliationAppList(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList, _
                                                                      m_MessageNamespace)


            ' This request type has neither a RequestItem nor an ApplicationList element; the body
            ' follows LockKey directly.
            Dim sysMessage As String = _
                    String.Format("<AppReqSetOpenapiAppGroupAffiliation><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetOpenapiAppGroupAffiliation>", _
                                 m_AuthKey, m_LockKey, sysStr)

            myLogger.XmlLog("WriteGroupAffiliationAppList_In", sysMessage)
            ' This follows the same send, log and Ack handling as the other write methods.
            Dim response As String = m_Req.Request("AppReqSetOpenapiAppGroupAffiliation", _
                                                    MimeCount, _
                                                    AttachCount, _
                                                    sysMessage)
            myLogger.XmlLog("WriteGroupAffiliationAppList_Out", response)

            m_Response = response

            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                log("WriteOpenapiAppGroupList", True)
            Else
                ' Ackでない場合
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
    ''' パネルトップボタン設定を設定します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WritePanelTopMenuList() As Boolean

        Dim MimeCount As Integer = 0
        Dim AttachCount As Integer = 0

        ' pListOut collects only the entries to send, so the device receives a partial top-menu
        ' list rather than the whole one.
        Dim pListOut As New DataObjectV65.Device.AdminSetting.Permanent.CPanelTopMenuList

        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList Is Nothing Then
            Return True
        End If

        Try

            ' The new list in DeviceData is walked and compared position by position with
            ' DeviceDataB02.
            For ii As Integer = 0 To m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count - 1
                Dim ptm As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CPanelTopMenu = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(ii)

                ' Only buttons assigned to OpenapiAppGroup are considered; other buttons are never
                ' sent by this method.
                If ptm.SelectFunction.Equals("OpenapiAppGroup") Then
                    ' Positions beyond the end of DeviceDataB02's list are skipped. For example,
                    ' with three new entries and two old ones, position 2 is never sent even if it
                    ' is an OpenapiAppGroup button.
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count > ii Then
                        ' CPanelTopMenu.Equals decides whether the button changed. An unchanged
                        ' group button is not resent.
                        If ptm.Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(ii)) = False Then
                            pListOut.Add(ptm)
                        End If
                    End If
                End If
            Next

            ' When no group button changed, True is returned and no request is made.
            If pListOut.Count = 0 Then
                Return True
            End If

            ' The body is built from the filtered list only.
            Dim sysStr As String = CMessageUtility.GetPermanentSettingPanelTopMenuList(pListOut, _
                                                                      m_MessageNamespace)


            Dim sysMessage As String = _
                    String.Format("<AppReqSetDevicePermanentSetting><RequestItem>PanelTopMenu</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", _
                                 m_AuthKey, m_LockKey, sysStr)

            myLogger.XmlLog("WritePanelTopMenuList_In", sysMessage)
            Dim response As String = m_Req.Request("AppReqSetDevicePermanentSetting", _
                                                    MimeCount, _
                                                    AttachCount, _
                                                    sysMessage)
            myLogger.XmlLog("WritePanelTopMenuList_Out", response)

            m_Response = response

            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                log("WritePanelTopMenuList", True)
            Else
                ' Ackでない場合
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
    ''' パネルトップボタン設定(でちぐるーぷ)を削除します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DeletePanelTopMenuList() As Boolean

        Dim MimeCount As Integer = 0
        Dim AttachCount As Integer = 0
        ' This collects old buttons that must be reset before being sent.
        Dim pListOut As New DataObjectV65.Device.AdminSetting.Permanent.CPanelTopMenuList

        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList Is Nothing Then
            Return True
        End If

        Try

            ' Here the walk runs over DeviceDataB02's list, and each old entry is compared with
            ' the entry at the same position in DeviceData.
            For ii As Integer = 0 To m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count - 1
                Dim ptm As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CPanelTopMenu = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(ii)

                ' Old positions with no counterpart in DeviceData are skipped.
                If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count > ii Then
                    If ptm.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(ii)) = False Then

                        ' An old button that was an OpenapiAppGroup and has changed is turned into
                        ' a None button with empty Application and OpenapiAppGroupId before being
                        ' queued. For example, if old position 1 pointed to a group and new
                        ' position 1 differs, position 1 is sent as an empty button.
                        If ptm.SelectFunction.Equals("OpenapiAppGroup") Then
                            ptm.SelectFunction = "None"
                            ptm.Application = ""
                            ptm.OpenapiAppGroupId = ""
                            pListOut.Add(ptm)
                        End If
                    End If
                End If
            Next

            ' When no old group button changed, True is returned and no request is made.
            If pListOut.Count = 0 Then
                Return True
            End If

            Dim sysStr As String = CMessageUtility.GetPermanentSettingPanelTopMenuList(pListOut, _
                                                                      m_MessageNamespace)

            Dim sysMessage As String = _
                    String.Format("<AppReqSetDevicePermanentSetting><RequestItem>PanelTopMenu</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", _
                                 m_AuthKey, m_LockKey, sysStr)

            ' The XML is logged under the WritePanelTopMenuList labels, while the result below is
            ' logged as DeletePanelTopMenuList.
            myLogger.XmlLog("WritePanelTopMenuList_In", sysMessage)
            Dim response As String = m_Req.Request("AppReqSetDevicePermanentSetting", _
                                                    MimeCount, _
                                                    AttachCount, _
                                                    sysMessage)
            myLogger.XmlLog("WritePanelTopMenuList_Out", response)

            m_Response = response

            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                log("DeletePanelTopMenuList", True)
            Else
                ' Ackでない場合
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
    ''' 機器基本情報を更新します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteDeviceGeneralSetting() As Boolean

        Dim MimeCount As Integer = 0
        Dim AttachCount As Integer = 0

        ' This source is DeviceDetailInfo.DeviceGeneralInfo, not PermanentSetting. A Nothing value
        ' returns True without a request.
        If m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo Is Nothing Then
            Return True
        End If

        Try

            Dim sysStr As String = CMessageUtility.GetDeviceInfoDetailSystemMessage(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo, m_MessageNamespace)

            ' This uses the AppReqSetDeviceInfoDetail request with RequestItem System, which is a
            ' different request type from WriteSystemSetting's permanent-setting request.
            Dim sysMessage As String = _
                    String.Format("<AppReqSetDeviceInfoDetail><RequestItem>System</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", _
                                 m_AuthKey, m_LockKey, sysStr)

            myLogger.XmlLog("WriteDeviceGeneralSetting_In", sysMessage)
            Dim response As String = m_Req.Request("AppReqSetDeviceInfoDetail", _
                                                    MimeCount, _
                                                    AttachCount, _
                                                    sysMessage)
            myLogger.XmlLog("WriteDeviceGeneralSetting_Out", response)

            m_Response = response

            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                log("WriteDeviceGeneralSetting", True)
            Else
                ' Ackでない場合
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
    ''' スキャン設定情報を書き込みます。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteScanSetting() As Boolean

        Dim MimeCount As Integer = 0
        Dim AttachCount As Integer = 0

        ' A Nothing Scan section is treated as nothing to write, so True is returned.
        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan Is Nothing Then
            Return True
        End If

        Try

            Dim tmpStr As String = CMessageUtility.GetPermanentSettingScanMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, m_MessageNamespace)

            ' This is the permanent-setting envelope again, with RequestItem Scan and the scan
            ' body.
            Dim sysMessage As String = _
                    String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Scan</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", _
                                 m_AuthKey, m_LockKey, tmpStr)

            myLogger.XmlLog("WriteScanSetting_In", sysMessage)
            Dim response As String = m_Req.Request("AppReqSetDevicePermanentSetting", _
                                                    MimeCount, _
                                                    AttachCount, _
                                                    sysMessage)
            myLogger.XmlLog("WriteScanSetting_Out", response)

            m_Response = response

            ' An Ack gives True, and any other reply fills m_Fault and GetOpenApiError, as in
            ' every method here.
            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                log("WriteScanSetting", True)
            Else
                ' Ackでない場合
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


End Class
End Namespace
