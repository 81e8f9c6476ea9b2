' Plug-in 176 compiles this file too, with IT5PH42PLUGIN defined: its names and device data are V6.1.3's (MfpData).
Imports DRADEVIO.bt.psa.v2.Plugin

#If IT5PH42PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV613
Imports CiOpPh20PluginTypes = DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.CIT5Ph42PluginTypes
#Else
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV34
#End If

Namespace GUI.Main

    ''' <summary>
    ''' Sets the Enabled state of the device window's File and Edit menu items for the selected tree
    ''' node. The decisions come from the node type and from the edit and error state of the device
    ''' data. Results are written straight to frmDeviceView's menu items, and the class keeps no
    ''' state of its own.
    ''' </summary>
    Public Class CMenu

        ''' <summary>
        ''' Turns on the two top menus, then runs the File pass and the Edit pass in that order; the
        ''' booleans the two passes return are not used here. objDeviceDataB02 is needed only by the
        ''' File pass, for the Export All check, and the File pass also reads the window's
        ''' TargetDeviceManagementInfo.
        ''' </summary>
        Public Shared Function SetMenuEnabled(ByVal frmDeviceView As FDeviceView, _
                                              ByVal objCurrentFunction As CiOpPh20PluginTypes.FunctionTreeNodeType, _
                                              ByVal objDeviceData As MfpData.Device.CDeviceData, _
                                              ByVal objDeviceDataB02 As MfpData.Device.CDeviceData) As Boolean
            '常にEnabledはTrue
            With frmDeviceView
                .mnuFile.Enabled = True
                .mnuEdit.Enabled = True
            End With

            'ファイルメニュー
            SetFileMenuEnabled(frmDeviceView, _
                               objCurrentFunction, _
                               objDeviceData, _
                               objDeviceDataB02)

            '編集メニュー
            SetEditMenuEnabled(frmDeviceView, _
                               objCurrentFunction, _
                               objDeviceData)
        End Function

        ''' <summary>
        ''' Works out Import and Export first through SetImportExportMenuEnabled, which also sets
        ''' their submenu items, then sets the parent items and Auth Restore. Auth Restore stays off
        ''' for a locally managed device whatever the data's state; because of AndAlso,
        ''' SetAuthRestoreEnabled is not even called in that case.
        ''' </summary>
        Private Shared Function SetFileMenuEnabled(ByVal frmDeviceView As FDeviceView, _
                                                   ByVal objCurrentFunction As CiOpPh20PluginTypes.FunctionTreeNodeType, _
                                                   ByVal objDeviceData As MfpData.Device.CDeviceData, _
                                                   ByVal objDeviceDataB02 As MfpData.Device.CDeviceData) As Boolean
            ' Filled through ByRef by SetImportExportMenuEnabled. Import follows the
            ' import-from-old-file item, and Export is True when any of the four export items is
            ' on.
            Dim blnImortEnabled As Boolean
            Dim blnExortEnabled As Boolean

            '【入力】
            '・共通
            SetImportExportMenuEnabled(frmDeviceView, _
                                       objCurrentFunction, _
                                       objDeviceData, _
                                       objDeviceDataB02, _
                                       blnImortEnabled, _
                                       blnExortEnabled)
            With frmDeviceView
                ' Load and Close depend neither on the node nor on the data.
                .mnuLoadFromDevice.Enabled = True
                ' サブメニューについては後段でEnabled設定する
                .mnuFileImport.Enabled = blnImortEnabled
                .mnuFileExport.Enabled = blnExortEnabled
                .mnuFileClose.Enabled = True

                '認証限度再設定
                'ローカルファイル管理の場合、または認証限度再設定が不可の場合はTrueにしない
                If frmDeviceView.TargetDeviceManagementInfo.IsLocalFileManagement = False AndAlso _
                   SetAuthRestoreEnabled(frmDeviceView, _
                                         objCurrentFunction, _
                                         objDeviceData) = True Then
                    .mnuAuthRestore.Enabled = True
                Else
                    ' Reached for a locally managed device, when SetAuthRestoreEnabled was
                    ' skipped, or when that method returned False.
                    .mnuAuthRestore.Enabled = False
                End If

                ' mnuWriteToDevice is read as it stands, since this method does not set it. Load
                ' and Close were set True above, so this result is True.
                Return (.mnuLoadFromDevice.Enabled Or _
                    .mnuWriteToDevice.Enabled Or _
                    .mnuFileImport.Enabled Or _
                    .mnuFileExport.Enabled Or _
                    .mnuFileClose.Enabled)
            End With
        End Function

        ''' <summary>
        ''' For list nodes, the window's SetButtonsEnabled runs first and each case then turns off
        ''' the items that do not apply to that node. Any item a case does not name keeps whatever
        ''' state it had after SetButtonsEnabled. Root, box and admin nodes, and every node not
        ''' listed, skip SetButtonsEnabled and get all eight items off.
        ''' </summary>
        Private Shared Function SetEditMenuEnabled(ByVal frmDeviceView As FDeviceView, _
                                                   ByVal objCurrentFunction As CiOpPh20PluginTypes.FunctionTreeNodeType, _
                                                   ByVal objDeviceData As MfpData.Device.CDeviceData) As Boolean
            With frmDeviceView

                Select Case objCurrentFunction

                    ' Accounts never offer search or set-default. Add, modify, remove, column
                    ' setting, copy and paste are left as SetButtonsEnabled left them.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AuthAccountType

                        '-------------------------------------------------------------
                        '   登録者
                        '-------------------------------------------------------------
                        frmDeviceView.SetButtonsEnabled()
                        .mnuEditSearch.Enabled = False
                        .mnuEditSetDefault.Enabled = False

                    ' Users get the same two items turned off as accounts.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AuthUserType

                        '-------------------------------------------------------------
                        '   ユーザー
                        '-------------------------------------------------------------
                        frmDeviceView.SetButtonsEnabled()
                        .mnuEditSearch.Enabled = False
                        .mnuEditSetDefault.Enabled = False

                    ' Speed dial, group and program lists allow no add, no column setting and no
                    ' set-default. Modify, remove, copy, paste and search are left to
                    ' SetButtonsEnabled.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AddressGroupType, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AddressProgramType

                        '-------------------------------------------------------------
                        '   短縮
                        '   グループ
                        '   プログラム
                        '-------------------------------------------------------------
                        frmDeviceView.SetButtonsEnabled()
                        .mnuEditAdd.Enabled = False
                        .mnuListColumnSetting.Enabled = False
                        .mnuEditSetDefault.Enabled = False

                    ' Title and text lists leave only modify, remove and set-default to
                    ' SetButtonsEnabled.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AddressTitleType, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AddressTextType

                        '-------------------------------------------------------------
                        '   件名
                        '   本文
                        '-------------------------------------------------------------
                        frmDeviceView.SetButtonsEnabled()
                        .mnuEditAdd.Enabled = False
                        .mnuListColumnSetting.Enabled = False
                        .mnuEditCopy.Enabled = False
                        .mnuEditPaste.Enabled = False
                        .mnuEditSearch.Enabled = False

                    ' Prefix/suffix is the strictest list node: only modify and remove can stay
                    ' on.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AddressPrefixSuffixType

                        '-------------------------------------------------------------
                        '   プレフィクス／サフィクス
                        '-------------------------------------------------------------
                        frmDeviceView.SetButtonsEnabled()
                        .mnuEditAdd.Enabled = False
                        .mnuListColumnSetting.Enabled = False
                        .mnuEditCopy.Enabled = False
                        .mnuEditPaste.Enabled = False
                        .mnuEditSearch.Enabled = False
                        .mnuEditSetDefault.Enabled = False

                    ' The auth server node turns off the same five items as title and text, so
                    ' modify, remove and set-default follow SetButtonsEnabled.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AuthModeServerType

                        '-------------------------------------------------------------
                        '   認証サーバー
                        '-------------------------------------------------------------
                        frmDeviceView.SetButtonsEnabled()
                        .mnuEditAdd.Enabled = False
                        .mnuListColumnSetting.Enabled = False
                        .mnuEditCopy.Enabled = False
                        .mnuEditPaste.Enabled = False
                        .mnuEditSearch.Enabled = False

#If IT5PH42PLUGIN Then
                    ' (IT5Ph42's tree names the box and fax-line nodes otherwise; the nodes listed here get what Case Else gives.)
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AddressRootType
#Else
                    ' Root, box and admin setup nodes get all eight items off without asking the
                    ' window. Under IT5PH42PLUGIN only the address root is listed here; the other
                    ' nodes reach Case Else, which sets the same eight items False.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AddressRootType, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.BoxRootType, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AdminOnLineSupportType, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AdminScanType, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AdminFaxRootType, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AdminFaxMultiLineType, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AdminSecurityRootType, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AdminPowerManageRootType, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AdminSleepSettingType, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AdminWeeklySettingType, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AdminOperatingDaySettingType, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AdminNetworkRootType, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AdminDnsType, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AdminRawType, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AdminIpFilterRootType, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AdminIpFilterRejectionType, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AdminNetWareType, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AdminIppType, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AdminFtpType, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AdminSnmpType, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AdminSmbType, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AdminAppleTalkType, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AdminBonjourType, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AdminLdapType, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AdminLdapServer1Type, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AdminLdapServer2Type, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AdminLdapServer3Type, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AdminLdapServer4Type, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AdminLdapServer5Type, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AdminEMailSmtpType, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AdminEMailPopType, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AdminTcpSocketType, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AdminTimeCompensationType, _
                         CiOpPh20PluginTypes.FunctionTreeNodeType.AdminAll
#End If

                        '-------------------------------------------------------------
                        '   アドレス帳
                        '   ボックス
                        '   管理者セットアップ
                        '-------------------------------------------------------------
                        .mnuEditAdd.Enabled = False
                        .mnuEditModify.Enabled = False
                        .mnuEditRemove.Enabled = False
                        .mnuListColumnSetting.Enabled = False
                        .mnuEditCopy.Enabled = False
                        .mnuEditPaste.Enabled = False
                        .mnuEditSearch.Enabled = False
                        .mnuEditSetDefault.Enabled = False

                    ' Any other node, the auth root included, gets every edit item off, so the
                    ' Return below is False.
                    Case Else

                        .mnuEditAdd.Enabled = False
                        .mnuEditModify.Enabled = False
                        .mnuEditRemove.Enabled = False
                        .mnuListColumnSetting.Enabled = False
                        .mnuEditCopy.Enabled = False
                        .mnuEditPaste.Enabled = False
                        .mnuEditSearch.Enabled = False
                        .mnuEditSetDefault.Enabled = False

                End Select

                ' The result covers the eight edit items.
                Return (.mnuEditAdd.Enabled Or _
                        .mnuEditModify.Enabled Or _
                        .mnuEditRemove.Enabled Or _
                        .mnuListColumnSetting.Enabled Or _
                        .mnuEditCopy.Enabled Or _
                        .mnuEditPaste.Enabled Or _
                        .mnuEditSearch.Enabled Or _
                        .mnuEditSetDefault.Enabled)
            End With
        End Function

        ''' <summary>
        ''' Computes the Export All flag once, then per node sets the import-from-old-file item and
        ''' the four export items. It hands back through ByRef whether the Import and Export parents
        ''' should be enabled. Every case gives Export All the same flag, so that item depends only
        ''' on the device data, never on the node.
        ''' </summary>
        Private Shared Sub SetImportExportMenuEnabled(ByVal frmDeviceView As FDeviceView, _
                                                     ByVal objCurrentFunction As CiOpPh20PluginTypes.FunctionTreeNodeType, _
                                                     ByVal objDeviceData As MfpData.Device.CDeviceData, _
                                                     ByVal objDeviceDataB02 As MfpData.Device.CDeviceData, _
                                                     ByRef blnImportEnabled As Boolean, _
                                                     ByRef blnExportEnabled As Boolean)
            Dim blnImport As Boolean
            Dim blnExport As Boolean
            ' Set only by EnabledTrackImport; in every other case it stays False and is not read.
            Dim blnLDAPImport As Boolean
            ' 「すべて」関連項目のExport共通フラグ
            Dim blnAllExport As Boolean = False
            ' 「すべて」関連項目のExport可否
            Call EnabledFileAllExport(frmDeviceView, objDeviceData, objDeviceDataB02, blnAllExport)

            ' その他ImportExportオプション可否を設定する
            With frmDeviceView

                Select Case objCurrentFunction
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AuthAccountType

                        '-------------------------------------------------------------
                        '   登録者
                        '-------------------------------------------------------------
                        Call EnabledTrackImport(frmDeviceView, objDeviceData, blnImport, blnExport, blnLDAPImport)
                        ' For accounts, the import-from-old-file item follows the LDAP flag, not
                        ' blnImport, so it stays off with new entries when the track type is
                        ' password. Example: 3 new accounts with password type give blnImport True
                        ' but this item False.
                        .mnuFileImportFromOldDeviceFile.Enabled = blnLDAPImport
                        .mnuFileExportTrack.Enabled = blnExport
                        .mnuFileExportUser.Enabled = False
                        .mnuFileExportAddress.Enabled = False
                        .mnuFileExportAll.Enabled = blnAllExport

                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AuthUserType

                        '-------------------------------------------------------------
                        '   ユーザー
                        '-------------------------------------------------------------
                        Call EnabledUserImport(objDeviceData, blnImport, blnExport)
                        .mnuFileImportFromOldDeviceFile.Enabled = False
                        .mnuFileExportTrack.Enabled = False
                        ' For users, only the user export item can be on, taken from
                        ' EnabledUserImport's export flag; import from old file is off here.
                        .mnuFileExportUser.Enabled = blnExport
                        .mnuFileExportAddress.Enabled = False
                        .mnuFileExportAll.Enabled = blnAllExport

                    ' The address root offers only Export All.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AddressRootType

                        '-------------------------------------------------------------
                        '   アドレス帳
                        '-------------------------------------------------------------
                        .mnuFileImportFromOldDeviceFile.Enabled = False
                        .mnuFileExportTrack.Enabled = False
                        .mnuFileExportUser.Enabled = False
                        .mnuFileExportAddress.Enabled = False
                        .mnuFileExportAll.Enabled = blnAllExport

                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AddressSpeedDialType
                        '-------------------------------------------------------------
                        '   アドレス帳　短縮
                        '-------------------------------------------------------------
                        Call EnabledAbbrImport(objDeviceData, blnImport, blnExport)
                        ' Speed dial offers import from old file when the list has new entries,
                        ' and address export when it has updated entries and no edit or error.
                        .mnuFileImportFromOldDeviceFile.Enabled = blnImport
                        .mnuFileExportTrack.Enabled = False
                        .mnuFileExportUser.Enabled = False
                        .mnuFileExportAddress.Enabled = blnExport
                        .mnuFileExportAll.Enabled = blnAllExport

                    ' Groups and programs, like the address root, offer only Export All.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AddressGroupType
                        '-------------------------------------------------------------
                        '   アドレス帳　グループ
                        '-------------------------------------------------------------
                        .mnuFileImportFromOldDeviceFile.Enabled = False
                        .mnuFileExportTrack.Enabled = False
                        .mnuFileExportUser.Enabled = False
                        .mnuFileExportAddress.Enabled = False
                        .mnuFileExportAll.Enabled = blnAllExport

                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AddressProgramType

                        '-------------------------------------------------------------
                        '   アドレス帳　プログラム
                        '-------------------------------------------------------------
                        .mnuFileImportFromOldDeviceFile.Enabled = False
                        .mnuFileExportTrack.Enabled = False
                        .mnuFileExportUser.Enabled = False
                        .mnuFileExportAddress.Enabled = False
                        .mnuFileExportAll.Enabled = blnAllExport


                    ' Every other node, the auth root and auth server included, offers only Export
                    ' All.
                    Case Else

                        .mnuFileImportFromOldDeviceFile.Enabled = False
                        .mnuFileExportTrack.Enabled = False
                        .mnuFileExportUser.Enabled = False
                        .mnuFileExportAddress.Enabled = False
                        .mnuFileExportAll.Enabled = blnAllExport

                End Select

                ' ImportするかExportするか
                blnImportEnabled = .mnuFileImportFromOldDeviceFile.Enabled
                ' mnuFileExportAll counts too: Export All alone enables the Export parent.
                blnExportEnabled = (.mnuFileExportTrack.Enabled Or _
                                    .mnuFileExportUser.Enabled Or _
                                    .mnuFileExportAddress.Enabled Or _
                                    .mnuFileExportAll.Enabled)
            End With
        End Sub

        ''' <summary>
        ''' Derives the account flags from the counts CTrack.DataCount reports for the
        ''' authentication data. Import is on when there are new entries; export is on when there
        ''' are updated entries and the track list is neither in error nor edited. The LDAP flag
        ''' adds the track-type rule on top of import. The locals are passed in the order error,
        ''' update, new, index.
        ''' </summary>
        Private Shared Sub EnabledTrackImport(ByVal frmDeviceView As FDeviceView, _
                                              ByVal objDeviceData As MfpData.Device.CDeviceData, _
                                              ByRef blnImport As Boolean, _
                                              ByRef blnExport As Boolean, _
                                              ByRef blnLDAPImport As Boolean)

            Dim intIndex As Integer
            Dim intNewCount As Integer
            Dim intUpdateCount As Integer
            Dim intErrCount As Integer
            ' データ総数
            Utility.CTrack.DataCount(objDeviceData.Authentication, intErrCount, intUpdateCount, intNewCount, intIndex)

            ' Example: new 0, update 4, no error and no edit give import False and export True.
            If intNewCount > 0 Then
                blnImport = True
            Else
                blnImport = False
            End If
            If intUpdateCount > 0 Then
                blnExport = True
            Else
                blnExport = False
            End If
            ' An error or an edit anywhere in the track list overrides the update count, so export
            ' is off even with updated entries.
            If Utility.CTrack.IsError(objDeviceData.Authentication.TrackCollection) Then
                blnExport = False
            End If

            If Utility.CTrack.IsEdited(objDeviceData.Authentication.TrackCollection) Then
                blnExport = False
            End If
            ' LDAPからのインポートは認証方式が「パスワード」の場合はできない
            If blnImport Then
                ' LDAP import needs both new entries and a non-password track type; without new
                ' entries it is False whatever the type.
                blnLDAPImport = Not frmDeviceView.IsTrackTypePassword()
            Else
                blnLDAPImport = False
            End If
        End Sub

        ''' <summary>
        ''' Applies the same count rules as EnabledTrackImport to the user list, in the same
        ''' argument order. When the auth type is Server, import is decided afresh from the server
        ''' list instead of from the new-entry count.
        ''' </summary>
        Private Shared Sub EnabledUserImport(ByVal objDeviceData As MfpData.Device.CDeviceData, _
                                              ByRef blnImport As Boolean, _
                                              ByRef blnExport As Boolean)
            Dim intIndex As Integer
            Dim intNewCount As Integer
            Dim intUpdateCount As Integer
            Dim intErrCount As Integer
            ' データ総数
            Utility.CUser.DataCount(objDeviceData.Authentication, _
                                    intErrCount, _
                                    intUpdateCount, _
                                    intNewCount, _
                                    intIndex)

            If intNewCount > 0 Then
                blnImport = True
            Else
                blnImport = False
            End If
            If intUpdateCount > 0 Then
                blnExport = True
            Else
                blnExport = False
            End If
            If Utility.CUser.IsError(objDeviceData.Authentication.UserCollection) Then
                blnExport = False
            End If

            If Utility.CUser.IsEdited(objDeviceData.Authentication.UserCollection) Then
                blnExport = False
            End If

            ' With server auth the new-user count no longer matters: import starts False and turns
            ' True only through a clean entered server.
            If (IsAuthTypeServer(objDeviceData)) Then
                blnImport = False
                Dim blnSeverError As Boolean = False
                Dim intSeverCount As Integer = 0
                ' Scans the server list in order and stops at the first server, entered or not,
                ' that is edited or in error. Such a server forces import off even if an earlier
                ' one turned it on, and an empty list leaves import False.
                For intSeverCount = 0 To objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1
                    If (objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intSeverCount).IsEntry()) Then
                        If (objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intSeverCount).IsEdited() OrElse _
                            objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intSeverCount).IsError) Then
                            blnSeverError = True
                            Exit For
                        Else
                            ' An entered server that is neither edited nor in error turns import
                            ' on.
                            If (Not objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intSeverCount).IsEdited() AndAlso _
                                Not objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intSeverCount).IsError) Then
                                blnImport = True
                            End If
                        End If
                    Else
                        ' A server without an entry still blocks import if it is edited or in
                        ' error.
                        If (objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intSeverCount).IsError OrElse _
                           objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intSeverCount).IsEdited()) Then
                            blnSeverError = True
                            Exit For
                        End If
                    End If
                Next

                ' Example: server 1 is entered and clean, server 2 is not entered and clean,
                ' server 3 is entered and edited. Server 1 sets import True, server 3 sets the
                ' error flag and ends the loop, and import ends False.
                If (blnSeverError) Then
                    blnImport = False
                End If
            End If

        End Sub

        ''' <summary>
        ''' True only when the auth mode's type string equals "Server"; any other value,
        ''' "MiddleServer" included, gives False.
        ''' </summary>
        Private Shared Function IsAuthTypeServer(ByVal objDeviceData As MfpData.Device.CDeviceData) As Boolean
            If (objDeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server") Then
                Return True
            Else
                Return False

            End If
        End Function

        ''' <summary>
        ''' Speed dial counts come from CAbbr.DataCount over the abbreviation list, with the locals
        ''' passed as update, new, error. The import and export rules match those for accounts, with
        ''' no LDAP step.
        ''' </summary>
        Private Shared Sub EnabledAbbrImport(ByVal objDeviceData As MfpData.Device.CDeviceData, _
                                              ByRef blnImport As Boolean, _
                                              ByRef blnExport As Boolean)
            Dim intNewCount As Integer
            Dim intUpdateCount As Integer
            Dim intErrCount As Integer
            ' データ総数
            Utility.CAbbr.DataCount(objDeviceData.Address.AbbrCollection, _
                                    intUpdateCount, _
                                    intNewCount, _
                                    intErrCount)
            If intNewCount > 0 Then
                blnImport = True
            Else
                blnImport = False
            End If
            If intUpdateCount > 0 Then
                blnExport = True
            Else
                blnExport = False
            End If
            ' An error or edit in the abbreviation list turns export off even when entries were
            ' updated.
            If Utility.CAbbr.IsError(objDeviceData.Address.AbbrCollection) Then
                blnExport = False
            End If

            If Utility.CAbbr.IsEdited(objDeviceData.Address.AbbrCollection) Then
                blnExport = False
            End If
        End Sub


        ''' <summary>
        ''' Export All is allowed only when every part it covers is in a consistent state. Starting
        ''' from True, the flag is turned off by any error or edit in the speed dial, group and
        ''' program key lists, the track and user lists, the auth server and auth settings, the scan
        ''' prefix/suffix lists (not under IT5PH42PLUGIN), or the scan content and subject settings.
        ''' A device whose general or box function is not loaded also turns it off. The checks only
        ''' ever clear the flag, so their order does not change the result.
        ''' </summary>
        Private Shared Sub EnabledFileAllExport(ByVal frmDeviceView As FDeviceView, _
                                               ByVal objDeviceData As MfpData.Device.CDeviceData, _
                                               ByVal objDeviceDataB02 As MfpData.Device.CDeviceData, _
                                               ByRef blnExport As Boolean)
            Dim blnAll As Boolean = True

            ' アドレス帳Export可の場合
            ' アドレス帳にデータエラー・データ更新IDがある場合は不可とする
            If (Utility.CAbbr.IsError(objDeviceData.Address.AbbrCollection) = True) Then
                blnAll = False
            End If

            If Utility.CAbbr.IsEdited(objDeviceData.Address.AbbrCollection) Then
                blnAll = False
            End If
            If Utility.CGroupAbbr.IsError(objDeviceData.Address.GroupAbbrCollection) Then
                blnAll = False
            End If

            If Utility.CGroupAbbr.IsEdited(objDeviceData.Address.GroupAbbrCollection) Then
                blnAll = False
            End If

            If Utility.CProgramKey.IsError(objDeviceData.Address.ProgramKeyCollection) Then
                blnAll = False
            End If

            If Utility.CProgramKey.IsEdited(objDeviceData.Address.ProgramKeyCollection) Then
                blnAll = False
            End If


            ' 機器操作->認証情報メニュー（アクセス制御対応)
            If Utility.CTrack.IsError(objDeviceData.Authentication.TrackCollection) Then
                ' Track and user lists are checked here as well as for their own export items, so
                ' an edited account blocks both Export Track and Export All.
                blnAll = False
            End If

            If Utility.CTrack.IsEdited(objDeviceData.Authentication.TrackCollection) Then
                blnAll = False
            End If

            If Utility.CUser.IsError(objDeviceData.Authentication.UserCollection) Then
                blnAll = False
            End If


            If Utility.CUser.IsEdited(objDeviceData.Authentication.UserCollection) Then
                blnAll = False
            End If

#If IT5PH42PLUGIN Then
            ' IT5Ph42 checks the auth servers through CAuthSetting.
            If Utility.CAuthSetting.IsErrorServerSetting(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) Then
                blnAll = False
            End If

            If Utility.CAuthSetting.IsEditedServerSetting(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) Then
                blnAll = False
            End If
#Else
            ' Without IT5PH42PLUGIN, the server setting is checked through CAuthServerSetting;
            ' both builds test the same ServerSetting object.
            If Utility.CAuthServerSetting.IsError(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) Then
                blnAll = False
            End If

            If Utility.CAuthServerSetting.IsEdited(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) Then
                blnAll = False
            End If
#End If

            ' The auth setting as a whole is checked after its server part; either one being
            ' edited or in error blocks Export All.
            If Utility.CAuthSetting.IsError(objDeviceData.Authentication.AuthSetting) Then
                blnAll = False
            End If

            If Utility.CAuthSetting.IsEdited(objDeviceData.Authentication.AuthSetting) Then
                blnAll = False
            End If

#If Not IT5PH42PLUGIN Then
            ' (IT5Ph42's prefix/suffix page is not joined: it has no CPrefixSuffix.)
            ' Prefix and suffix lists come from the scan part of the permanent settings. They are
            ' checked separately for error and edit.
            If Utility.CPrefixSuffix.IsPrefixError(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList) Then
                ' サービスモードのスキャンからプレフィックスがエラー
                blnAll = False
            End If

            If Utility.CPrefixSuffix.IsPrefixEdited(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList) Then
                ' サービスモードのスキャンからプレフィックスが更新
                blnAll = False
            End If

            If Utility.CPrefixSuffix.IsSuffixError(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList) Then
                ' サービスモードのスキャンからサフィックスがエラー
                blnAll = False
            End If

            If Utility.CPrefixSuffix.IsSuffixEdited(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList) Then
                ' サービスモードのスキャンからサフィックスが更新
                blnAll = False
            End If
#End If

            ' The content and subject error checks read only objDeviceData's scan lists.
            If Utility.CSubjectContent.IsContentError(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList) Then
                ' サービスモードのスキャンから本文設定がエラー
                blnAll = False
            End If

            ' サービスモードのスキャンから本文設定が更新
            If Utility.CSubjectContent.IsContentEdited(objDeviceData.DeviceAdminSetting.PermanentSetting, _
                                                      objDeviceDataB02.DeviceAdminSetting.PermanentSetting) Then
                ' The content and subject edit checks take the permanent settings of both
                ' objDeviceData and objDeviceDataB02, unlike the error checks, which read only
                ' objDeviceData.
                blnAll = False
            End If

            If Utility.CSubjectContent.IsSubjectError(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList) Then
                ' サービスモードのスキャンから件名設定がエラー
                blnAll = False
            End If

            If Utility.CSubjectContent.IsSubjectEdited(objDeviceData.DeviceAdminSetting.PermanentSetting, _
                                                    objDeviceDataB02.DeviceAdminSetting.PermanentSetting) Then
                blnAll = False
            End If
            Dim objDeviceMngInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
            ' The management info comes from the window rather than from the device data and is
            ' queried per function through IsLoadFunction.
            objDeviceMngInfo = frmDeviceView.TargetDeviceManagementInfo

            If objDeviceMngInfo.IsLoadFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.GeneralFcl) = False OrElse _
              objDeviceMngInfo.IsLoadFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.UserBoxFcl) = False Then
                ' 一般機能がEnableでない（ボックス、コントロールパネル、スキャナー設定等の読込が不可）場合、
                ' またはボックス機能がEnableでない場合はExportを不可とする
                blnAll = False
            End If

            ' Example: a clean device with both functions loaded but one edited group entry gives
            ' False, so the Export All item is off on every node.
            blnExport = blnAll

        End Sub

        ''' <summary>
        ''' Builds the Auth Restore flag in stages, each of which can only clear it. The auth data
        ''' must be clean; with the box function loaded, the address lists must be clean too; with
        ''' the kernel function loaded, IsAdminModorErr must be False. The auth type must not be
        ''' "MiddleServer", and an HDD must be installed. The flag then applies only on the auth
        ''' root, account, user and auth server nodes, and the method returns the item's new state.
        ''' </summary>
        Private Shared Function SetAuthRestoreEnabled(ByVal frmDeviceView As FDeviceView, _
                                                      ByVal objCurrentFunction As CiOpPh20PluginTypes.FunctionTreeNodeType, _
                                                      ByVal objDeviceData As MfpData.Device.CDeviceData) As Boolean
            Dim intTemp As Integer
            With frmDeviceView

                ' Any edit or error in the auth setting, tracks, users or server setting makes the
                ' starting value False.
                If Utility.CAuthSetting.IsEdited(objDeviceData.Authentication.AuthSetting) OrElse _
                   Utility.CAuthSetting.IsError(objDeviceData.Authentication.AuthSetting) OrElse _
                   Utility.CTrack.IsEdited(objDeviceData.Authentication.TrackCollection) OrElse _
                   Utility.CTrack.IsError(objDeviceData.Authentication.TrackCollection) OrElse _
                   Utility.CUser.IsEdited(objDeviceData.Authentication.UserCollection) OrElse _
                   Utility.CUser.IsError(objDeviceData.Authentication.UserCollection) OrElse _
                   Utility.CAuthSetting.IsEditedServerSetting(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) OrElse _
                   Utility.CAuthSetting.IsErrorServerSetting(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) Then

                    intTemp = 0
                Else
                    intTemp = 1
                End If

                ' intTemp holds 0 or 1 and blnAuth is its nonzero test, so each stage's If maps
                ' straight to False or True.
                Dim blnAuth As Boolean = (intTemp <> 0)

                ' Only a device with the box function loaded also needs clean speed dial, group
                ' and program key lists; without it the address lists are not examined.
                If frmDeviceView.TargetDeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.UserBoxFcl) Then
                    ' ボックス機能を持っている場合
                    If (blnAuth = False) OrElse _
                        Utility.CAbbr.IsError(objDeviceData.Address.AbbrCollection) OrElse _
                        Utility.CAbbr.IsEdited(objDeviceData.Address.AbbrCollection) OrElse _
                        Utility.CGroupAbbr.IsError(objDeviceData.Address.GroupAbbrCollection) OrElse _
                        Utility.CGroupAbbr.IsEdited(objDeviceData.Address.GroupAbbrCollection) OrElse _
                        Utility.CProgramKey.IsEdited(objDeviceData.Address.ProgramKeyCollection) OrElse _
                        Utility.CProgramKey.IsError(objDeviceData.Address.ProgramKeyCollection) Then

                        intTemp = 0
                    Else
                        intTemp = 1
                    End If
                    blnAuth = (intTemp <> 0)
                End If

                ' With the kernel function loaded, the window's IsAdminModorErr also blocks
                ' restore; a False from an earlier stage stays False.
                If frmDeviceView.TargetDeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.KernelFcl) Then
                    ' 管理機能を持っている場合
                    If (blnAuth = False) OrElse frmDeviceView.IsAdminModorErr() Then
                        intTemp = 0
                    Else
                        intTemp = 1
                    End If
                    blnAuth = (intTemp <> 0)
                End If

                ' A MiddleServer auth type blocks restore whatever the earlier stages found.
                If objDeviceData.Authentication.AuthSetting.AuthMode.AuthType = "MiddleServer" Then
                    blnAuth = False
                End If

                'HDDがない場合は認証限度再設定無効
                If objDeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = False Then
                    ' These last two checks run after the function stages, so no loaded function
                    ' can undo them.
                    blnAuth = False
                End If

                '「認証限度再設定」メニュー
                Select Case objCurrentFunction
                    ' Each of the four auth nodes takes the computed flag; the cases are written
                    ' separately but set the same value.
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AuthRootType

                        '---------------------------------------------------------------
                        '   認証情報設定
                        '---------------------------------------------------------------
                        .mnuAuthRestore.Enabled = blnAuth
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AuthAccountType     ' 認証情報設定 > 登録者
                        .mnuAuthRestore.Enabled = blnAuth
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AuthUserType        ' 認証情報設定 > ユーザー
                        .mnuAuthRestore.Enabled = blnAuth
                    Case CiOpPh20PluginTypes.FunctionTreeNodeType.AuthModeServerType  ' 認証情報設定 > 認証サーバー
                        .mnuAuthRestore.Enabled = blnAuth
                    ' On any other node the item is off even when the data would allow restore.
                    Case Else
                        .mnuAuthRestore.Enabled = False
                End Select
                ' SetFileMenuEnabled uses this return value and writes the item once more from it.
                Return .mnuAuthRestore.Enabled
            End With

        End Function

    End Class
End Namespace
