' Decides which File and Edit menu items of the device view form are enabled, based on the
' selected function-tree node and on the state of the loaded device data. SetMenuEnabled is the
' entry point. It runs the File-menu pass and then the Edit-menu pass, and each pass sets leaf
' items first and then derives parent items from them or from a helper's result. Most decisions
' follow one rule: an item that exports or rebuilds data is turned off while any relevant
' collection reports an edited or error state, and import items need at least one new or counted
' record. All state lives on the form; every member here is Shared and the class keeps no fields.
Imports DRADEVIO.bt.psa.v2.Plugin

Namespace GUI.Main

    Public Class CMenu

        ''' <summary>
        ''' The File pass runs first and the Edit pass second. objDeviceDataB02 is only needed by
        ''' the File pass, where the Export All check compares the scan subject and body settings
        ''' between it and objDeviceData. The Edit pass receives the primary data only.
        ''' </summary>
        Public Shared Function SetMenuEnabled(ByVal frmDeviceView As FDeviceView, _
                                              ByVal objCurrentFunction As CGsMiOpPh10PluginTypes.FunctionTreeNodeType, _
                                              ByVal objDeviceData As DataObjectV345.Device.CDeviceData, _
                                              ByVal objDeviceDataB02 As DataObjectV345.Device.CDeviceData) As Boolean
            '常にEnabledはTrue
            With frmDeviceView
                ' Both top-level menus are enabled unconditionally. Whether their entries are
                ' usable is decided item by item by the two passes, so a menu can open with most
                ' of its entries disabled.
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
        ''' The import and export parent flags come back ByRef from SetImportExportMenuEnabled. That
        ''' call must run before the parent items are set, because the parents only mirror the leaf
        ''' items it has just configured.
        ''' </summary>
        Private Shared Function SetFileMenuEnabled(ByVal frmDeviceView As FDeviceView, _
                                                   ByVal objCurrentFunction As CGsMiOpPh10PluginTypes.FunctionTreeNodeType, _
                                                   ByVal objDeviceData As DataObjectV345.Device.CDeviceData, _
                                                   ByVal objDeviceDataB02 As DataObjectV345.Device.CDeviceData) As Boolean
            ' Both flags start False (the Boolean default) and are always overwritten by
            ' SetImportExportMenuEnabled before they are read.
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
                ' Load From Device and Close are never gated by node or data state, unlike every
                ' other item set in this method.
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
                    ' AndAlso short-circuits, so under local file management SetAuthRestoreEnabled
                    ' is never called. This line is reached only when that helper returned True,
                    ' and that helper has already written mnuAuthRestore.Enabled itself.
                    .mnuAuthRestore.Enabled = True
                Else
                    ' Reached either for local file management, where the helper was skipped and
                    ' this is the only assignment, or when the helper returned False, in which
                    ' case this repeats the value it already set.
                    .mnuAuthRestore.Enabled = False
                End If

                ' mnuWriteToDevice is only read here; its state is set elsewhere. Because Load
                ' From Device and Close were set True above, this Or is always True.
                Return (.mnuLoadFromDevice.Enabled Or _
                    .mnuWriteToDevice.Enabled Or _
                    .mnuFileImport.Enabled Or _
                    .mnuFileExport.Enabled Or _
                    .mnuFileClose.Enabled)
            End With
        End Function

        ''' <summary>
        ''' Each branch either calls the form's SetButtonsEnabled and then turns off the items that
        ''' do not apply to that node, or turns off all eight list-editing items without calling it.
        ''' The second form covers the address-book root, box and administrator nodes, and any
        ''' unlisted node. Items a branch does not name keep whatever state they had, so a new item
        ''' must be decided in every branch.
        ''' </summary>
        Private Shared Function SetEditMenuEnabled(ByVal frmDeviceView As FDeviceView, _
                                                   ByVal objCurrentFunction As CGsMiOpPh10PluginTypes.FunctionTreeNodeType, _
                                                   ByVal objDeviceData As DataObjectV345.Device.CDeviceData) As Boolean
            With frmDeviceView

                Select Case objCurrentFunction

                    Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AuthAccountType

                        '-------------------------------------------------------------
                        '   登録者
                        '-------------------------------------------------------------
                        frmDeviceView.SetButtonsEnabled()
                        ' These assignments come after SetButtonsEnabled, so they override
                        ' whatever that call set for Search and Set Default on the account node.
                        .mnuEditSearch.Enabled = False
                        .mnuEditSetDefault.Enabled = False

                    Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AuthUserType

                        '-------------------------------------------------------------
                        '   ユーザー
                        '-------------------------------------------------------------
                        frmDeviceView.SetButtonsEnabled()
                        ' The user node gets the same treatment as the account node in this menu.
                        ' The two differ only in the submenu helpers called after the Select.
                        .mnuEditSearch.Enabled = False
                        .mnuEditSetDefault.Enabled = False

                    Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AddressGroupType, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AddressProgramType

                        '-------------------------------------------------------------
                        '   短縮
                        '   グループ
                        '   プログラム
                        '-------------------------------------------------------------
                        frmDeviceView.SetButtonsEnabled()
                        ' Add and the list-column setting are off for these three address lists.
                        ' Modify, Remove, Copy, Paste and Search are left as SetButtonsEnabled set
                        ' them.
                        .mnuEditAdd.Enabled = False
                        .mnuListColumnSetting.Enabled = False
                        .mnuEditSetDefault.Enabled = False

                    Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AddressTitleType, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AddressTextType

                        '-------------------------------------------------------------
                        '   件名
                        '   本文
                        '-------------------------------------------------------------
                        frmDeviceView.SetButtonsEnabled()
                        ' The subject and body lists turn off add, column setting, copy, paste and
                        ' search. Set Default is left to SetButtonsEnabled, unlike the
                        ' prefix/suffix branch below, which also turns it off.
                        .mnuEditAdd.Enabled = False
                        .mnuListColumnSetting.Enabled = False
                        .mnuEditCopy.Enabled = False
                        .mnuEditPaste.Enabled = False
                        .mnuEditSearch.Enabled = False

                    Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AddressPrefixSuffixType

                        '-------------------------------------------------------------
                        '   プレフィクス／サフィクス
                        '-------------------------------------------------------------
                        frmDeviceView.SetButtonsEnabled()
                        ' This is the subject/body set plus Set Default, so only Modify and Remove
                        ' remain under SetButtonsEnabled's control here.
                        .mnuEditAdd.Enabled = False
                        .mnuListColumnSetting.Enabled = False
                        .mnuEditCopy.Enabled = False
                        .mnuEditPaste.Enabled = False
                        .mnuEditSearch.Enabled = False
                        .mnuEditSetDefault.Enabled = False

                    Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AuthModeServerType

                        '-------------------------------------------------------------
                        '   認証サーバー
                        '-------------------------------------------------------------
                        frmDeviceView.SetButtonsEnabled()
                        ' The authentication-server node turns off the same five items as the
                        ' subject/body branch. Modify, Remove and Set Default stay as
                        ' SetButtonsEnabled left them.
                        .mnuEditAdd.Enabled = False
                        .mnuListColumnSetting.Enabled = False
                        .mnuEditCopy.Enabled = False
                        .mnuEditPaste.Enabled = False
                        .mnuEditSearch.Enabled = False

                    Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AddressRootType, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.BoxRootType, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminOnLineSupportType, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminScanType, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminFaxRootType, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminFaxMultiLineType, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminSecurityRootType, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminPowerManageRootType, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminSleepSettingType, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminWeeklySettingType, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminOperatingDaySettingType, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminNetworkRootType, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminDnsType, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminRawType, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminIpFilterRootType, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminIpFilterRejectionType, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminNetWareType, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminIppType, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminFtpType, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminSnmpType, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminSmbType, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminAppleTalkType, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminBonjourType, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminLdapType, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer1Type, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer2Type, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer3Type, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer4Type, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer5Type, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminEMailSmtpType, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminEMailPopType, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminTcpSocketType, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminTimeCompensationType, _
                         CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AdminAll

                        '-------------------------------------------------------------
                        '   アドレス帳
                        '   ボックス
                        '   管理者セットアップ
                        '-------------------------------------------------------------
                        .mnuEditAdd.Enabled = False
                        ' This branch makes no SetButtonsEnabled call, so every list-editing item
                        ' is forced off and this method returns False for all these nodes.
                        .mnuEditModify.Enabled = False
                        .mnuEditRemove.Enabled = False
                        .mnuListColumnSetting.Enabled = False
                        .mnuEditCopy.Enabled = False
                        .mnuEditPaste.Enabled = False
                        .mnuEditSearch.Enabled = False
                        .mnuEditSetDefault.Enabled = False

                    Case Else

                        ' Any node not listed above, including AuthRootType, gets the same all-off
                        ' result as the root/admin branch. A newly added node type therefore stays
                        ' fully disabled here until a branch is written for it.
                        .mnuEditAdd.Enabled = False
                        .mnuEditModify.Enabled = False
                        .mnuEditRemove.Enabled = False
                        .mnuListColumnSetting.Enabled = False
                        .mnuEditCopy.Enabled = False
                        .mnuEditPaste.Enabled = False
                        .mnuEditSearch.Enabled = False
                        .mnuEditSetDefault.Enabled = False

                End Select

                ' サブメニューについては後段でEnabled設定する
                .mnuSettingLimit.Enabled = SetLimitSettingEnabled(frmDeviceView, objCurrentFunction)   ' 限度数変更
                ' Each submenu helper sets its own leaf items and returns whether any of them is
                ' on, and that result becomes the parent's state. None of the helpers reads what
                ' the Select above set.
                .mnuClearCounter.Enabled = SetCounterClearEnabled(frmDeviceView, objCurrentFunction)    ' カウンタークリア
                ' Authentication settings depend on the device data as well as on the node. This
                ' is the only Edit submenu helper that also receives objDeviceData.
                .mnuAuthSetting.Enabled = SetAuthSettingEnabled(frmDeviceView, _
                                                                objCurrentFunction, _
                                                                objDeviceData)          ' 認証情報設定
                .mnuAbbrSetting.Enabled = SetAbbrSettingEnabled(frmDeviceView, objCurrentFunction)      ' アドレス登録クリア
                ' Only the eight list-editing items count towards the result; the submenu parents
                ' just set are left out. Example: on AddressRootType all eight are False, so the
                ' result is False even though Address Setting Clear is enabled.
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
        ''' Sets every import and export leaf for the current node, then derives the two ByRef
        ''' parent flags from those leaves. Export All is computed once for the whole data set
        ''' before the Select and is copied unchanged into every branch, including Case Else, so it
        ''' never depends on the node.
        ''' </summary>
        Private Shared Sub SetImportExportMenuEnabled(ByVal frmDeviceView As FDeviceView, _
                                                     ByVal objCurrentFunction As CGsMiOpPh10PluginTypes.FunctionTreeNodeType, _
                                                     ByVal objDeviceData As DataObjectV345.Device.CDeviceData, _
                                                     ByVal objDeviceDataB02 As DataObjectV345.Device.CDeviceData, _
                                                     ByRef blnImportEnabled As Boolean, _
                                                     ByRef blnExportEnabled As Boolean)
            ' These locals start False. blnRTUAExport is assigned only in the user branch, so it
            ' stays False for every other node.
            Dim blnImport As Boolean
            Dim blnExport As Boolean
            Dim blnLDAPImport As Boolean
            Dim blnRTUAExport As Boolean
            ' 「すべて」関連項目のExport共通フラグ
            Dim blnAllExport As Boolean = False
            ' 「すべて」関連項目のExport可否
            Call EnabledFileAllExport(frmDeviceView, objDeviceData, objDeviceDataB02, blnAllExport)

            ' その他ImportExportオプション可否を設定する
            With frmDeviceView

                Select Case objCurrentFunction
                    Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AuthAccountType

                        '-------------------------------------------------------------
                        '   登録者
                        '-------------------------------------------------------------
                        Call EnabledTrackImport(frmDeviceView, objDeviceData, blnImport, blnExport, blnLDAPImport)
                        ' EnabledTrackImport returns separate flags for file import and for the
                        ' LDAP-style sources. The LDAP flag also drives Import From Device and
                        ' Import From Old Device File, and all card-file imports are off for this
                        ' node.
                        .mnuFileImportFromFile.Enabled = blnImport
                        .mnuFileImportFromICCardFile.Enabled = False
                        .mnuFileImportFromHidICCardFile.Enabled = False
                        .mnuFileImportFromICCardFileSerial.Enabled = False
                        .mnuFileImportFromLDAP.Enabled = blnLDAPImport
                        .mnuFileImportFromDevice.Enabled = blnLDAPImport
                        .mnuFileImportFromFileAll.Enabled = False
                        .mnuFileImportFromOldDeviceFile.Enabled = blnLDAPImport
                        .mnuFileImportRtua.Enabled = False
                        ' Track export needs at least one update record and no track entry marked
                        ' edited or in error, as decided by EnabledTrackImport.
                        .mnuFileExportTrack.Enabled = blnExport
                        .mnuFileExportRtua.Enabled = False
                        .mnuFileExportUser.Enabled = False
                        .mnuFileExportAddress.Enabled = False
                        .mnuFileExportAll.Enabled = blnAllExport

                    Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AuthUserType

                        '-------------------------------------------------------------
                        '   ユーザー
                        '-------------------------------------------------------------
                        Call EnabledUserImport(objDeviceData, blnImport, blnExport)
                        ' For users, one flag from EnabledUserImport enables both file and LDAP
                        ' import. Each card-file item has its own check against the device's card
                        ' settings.
                        .mnuFileImportFromFile.Enabled = blnImport
                        .mnuFileImportFromLDAP.Enabled = blnImport
                        .mnuFileImportFromICCardFile.Enabled = EnabledICCardFileImport(objDeviceData)
                        ' The serial card-file item uses the plugin-installation check, which also
                        ' consults the card data type. It can therefore be off while the plain
                        ' card-file item is on.
                        .mnuFileImportFromICCardFileSerial.Enabled = EnabledmnuFileImportFromICCardFile(objDeviceData, frmDeviceView)
                        .mnuFileImportFromHidICCardFile.Enabled = EnabledHidICCardFileImport(objDeviceData)
                        Dim blnIcFileImport As Boolean = False
                        Dim blnEntryusre As Boolean = False
                        ' The loop checks every user without stopping early, and blnEntryusre
                        ' becomes True if at least one user reports IsEntry. An empty collection
                        ' leaves it False and turns off the RTUA import below.
                        For Each objUserInfo As DataObjectV345.Device.UserAuth.CUserInfo In objDeviceData.Authentication.UserCollection
                            If objUserInfo.IsEntry() = True Then
                                blnEntryusre = True
                            End If
                        Next
                        ' EnabledICCardFileImport returns False for HID devices and
                        ' EnabledHidICCardFileImport returns False for non-HID devices, so at most
                        ' one of them is True. Either one is enough here.
                        If EnabledICCardFileImport(objDeviceData) OrElse _
                           EnabledHidICCardFileImport(objDeviceData) Then
                            blnIcFileImport = True
                        End If
                        ' RTUA import needs both a registered user and an available card-file
                        ' import. Example: two users, one with IsEntry True, on a non-HID device
                        ' with card authentication and at least one counted record gives True.
                        ' With no entry users it is False whatever the card state.
                        .mnuFileImportRtua.Enabled = (blnEntryusre AndAlso blnIcFileImport)
                        ' RTUA export also accepts biometric devices. It copies blnExport, so it
                        ' can never be on while the ordinary user export is off.
                        If EnabledICCardFileImport(objDeviceData) Or _
                       EnabledHidICCardFileImport(objDeviceData) Or _
                       EnabledBiometricFileImport(objDeviceData) Then
                            blnRTUAExport = blnExport
                        End If
                        ' Device, import-all and old-device imports, and the track and address
                        ' exports, are all off for the user node.
                        .mnuFileImportFromDevice.Enabled = False
                        .mnuFileImportFromFileAll.Enabled = False
                        .mnuFileImportFromOldDeviceFile.Enabled = False
                        .mnuFileExportTrack.Enabled = False
                        .mnuFileExportRtua.Enabled = blnRTUAExport
                        .mnuFileExportUser.Enabled = blnExport
                        .mnuFileExportAddress.Enabled = False
                        .mnuFileExportAll.Enabled = blnAllExport

                    Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AddressRootType

                        '-------------------------------------------------------------
                        '   アドレス帳
                        '-------------------------------------------------------------
                        .mnuFileImportFromFile.Enabled = False
                        .mnuFileImportFromICCardFile.Enabled = False
                        .mnuFileImportFromICCardFileSerial.Enabled = False
                        .mnuFileImportFromHidICCardFile.Enabled = False
                        .mnuFileImportFromLDAP.Enabled = False
                        .mnuFileImportFromDevice.Enabled = False
                        ' Import All From File is enabled unconditionally on every address-book
                        ' list node handled here, without any count or error check.
                        .mnuFileImportFromFileAll.Enabled = True
                        .mnuFileImportFromOldDeviceFile.Enabled = False
                        .mnuFileImportRtua.Enabled = False
                        .mnuFileExportTrack.Enabled = False
                        .mnuFileExportRtua.Enabled = False
                        .mnuFileExportUser.Enabled = False
                        .mnuFileExportAddress.Enabled = False
                        .mnuFileExportAll.Enabled = blnAllExport

                    Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType
                        '-------------------------------------------------------------
                        '   アドレス帳　短縮
                        '-------------------------------------------------------------
                        Call EnabledAbbrImport(objDeviceData, blnImport, blnExport)
                        ' Speed-dial entries are the only address list with per-record checks. One
                        ' flag from EnabledAbbrImport drives file, LDAP, device and old-device
                        ' import, and the other drives Export Address.
                        .mnuFileImportFromFile.Enabled = blnImport
                        .mnuFileImportFromLDAP.Enabled = blnImport
                        .mnuFileImportFromICCardFile.Enabled = False
                        .mnuFileImportFromICCardFileSerial.Enabled = False
                        .mnuFileImportFromHidICCardFile.Enabled = False
                        .mnuFileImportFromDevice.Enabled = blnImport
                        .mnuFileImportFromFileAll.Enabled = True
                        .mnuFileImportFromOldDeviceFile.Enabled = blnImport
                        .mnuFileImportRtua.Enabled = False
                        .mnuFileExportTrack.Enabled = False
                        .mnuFileExportRtua.Enabled = False
                        .mnuFileExportUser.Enabled = False
                        .mnuFileExportAddress.Enabled = blnExport
                        .mnuFileExportAll.Enabled = blnAllExport

                    Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AddressGroupType
                        '-------------------------------------------------------------
                        '   アドレス帳　グループ
                        '-------------------------------------------------------------
                        .mnuFileImportFromFile.Enabled = False
                        ' Groups accept only Import All From File and the shared Export All; every
                        ' per-list import and export is off.
                        .mnuFileImportFromLDAP.Enabled = False
                        .mnuFileImportFromICCardFile.Enabled = False
                        .mnuFileImportFromICCardFileSerial.Enabled = False
                        .mnuFileImportFromHidICCardFile.Enabled = False
                        .mnuFileImportFromDevice.Enabled = False
                        .mnuFileImportFromFileAll.Enabled = True
                        .mnuFileImportFromOldDeviceFile.Enabled = False
                        .mnuFileImportRtua.Enabled = False
                        .mnuFileExportTrack.Enabled = False
                        .mnuFileExportRtua.Enabled = False
                        .mnuFileExportUser.Enabled = False
                        .mnuFileExportAddress.Enabled = False
                        .mnuFileExportAll.Enabled = blnAllExport

                    Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AddressProgramType

                        '-------------------------------------------------------------
                        '   アドレス帳　プログラム
                        '-------------------------------------------------------------
                        .mnuFileImportFromFile.Enabled = False
                        ' Programs are treated exactly like groups: only Import All From File and
                        ' Export All can be on.
                        .mnuFileImportFromLDAP.Enabled = False
                        .mnuFileImportFromICCardFile.Enabled = False
                        .mnuFileImportFromICCardFileSerial.Enabled = False
                        .mnuFileImportFromHidICCardFile.Enabled = False
                        .mnuFileImportFromDevice.Enabled = False
                        .mnuFileImportFromFileAll.Enabled = True
                        .mnuFileImportFromOldDeviceFile.Enabled = False
                        .mnuFileImportRtua.Enabled = False
                        .mnuFileExportTrack.Enabled = False
                        .mnuFileExportRtua.Enabled = False
                        .mnuFileExportUser.Enabled = False
                        .mnuFileExportAddress.Enabled = False
                        .mnuFileExportAll.Enabled = blnAllExport


                    Case Else

                        ' Every node not handled above gets no import at all. This includes the
                        ' authentication root, server, subject/body, prefix/suffix and
                        ' administrator nodes. Only Export All can still be on, so the Export
                        ' parent may be enabled here while the Import parent is not.
                        .mnuFileImportFromFile.Enabled = False
                        .mnuFileImportFromLDAP.Enabled = False
                        .mnuFileImportFromICCardFile.Enabled = False
                        .mnuFileImportFromICCardFileSerial.Enabled = False
                        .mnuFileImportFromHidICCardFile.Enabled = False
                        .mnuFileImportFromDevice.Enabled = False
                        .mnuFileImportFromFileAll.Enabled = False
                        .mnuFileImportFromOldDeviceFile.Enabled = False
                        .mnuFileImportRtua.Enabled = False
                        .mnuFileExportTrack.Enabled = False
                        .mnuFileExportRtua.Enabled = False
                        .mnuFileExportUser.Enabled = False
                        .mnuFileExportAddress.Enabled = False
                        .mnuFileExportAll.Enabled = blnAllExport

                End Select

                ' ImportするかExportするか
                blnImportEnabled = (.mnuFileImportFromFile.Enabled Or _
                                    .mnuFileImportFromLDAP.Enabled Or _
                                    .mnuFileImportFromDevice.Enabled Or _
                                    .mnuFileImportFromICCardFile.Enabled OrElse _
                                    .mnuFileImportFromICCardFileSerial.Enabled OrElse _
                                    .mnuFileImportFromHidICCardFile.Enabled OrElse _
                                    .mnuFileImportFromOldDeviceFile.Enabled OrElse _
                                    .mnuFileImportRtua.Enabled)
                ' mnuFileImportFromFileAll is left out of the Import parent flag. On the address root,
                ' group and program nodes only FileAll is on, so the Import parent stays disabled
                ' there. Export All alone enables the Export parent.
                blnExportEnabled = (.mnuFileExportTrack.Enabled Or _
                                    .mnuFileExportUser.Enabled Or _
                                    .mnuFileExportAddress.Enabled Or _
                                    .mnuFileExportRtua.Enabled Or _
                                    .mnuFileExportAll.Enabled)
            End With
        End Sub

        ''' <summary>
        ''' Derives track import and export availability from the counts Utility.CTrack.DataCount
        ''' reports for the authentication data. Import needs at least one new record; export needs
        ''' at least one update record and no track marked edited or in error. Example: new 2,
        ''' update 5, one track edited gives import True and export False.
        ''' </summary>
        Private Shared Sub EnabledTrackImport(ByVal frmDeviceView As FDeviceView, _
                                              ByVal objDeviceData As DataObjectV345.Device.CDeviceData, _
                                              ByRef blnImport As Boolean, _
                                              ByRef blnExport As Boolean, _
                                              ByRef blnLDAPImport As Boolean)

            ' The counters start at 0, so if DataCount leaves them untouched, import and export
            ' both stay off.
            Dim intIndex As Integer
            Dim intNewCount As Integer
            Dim intUpdateCount As Integer
            Dim intErrCount As Integer
            ' データ総数
            Utility.CTrack.DataCount(objDeviceData.Authentication, intErrCount, intUpdateCount, intNewCount, intIndex)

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
            ' The error and edited checks run after the count check and can only clear export,
            ' never set it, so their order does not matter.
            If Utility.CTrack.IsError(objDeviceData.Authentication.TrackCollection) Then
                blnExport = False
            End If

            If Utility.CTrack.IsEdited(objDeviceData.Authentication.TrackCollection) Then
                blnExport = False
            End If
            ' LDAPからのインポートは認証方式が「パスワード」の場合はできない
            If blnImport Then
                ' The LDAP flag is never True unless file import is True. With password-type
                ' tracks, only file import remains available.
                blnLDAPImport = Not frmDeviceView.IsTrackTypePassword()
            Else
                blnLDAPImport = False
            End If
        End Sub

        ''' <summary>
        ''' Applies the same count and edited/error rules as the track version to the user
        ''' collection. Under server-based authentication, the count-based import result is replaced
        ''' by a scan of the authentication server list.
        ''' </summary>
        Private Shared Sub EnabledUserImport(ByVal objDeviceData As DataObjectV345.Device.CDeviceData, _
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

            If (IsAuthTypeServer(objDeviceData)) Then
                ' Under server authentication, import starts False and is turned on only by a
                ' registered server that is neither edited nor in error. The user new-record count
                ' no longer matters, and an empty server list leaves import off.
                blnImport = False
                Dim blnSeverError As Boolean = False
                Dim intSeverCount As Integer = 0
                ' The scan stops at the first server, registered or not, that is edited or in
                ' error. Such a server cancels import even if an earlier server enabled it.
                ' Example: a registered clean server followed by an unregistered edited one sets
                ' import True, then sets the error flag, and import ends False.
                For intSeverCount = 0 To objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1
                    If (objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intSeverCount).IsEntry()) Then
                        If (objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intSeverCount).IsEdited() OrElse _
                            objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intSeverCount).IsError) Then
                            blnSeverError = True
                            Exit For
                        Else
                            If (Not objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intSeverCount).IsEdited() AndAlso _
                                Not objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intSeverCount).IsError) Then
                                blnImport = True
                            End If
                        End If
                    Else
                        If (objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intSeverCount).IsError OrElse _
                           objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(intSeverCount).IsEdited()) Then
                            blnSeverError = True
                            Exit For
                        End If
                    End If
                Next

                ' A server error clears import whatever its position in the list. Export is not
                ' affected by the server list at all.
                If (blnSeverError) Then
                    blnImport = False
                End If
            End If

        End Sub

        ''' <summary>
        ''' Compares the whole AuthType string with "Server", so a value such as "MiddleServer" does
        ''' not count as server authentication here.
        ''' </summary>
        Private Shared Function IsAuthTypeServer(ByVal objDeviceData As DataObjectV345.Device.CDeviceData) As Boolean
            If (objDeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server") Then
                Return True
            Else
                Return False

            End If
        End Function

        ''' <summary>
        ''' Checks card-file import for non-HID card devices. It returns True only when card
        ''' authentication is on and OKDataCount reports at least one record. HID devices are
        ''' rejected first, so this check and the HID variant never both succeed.
        ''' </summary>
        Private Shared Function EnabledICCardFileImport(ByVal objDeviceData As DataObjectV345.Device.CDeviceData) As Boolean
            Dim IcCardFlg As Boolean

            If (objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsHid) Then
                Return False
            End If

            ' The count starts at 0, so if OKDataCount reports nothing the result is False.
            Dim intNewCount As Integer = 0
            ' データ総数

            Utility.CUser.OKDataCount(objDeviceData.Authentication, _
                                        intNewCount)


            '*---------------------------------------------------------------------------------*' 
            ' ICカードID対応  
            '*---------------------------------------------------------------------------------*' 
            If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCardAuth = True Then
                ' IcファイルImportFromFileをEnabled
                If intNewCount > 0 Then
                    IcCardFlg = True
                Else
                    IcCardFlg = False
                End If
            Else
                IcCardFlg = False
            End If
            Return IcCardFlg
        End Function

        ''' <summary>
        ''' Mirrors EnabledICCardFileImport with the IsHid test inverted; the card-authentication
        ''' and record-count conditions are the same.
        ''' </summary>
        Private Shared Function EnabledHidICCardFileImport(ByVal objDeviceData As DataObjectV345.Device.CDeviceData) As Boolean
            Dim IcCardFlg As Boolean

            If (Not objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsHid) Then
                Return False
            End If
            Dim intNewCount As Integer = 0
            ' データ総数

            Utility.CUser.OKDataCount(objDeviceData.Authentication, _
                                        intNewCount)


            '*---------------------------------------------------------------------------------*' 
            ' ICカードID対応  
            '*---------------------------------------------------------------------------------*' 
            If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCardAuth = True Then
                ' IcファイルImportFromFileをEnabled
                If intNewCount > 0 Then
                    IcCardFlg = True
                Else
                    IcCardFlg = False
                End If
            Else
                IcCardFlg = False
            End If
            Return IcCardFlg
        End Function

        ''' <summary>
        ''' Returns True only for devices with biometric authentication and at least one record
        ''' counted by OKDataCount. It does not look at IsCardAuth or IsHid, so it can be True
        ''' together with one of the card checks.
        ''' </summary>
        Private Shared Function EnabledBiometricFileImport(ByVal objDeviceData As DataObjectV345.Device.CDeviceData) As Boolean
            Dim IcCardFlg As Boolean

            If (Not objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsBiometric) Then
                Return False
            End If
            Dim intNewCount As Integer = 0
            ' データ総数

            Utility.CUser.OKDataCount(objDeviceData.Authentication, _
                                        intNewCount)


            If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsBiometric = True Then
                ' 生体認証ファイルImportFromFileをEnabled
                If intNewCount > 0 Then
                    IcCardFlg = True
                Else
                    IcCardFlg = False
                End If
            Else
                IcCardFlg = False
            End If
            Return IcCardFlg
        End Function

        ''' <summary>
        ''' Decides the serial card-file item. Once card authentication and at least one counted
        ''' record are confirmed, the card data type selects which plugin's IsInstalled result
        ''' decides the outcome. Mifare instead depends on the form's IsTypeAPluginMode, and any
        ''' other data type gives False.
        ''' </summary>
        Private Shared Function EnabledmnuFileImportFromICCardFile(ByVal objDeviceData As DataObjectV345.Device.CDeviceData, ByVal frmDeviceView As FDeviceView) As Boolean
            Dim intNewCount As Integer

            ' ＩＣカード機能が無効なら無効
            If _
            Not (objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCardAuth) Then
                Return False
            End If

            ' ＩＣカードデータが無効なら無効
            Utility.CUser.OKDataCount(objDeviceData.Authentication, intNewCount)
            ' Example: if OKDataCount reports 0, this returns False before any plugin object is
            ' created.
            If intNewCount < 1 Then
                Return False
            End If

            ' ICカードクラスを生成し、インストール済みかどうか確認する
            Select Case objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType

                Case DataObjectV345.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FeliCa

                    ' A new plugin object is created on each call only to ask IsInstalled. When it
                    ' reports False, control leaves the Select and reaches the final Return False.
                    With New bt.Library.UserAuth.CICCardPlugin()
                        If .IsInstalled() Then
                            Return True
                        End If
                    End With

                Case DataObjectV345.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare

                    ' Mifare has no installed-plugin check; the form's mode flag is returned
                    ' directly.
                    If frmDeviceView.IsTypeAPluginMode Then
                        Return True
                    Else
                        Return False
                    End If

                ' No IsHid test is made in this function. On HID devices its result can therefore
                ' differ from EnabledICCardFileImport, which always returns False there.
                Case DataObjectV345.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HID

                    With New bt.Library.UserAuth.CHIDCardPlugin()
                        If .IsInstalled() Then
                            Return True
                        End If
                    End With

                Case DataObjectV345.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus

                    With New bt.Library.UserAuth.CFcfCampusCardPlugin()
                        If .IsInstalled() Then
                            Return True
                        End If
                    End With

                Case DataObjectV345.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral

                    With New bt.Library.UserAuth.CFcfGenericCardPlugin()
                        If .IsInstalled() Then
                            Return True
                        End If
                    End With

                Case DataObjectV345.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.SSFC

                    With New bt.Library.UserAuth.CSsfcCard()
                        If .IsInstalled() Then
                            Return True
                        End If
                    End With

                Case DataObjectV345.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid

                    With New bt.Library.UserAuth.CMifarePidCardPlugin()
                        If .IsInstalled() Then
                            Return True
                        End If
                    End With

                Case DataObjectV345.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid

                    With New bt.Library.UserAuth.CLegicPidCardPlugin()
                        If .IsInstalled() Then
                            Return True
                        End If
                    End With

                Case Else
                    Return False

            End Select

            ' インストールされていなければ無効
            Return False
        End Function

        ''' <summary>
        ''' Applies the count rules to speed-dial entries. Utility.CAbbr.DataCount takes the update
        ''' count before the new count and has no index argument, unlike the track and user
        ''' DataCount calls. Mixing up the argument order would swap the import and export
        ''' decisions.
        ''' </summary>
        Private Shared Sub EnabledAbbrImport(ByVal objDeviceData As DataObjectV345.Device.CDeviceData, _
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
            ' As in the other count helpers, errors or edits only clear export; import depends
            ' solely on the new count.
            If Utility.CAbbr.IsError(objDeviceData.Address.AbbrCollection) Then
                blnExport = False
            End If

            If Utility.CAbbr.IsEdited(objDeviceData.Address.AbbrCollection) Then
                blnExport = False
            End If
        End Sub

        ''' <summary>
        ''' Turns on exactly one limit item, on the account or user node, and none elsewhere. The
        ''' returned parent state is therefore True only on those two nodes.
        ''' </summary>
        Private Shared Function SetLimitSettingEnabled(ByVal frmDeviceView As FDeviceView, _
                                                       ByVal objCurrentFunction As CGsMiOpPh10PluginTypes.FunctionTreeNodeType) As Boolean
            With frmDeviceView
                '「限度数変更」メニュー
                Select Case objCurrentFunction
                    Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AuthAccountType

                        '-------------------------------------------------------------
                        '   登録者
                        '-------------------------------------------------------------
                        .mnuSettingLimitTrack.Enabled = True
                        .mnuSettingLimitUser.Enabled = False

                    Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AuthUserType

                        '-------------------------------------------------------------
                        '   ユーザー
                        '-------------------------------------------------------------
                        .mnuSettingLimitTrack.Enabled = False
                        .mnuSettingLimitUser.Enabled = True

                    Case Else

                        .mnuSettingLimitTrack.Enabled = False
                        .mnuSettingLimitUser.Enabled = False

                End Select
                Return (.mnuSettingLimitTrack.Enabled Or _
                        .mnuSettingLimitUser.Enabled)
            End With

        End Function


        ''' <summary>
        ''' Uses the same node mapping as the limit-setting submenu: the track item for the account
        ''' node and the user item for the user node.
        ''' </summary>
        Private Shared Function SetCounterClearEnabled(ByVal frmDeviceView As FDeviceView, _
                                                       ByVal objCurrentFunction As CGsMiOpPh10PluginTypes.FunctionTreeNodeType) As Boolean
            With frmDeviceView
                'カウンタークリアメニュー
                ' サブメニューについては後段でEnabled設定する
                Select Case objCurrentFunction
                    Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AuthAccountType

                        '-------------------------------------------------------------
                        '   登録者
                        '-------------------------------------------------------------
                        .mnuClearCounterTrack.Enabled = True
                        .mnuClearCounterUser.Enabled = False

                    Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AuthUserType

                        '-------------------------------------------------------------
                        '   ユーザー
                        '-------------------------------------------------------------
                        .mnuClearCounterTrack.Enabled = False
                        .mnuClearCounterUser.Enabled = True

                    Case Else

                        .mnuClearCounterTrack.Enabled = False
                        .mnuClearCounterUser.Enabled = False

                End Select

                Return (.mnuClearCounterTrack.Enabled Or _
                        .mnuClearCounterUser.Enabled)
            End With

        End Function

        ''' <summary>
        ''' Builds blnAuth in stages, each of which can only clear it. Authentication data must be
        ''' free of edits and errors. If the box function is loaded, the address lists must be too,
        ''' and if the kernel function is loaded, the form's IsAdminModorErr must be False.
        ''' Middle-server authentication clears everything, and only AuthRootType shows the result.
        ''' </summary>
        Private Shared Function SetAuthSettingEnabled(ByVal frmDeviceView As FDeviceView, _
                                                      ByVal objCurrentFunction As CGsMiOpPh10PluginTypes.FunctionTreeNodeType, _
                                                      ByVal objDeviceData As DataObjectV345.Device.CDeviceData) As Boolean
            ' intTemp holds 0 or 1 between stages and is turned into a Boolean with <> 0 after
            ' each one.
            Dim intTemp As Integer
            With frmDeviceView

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

                Dim blnAuth As Boolean = (intTemp <> 0)

                ' A stage is skipped entirely when its function is not loaded. A device without
                ' the box function therefore ignores address-book edits and errors here.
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

                If frmDeviceView.TargetDeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.KernelFcl) Then
                    ' 管理機能を持っている場合
                    If (blnAuth = False) OrElse frmDeviceView.IsAdminModorErr() Then
                        intTemp = 0
                    Else
                        intTemp = 1
                    End If
                    blnAuth = (intTemp <> 0)
                End If

                Dim blnUserAuthAndTrack As Boolean

                ' Counter-division change needs everything blnAuth needs plus IsUserAuthAndTrack,
                ' so it is never True when blnAuth is False. Example: blnAuth True and
                ' IsUserAuthAndTrack False gives Mode Change on and Counter Division off on the
                ' root node.
                If (blnAuth = True) AndAlso _
                    Utility.CAuthSetting.IsUserAuthAndTrack(objDeviceData.Authentication.AuthSetting) Then
                    intTemp = 1
                Else
                    intTemp = 0
                End If

                blnUserAuthAndTrack = (intTemp <> 0)

                ' This override runs after all the stages, so middle-server authentication turns
                ' off both items whatever the edited and error states are.
                If objDeviceData.Authentication.AuthSetting.AuthMode.AuthType = "MiddleServer" Then
                    blnAuth = False
                    blnUserAuthAndTrack = False
                End If
                '「認証情報設定メニュー」メニュー
                Select Case objCurrentFunction
                    ' Only the authentication root uses the computed flags. On every other node,
                    ' including account and user, both items are off.
                    Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AuthRootType

                        '---------------------------------------------------------------
                        '   認証情報設定
                        '---------------------------------------------------------------
                        .mnuAuthModeChange.Enabled = blnAuth
                        .mnuAuthCounterDivisionChange.Enabled = blnUserAuthAndTrack

                    Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AuthAccountType

                        '-------------------------------------------------------------
                        '   登録者
                        '-------------------------------------------------------------
                        .mnuAuthModeChange.Enabled = False
                        .mnuAuthCounterDivisionChange.Enabled = False

                    Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AuthUserType

                        '-------------------------------------------------------------
                        '   ユーザー
                        '-------------------------------------------------------------
                        .mnuAuthModeChange.Enabled = False
                        .mnuAuthCounterDivisionChange.Enabled = False

                    Case Else

                        .mnuAuthModeChange.Enabled = False
                        .mnuAuthCounterDivisionChange.Enabled = False

                End Select

                ' Returns True when at least one of the two items is on, which can happen only on
                ' AuthRootType.
                If .mnuAuthModeChange.Enabled = False AndAlso _
                    .mnuAuthCounterDivisionChange.Enabled = False Then
                    Return False
                Else
                    Return True
                End If
            End With

        End Function

        ''' <summary>
        ''' Address Setting Clear is enabled on every address-book node, from the root down to
        ''' subject, body and prefix/suffix, with no check of the device data.
        ''' </summary>
        Private Shared Function SetAbbrSettingEnabled(ByVal frmDeviceView As FDeviceView, _
                                                      ByVal objCurrentFunction As CGsMiOpPh10PluginTypes.FunctionTreeNodeType) As Boolean
            With frmDeviceView

                Select Case objCurrentFunction

                    Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AddressRootType, _
                             CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType, _
                             CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AddressGroupType, _
                             CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AddressProgramType, _
                             CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AddressTitleType, _
                             CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AddressTextType, _
                             CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AddressPrefixSuffixType

                        '-------------------------------------------------------------
                        '   アドレス登録クリア
                        '-------------------------------------------------------------
                        .mnuAddressSettingClear.Enabled = True

                    Case Else
                        .mnuAddressSettingClear.Enabled = False

                End Select
                Return .mnuAddressSettingClear.Enabled
            End With

        End Function

        ''' <summary>
        ''' Starts from True and clears the flag for each edited or error state found in the address
        ''' lists, the authentication data, the scan prefix/suffix lists and the scan subject/body
        ''' settings, and again if the general or box function is not loaded. Every check can only
        ''' clear the flag, so their order is free and one failure is enough. The subject and body
        ''' edited checks take the permanent settings of both objDeviceData and objDeviceDataB02;
        ''' the error checks read objDeviceData alone.
        ''' </summary>
        Private Shared Sub EnabledFileAllExport(ByVal frmDeviceView As FDeviceView, _
                                               ByVal objDeviceData As DataObjectV345.Device.CDeviceData, _
                                               ByVal objDeviceDataB02 As DataObjectV345.Device.CDeviceData, _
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

            ' Server settings are checked here through Utility.CAuthServerSetting. The
            ' auth-setting and auth-restore helpers instead use CAuthSetting.IsEditedServerSetting
            ' and IsErrorServerSetting on the same object.
            If Utility.CAuthServerSetting.IsError(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) Then
                blnAll = False
            End If

            If Utility.CAuthServerSetting.IsEdited(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) Then
                blnAll = False
            End If

            If Utility.CAuthSetting.IsError(objDeviceData.Authentication.AuthSetting) Then
                blnAll = False
            End If

            If Utility.CAuthSetting.IsEdited(objDeviceData.Authentication.AuthSetting) Then
                blnAll = False
            End If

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

            If Utility.CSubjectContent.IsContentError(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList) Then
                ' サービスモードのスキャンから本文設定がエラー
                blnAll = False
            End If

            ' サービスモードのスキャンから本文設定が更新
            If Utility.CSubjectContent.IsContentEdited(objDeviceData.DeviceAdminSetting.PermanentSetting, _
                                                      objDeviceDataB02.DeviceAdminSetting.PermanentSetting) Then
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
            ' The device management info is read from the form, so the result also depends on
            ' which function groups the target device has loaded, not only on the data.
            Dim objDeviceMngInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
            objDeviceMngInfo = frmDeviceView.TargetDeviceManagementInfo

            If objDeviceMngInfo.IsLoadFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.GeneralFcl) = False OrElse _
              objDeviceMngInfo.IsLoadFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.UserBoxFcl) = False Then
                ' 一般機能がEnableでない（ボックス、コントロールパネル、スキャナー設定等の読込が不可）場合、
                ' またはボックス機能がEnableでない場合はExportを不可とする
                blnAll = False
            End If

            ' The ByRef result is always assigned, so callers do not need to initialise it.
            blnExport = blnAll

        End Sub

        ''' <summary>
        ''' Uses the same staged blnAuth rules as SetAuthSettingEnabled, without the
        ''' counter-division flag, and also requires the device to report an installed HDD. It
        ''' writes mnuAuthRestore.Enabled directly and returns the value written.
        ''' </summary>
        Private Shared Function SetAuthRestoreEnabled(ByVal frmDeviceView As FDeviceView, _
                                                      ByVal objCurrentFunction As CGsMiOpPh10PluginTypes.FunctionTreeNodeType, _
                                                      ByVal objDeviceData As DataObjectV345.Device.CDeviceData) As Boolean
            Dim intTemp As Integer
            With frmDeviceView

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

                Dim blnAuth As Boolean = (intTemp <> 0)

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

                If frmDeviceView.TargetDeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.KernelFcl) Then
                    ' 管理機能を持っている場合
                    If (blnAuth = False) OrElse frmDeviceView.IsAdminModorErr() Then
                        intTemp = 0
                    Else
                        intTemp = 1
                    End If
                    blnAuth = (intTemp <> 0)
                End If

                ' Middle-server authentication and a missing HDD are final overrides, and both can
                ' only clear the flag.
                If objDeviceData.Authentication.AuthSetting.AuthMode.AuthType = "MiddleServer" Then
                    blnAuth = False
                End If

                'HDDがない場合は認証限度再設定無効
                If objDeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = False Then
                    blnAuth = False
                End If

                '「認証限度再設定」メニュー
                Select Case objCurrentFunction
                    Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AuthRootType

                        '---------------------------------------------------------------
                        '   認証情報設定
                        '---------------------------------------------------------------
                        .mnuAuthRestore.Enabled = blnAuth
                    ' Unlike the auth-setting menu, restore is also offered on the account, user
                    ' and server nodes, each taking the same blnAuth value.
                    Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AuthAccountType     ' 認証情報設定 > 登録者
                        .mnuAuthRestore.Enabled = blnAuth
                    Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AuthUserType        ' 認証情報設定 > ユーザー
                        .mnuAuthRestore.Enabled = blnAuth
                    Case CGsMiOpPh10PluginTypes.FunctionTreeNodeType.AuthModeServerType  ' 認証情報設定 > 認証サーバー
                        .mnuAuthRestore.Enabled = blnAuth
                    ' Every other node, including the address-book and administrator nodes, leaves
                    ' restore off.
                    Case Else
                        .mnuAuthRestore.Enabled = False
                End Select
                ' SetFileMenuEnabled calls this only when local file management is off, and then
                ' writes the same property again based on this return value.
                Return .mnuAuthRestore.Enabled
            End With

        End Function

    End Class
End Namespace
