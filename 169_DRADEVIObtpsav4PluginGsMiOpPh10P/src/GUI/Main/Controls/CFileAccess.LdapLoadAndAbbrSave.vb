' Loads authentication users and tracks into the device data from an LDAP import, and writes the
' device's speed-dial address entries to a tab-separated text file. Both LDAP loaders follow the
' same path: fill a CLDAPImportController request, run Execute, copy each returned hashtable row
' into a new info object, let the user pick rows through CTemplateAccess, merge them into the
' device collection, then run the matching ImportDataValidator. They return a resource message
' key, with an empty string meaning at least one row was merged. The save routine builds a header
' row and one row per registered entry in fixed column positions, then asks for a path and writes
' the file.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports System.Text
Imports System.Drawing
Imports DRADEVIO.bt.psa.v4.Library.ICCardImportLib
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Library.LDAPImportLibV40
Imports DRADEVIO.bt.psa.v4.Library.LDAPImportLibV40.Constant.Fixed
Imports DRADEVIO.bt.psa.v2.Library.FileUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV2.Base.Constant
Imports DRADEVIO.bt.psa.v4.DataObjectV2.Connection
Imports DRADEVIO.bt.psa.v4.Library.OldDeviceFileImportLib.File
Imports CDeviceImportParameterName = DRADEVIO.bt.psa.v4.Library.OldDeviceFileImportLib.File.Parameter.CDeviceImportParameter.EDeviceImportParameterName


Namespace GUI.Main.Controls
    Partial Public Class CFileAccess

        ''' <summary>
        ''' LDAPからデータを読込む
        ''' </summary>
        ''' <param name="objDeviceInfo">機器データ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function LoadUserFromLDAP(ByRef objDeviceInfo As CDevice) As String
            ' The request is filled inside the With block before Execute, and Result is only read
            ' after Execute returns.
            Dim ImportControl As New CLDAPImportController()
            Dim retLoad As String = ""
            Dim userInfo As CUserInfo
            Dim isSpecifyServer As Boolean
            Dim selectServerCount As Integer
            Dim importServerFromDevice As CUserInfoCollection
            Dim retServerName As String
            Dim ipAddress() As System.Net.IPAddress
            Dim serverIndex As Integer
            Dim serverForm As FAuthServerSelect
            Dim ex As Exception

            With ImportControl.Request

                '共通設定を設定する
                setCommonSetting(.CommonSetting, (objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = "Japan"))

                '取込み上限設定を設定する
                With .ImportLimitSetting
                    ' The row cap comes from CUser.GetEmptyCount over the device's authentication
                    ' data, so the import asks for no more rows than that count.
                    .Limit = ELimit.Limited
                    .LimitMaxRowCount = CUser.GetEmptyCount(objDeviceInfo.DeviceData.Authentication)
                End With

                '取込項目を設定する
                .ImportItem = EImportItem.User

                'データ項目を設定する
                With .UserRequestItems

                    ' Both flags come from myParameterInfo for this device; IsAuthTypeServer is
                    ' checked again after the import to decide server matching and whether
                    ' imported users get a server name.
                    .AuthTypeServer = myParameterInfo.IsAuthTypeServer(objDeviceInfo)
                    .TrackOnWith = myParameterInfo.IsTrackOnWith(objDeviceInfo)

                    'キー項目を設定する
                    For Each userInfo In objDeviceInfo.DeviceData.Authentication.UserCollection
                        ' Users with a blank name or marked deleted are not sent as keys.
                        If userInfo.AuthUserSetting.UserName <> "" And userInfo.IsDeleted = False Then
                            .KeyList.Add(userInfo.AuthUserSetting.UserName)
                        End If
                    Next
                End With

                'インポートの実行
                ImportControl.Execute()

                ' A status other than the three handled cases leaves retLoad at its initial empty
                ' string.
                Select Case ImportControl.Result.Status

                    '正常終了の場合
                    Case EStatus.Completed

                        ' This is the host the import actually read from; it is resolved through
                        ' DNS below to compare against the device's registered authentication
                        ' servers.
                        retServerName = ImportControl.Result.ServerAddress
                        Dim ServerName As String = ""
                        isSpecifyServer = False
                        selectServerCount = 0

                        '認証サーバーが取り込み元と同一か確認をする
                        If (myParameterInfo.IsAuthTypeServer(objDeviceInfo)) Then
                            ' Counts the registered server entries; ServerName ends up holding the
                            ' name of the last one found, e.g. entries 0 and 2 registered gives a
                            ' count of 2 and entry 2's name.
                            For serverIndex = 0 To objDeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1 Step 1
                                If (objDeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(serverIndex).IsEntry()) Then
                                    ServerName = objDeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(serverIndex).ServerName
                                    selectServerCount = selectServerCount + 1
                                End If
                            Next

                            ' With more than one registered server the user must choose which one
                            ' the imported users belong to; with none, no server name is assigned.
                            If selectServerCount > 1 Then
                                '複数設定する場合、参照する認証サーバーを選択させる
                                serverForm = New FAuthServerSelect(myParameterInfo)
                                Try

                                    ' Only the first resolved address is passed to the form; a DNS
                                    ' failure or an empty address array lands in the Catch and
                                    ' ends the load as cancelled.
                                    ipAddress = System.Net.Dns.GetHostAddresses(retServerName)
                                    serverForm.TargerIp = ipAddress(0)
                                    serverForm.AuthServerList = objDeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList
                                    ' TryParse writes back through the property, so a
                                    ' DefaultServer that is not a number leaves DefaultIndex at 0.
                                    Integer.TryParse(objDeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.DefaultServer, serverForm.DefaultIndex)

                                    ' OK replaces the counted ServerName with the user's
                                    ' selection; any other result returns the cancel key before
                                    ' any user is merged.
                                    If serverForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                                        isSpecifyServer = True
                                        ServerName = serverForm.SelectedAuthServerName
                                    Else
                                        retLoad = "Message_CancelDataLoad"
                                        Return retLoad
                                    End If
                                Catch ex
                                    ' Any exception while resolving or showing the form is
                                    ' reported as a cancel, not a failure.
                                    retLoad = "Message_CancelDataLoad"
                                    Return retLoad
                                Finally
                                    ' Finally also runs when the Try block returns, so the form is
                                    ' disposed on every path.
                                    serverForm.Dispose()
                                    serverForm = Nothing
                                End Try

                            ElseIf selectServerCount = 1 Then
                                'LDAPサーバーが1ついた場合
                                Try
                                    ' IsRegistedServer compares the resolved import host with the
                                    ' registered list; any exception counts as not matching.
                                    ipAddress = System.Net.Dns.GetHostAddresses(retServerName)
                                    isSpecifyServer = IsRegistedServer(ipAddress(0), objDeviceInfo.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList, ServerName)
                                Catch ex
                                    isSpecifyServer = False
                                End Try

                                ' A mismatch asks for confirmation; OK keeps the single registered
                                ' server's name for the imported users, anything else cancels.
                                If isSpecifyServer = False Then
                                    If (MsgBox(CResource.GetResource("Message_Warning_DifAuthServer", , ""), MsgBoxStyle.OkCancel Or MsgBoxStyle.Information, myParameterInfo.MessageBoxTitle) <> MsgBoxResult.Ok) Then
                                        retLoad = "Message_CancelDataLoad"
                                        Return retLoad
                                    Else
                                        isSpecifyServer = True
                                    End If
                                End If
                            End If
                        End If

                        ' The collection is created even when the import returned no rows, so
                        ' SelectUser and AuthUser always receive a collection.
                        importServerFromDevice = New CUserInfoCollection()

                        If ImportControl.Result.DeviceData.UserCollection.Count > 0 Then
                            '選択したユーザーをフォームで確認する

                            Dim tempHash As Hashtable
                            ' Each result row is a Hashtable keyed by EUserKey; only name,
                            ' password, address and track name are copied into the new user.
                            For Each tempHash In ImportControl.Result.DeviceData.UserCollection
                                userInfo = New CUserInfo
                                userInfo.AuthUserSetting.UserName = tempHash(EUserKey.UserName)
                                userInfo.AuthUserSetting.Password = tempHash(EUserKey.Password)
                                userInfo.AuthUserSetting.Address = tempHash(EUserKey.Address)
                                userInfo.AuthUserSetting.TrackName = tempHash(EUserKey.TrackName)

                                ' The server name is set only in server authentication mode and
                                ' only once a server was settled above; otherwise the field keeps
                                ' the default of a new CUserInfo.
                                If (myParameterInfo.IsAuthTypeServer(objDeviceInfo)) Then
                                    If (isSpecifyServer) Then
                                        userInfo.AuthUserSetting.ServerName = ServerName
                                    End If
                                End If

                                importServerFromDevice.Add(userInfo)
                            Next
                        End If

                        ' Order matters: the user picks rows first, AuthUser then merges the
                        ' picked rows into the device's user collection, and its return value
                        ' decides success below.
                        CTemplateAccess.SelectUser(importServerFromDevice, objDeviceInfo, myParameterInfo)
                        Dim authCount As Integer = CUser.AuthUser(importServerFromDevice, objDeviceInfo.DeviceData.Authentication.UserCollection, False, objDeviceInfo)
                        ' Validation runs over the device's whole user collection after the merge,
                        ' even when no user was added.
                        CUser.ImportDataValidator(objDeviceInfo.DeviceData.Authentication.UserCollection, _
                                            objDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                                            objDeviceInfo.DeviceData.Authentication.AuthSetting, _
                                            objDeviceInfo.DeviceData.Authentication.TrackCollection, _
                                            CUser.IsVisibleTrackSetting(objDeviceInfo), _
                                            objDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting)

                        '登録するユーザーがいる場合は正常終了、いない場合は何もしない
                        If authCount > 0 Then
                            retLoad = ""
                        Else
                            ' A completed import that adds no user still reports the failure key.
                            retLoad = "Message_FailedDataLoad"
                        End If

                        '異常終了の場合
                    Case EStatus.Failed
                        retLoad = "Message_FailedDataLoad"

                        '処理中止の場合
                    Case EStatus.Canceled
                        ' Cancellation at import level returns the same key as cancelling the
                        ' server choice or the mismatch warning.
                        retLoad = "Message_CancelDataLoad"

                End Select

            End With

            ' Returns the resource key for the caller's message; an empty string means at least
            ' one user was merged.
            Return retLoad

        End Function

        ''' <summary>
        ''' LDAPからデータを読込む
        ''' </summary>
        ''' <param name="objDeviceInfo">機器データ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function LoadTrackFromLDAP(ByRef objDeviceInfo As CDevice) As String
            ' Same flow as LoadUserFromLDAP but for tracks, with no authentication server
            ' handling.
            Dim ImportControl As New CLDAPImportController()
            Dim retLoad As String = ""
            Dim trackInfo As CTrackInfo

            With ImportControl.Request

                '共通設定を設定する
                setCommonSetting(.CommonSetting, (objDeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = "Japan"))

                '取込み上限設定を設定する
                With .ImportLimitSetting
                    .Limit = ELimit.Limited
                    ' The cap is the count from CTrack.GetEmptyCount for the device's
                    ' authentication data.
                    .LimitMaxRowCount = CTrack.GetEmptyCount(objDeviceInfo.DeviceData.Authentication)
                End With

                '取込項目を設定する
                .ImportItem = EImportItem.Track

                'データ項目を設定する
                With .TrackRequestItems

                    ' The only flag sent for tracks is whether the device uses password-type
                    ' tracks.
                    .TrackTypePassword = myParameterInfo.IsTrackTypePassword(objDeviceInfo)

                    'キー項目を設定する
                    For Each trackInfo In objDeviceInfo.DeviceData.Authentication.TrackCollection
                        ' Tracks are excluded by EditFlag Deleted, whereas users are excluded by
                        ' IsDeleted.
                        If trackInfo.TrackSetting.TrackName <> "" And trackInfo.EditFlag <> CEnumDefine.EEditFlag.Deleted Then
                            .KeyList.Add(trackInfo.TrackSetting.TrackName)
                        End If
                    Next
                End With

                'インポートの実行
                ImportControl.Execute()

                Select Case ImportControl.Result.Status

                    '正常終了の場合
                    Case EStatus.Completed
                        Dim TrackList As CTrackInfoCollection = New CTrackInfoCollection
                        Dim tempHash As Hashtable
                        Dim CanImportTrack As Integer

                        ' Each result row is a Hashtable keyed by ETrackKey; name, password and
                        ' info are copied into a new CTrackInfo.
                        If ImportControl.Result.DeviceData.TrackCollection.Count > 0 Then

                            '選択したトラックをフォームで確認する
                            For Each tempHash In ImportControl.Result.DeviceData.TrackCollection
                                trackInfo = New CTrackInfo
                                trackInfo.TrackSetting.TrackName = tempHash(ETrackKey.TrackName)
                                trackInfo.TrackSetting.TrackPassword = tempHash(ETrackKey.TrackPassword)
                                trackInfo.TrackSetting.TrackInfo = tempHash(ETrackKey.TrackInfo)
                                TrackList.Add(trackInfo)
                            Next

                        End If

                        ' The user picks rows first, then AuthTrack merges them into the device's
                        ' track collection and returns the count used below.
                        CTemplateAccess.SelectTrack(TrackList, objDeviceInfo, myParameterInfo)
                        CanImportTrack = CTrack.AuthTrack(TrackList, objDeviceInfo.DeviceData.Authentication.TrackCollection, False)
                        ' Validation covers the device's whole track collection after the merge,
                        ' whether or not any track was added.
                        CTrack.ImportDataValidator(objDeviceInfo.DeviceData.Authentication.AuthSetting, _
                                            objDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                                            objDeviceInfo.DeviceData.Authentication.TrackCollection)

                        '登録するトラックがいる場合は正常終了、いない場合は何もしない
                        If CanImportTrack > 0 Then
                            retLoad = ""
                        Else
                            ' A completed import that adds no track reports the failure key.
                            retLoad = "Message_FailedDataLoad"
                        End If

                        '異常終了の場合
                    Case EStatus.Failed
                        retLoad = "Message_FailedDataLoad"

                        '処理中止の場合
                    Case EStatus.Canceled
                        retLoad = "Message_CancelDataLoad"

                End Select

            End With

            ' An empty string means at least one track was merged; otherwise it is a failure or
            ' cancel key.
            Return retLoad

        End Function

#Region "Methods"

        ''' <summary>
        ''' Shared, so it works only from its arguments; it reports every outcome by message box and
        ''' returns nothing to the caller.
        ''' </summary>
        Public Shared Sub SaveTabTextAbbr(ByVal objAddress As CAddress, ByVal objParameterInfo As CParameterInfo)
            Dim i As Integer
            Dim abbr As DataObjectV345.Device.Address.CAbbr
            Dim dataItem As StringBuilder
            Dim filePath As String
            Dim cMsg As CMessageBox
            Dim sIsExistData As Boolean

            dataItem = New StringBuilder
            ' The same message box object shows the no-data and completion messages and is handed
            ' to the save dialog.
            cMsg = New CMessageBox(objParameterInfo.MessageBoxTitle)

            ' Set once any registered entry is written, so an address book with no registered
            ' entries produces no file.
            sIsExistData = False

            Try

                'タイトルの設定
                With dataItem
                    ' The header has 24 columns separated by 23 tabs, with no tab after the last
                    ' column, and ends with CrLf.
                    .Append(CResource.GetResource("ListColumn_DialName", , "") & vbTab)
                    .Append(CResource.GetResource("ListColumn_SendMode", , "") & vbTab)
                    .Append(CResource.GetResource("ListColumn_SearchKey", , "") & vbTab)
                    .Append(CResource.GetResource("ListColumn_FaxNo", , "") & vbTab)
                    .Append(CResource.GetResource("ListColumn_SopFaxNo", , "") & vbTab)
                    .Append(CResource.GetResource("ListColumn_IPAddrFaxNo", , "") & vbTab)
                    .Append(CResource.GetResource("ListColumn_IPAddrFaxPortNo", , "") & vbTab)
                    .Append(CResource.GetResource("ListColumn_IFaxAddr", , "") & vbTab)
                    .Append(CResource.GetResource("ListColumn_EMailAddr", , "") & vbTab)
                    .Append(CResource.GetResource("ListColumn_SmbHostAddr", , "") & vbTab)
                    .Append(CResource.GetResource("ListColumn_SmbFolder", , "") & vbTab)
                    .Append(CResource.GetResource("ListColumn_SmbUser", , "") & vbTab)
                    .Append(CResource.GetResource("ListColumn_SmbPass", , "") & vbTab)
                    .Append(CResource.GetResource("ListColumn_FtpHostAddr", , "") & vbTab)
                    .Append(CResource.GetResource("ListColumn_FtpFolder", , "") & vbTab)
                    .Append(CResource.GetResource("ListColumn_FtpPortNo", , "") & vbTab)
                    .Append(CResource.GetResource("ListColumn_FtpUser", , "") & vbTab)
                    .Append(CResource.GetResource("ListColumn_FtpPass", , "") & vbTab)
                    .Append(CResource.GetResource("ListColumn_WebDAVAddr", , "") & vbTab)
                    .Append(CResource.GetResource("ListColumn_WebDAVFolder", , "") & vbTab)
                    .Append(CResource.GetResource("ListColumn_WebDAVPortNo", , "") & vbTab)
                    .Append(CResource.GetResource("ListColumn_WebDAVUser", , "") & vbTab)
                    .Append(CResource.GetResource("ListColumn_WebDAVPass", , "") & vbTab)
                    .Append(CResource.GetResource("TextColumn_BoxName", , ""))

                    .Append(vbCrLf)
                End With

                'データ部分の設定
                With objAddress.AbbrCollection
                    If .Count > 0 Then
                        For i = 0 To .Count - 1

                            abbr = .Item(i)

                            ' Slots that are not registered entries are skipped.
                            If abbr.IsEntry Then

                                dataItem.Append(abbr.Name & vbTab)
                                ' The second column shows a display name for the mode, while the
                                ' Select Case below matches the raw SendMode string.
                                dataItem.Append(objParameterInfo.GetSendModeNameSpeedDial(abbr.SendConfiguration.AddressInfo.SendMode) & vbTab)
                                dataItem.Append(abbr.SearchKey & vbTab)

                                With abbr.SendConfiguration.AddressInfo
                                    ' Every case emits 20 tabs so each row has 23 tabs like the
                                    ' header; leading tabs move the value to its column, e.g. Ifax
                                    ' puts 4 tabs before ToInfo to land in the IFaxAddr column,
                                    ' then 1 plus 15 more. A send mode matching no case adds
                                    ' nothing, and that row ends after the search key.
                                    Select Case .SendMode
                                        Case "Fax"
                                            dataItem.Append(.FaxMode.PhoneNumber & vbTab)
                                            ' Fax fills only the FaxNo column; 1 plus 19 tabs give
                                            ' the 20.
                                            dataItem.Append(New String(vbTab, 19))
                                        Case "SipFax"
                                            dataItem.Append(New String(vbTab, 1))
                                            dataItem.Append(.SipFaxMode.PhoneNumber & vbTab)
                                            ' 1 leading tab, 1 after the number and 18 trailing
                                            ' make 20.
                                            dataItem.Append(New String(vbTab, 18))
                                        Case "IPAddressFax"
                                            dataItem.Append(New String(vbTab, 2))
                                            dataItem.Append(.IPAddressFaxMode.Host & vbTab)
                                            dataItem.Append(.IPAddressFaxMode.PortNo & vbTab)
                                            ' 2 leading, host and port with 1 tab each, then 16
                                            ' trailing make 20.
                                            dataItem.Append(New String(vbTab, 16))
                                        Case "Ifax"
                                            dataItem.Append(New String(vbTab, 4))
                                            dataItem.Append(.IfaxMode.ToInfo & vbTab)
                                            dataItem.Append(New String(vbTab, 15))
                                        Case "Email"
                                            dataItem.Append(New String(vbTab, 5))
                                            dataItem.Append(.EmailMode.ToInfo & vbTab)
                                            ' 5 leading, 1 after the address and 14 trailing make
                                            ' 20.
                                            dataItem.Append(New String(vbTab, 14))
                                        Case "Smb"
                                            dataItem.Append(New String(vbTab, 6))
                                            dataItem.Append(.SmbMode.Host & vbTab)
                                            dataItem.Append(.SmbMode.Folder & vbTab)
                                            dataItem.Append(.SmbMode.User & vbTab)
                                            ' The password column is always written empty for SMB,
                                            ' which accounts for this lone tab.
                                            dataItem.Append(vbTab)
                                            ' 6 leading, 3 values, the empty password and 10
                                            ' trailing make 20.
                                            dataItem.Append(New String(vbTab, 10))
                                        Case "Ftp"
                                            dataItem.Append(New String(vbTab, 10))
                                            dataItem.Append(.FtpServerMode.Address & vbTab)
                                            dataItem.Append(.FtpServerMode.Folder & vbTab)
                                            dataItem.Append(.FtpServerMode.PortNo & vbTab)
                                            dataItem.Append(.FtpServerMode.User & vbTab)
                                            ' The FTP password column is left empty as well.
                                            dataItem.Append(vbTab)
                                            ' 10 leading, 4 values, the empty password and 5
                                            ' trailing make 20.
                                            dataItem.Append(New String(vbTab, 5))
                                        Case "WebDav"
                                            dataItem.Append(New String(vbTab, 15))
                                            dataItem.Append(.WebDavMode.Address & vbTab)
                                            dataItem.Append(.WebDavMode.Folder & vbTab)
                                            dataItem.Append(.WebDavMode.PortNo & vbTab)
                                            dataItem.Append(.WebDavMode.User & vbTab)
                                            ' The WebDAV password column is left empty; 15
                                            ' leading, 4 values and this tab make 20, with nothing
                                            ' after.
                                            dataItem.Append(vbTab)
                                        Case "Box"
                                            ' Box skips straight to the last column, so its row
                                            ' has no trailing tab.
                                            dataItem.Append(New String(vbTab, 20))
                                            If .BoxMode.BoxID <> "" Then
                                                ' With a box ID the cell reads "ID:Name", e.g. ID 3
                                                ' and name Sales gives "3:Sales"; without one only
                                                ' the name is written.
                                                dataItem.Append(.BoxMode.BoxID).Append(":")
                                            End If
                                            dataItem.Append(.BoxMode.Name)
                                    End Select
                                End With
                                ' Every written entry, whatever its mode, ends with CrLf.
                                dataItem.Append(vbCrLf)
                                sIsExistData = True
                            End If
                        Next
                    End If
                End With

                ' Shows a message and leaves before any dialog when no registered entry was found.
                If Not sIsExistData Then
                    cMsg.ShowMsgWithProduct("Error_NoDataSaving", MessageBoxButtons.OK)
                    Exit Sub
                End If

                '一覧ファイルを作成する
                filePath = OpenSaveFileDialog(CResource.GetResource("FileItem_Address", , "") & "_" & GetTimeStamp() & ".txt", _
                                                                CResource.GetResource("FileType_AddressData", , "") & _
                                                                "|*.txt", cMsg)

                ' An empty path from the dialog ends the routine without writing a file or showing
                ' the completion message.
                If filePath = "" Then
                    Exit Sub
                End If

                ' The text is written in the system's default encoding, not UTF-8.
                CTextUtility.WriteStringBuilderFile(filePath, dataItem, Encoding.Default)

                'ファイル出力
                cMsg.ShowMsgWithProduct("Message_CompleteCreateTabTextFile", MessageBoxButtons.OK)

            Catch ex As Exception
                ' Any exception from building or writing the file is shown in a critical message
                ' box and not rethrown.
                MsgBox(ex.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, objParameterInfo.MessageBoxTitle)

            Finally
                ' Runs on every exit path, including the early Exit Sub returns.
                dataItem = Nothing
                cMsg = Nothing
            End Try

        End Sub

#End Region

    End Class
End Namespace
