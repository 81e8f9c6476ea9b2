' Reads panel layout, Open API application, storage, copy, alert, system, print-link and status
' information from a device over the request channel m_Req, and writes each result into the
' matching branch of m_targetDevice. Every method follows the same path: it builds a request XML
' carrying m_AuthKey, logs a masked copy of it, sends it, logs the raw response and saves it in
' m_Response. On an acknowledgement, a CMessageUtility setter parses the response into the device
' model. Otherwise, the fault is saved in m_Fault and LastError is set. Icon reads also route a
' binary attachment through a temporary file under m_DataFolder and delete it afterwards. The icon
' reads depend on earlier setting reads, because the registration flags and group indexes they
' check come from the model that those reads fill.
Imports System.IO
Imports System.Windows.Forms

Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.BookmarkTypeList.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.CustomSetting.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataObjectV23.CustomSetting
Imports DRADEVIO.bt.psa.v4.ErrorCheck.BookmarkTypeList
Imports DRADEVIO.bt.psa.v4.ErrorCheck.BookmarkTypeListV31
Imports DRADEVIO.bt.psa.v4.ErrorCheck.BookmarkTypeListV32
Imports DRADEVIO.bt.psa.v4.ErrorCheck.BookmarkTypeListV345
Imports DRADEVIO.bt.psa.v4.SdkLibV67.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV67.ComSequence.CSdkSequence
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV67.ComSequence
    Partial Public MustInherit Class CSdkSequence
        'デバイスの管理情報

#Region "BDL"
        ''' <summary>
        ''' 要求XML中のユーザー認証キーをログ出力用に伏せます。
        ''' </summary>
        Private Function MaskAuthKey(ByVal sXml As String) As String
            ' Null or empty input is returned unchanged, so logging a request that was never built
            ' does not throw here.
            If String.IsNullOrEmpty(sXml) Then Return sXml
            ' The lazy .*? stops at the nearest closing tag, so each AuthKey element in the
            ' request is masked on its own rather than merged with the ones after it; only the key
            ' text is replaced and the rest of the XML stays readable in the log.
            Return System.Text.RegularExpressions.Regex.Replace(sXml, "<AuthKey>.*?</AuthKey>", "<AuthKey>****</AuthKey>")
        End Function

        ''' <summary>
        ''' ●[型情報]CDeviceのDeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList[0]のIcon情報をデバイスより取得します。
        ''' </summary>
        ''' <returns>成功の場合true</returns>
        ''' <remarks></remarks>
        Public Function GetOpenapiAppIcon_App() As Boolean
            Dim sXmlRequest As String
            Dim iMinorVersion As Integer
            Dim iBuildVersion As Integer
            ' Holds the device's response XML as text, despite its name; it is also what
            ' m_Response and the log receive.
            Dim lBytesRead As String
            ' Starts empty so the Finally block can tell whether a temporary file name was ever
            ' made; on the early return below it is still empty and cleanup does nothing.
            Dim BDLiconFileName As String = String.Empty
            Try
                '機能情報の取得
                sXmlRequest = String.Format("<AppReqGetOpenapiAppIcon><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ApplicationList>App</ApplicationList></AppReqGetOpenapiAppIcon>", m_AuthKey)
                ' Minor and build version 0 are passed with every request in this file.
                iMinorVersion = 0
                iBuildVersion = 0

                ' Only list entry 0 is checked, and that entry must already be filled by a setting
                ' read. When it has no registered icon, success is reported without any request
                ' being sent.
                If (m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IsIconRegistration() = False) Then Return True

                ' The random suffix gives each call its own attachment file. m_DataFolder is
                ' joined directly to the name, so it must already end with a path separator for
                ' the file to land inside that folder.
                BDLiconFileName = String.Format(m_DataFolder & "Icontemp_App_{0}.bin", m_rnd.Next())
                ' A leftover file with the same name is removed first, so the attachment read
                ' afterwards can only come from this request.
                If IO.File.Exists(BDLiconFileName) Then
                    IO.File.Delete(BDLiconFileName)
                End If
                myLogger.XmlLog("GetOpenapiAppIcon_App_In", MaskAuthKey(sXmlRequest))
                '要求発行(レスポンス受け取り） 
                lBytesRead = m_Req.Request("AppReqGetOpenapiAppIcon", iMinorVersion, iBuildVersion, sXmlRequest, BDLiconFileName, False)
                ' The response is logged as received, not masked; only requests pass through
                ' MaskAuthKey.
                myLogger.XmlLog("GetOpenapiAppIcon_App_Out", lBytesRead)
                '成否を調べる
                m_Response = lBytesRead
                ' Logs the same response text again under an attachment label; the binary icon
                ' itself stays in the temporary file.
                myLogger.XmlLog("GetOpenapiAppIcon_App_AttachmentFile", lBytesRead)
                ' IsAck decides success from the response XML and m_MessageNamespace. The setter
                ' then reads both that XML and the attachment file into list entry 0.
                If CMessageUtility.IsAck(lBytesRead, m_MessageNamespace) Then
                    ' A parse failure returns False without writing a log entry or changing
                    ' LastError, which separates it from a device fault.
                    If Not CMessageUtility.SetOpenapiIconData_App(lBytesRead, m_MessageNamespace, BDLiconFileName, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0)) Then Return False
                    log("AppReqGetOpenapiAppIcon", True)
                Else
                    'Fault取得
                    m_Fault = CMessageUtility.GetFault(lBytesRead, m_MessageNamespace)
                    ' Called right after m_Fault is set, so it sees the fault from this response.
                    GetOpenApiError()
                    log("AppReqGetOpenapiAppIcon", False)
                    ' This code marks the failure as a device-side refusal, not a transport
                    ' exception.
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                ' The Finally block still runs after this return and removes the attachment file.
                Return True
            Catch ex As Exception
                ' Any exception returns False; m_Fault and LastError keep the values they had
                ' before this call.
                log("AppReqGetOpenapiAppIcon", False)
                Return False
            Finally
                '処理後、テンポラリファイルの削除
                If BDLiconFileName IsNot Nothing AndAlso Not "".Equals(BDLiconFileName) Then
                    ' The delete is wrapped in its own Try so that a locked or vanished file
                    ' cannot replace the method's return value with a new exception.
                    If IO.File.Exists(BDLiconFileName) Then
                        Try
                            IO.File.Delete(BDLiconFileName)
                        Catch ex As Exception
                        End Try
                    End If
                End If
            End Try
        End Function


        ''' <summary>
        ''' ●[型情報]CDeviceのDeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupListをデバイスより取得します。
        ''' </summary>
        ''' <returns>成功の場合true</returns>
        ''' <remarks></remarks>
        Public Function GetOpenapiAppSetting_Group() As Boolean
            Dim sXmlRequest As String
            Dim iMinorVersion As Integer
            Dim iBuildVersion As Integer
            Dim lBytesRead As String
            Try
                ' Asks for the group list rather than the application list. The device fills
                ' OpenapiAppGroupList, which GetOpenapiAppIcon_GroupList later scans.
                sXmlRequest = String.Format("<AppReqGetOpenapiAppSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ApplicationList>Group</ApplicationList></AppReqGetOpenapiAppSetting>", m_AuthKey)
                iMinorVersion = 0
                iBuildVersion = 0

                myLogger.XmlLog("GetOpenapiAppSetting_Group", MaskAuthKey(sXmlRequest))
                ' This overload receives no attachment path, because the response carries only
                ' XML.
                lBytesRead = m_Req.Request("AppReqGetOpenapiAppSetting", iMinorVersion, iBuildVersion, sXmlRequest)
                myLogger.XmlLog("GetOpenapiAppSetting_Group", lBytesRead)
                ' Stored before the success check, so callers can look at the last response even
                ' when the call fails.
                m_Response = lBytesRead

                If CMessageUtility.IsAck(lBytesRead, m_MessageNamespace) Then
                    ' The setter writes into the group list held by the device model, so earlier
                    ' contents are replaced or updated there rather than returned.
                    If (Not CMessageUtility.SetOpenapiAppGroupList(lBytesRead, m_MessageNamespace, _
                            m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList)) Then Return False
                    log("GetOpenapiAppSetting_Group", True)
                Else
                    ' Both branches of the check set m_Response, but only this branch overwrites
                    ' m_Fault.
                    m_Fault = CMessageUtility.GetFault(lBytesRead, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetOpenapiAppSetting_Group", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' An exception thrown while parsing also lands here, so an ill-formed response
                ' returns False without setting LastError.
                log("GetOpenapiAppSetting_Group", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' ●[型情報]CDeviceのDeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupListのIcon情報をデバイスより取得します。
        ''' </summary>
        ''' <returns>成功の場合true</returns>
        ''' <remarks></remarks>
        Public Function GetOpenapiAppIcon_GroupList() As Boolean
            ' Reused for each slot; the loop reads it straight from the model filled by
            ' GetOpenapiAppSetting_Group.
            Dim AppGroup As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup
            ' Slots 0 to 5 are scanned, six in all, so any groups beyond the sixth slot are never
            ' fetched.
            For i As Integer = 0 To 5 Step 1
                AppGroup = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(i)
                ' Empty slots and groups with no registered icon are skipped without a request.
                If AppGroup IsNot Nothing AndAlso AppGroup.IsIconRegistration() Then
                    ' Passes the group's own Index, not the loop counter. The first failing group
                    ' stops the scan, so groups after it keep their previous icons.
                    If GetOpenapiAppIcon_Group(AppGroup.Index()) = False Then
                        Return False
                    End If
                End If
            Next
            ' Also reached when no slot had an icon, so True can mean that nothing was requested.
            Return True
        End Function

        ''' <summary>
        ''' ●Openapiアプリ(インデックス指定)ボタンIcon情報を取得します
        ''' </summary>
        ''' <param name="sIndex">インデックス</param>
        ''' <returns>成功の場合true</returns>
        ''' <remarks>[用語集]Openapiアプリ</remarks>
        Public Function GetOpenapiAppIcon_Group(ByVal sIndex As String) As Boolean
            Dim sXmlRequest As String
            Dim iMinorVersion As Integer
            Dim iBuildVersion As Integer
            Dim iPos As Integer
            Dim lBytesRead As String
            Dim BDLiconFileName As String = ""

            '機能情報の取得
            sXmlRequest = String.Format("<AppReqGetOpenapiAppIcon><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ApplicationList>Group</ApplicationList><OpenapiAppGroup><Index>{1}</Index></OpenapiAppGroup></AppReqGetOpenapiAppIcon>", m_AuthKey, sIndex)
            ' Request text and versions are built before the Try, so they need no cleanup if the
            ' conversion below fails.
            iMinorVersion = 0
            iBuildVersion = 0

            ' Index is 1-based. For example, an index of "3" is stored at OpenapiAppGroupList(2).
            ' This conversion sits outside the Try, so a non-numeric index throws to the caller
            ' instead of returning False.
            iPos = Convert.ToInt32(sIndex)
            Try
                ' Uses the same "Icontemp_App_" prefix as the application icon read; only the
                ' random suffix keeps the two files apart.
                BDLiconFileName = String.Format(m_DataFolder & "Icontemp_App_{0}.bin", m_rnd.Next())
                If IO.File.Exists(BDLiconFileName) Then
                    IO.File.Delete(BDLiconFileName)
                End If
                myLogger.XmlLog("GetOpenapiAppIcon_Group_In", MaskAuthKey(sXmlRequest))
                '要求発行(レスポンス受け取り） 
                lBytesRead = m_Req.Request("AppReqGetOpenapiAppIcon", iMinorVersion, iBuildVersion, sXmlRequest, BDLiconFileName, False)
                ' As with the other icon read, the attachment goes to the temporary file and only
                ' the XML reaches the log.
                myLogger.XmlLog("GetOpenapiAppIcon_Group_Out", lBytesRead)
                '成否を調べる
                m_Response = lBytesRead
                ' On an acknowledgement, the attachment is read into the group at position iPos -
                ' 1, which matches the 1-based index sent in the request.
                If CMessageUtility.IsAck(lBytesRead, m_MessageNamespace) Then
                    'レスポンスのアイコン情報をグループに格納 
                    If Not CMessageUtility.SetOpenapiIconData_Group(lBytesRead, m_MessageNamespace, BDLiconFileName, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(iPos - 1)) Then Return False
                    ' Logged under the method name, not the request name, unlike the application
                    ' icon read.
                    log("GetOpenapiAppIcon_Group", True)
                Else
                    m_Fault = CMessageUtility.GetFault(lBytesRead, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetOpenapiAppIcon_Group", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                ' The Finally block still runs after this return and deletes the attachment file.
                Return True
            Catch ex As Exception
                ' Catches failures from the request, the parse and the file checks above, but not
                ' from the index conversion, which happens before the Try.
                log("GetOpenapiAppIcon_Group", False)
                Return False
            Finally
                '処理後、テンポラリファイルの削除
                If BDLiconFileName IsNot Nothing AndAlso Not "".Equals(BDLiconFileName) Then
                    ' Cleanup runs on success, fault and exception alike, and ignores its own
                    ' delete errors.
                    If IO.File.Exists(BDLiconFileName) Then
                        Try
                            IO.File.Delete(BDLiconFileName)
                        Catch ex As Exception
                        End Try
                    End If
                End If
            End Try
        End Function

        ''' <summary>
        ''' Openapiアプリグループアフィリエーションリストをデバイスより取得します。
        ''' </summary>
        ''' <returns>成功の場合true</returns>
        ''' <remarks></remarks>
        Public Function GetOpenapiAppGroupAffiliation() As Boolean
            Dim sXmlRequest As String
            Dim iMinorVersion As Integer
            Dim iBuildVersion As Integer
            Dim lBytesRead As String
            Try
                ' The request carries only the auth key, so the device returns the whole
                ' affiliation list.
                sXmlRequest = String.Format("<AppReqGetOpenapiAppGroupAffiliation><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetOpenapiAppGroupAffiliation>", m_AuthKey)
                iMinorVersion = 0
                iBuildVersion = 0

                myLogger.XmlLog("GetOpenapiAppGroupAffiliation", MaskAuthKey(sXmlRequest))
                ' Response is plain XML with no attachment file.
                lBytesRead = m_Req.Request("AppReqGetOpenapiAppGroupAffiliation", iMinorVersion, iBuildVersion, sXmlRequest)
                myLogger.XmlLog("GetOpenapiAppGroupAffiliation", lBytesRead)
                m_Response = lBytesRead

                ' On success, the list is written to Panel.GroupAffiliationAppList, a sibling of
                ' OpenapiAppSetting rather than part of it.
                If CMessageUtility.IsAck(lBytesRead, m_MessageNamespace) Then
                    If (Not CMessageUtility.SetGroupAffiliationAppList(lBytesRead, m_MessageNamespace, _
                            m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList)) Then Return False
                    ' The log label matches the group-setting read, so entries from the two
                    ' methods share a name in the log.
                    log("GetOpenapiAppSetting_Group", True)
                Else
                    m_Fault = CMessageUtility.GetFault(lBytesRead, m_MessageNamespace)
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
        ''' パネルトップメニューのメンバー情報を取得します。
        ''' </summary>
        ''' <returns>成功の場合true</returns>
        ''' <remarks></remarks>
        Public Function GetPanelTopMenu() As Boolean
            Dim sXmlRequest As String
            Dim iMinorVersion As Integer
            Dim iBuildVersion As Integer
            Dim lBytesRead As String

            Try
                '機能情報の取得
                sXmlRequest = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>PanelTopMenu</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
                ' One of four reads in this file that share AppReqGetDevicePermanentSetting; only
                ' the RequestItem value differs, and each chooses its own setter and target.
                iMinorVersion = 0
                iBuildVersion = 0

                myLogger.XmlLog("GetPanelTopMenu", MaskAuthKey(sXmlRequest))
                '要求発行(レスポンス受け取り） 
                lBytesRead = m_Req.Request("AppReqGetDevicePermanentSetting", iMinorVersion, iBuildVersion, sXmlRequest)
                myLogger.XmlLog("GetPanelTopMenu", lBytesRead)
                '成否を調べる
                m_Response = lBytesRead
                ' Only this method parses a PanelTopMenu response, so the target list changes only
                ' when the device acknowledges.
                If CMessageUtility.IsAck(lBytesRead, m_MessageNamespace) Then
                    ' The parsed members go into Panel.PanelTopMenuList on the device model.
                    If Not CMessageUtility.SetPanelTopMenu(lBytesRead, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList) Then Return False
                    log("GetPanelTopMenu", True)
                Else
                    'Fault取得
                    m_Fault = CMessageUtility.GetFault(lBytesRead, m_MessageNamespace)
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
        ''' もっと見る画面のトップメニュー用登録ボタンリストをデバイスより取得します。
        ''' </summary>
        ''' <returns>成功の場合true</returns>
        ''' <remarks></remarks>
        Public Function GetOpenapiApplicationEntryList() As Boolean
            Dim sXmlRequest As String
            Dim iMinorVersion As Integer
            Dim iBuildVersion As Integer
            Dim lBytesRead As String
            Try
                '機能情報の取得
                sXmlRequest = String.Format("<AppReqGetFunctionEntryInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><SelectFunction>OpenapiApplication</SelectFunction></AppReqGetFunctionEntryInfo>", m_AuthKey)
                ' The request selects the Open API application function through SelectFunction,
                ' not through RequestItem as the permanent-setting reads do.
                iMinorVersion = 0
                iBuildVersion = 0

                myLogger.XmlLog("GetOpenapiApplicationEntryList_In", MaskAuthKey(sXmlRequest))
                '要求発行(レスポンス受け取り） 
                lBytesRead = m_Req.Request("AppReqGetFunctionEntryInfo", iMinorVersion, iBuildVersion, sXmlRequest)
                myLogger.XmlLog("GetOpenapiApplicationEntryList_Out", lBytesRead)
                '成否を調べる
                m_Response = lBytesRead
                ' The entry list is updated only after an acknowledgement; a fault leaves the
                ' previous list in place.
                If CMessageUtility.IsAck(lBytesRead, m_MessageNamespace) Then
                    ' Fills Panel.OpenapiApplicationEntryList on the device model.
                    If Not CMessageUtility.SetOpenapiApplicationEntryList(lBytesRead, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiApplicationEntryList) Then Return False
                    log("GetOpenapiApplicationEntryList", True)
                Else
                    'Fault取得
                    m_Fault = CMessageUtility.GetFault(lBytesRead, m_MessageNamespace)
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
        ''' CDevice.AdminDeviceInfo.StorageInfをデバイスより取得します。
        ''' </summary>
        ''' <returns>成功の場合true</returns>
        ''' <remarks></remarks>
        Public Function GetStorageInf() As Boolean
            Dim sXmlRequest As String
            Dim iMinorVersion As Integer
            Dim iBuildVersion As Integer
            Dim lBytesRead As String

            Try
                '機能情報の取得
                sXmlRequest = String.Format("<AppReqGetDeviceInfoDetail><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Storage</RequestItem><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword></AppReqGetDeviceInfoDetail>", m_AuthKey)

                ' The request also sets the backup element and a backup password along with the
                ' Storage item.
                iMinorVersion = 0
                iBuildVersion = 0

                ' Masking covers only AuthKey, so every other element of the request, including
                ' the backup password, appears in the log as written.
                myLogger.XmlLog("GetStorageInf_In", MaskAuthKey(sXmlRequest))
                '要求発行(レスポンス受け取り） 
                lBytesRead = m_Req.Request("AppReqGetDeviceInfoDetail", iMinorVersion, iBuildVersion, sXmlRequest)
                myLogger.XmlLog("GetStorageInf_Out", lBytesRead)
                '成否を調べる
                m_Response = lBytesRead
                ' Storage data goes to AdminDeviceInfo.StorageInf, outside DeviceDataB02, unlike
                ' most reads in this file.
                If CMessageUtility.IsAck(lBytesRead, m_MessageNamespace) Then
                    ' Log entries for this method are labelled GetStorageSetting, not
                    ' GetStorageInf.
                    If Not CMessageUtility.SetStorageInf(lBytesRead, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.StorageInf) Then Return False
                    log("GetStorageSetting", True)
                Else
                    'Fault取得
                    m_Fault = CMessageUtility.GetFault(lBytesRead, m_MessageNamespace)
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
        ''' 標準アプリケーションの初期設定情報 コピー(CopyConfiguration)をデバイスより取得します。
        ''' </summary>
        ''' <returns>成功の場合 [<c>true</c>].</returns>
        Public Function GetCopyConfiguration() As Boolean
            Dim sXmlRequest As String
            Dim iMinorVersion As Integer
            Dim iBuildVersion As Integer
            Dim lBytesRead As String
            Try
                ' Uses its own request name, AppReqGetCopyProgramConfiguration, rather than the
                ' permanent-setting request.
                sXmlRequest = String.Format("<AppReqGetCopyProgramConfiguration><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetCopyProgramConfiguration>", m_AuthKey)
                iMinorVersion = 0
                iBuildVersion = 0

                myLogger.XmlLog("GetCopyConfiguration_In", MaskAuthKey(sXmlRequest))
                lBytesRead = m_Req.Request("AppReqGetCopyProgramConfiguration", iMinorVersion, iBuildVersion, sXmlRequest)
                myLogger.XmlLog("GetCopyConfiguration_Out", lBytesRead)
                m_Response = lBytesRead

                If CMessageUtility.IsAck(lBytesRead, m_MessageNamespace) Then
                    ' The result is stored under DeviceDataB02.Address.CopyConfiguration, not
                    ' under DeviceAdminSetting.
                    If (Not CMessageUtility.SetCopyConfiguration(lBytesRead, m_MessageNamespace, _
                            m_targetDevice.DeviceDataB02.Address.CopyConfiguration)) Then Return False
                    log("GetCopyConfiguration", True)
                Else
                    'Fault取得
                    m_Fault = CMessageUtility.GetFault(lBytesRead, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetCopyConfiguration", False)
                    ' GETCONFIG, not GET_OPTION as elsewhere in this file, so callers can tell a
                    ' refused copy-configuration read apart from the other reads.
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
        ''' システム設定のエラーメッセージ設定情報を取得します。
        ''' </summary>
        ''' <returns>成功の場合true</returns>
        ''' <remarks></remarks>
        Public Function GetAlertSetting() As Boolean
            Dim sXmlRequest As String
            Dim iMinorVersion As Integer
            Dim iBuildVersion As Integer
            Dim lBytesRead As String

            Try
                '機能情報の取得
                sXmlRequest = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Alert</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
                ' RequestItem Alert selects the error-message settings from the same
                ' permanent-setting request used for the panel top menu and the system settings.
                iMinorVersion = 0
                iBuildVersion = 0
                myLogger.XmlLog("GetAlertSetting_In", MaskAuthKey(sXmlRequest))
                '要求発行(レスポンス受け取り） 
                lBytesRead = m_Req.Request("AppReqGetDevicePermanentSetting", iMinorVersion, iBuildVersion, sXmlRequest)
                myLogger.XmlLog("GetAlertSetting_Out", lBytesRead)
                '成否を調べる
                m_Response = lBytesRead
                If CMessageUtility.IsAck(lBytesRead, m_MessageNamespace) Then
                    ' Parsed into PermanentSetting.Alert; nothing is written when the response is
                    ' a fault.
                    If Not CMessageUtility.SetAlertSetting(lBytesRead, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Alert) Then Return False
                    log("GetAlertSetting", True)
                Else
                    'Fault取得
                    m_Fault = CMessageUtility.GetFault(lBytesRead, m_MessageNamespace)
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
        ''' デバイスの状態情報を取得します。
        ''' </summary>
        ''' <returns>成功の場合true</returns>
        ''' <remarks></remarks>
        Public Function GetDeviceStatus() As Boolean
            Dim sXmlRequest As String
            Dim iMinorVersion As Integer
            Dim iBuildVersion As Integer
            Dim lBytesRead As String
            Try
                ' Sends AppReqGetDeviceStatus2, the only status request in this file; it carries
                ' no RequestItem.
                sXmlRequest = String.Format("<AppReqGetDeviceStatus2><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceStatus2>", m_AuthKey)
                iMinorVersion = 0
                iBuildVersion = 0
                myLogger.XmlLog("GetDeviceStatus_In", MaskAuthKey(sXmlRequest))
                '要求発行(レスポンス受け取り）
                lBytesRead = m_Req.Request("AppReqGetDeviceStatus2", iMinorVersion, iBuildVersion, sXmlRequest)
                myLogger.XmlLog("GetDeviceStatus_Out", lBytesRead)
                '成否を調べる
                m_Response = lBytesRead
                If CMessageUtility.IsAck(lBytesRead, m_MessageNamespace) Then
                    ' Status goes to AdminDeviceInfo.StatusInfo, next to the storage information
                    ' rather than inside DeviceDataB02.
                    If Not CMessageUtility.SetDeviceStatus(lBytesRead, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.StatusInfo) Then Return False
                    log("GetDeviceStatus", True)
                Else
                    'Fault取得
                    m_Fault = CMessageUtility.GetFault(lBytesRead, m_MessageNamespace)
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
        ''' システム設定を取得します。
        ''' </summary>
        ''' <returns>成功の場合true</returns>
        ''' <remarks></remarks>
        Public Function GetSystemSetting() As Boolean
            Dim sXmlRequest As String
            Dim iMinorVersion As Integer
            Dim iBuildVersion As Integer
            Dim lBytesRead As String

            Try
                '機能情報の取得
                sXmlRequest = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>System</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
                ' RequestItem System selects the system settings; the response fills
                ' SystemPermanentSetting below.
                iMinorVersion = 0
                iBuildVersion = 0
                myLogger.XmlLog("GetSystemSetting_In", MaskAuthKey(sXmlRequest))
                '要求発行(レスポンス受け取り） 
                lBytesRead = m_Req.Request("AppReqGetDevicePermanentSetting", iMinorVersion, iBuildVersion, sXmlRequest)
                myLogger.XmlLog("GetSystemSetting_Out", lBytesRead)
                '成否を調べる
                m_Response = lBytesRead
                If CMessageUtility.IsAck(lBytesRead, m_MessageNamespace) Then
                    ' The parse result alone decides the return value here; True is returned only
                    ' when both the acknowledgement and the setter succeed.
                    If Not CMessageUtility.SetSystemSetting(lBytesRead, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting) Then Return False
                    log("GetSystemSetting", True)
                Else
                    'Fault取得
                    m_Fault = CMessageUtility.GetFault(lBytesRead, m_MessageNamespace)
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
        ''' ユビキタスプリント連携設定を取得します。
        ''' </summary>
        ''' <returns>成功の場合true</returns>
        ''' <remarks></remarks>
        Public Function GetUbiquitousPrintSetting() As Boolean
            Dim sXmlRequest As String
            Dim iMinorVersion As Integer
            Dim iBuildVersion As Integer
            Dim lBytesRead As String

            Try
                '機能情報の取得
                sXmlRequest = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>UbiquitousPrint</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
                ' RequestItem UbiquitousPrint selects the print-link settings from the shared
                ' permanent-setting request.
                iMinorVersion = 0
                iBuildVersion = 0
                myLogger.XmlLog("GetUbiquitousPrintSetting_In", MaskAuthKey(sXmlRequest))
                '要求発行(レスポンス受け取り） 
                lBytesRead = m_Req.Request("AppReqGetDevicePermanentSetting", iMinorVersion, iBuildVersion, sXmlRequest)
                myLogger.XmlLog("GetUbiquitousPrintSetting_Out", lBytesRead)
                '成否を調べる
                m_Response = lBytesRead
                If CMessageUtility.IsAck(lBytesRead, m_MessageNamespace) Then
                    ' Writes into PermanentSetting.UbiquitousPrintSetting; this method makes no
                    ' log call in any branch.
                    If Not CMessageUtility.SetUbiquitousPrintSetting(lBytesRead, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.UbiquitousPrintSetting) Then Return False
                Else
                    'Fault取得
                    m_Fault = CMessageUtility.GetFault(lBytesRead, m_MessageNamespace)
                    GetOpenApiError()
                    ' The fault is still saved in m_Fault and passed to GetOpenApiError before
                    ' this code is set, as in the other reads.
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' An exception returns False with LastError and m_Fault left as they were.
                Return False
            End Try
        End Function


#End Region

    End Class
End Namespace
