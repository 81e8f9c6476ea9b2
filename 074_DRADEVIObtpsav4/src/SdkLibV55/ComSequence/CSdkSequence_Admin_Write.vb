' Writes administrator settings, panel settings, application lists, application groups and icons
' from the in-memory device model to the device. Each public function follows one pattern: check
' that its section of m_targetDevice.DeviceData is present, serialize that section with
' CMessageUtility, and wrap it in an XML body with m_AuthKey and m_LockKey. It then logs the body
' with the keys masked, sends it through m_Req.Request and stores the reply in m_Response. A reply
' that is not an ack fills m_Fault and calls GetOpenApiError. Icon writes stage the icon in a
' temporary file under m_DataFolder and delete it in Finally. The panel top-menu methods compare
' DeviceData with DeviceDataB02 position by position, so only changed entries are sent.
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest

Namespace SdkLibV55.ComSequence

''' <summary>デバイスへの書き込み処理を行う為のクラス</summary>
Partial Public MustInherit Class CSdkSequence

#Region "Member"
    '対象機器の情報

    '要求情報送受信用


    '認証情報

    '名前空間

    '制御データを格納しておくフォルダ

#End Region

#Region " 書き込み処理 "

#Region " ( 一連 ) "

    ''' <summary>システム管理者設定を書き込む</summary>
    ''' <returns>True:成功 False:失敗</returns>
    ''' <remarks></remarks>
    Public Function WriteSystemSetting() As Boolean
        '########## MACRO ##############################################################
        '$$BEGIN WriteSetting( ST_DeviceSettingsType Name="DeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting" )$$
        '$$END WriteSetting$$
        '###############################################################################

        Dim sRequestType1 As Integer = 0    'システム定期
        ' Both request-type values go unchanged as the second and third arguments of
        ' m_Req.Request, and every function in this file passes 0 for both.
        Dim sRequestType2 As Integer = 0    'この要求はデバイスに負荷がかかる処理ではない(何らかのパラメータ反映時に必要)

        ' A missing section means there is nothing to write, so the function reports success
        ' without contacting the device. Only the last member of the chain is tested, and the test
        ' sits outside the Try, so a Nothing earlier in the chain raises an exception to the
        ' caller instead of returning False.
        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting Is Nothing Then
            Return True
        End If

        ' Any exception from serializing, logging or sending is caught below and becomes False. On
        ' that path m_Fault is not assigned, and m_Response is not assigned either if the failure
        ' comes before the reply arrives.
        Try

            ''システムメニュー
            '----------------------------------------------------------
            Dim sSystemMessage As String = CMessageUtility.GetPermanentSettingSystemMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting, m_MessageNamespace)
            ' The body is, in order, the root element, RequestItem, OperatorInfo with AuthKey,
            ' LockKey, then the serialized section. With keys "A" and "L" it begins
            ' "<AppReqSetDevicePermanentSetting><RequestItem>System</RequestItem><OperatorInfo><AuthKey>A</AuthKey></OperatorInfo><LockKey>L</LockKey>".
            Dim RequestContents As String = "<AppReqSetDevicePermanentSetting><RequestItem>System</RequestItem><OperatorInfo><AuthKey>" & _
                                            m_AuthKey & _
                                            "</AuthKey></OperatorInfo><LockKey>" & _
                                            m_LockKey & _
                                            "</LockKey>" & sSystemMessage & "</AppReqSetDevicePermanentSetting>"

            ' Only the logged copy is masked. RequestContents itself keeps the real keys for the
            ' request below.
            Me.myLogger.XmlLog("WriteSystemSetting_In", MaskKeysForLog(RequestContents))
            ' The request name passed first matches the root element of RequestContents. The
            ' returned string is the device's reply XML, which the next steps parse.
            Dim retXml As String = m_Req.Request("AppReqSetDevicePermanentSetting", sRequestType1, sRequestType2, RequestContents)
            ' The reply is logged as received, without masking.
            Me.myLogger.XmlLog("WriteSystemSetting_Out", retXml)

            ' The raw reply is kept before the ack check, so callers can read it whether the write
            ' succeeded or failed.
            m_Response = retXml

            ' Success is decided only by IsAck on the reply. Otherwise the fault is extracted into
            ' m_Fault before GetOpenApiError is called and False is returned.
            If (CMessageUtility.IsAck(retXml, m_MessageNamespace)) Then
                log("WriteSystemSetting", True)
            Else
                m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)
                GetOpenApiError()
                log("WriteSystemSetting", False)
                Return False
            End If
            ' Reached only when the reply was an ack.
            Return True
        Catch ex As Exception
            ' The exception is discarded. Only the failure log entry and the False result record
            ' it.
            log("WriteSystemSetting", False)
            Return False
        End Try
    End Function

    ''' <summary>操作パネルユーザー自動ログアウト時間を書き込む</summary>
    ''' <returns>True:成功 False:失敗</returns>
    ''' <remarks></remarks>
    Public Function WritePanelSetting() As Boolean
        '########## MACRO ##############################################################
        '$$BEGIN WriteSetting( ST_DeviceSettingsType Name="DeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting" )$$
        '$$END WriteSetting$$
        '###############################################################################

        Dim sRequestType1 As Integer = 0    'システム定期
        ' Same request-type values as the other writes.
        Dim sRequestType2 As Integer = 0    'この要求はデバイスに負荷がかかる処理ではない(何らかのパラメータ反映時に必要)

        ' Tests the Panel section, which is also the object serialized below. PermanentSetting
        ' above it must already exist.
        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel Is Nothing Then
            Return True
        End If

        ' Same failure handling as WriteSystemSetting: exceptions become False without setting
        ' m_Fault.
        Try

            ''システムメニュー
            '----------------------------------------------------------
            Dim sSystemMessage As String = CMessageUtility.GetPermanentSettingPanelMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel, m_MessageNamespace)
            ' RequestItem "Panel" must match the Panel block built above.
            Dim RequestContents As String = "<AppReqSetDevicePermanentSetting><RequestItem>Panel</RequestItem><OperatorInfo><AuthKey>" & _
                                            m_AuthKey & _
                                            "</AuthKey></OperatorInfo><LockKey>" & _
                                            m_LockKey & _
                                            "</LockKey>" & sSystemMessage & "</AppReqSetDevicePermanentSetting>"

            Me.myLogger.XmlLog("WritePanelSetting_In", MaskKeysForLog(RequestContents))
            ' Uses the same request name as the system write. The device is told which section to
            ' apply only by the RequestItem element and the serialized block.
            Dim retXml As String = m_Req.Request("AppReqSetDevicePermanentSetting", sRequestType1, sRequestType2, RequestContents)
            Me.myLogger.XmlLog("WritePanelSetting_Out", retXml)

            ' Stored before evaluation so the reply is available on failure too.
            m_Response = retXml

            ' A non-ack reply fills m_Fault and calls GetOpenApiError before returning False.
            If (CMessageUtility.IsAck(retXml, m_MessageNamespace)) Then
                log("WritePanelSetting", True)
            Else
                m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)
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

    ''' <summary>外部API利用アプリケーション設定を書き込む</summary>
    ''' <returns>True:成功 False:失敗</returns>
    ''' <remarks></remarks>
    Public Function WriteOpenapiAppList() As Boolean
        '########## MACRO ##############################################################
        '$$BEGIN WriteSetting( ST_DeviceSettingsType Name="DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting" )$$
        '$$END WriteSetting$$
        '###############################################################################

        Dim sRequestType1 As Integer = 0    'システム定期
        ' Same request-type values as the other writes.
        Dim sRequestType2 As Integer = 0    'この要求はデバイスに負荷がかかる処理ではない(何らかのパラメータ反映時に必要)

        ' Only OpenapiAppList is tested. Panel and OpenapiAppSetting must already be present, or
        ' the access throws outside the Try.
        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList Is Nothing Then
            Return True
        End If

        ' Serialization and transport errors inside this block become False.
        Try

            ''外部API利用アプリケーション設定
            '----------------------------------------------------------
            Dim sOpenapiAppListMessage As String = CMessageUtility.GetOpenapiAppList(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList, m_MessageNamespace)
            ' This request has no RequestItem. ApplicationList "App" selects the application list,
            ' while WriteOpenapiAppGroupList sends the same request name with "Group" and the
            ' group list instead.
            Dim RequestContents As String = "<AppReqSetOpenapiAppSetting><OperatorInfo><AuthKey>" & _
                                            m_AuthKey & _
                                            "</AuthKey></OperatorInfo><LockKey>" & _
                                            m_LockKey & _
                                            "</LockKey><ApplicationList>App</ApplicationList>" & _
                                            sOpenapiAppListMessage & "</AppReqSetOpenapiAppSetting>"

            Me.myLogger.XmlLog("WriteOpenapiAppList_In", MaskKeysForLog(RequestContents))
            ' The request name must stay equal to the root element AppReqSetOpenapiAppSetting
            ' built above.
            Dim retXml As String = m_Req.Request("AppReqSetOpenapiAppSetting", sRequestType1, sRequestType2, RequestContents)
            Me.myLogger.XmlLog("WriteOpenapiAppList_Out", retXml)

            ' Kept for callers regardless of outcome.
            m_Response = retXml

            ' Non-ack replies are turned into m_Fault and the OpenAPI error state.
            If (CMessageUtility.IsAck(retXml, m_MessageNamespace)) Then
                log("WriteOpenapiAppList", True)
            Else
                m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)
                GetOpenApiError()
                log("WriteOpenapiAppList", False)
                Return False
            End If
            ' Success only after an ack.
            Return True
        Catch ex As Exception
            ' Exception path: logged as a failure, m_Fault untouched.
            log("WriteOpenapiAppList", False)
            Return False
        End Try
    End Function

    ''' <summary>アイコンの削除処理を行う</summary>
    Public Function DeleteOpenapiAppIcon_App() As Boolean
        '########## MACRO ##############################################################
        '$$BEGIN ComCheckExistence( Name="DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IconData" )$$
        '$$END ComCheckExistence$$

        '$$BEGIN WriteSetting( ST_DeviceSettingsType Name="DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList" )$$
        '$$END WriteSetting$$

        Dim sRequestType1 As Integer = 0    'システム定期
        ' Same request-type values as the other writes.
        Dim sRequestType2 As Integer = 0    'この要求はデバイスに負荷がかかる処理ではない(何らかのパラメータ反映時に必要)
        ' A missing list means there is no icon to delete, so the call counts as a success.
        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList Is Nothing Then
            Return True
        End If
        ' Only element 0 is examined. When it has an icon registered, the delete is skipped, and
        ' WriteOpenapiAppIcon_App sends that icon instead, so for a given element 0 at most one of
        ' the two functions contacts the device. An empty list makes the (0) access throw here,
        ' outside the Try.
        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IsIconRegistration Then
            Return True
        End If
        ' Exceptions raised while sending become False.
        Try
            ' The delete carries no icon data and no FileSize. ApplicationList "App" alone
            ' identifies the target.
            Dim RequestContents As String = "<AppReqDeleteOpenapiAppIcon" & _
                           "><OperatorInfo><AuthKey>" & _
                           m_AuthKey & _
                           "</AuthKey></OperatorInfo>" & _
                           "<LockKey>" & m_LockKey & "</LockKey><ApplicationList>App</ApplicationList></AppReqDeleteOpenapiAppIcon>"
            ' Keys are masked in the logged copy only.
            Me.myLogger.XmlLog("DeleteOpenapiAppIcon_App_In", MaskKeysForLog(RequestContents))
            ' Sent through the plain overload of Request, without an attachment.
            Dim retXml As String = m_Req.Request("AppReqDeleteOpenapiAppIcon", sRequestType1, sRequestType2, RequestContents)
            Me.myLogger.XmlLog("DeleteOpenapiAppIcon_App_Out", retXml)
            ' Reply kept for callers before the ack test.
            m_Response = retXml
            ' Ack means the device accepted the deletion. Anything else fills m_Fault.
            If (CMessageUtility.IsAck(retXml, m_MessageNamespace)) Then
                log("DeleteOpenapiAppIcon_App", True)
            Else
                m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)
                GetOpenApiError()
                log("DeleteOpenapiAppIcon_App", False)
                Return False
            End If
            ' Success only after an ack.
            Return True
        Catch ex As Exception
            ' Failure through an exception leaves m_Fault as it was.
            log("DeleteOpenapiAppIcon_App", False)
            Return False
        End Try
    End Function
    ''' <summary>外部API利用アプリケーションアイコンを書き込む</summary>
    Public Function WriteOpenapiAppIcon_App() As Boolean
        '########## MACRO ##############################################################
        '$$BEGIN ComCheckExistence( Name="DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IconData" )$$
        '$$END ComCheckExistence$$

        '$$BEGIN WriteAttachFile( ST_DeviceSettingsType Name="DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IconData" CategoryType="AppRequest" RequestName="AppReqSetOpenapiAppIcon" TagName="FileSize" )$$
        '$$END WriteAttachFile$$
        Dim sRequestType1 As Integer = 0    'システム定期
        ' Same request-type values as the other writes.
        Dim sRequestType2 As Integer = 0    'この要求はデバイスに負荷がかかる処理ではない(何らかのパラメータ反映時に必要)
        ' Starts empty so the Finally block can tell whether a temporary file name was ever
        ' formed.
        Dim sAttachFileName As String = ""
        ' Passed to MakeAttachDataFile_IconData as the size of the attachment. The same number is
        ' written literally into the FileSize element below, so the two must be changed together.
        Dim lFileSize As Integer = 15414

        ' Without a list there is no icon to send, so the call succeeds immediately.
        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList Is Nothing Then
            Return True
        End If
        ' Only element 0 is used. When it is not marked for icon registration, nothing is uploaded
        ' and DeleteOpenapiAppIcon_App covers that case.
        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IsIconRegistration = False Then
            '上書き無し
            Return True
        End If
        ' The temporary name is m_DataFolder concatenated directly with "Icontemp_App_" and a
        ' value from m_rnd.Next, which is never negative. For example, 12345 gives
        ' Icontemp_App_12345.bin, so m_DataFolder must already end with a path separator.
        Try
            'アイコンファイルを作成
            sAttachFileName = String.Format(m_DataFolder & "Icontemp_App_{0}.bin", m_rnd.Next)
            ' Writes the icon data of element 0 into the temporary file that Request attaches
            ' below.
            CMessageUtility.MakeAttachDataFile_IconData(sAttachFileName, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IconData, lFileSize)

            ' ApplicationList "App" targets the application icon, and FileSize repeats the size
            ' used to build the file.
            Dim RequestContents As String = "<AppReqSetOpenapiAppIcon" & _
                            "><OperatorInfo><AuthKey>" & _
                            m_AuthKey & _
                            "</AuthKey></OperatorInfo>" & _
                            "<LockKey>" & m_LockKey & "</LockKey><ApplicationList>App</ApplicationList><FileSize>15414</FileSize></AppReqSetOpenapiAppIcon>"
            ' Logged with the keys masked.
            Me.myLogger.XmlLog("WriteOpenapiAppIcon_App_In", MaskKeysForLog(RequestContents))
            ' This overload also takes the temporary file name and True, unlike the setting
            ' writes.
            Dim retXml As String = m_Req.Request("AppReqSetOpenapiAppIcon", sRequestType1, sRequestType2, RequestContents, sAttachFileName, True)
            ' The reply is logged unmasked.
            Me.myLogger.XmlLog("WriteOpenapiAppIcon_App_Out", retXml)
            ' Kept before the ack test so it is available on both outcomes.
            m_Response = retXml
            ' A non-ack fills m_Fault and calls GetOpenApiError.
            If (CMessageUtility.IsAck(retXml, m_MessageNamespace)) Then
                log("WriteOpenapiAppIcon_App", True)
            Else
                m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)
                GetOpenApiError()
                log("WriteOpenapiAppIcon_App", False)
                Return False
            End If
            ' Success only after an ack.
            Return True
        Catch ex As Exception
            ' Exceptions become False. The Finally block still runs.
            log("WriteOpenapiAppIcon_App", False)
            Return False
        Finally
            ' Runs after success, failure or exception. If an exception came before the name was
            ' formed, the name is still empty and nothing is deleted.
            If Not sAttachFileName Is Nothing AndAlso Not "".Equals(sAttachFileName) Then
                ' The file may not exist if MakeAttachDataFile_IconData failed before creating it.
                If System.IO.File.Exists(sAttachFileName) Then
                    Try
                        ' A failed delete is ignored, so cleanup never changes the function's
                        ' result.
                        System.IO.File.Delete(sAttachFileName)
                    Catch ex As Exception

                    End Try
                End If
            End If
        End Try
    End Function

    ''' <summary>アプリケーショングループ設定を書き込む</summary>
    ''' <returns>True:成功 False:失敗</returns>
    Public Function WriteOpenapiAppGroupList() As Boolean

        '########## MACRO ##############################################################
        '$$BEGIN WriteSetting( ST_DeviceSettingsType Name="DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList" )$$
        '$$END WriteSetting$$
        '###############################################################################

        Dim sRequestType1 As Integer = 0    'システム定期
        ' Same request-type values as the other writes.
        Dim sRequestType2 As Integer = 0    'この要求はデバイスに負荷がかかる処理ではない(何らかのパラメータ反映時に必要)

        ' A missing group list means nothing to write, so the call succeeds without a request.
        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList Is Nothing Then
            Return True
        End If

        ' Exceptions from here on become False.
        Try

            ''外部API利用アプリケーション設定
            '----------------------------------------------------------
            Dim sOpenapiAppGroupMessage As String = CMessageUtility.GetOpenapiAppGroup(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList, m_MessageNamespace)
            ' Same request name as the application list write. ApplicationList "Group" with the
            ' GetOpenapiAppGroup block makes the device apply the group list.
            Dim RequestContents As String = "<AppReqSetOpenapiAppSetting><OperatorInfo><AuthKey>" & _
                                            m_AuthKey & _
                                            "</AuthKey></OperatorInfo><LockKey>" & _
                                            m_LockKey & _
                                            "</LockKey><ApplicationList>Group</ApplicationList>" & _
                                            sOpenapiAppGroupMessage & "</AppReqSetOpenapiAppSetting>"
            ' Keys are masked in the logged copy only.
            Me.myLogger.XmlLog("WriteOpenapiAppGroupList_In", MaskKeysForLog(RequestContents))
            ' The request name matches the root element above.
            Dim retXml As String = m_Req.Request("AppReqSetOpenapiAppSetting", sRequestType1, sRequestType2, RequestContents)
            Me.myLogger.XmlLog("WriteOpenapiAppGroupList_Out", retXml)

            ' Reply kept for callers before evaluation.
            m_Response = retXml

            ' Non-ack replies fill m_Fault and the OpenAPI error state.
            If (CMessageUtility.IsAck(retXml, m_MessageNamespace)) Then
                log("WriteOpenapiAppGroupList", True)
            Else
                m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)
                GetOpenApiError()
                log("WriteOpenapiAppGroupList", False)
                Return False
            End If
            ' Success only after an ack.
            Return True
        Catch ex As Exception
            ' Exception path: failure logged, m_Fault untouched.
            log("WriteOpenapiAppGroupList", False)
            Return False
        End Try
    End Function

    ''' <summary>アイコン書き込み処理を行う</summary>
    Public Function WriteOpenapiAppIcon_Group(sIndex As String) As Boolean
        '########## MACRO ##############################################################
        '$$BEGIN ComCheckExistence( Name="DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList[ i ].IconData" )$$
        '$$END ComCheckExistence$$

        '$$BEGIN WriteAttachFile( ST_DeviceSettingsType Name="DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList[ i ].IconData" CategoryType="AppRequest" RequestName="AppReqSetOpenapiAppIcon" TagName="FileSize" )$$
        '$$END WriteAttachFile$$
        Dim sRequestType1 As Integer = 0    'システム定期
        ' Same request-type values as the other writes.
        Dim sRequestType2 As Integer = 0    'この要求はデバイスに負荷がかかる処理ではない(何らかのパラメータ反映時に必要)
        ' Empty until a temporary name is formed, which lets Finally skip cleanup.
        Dim sAttachFileName As String = ""
        ' Must equal the literal FileSize value in the body below.
        Dim lFileSize As Integer = 15414
        ' Holds the parsed value of sIndex, used as a list position.
        Dim iIndex As Integer
        ' sIndex is 1-based, and the conversion sits outside the Try. A non-numeric string throws
        ' to the caller, and "0" produces position -1, which also throws on the list access.
        iIndex = Convert.ToInt32(sIndex)
        ' Only the element at sIndex - 1 is tested: "2" checks element 1. The group list itself
        ' must exist.
        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(iIndex - 1) Is Nothing Then
            Return True
        End If
        ' Groups not marked for icon registration are skipped as a success, which leaves them to
        ' DeleteOpenapiAppIcon_Group.
        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(iIndex - 1).IsIconRegistration = False Then
            '上書き無し
            Return True
        End If
        ' Exceptions below become False, and Finally still removes the temporary file.
        Try
            'アイコンファイルを作成
            sAttachFileName = String.Format(m_DataFolder & "Icontemp_App_{0}.bin", m_rnd.Next)
            ' Writes the chosen group's icon into the temporary file with the shared size value.
            CMessageUtility.MakeAttachDataFile_IconData(sAttachFileName, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(iIndex - 1).IconData, lFileSize)
            ' The Index element carries the caller's original string, not the parsed number.
            ' sIndex "2" reads element 1 but sends <Index>2</Index>.
            Dim RequestContents As String = "<AppReqSetOpenapiAppIcon><OperatorInfo><AuthKey>" & _
                   m_AuthKey & _
                   "</AuthKey></OperatorInfo>" & _
                   "<LockKey>" & m_LockKey & "</LockKey><ApplicationList>Group</ApplicationList><OpenapiAppGroup><Index>" & sIndex & "</Index></OpenapiAppGroup><FileSize>15414</FileSize></AppReqSetOpenapiAppIcon>"
            ' Keys are masked in the logged copy only.
            Me.myLogger.XmlLog("WriteOpenapiAppIcon_Group_In", MaskKeysForLog(RequestContents))
            ' Sent with the temporary file through the same attachment overload as the application
            ' icon.
            Dim retXml As String = m_Req.Request("AppReqSetOpenapiAppIcon", sRequestType1, sRequestType2, RequestContents, sAttachFileName, True)
            Me.myLogger.XmlLog("WriteOpenapiAppIcon_Group_Out", retXml)
            ' Reply kept for callers before the ack test.
            m_Response = retXml
            ' Non-ack replies fill m_Fault and call GetOpenApiError.
            If (CMessageUtility.IsAck(retXml, m_MessageNamespace)) Then
                log("WriteOpenapiAppIcon_Group", True)
            Else
                m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)
                GetOpenApiError()
                log("WriteOpenapiAppIcon_Group", False)
                Return False
            End If
            ' Success only after an ack.
            Return True
        Catch ex As Exception
            ' Exceptions become False, and the file is still cleaned up below.
            log("WriteOpenapiAppIcon_Group", False)
            Return False
        Finally
            ' Cleanup runs on every path and skips the case where no name was formed.
            If Not sAttachFileName Is Nothing AndAlso Not "".Equals(sAttachFileName) Then
                ' The file may be absent if creating it failed.
                If System.IO.File.Exists(sAttachFileName) Then
                    Try
                        ' Delete errors are swallowed so they cannot replace the return value.
                        System.IO.File.Delete(sAttachFileName)
                    Catch ex As Exception

                    End Try
                End If
            End If
        End Try
    End Function

    ''' <summary>アイコンの削除処理を行う</summary>
    Public Function DeleteOpenapiAppIcon_Group(GroupIndex As String) As Boolean
        '########## MACRO ##############################################################
        '$$BEGIN ComCheckExistence( Name="DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList[ i ].IconData" )$$
        '$$END ComCheckExistence$$

        '$$BEGIN WriteSetting( ST_DeviceSettingsType Name="DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList[ i ].IconData" CategoryType="AppRequest" RequestName="AppReqSetOpenapiAppIcon" TagName="FileSize" )$$
        '$$END WriteSetting$$
        Dim sRequestType1 As Integer = 0    'システム定期
        ' Same request-type values as the other writes.
        Dim sRequestType2 As Integer = 0    'この要求はデバイスに負荷がかかる処理ではない(何らかのパラメータ反映時に必要)
        ' Holds the parsed, 1-based GroupIndex.
        Dim iIndex As Integer
        ' Parsed outside the Try, so a non-numeric GroupIndex throws to the caller, as in
        ' WriteOpenapiAppIcon_Group.
        iIndex = Convert.ToInt32(GroupIndex)
        ' Tests only the element at GroupIndex - 1. The list itself must exist.
        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(iIndex - 1) Is Nothing Then
            Return True
        End If
        ' A group with an icon registered is left alone here, because WriteOpenapiAppIcon_Group
        ' uploads it instead.
        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(iIndex - 1).IsIconRegistration Then
            Return True
        End If
        ' Exceptions from building or sending become False.
        Try

            ' Unlike the application delete, this body names the group through
            ' OpenapiAppGroup/Index, using the caller's string, and includes a FileSize element.
            ' No file is passed to Request.
            Dim RequestContents As String = "<AppReqDeleteOpenapiAppIcon><OperatorInfo><AuthKey>" & _
                   m_AuthKey & _
                   "</AuthKey></OperatorInfo>" & _
                   "<LockKey>" & m_LockKey & "</LockKey><ApplicationList>Group</ApplicationList><OpenapiAppGroup><Index>" & GroupIndex & "</Index></OpenapiAppGroup><FileSize>15414</FileSize></AppReqDeleteOpenapiAppIcon>"
            ' Keys are masked in the logged copy only.
            Me.myLogger.XmlLog("DeleteOpenapiAppIcon_Group_In", MaskKeysForLog(RequestContents))
            ' Uses the plain Request overload, with no attachment.
            Dim retXml As String = m_Req.Request("AppReqDeleteOpenapiAppIcon", sRequestType1, sRequestType2, RequestContents)
            Me.myLogger.XmlLog("DeleteOpenapiAppIcon_Group_Out", retXml)
            ' Reply kept for callers before evaluation.
            m_Response = retXml
            ' Non-ack replies fill m_Fault and the OpenAPI error state.
            If (CMessageUtility.IsAck(retXml, m_MessageNamespace)) Then
                log("DeleteOpenapiAppIcon_Group", True)
            Else
                m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)
                GetOpenApiError()
                log("DeleteOpenapiAppIcon_Group", False)
                Return False
            End If
            ' Success only after an ack.
            Return True
        Catch ex As Exception
            ' Exception path: failure logged, m_Fault untouched.
            log("DeleteOpenapiAppIcon_Group", False)
            Return False
        End Try
    End Function

    ''' <summary>所属アプリケーショングループの割り当て設定を書き込む</summary>
    ''' <returns>True:成功 False:失敗</returns>
    Public Function WriteGroupAffiliationAppList() As Boolean

        '########## MACRO ##############################################################
        '$$BEGIN WriteSetting( ST_DeviceSettingsType Name="DeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList" )$$
        '$$END WriteSetting$$
        '###############################################################################

        Dim sRequestType1 As Integer = 0    'システム定期
        ' Same request-type values as the other writes.
        Dim sRequestType2 As Integer = 0    'この要求はデバイスに負荷がかかる処理ではない(何らかのパラメータ反映時に必要)

        ' A missing affiliation list means nothing to send, so the call counts as a success.
        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList Is Nothing Then
            Return True
        End If

        ' Exceptions from serialization or sending become False.
        Try

            ''外部API利用アプリケーション設定
            '----------------------------------------------------------
            Dim sGroupAffiliationAppMessage As String = CMessageUtility.GetGroupAffiliationAppList(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList, m_MessageNamespace)
            ' The body has neither RequestItem nor ApplicationList. The serialized affiliation
            ' list follows LockKey directly.
            Dim RequestContents As String = "<AppReqSetOpenapiAppGroupAffiliation><OperatorInfo><AuthKey>" & _
                                            m_AuthKey & _
                                            "</AuthKey></OperatorInfo><LockKey>" & _
                                            m_LockKey & _
                                            "</LockKey>" & _
                                            sGroupAffiliationAppMessage & "</AppReqSetOpenapiAppGroupAffiliation>"
            ' Keys are masked in the logged copy only.
            Me.myLogger.XmlLog("WriteGroupAffiliationAppList_In", MaskKeysForLog(RequestContents))
            ' The request name matches the root element above.
            Dim retXml As String = m_Req.Request("AppReqSetOpenapiAppGroupAffiliation", sRequestType1, sRequestType2, RequestContents)
            Me.myLogger.XmlLog("WriteGroupAffiliationAppList_Out", retXml)

            ' Reply kept for callers before evaluation.
            m_Response = retXml

            ' A non-ack fills m_Fault and calls GetOpenApiError.
            If (CMessageUtility.IsAck(retXml, m_MessageNamespace)) Then
                log("WriteOpenapiAppGroupList", True)
            Else
                m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)
                GetOpenApiError()
                log("WriteOpenapiAppGroupList", False)
                Return False
            End If
            ' Success only after an ack.
            Return True
        Catch ex As Exception
            log("WriteOpenapiAppGroupList", False)
            Return False
        End Try
    End Function

    ''' <summary>ログイン後操作パネル表示画面設定を書き込む</summary>
    ''' <returns>True:成功 False:失敗</returns>
    Public Function WritePanelTopMenuList() As Boolean

        '########## MACRO ##############################################################
        '$$BEGIN WriteSetting( ST_DeviceSettingsType Name="DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList" )$$
        '$$END WriteSetting$$
        '###############################################################################

        Dim sRequestType1 As Integer = 0    'システム定期
        ' Same request-type values as the other writes.
        Dim sRequestType2 As Integer = 0    'この要求はデバイスに負荷がかかる処理ではない(何らかのパラメータ反映時に必要)
        ' Collects only the entries that need sending, so the request below carries changed
        ' entries rather than the whole list.
        Dim cWkList As New CPanelTopMenuList

        ' Only the DeviceData list is tested here. DeviceDataB02 is read inside the Try, so a
        ' missing B02 list makes the function return False.
        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList Is Nothing Then
            Return True
        End If

        Try
            ' Walks the DeviceData list and compares each entry with the DeviceDataB02 entry at
            ' the same position.
            For li_loop = 0 To m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count - 1
                Dim cWkMenu As Device.AdminSetting.Permanent.Parameter.CPanelTopMenu
                cWkMenu = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(li_loop)
                ' Entries whose SelectFunction is anything other than "OpenapiAppGroup" are never
                ' sent by this function.
                If cWkMenu.SelectFunction.Equals("OpenapiAppGroup") Then
                    ' Positions beyond the end of the B02 list are skipped, never treated as new.
                    If (m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count > li_loop) Then
                        ' Equality is CPanelTopMenu.Equals. For DeviceData [A(group), B(None),
                        ' C(group)] and a two-entry B02 list whose first entry differs from A,
                        ' only A is added: B has the wrong function, and C has no counterpart.
                        If (Not cWkMenu.Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(li_loop))) Then
                            cWkList.Add(cWkMenu)
                        End If
                    End If
                End If
            Next
            ' No changed group entries means no request and a success result.
            If cWkList.Count = 0 Then
                Return True
            End If
            ''ログイン後操作パネル表示画面設定
            '----------------------------------------------------------
            Dim sGroupAffiliationAppMessage As String = CMessageUtility.GetPermanentSettingPanelTopMenuList(cWkList, m_MessageNamespace)
            ' RequestItem "PanelTopMenu" makes the device apply the serialized top-menu entries.
            Dim RequestContents As String = "<AppReqSetDevicePermanentSetting><RequestItem>PanelTopMenu</RequestItem><OperatorInfo><AuthKey>" & _
                                            m_AuthKey & _
                                            "</AuthKey></OperatorInfo><LockKey>" & _
                                            m_LockKey & _
                                            "</LockKey>" & _
                                            sGroupAffiliationAppMessage & "</AppReqSetDevicePermanentSetting>"
            ' Keys are masked in the logged copy only.
            Me.myLogger.XmlLog("WritePanelTopMenuList_In", MaskKeysForLog(RequestContents))
            ' Same request name as the other permanent-setting writes.
            Dim retXml As String = m_Req.Request("AppReqSetDevicePermanentSetting", sRequestType1, sRequestType2, RequestContents)
            Me.myLogger.XmlLog("WritePanelTopMenuList_Out", retXml)

            ' Reply kept for callers before evaluation.
            m_Response = retXml

            ' A non-ack fills m_Fault and the OpenAPI error state.
            If (CMessageUtility.IsAck(retXml, m_MessageNamespace)) Then
                log("WritePanelTopMenuList", True)
            Else
                m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)
                GetOpenApiError()
                log("WritePanelTopMenuList", False)
                Return False
            End If
            ' Success after an ack, or earlier when no entry changed.
            Return True
        Catch ex As Exception
            log("WritePanelTopMenuList", False)
            Return False
        End Try
    End Function

    ''' <summary>ログイン後操作パネル表示画面設定を削除する</summary>
    ''' <returns>True:成功 False:失敗</returns>
    Public Function DeletePanelTopMenuList() As Boolean
        ' Same request-type values as the other writes.
        Dim sRequestType1 As Integer = 0    'システム定期
        Dim sRequestType2 As Integer = 0    'この要求はデバイスに負荷がかかる処理ではない(何らかのパラメータ反映時に必要)
        ' Collects the entries to be reset.
        Dim cWkList As New CPanelTopMenuList

        ' Only the DeviceData list is tested. The loop reads DeviceDataB02, and a missing B02 list
        ' is caught below as a failure.
        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList Is Nothing Then
            Return True
        End If

        ' Exceptions in the comparison or the request become False.
        Try
            ' Walks the DeviceDataB02 list this time, the reverse of WritePanelTopMenuList, to
            ' find group entries that DeviceData no longer matches.
            For li_loop = 0 To m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count - 1
                Dim cWkMenu As Device.AdminSetting.Permanent.Parameter.CPanelTopMenu
                cWkMenu = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(li_loop)
                ' Positions missing from DeviceData are skipped.
                If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count > li_loop) Then
                    If (Not cWkMenu.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(li_loop))) Then
                        ' An entry is reset only if it was "OpenapiAppGroup" in B02 and differs
                        ' from DeviceData at the same position. For B02 [X(group), Y(group)] and
                        ' DeviceData [X, Y'] with Y' ≠ Y, only Y is sent.
                        If (cWkMenu.SelectFunction.Equals("OpenapiAppGroup")) Then
                            ' The reset entry is sent with SelectFunction "None" and empty
                            ' Application and OpenapiAppGroupId, which clears the group assignment
                            ' at that position.
                            cWkMenu.SelectFunction = "None"
                            cWkMenu.Application = ""
                            cWkMenu.OpenapiAppGroupId = ""
                            cWkList.Add(cWkMenu)
                        End If
                    End If
                End If
            Next
            ' Nothing to clear means no request and a success result.
            If cWkList.Count = 0 Then
                Return True
            End If
            ''ログイン後操作パネル表示画面設定
            '----------------------------------------------------------
            Dim sGroupAffiliationAppMessage As String = CMessageUtility.GetPermanentSettingPanelTopMenuList(cWkList, m_MessageNamespace)
            ' Same PanelTopMenu request as WritePanelTopMenuList, carrying the reset entries.
            Dim RequestContents As String = "<AppReqSetDevicePermanentSetting><RequestItem>PanelTopMenu</RequestItem><OperatorInfo><AuthKey>" & _
                                            m_AuthKey & _
                                            "</AuthKey></OperatorInfo><LockKey>" & _
                                            m_LockKey & _
                                            "</LockKey>" & _
                                            sGroupAffiliationAppMessage & "</AppReqSetDevicePermanentSetting>"
            ' Keys are masked in the logged copy only.
            Me.myLogger.XmlLog("WritePanelTopMenuList_In", MaskKeysForLog(RequestContents))
            Dim retXml As String = m_Req.Request("AppReqSetDevicePermanentSetting", sRequestType1, sRequestType2, RequestContents)
            Me.myLogger.XmlLog("WritePanelTopMenuList_Out", retXml)

            ' Reply kept for callers before evaluation.
            m_Response = retXml

            ' A non-ack fills m_Fault and calls GetOpenApiError.
            If (CMessageUtility.IsAck(retXml, m_MessageNamespace)) Then
                log("DeletePanelTopMenuList", True)
            Else
                m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)
                GetOpenApiError()
                log("DeletePanelTopMenuList", False)
                Return False
            End If
            ' Success after an ack, or earlier when nothing needed clearing.
            Return True
        Catch ex As Exception
            log("DeletePanelTopMenuList", False)
            Return False
        End Try
    End Function

    ''' <summary>機械基本情報を書き込む</summary>
    ''' <returns>True:成功 False:失敗</returns>
    ''' <remarks></remarks>
    Public Function WriteDeviceGeneralSetting() As Boolean
        '########## MACRO ##############################################################
        '$$BEGIN WriteSetting( ST_DeviceSettingsType Name="DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo" )$$
        '$$END WriteSetting$$
        '###############################################################################

        Dim sRequestType1 As Integer = 0    'システム定期
        ' Same request-type values as the other writes.
        Dim sRequestType2 As Integer = 0    'この要求はデバイスに負荷がかかる処理ではない(何らかのパラメータ反映時に必要)

        ' This section lives under DeviceDetailInfo, not PermanentSetting. A missing section
        ' counts as a success.
        If m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo Is Nothing Then
            Return True
        End If

        ' Exceptions from here on become False.
        Try

            ''システムメニュー
            '----------------------------------------------------------
            Dim sSystemMessage As String = CMessageUtility.GetDeviceInfoDetailSystemMessage(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo, m_MessageNamespace)
            ' A different request, AppReqSetDeviceInfoDetail, with RequestItem "System". It shares
            ' only the key layout with the permanent-setting writes.
            Dim RequestContents As String = "<AppReqSetDeviceInfoDetail><RequestItem>System</RequestItem><OperatorInfo><AuthKey>" & _
                                            m_AuthKey & _
                                            "</AuthKey></OperatorInfo><LockKey>" & _
                                            m_LockKey & _
                                            "</LockKey>" & sSystemMessage & "</AppReqSetDeviceInfoDetail>"

            ' Keys are masked in the logged copy only.
            Me.myLogger.XmlLog("WriteDeviceGeneralSetting_In", MaskKeysForLog(RequestContents))
            ' The request name matches the root element above.
            Dim retXml As String = m_Req.Request("AppReqSetDeviceInfoDetail", sRequestType1, sRequestType2, RequestContents)
            Me.myLogger.XmlLog("WriteDeviceGeneralSetting_Out", retXml)

            ' Reply kept for callers before evaluation.
            m_Response = retXml

            ' Non-ack replies fill m_Fault and the OpenAPI error state.
            If (CMessageUtility.IsAck(retXml, m_MessageNamespace)) Then
                log("WriteDeviceGeneralSetting", True)
            Else
                m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)
                GetOpenApiError()
                log("WriteDeviceGeneralSetting", False)
                Return False
            End If
            ' Success only after an ack.
            Return True
        Catch ex As Exception
            log("WriteDeviceGeneralSetting", False)
            Return False
        End Try
    End Function

    ''' <summary>スキャン設定を書き込む</summary>
    ''' <returns>True:成功 False:失敗</returns>
    ''' <remarks></remarks>
    Public Function WriteScanSetting() As Boolean
        '########## MACRO ##############################################################

        '$$BEGIN WriteSetting( ST_DeviceSettingsType Name="DeviceData.DeviceAdminSetting.PermanentSetting.Scan" )$$
        '$$END WriteSetting$$
        '###############################################################################

        Dim sRequestType1 As Integer = 0    'システム定期
        ' Same request-type values as the other writes.
        Dim sRequestType2 As Integer = 0    'この要求はデバイスに負荷がかかる処理ではない(何らかのパラメータ反映時に必要)

        ' A missing Scan section means nothing to write, so the call succeeds.
        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan Is Nothing Then
            Return True
        End If

        ' Exceptions from here on become False.
        Try

            ''システムメニュー
            '----------------------------------------------------------
            Dim sSystemMessage As String = CMessageUtility.GetPermanentSettingScanMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, m_MessageNamespace)
            ' RequestItem "Scan" selects the scan section of the permanent settings.
            Dim RequestContents As String = "<AppReqSetDevicePermanentSetting><RequestItem>Scan</RequestItem><OperatorInfo><AuthKey>" & _
                                            m_AuthKey & _
                                            "</AuthKey></OperatorInfo><LockKey>" & _
                                            m_LockKey & _
                                            "</LockKey>" & sSystemMessage & "</AppReqSetDevicePermanentSetting>"

            ' Keys are masked in the logged copy only.
            Me.myLogger.XmlLog("WriteScanSetting_In", MaskKeysForLog(RequestContents))
            ' Same request name as the other permanent-setting writes.
            Dim retXml As String = m_Req.Request("AppReqSetDevicePermanentSetting", sRequestType1, sRequestType2, RequestContents)
            Me.myLogger.XmlLog("WriteScanSetting_Out", retXml)

            ' Reply kept for callers before evaluation.
            m_Response = retXml

            ' A non-ack fills m_Fault and calls GetOpenApiError.
            If (CMessageUtility.IsAck(retXml, m_MessageNamespace)) Then
                log("WriteScanSetting", True)
            Else
                m_Fault = CMessageUtility.GetFault(retXml, m_MessageNamespace)
                GetOpenApiError()
                log("WriteScanSetting", False)
                Return False
            End If
            ' Success only after an ack.
            Return True
        Catch ex As Exception
            log("WriteScanSetting", False)
            Return False
        End Try
    End Function

    ''' <summary>ログ出力用に認証情報を伏せる</summary>
    Private Function MaskKeysForLog(ByVal sXml As String) As String
        ' Nothing comes back unchanged, so the logger receives Nothing.
        If sXml Is Nothing Then
            Return sXml
        End If
        ' Strings are immutable, so the caller's RequestContents keeps the real keys. Only the
        ' returned copy is masked.
        Dim sMasked As String = sXml
        ' An empty or missing key is skipped, which leaves its element as it is.
        If Not String.IsNullOrEmpty(m_AuthKey) Then
            ' Only the whole element with the exact current key is replaced: AuthKey "abc" turns
            ' "<AuthKey>abc</AuthKey>" into "<AuthKey>***</AuthKey>". The same text outside that
            ' element is left untouched.
            sMasked = sMasked.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>***</AuthKey>")
        End If
        If Not String.IsNullOrEmpty(m_LockKey) Then
            ' The lock key is masked the same way, independently of the auth key.
            sMasked = sMasked.Replace("<LockKey>" & m_LockKey & "</LockKey>", "<LockKey>***</LockKey>")
        End If
        ' Returns the text with both key elements masked where they matched.
        Return sMasked
    End Function


#End Region

#End Region

End Class
End Namespace
