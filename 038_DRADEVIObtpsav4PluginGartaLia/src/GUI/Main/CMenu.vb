' Decides which menu items of the device view form are enabled, based on the selected tree node
' and the state of the loaded device data. SetMenuEnabled is the only public member: it turns on
' the two top-level menus, then runs a file-menu pass and an edit-menu pass. Each pass fans out to
' private helpers that write Enabled on items and report whether their group has any item on.
' Decisions combine the node type, counts and edited or error flags from helpers such as CUser,
' CTrack and CAbbr, and which functions the target device has loaded. No state is kept outside the
' form's menu items.
Imports bt = DRADEVIO.bt
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Utility

Namespace GUI.Main


    ''' <summary>
    ''' メニュー操作に関わるクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CMenu


#Region "public function"

        ''' <summary>
        ''' メニューの使用/不使用の設定を行う
        ''' </summary>
        ''' <param name="frmDeviceView ">コントロール設定を行うフォーム</param>
        ''' <param name="objCurrentFunction">現在選択されているノードイベント</param>
        ''' <param name="objDeviceData">機器データオブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetMenuEnabled(ByVal frmDeviceView As FDeviceView, _
                                       ByVal objCurrentFunction As CGartaLiaTypes.FunctionTreeNodeType, _
                                       ByVal objDeviceData As bt.psa.v4.DataObjectV42.Device.CDeviceData, _
                                       ByVal objDeviceDataB02 As bt.psa.v4.DataObjectV42.Device.CDeviceData) As Boolean

            ' Both top-level menus are switched on here whatever the node or data. Only their
            ' sub-items are gated by the passes below, so a parent menu can stay enabled while
            ' every child is disabled.
            With frmDeviceView
                .mnuFile.Enabled = True
                .mnuEdit.Enabled = True

            End With
            'VSTF B#27284 このメソッド内でのメニューバーの制御はメニューバー毎に他のメソッドに分離しました。
            Call SetFileMenuEnabled(frmDeviceView, objCurrentFunction, objDeviceData, objDeviceDataB02)
            ' The second device data object goes only to the file pass, which passes it down to
            ' the all-data export check. The Boolean results of both passes are not used by this
            ' method.
            Call SetEditMenuEnabled(frmDeviceView, objCurrentFunction, objDeviceData)

        End Function
        ''' <summary>
        ''' ファイルメニューの設定を行う
        ''' </summary>
        ''' <param name="frmDeviceView ">コントロール設定を行うフォーム</param>
        ''' <param name="objCurrentFunction">現在選択されているノードイベント</param>
        ''' <param name="objDeviceData">機器データオブジェクト</param>
        ''' <param name="objDeviceDataB02">機器データオブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function SetFileMenuEnabled(ByVal frmDeviceView As FDeviceView, _
        ByVal objCurrentFunction As CGartaLiaTypes.FunctionTreeNodeType, _
        ByVal objDeviceData As bt.psa.v4.DataObjectV42.Device.CDeviceData, _
        ByVal objDeviceDataB02 As bt.psa.v4.DataObjectV42.Device.CDeviceData) As Boolean

            ' These are filled by reference in SetImportExportMenuEnabled and become the enabled
            ' state of the Import and Export parent items. They start False until that call
            ' assigns them.
            Dim blnImportEnabled As Boolean
            Dim blnExportEnabled As Boolean

            ' This must run before the With block, because it sets every import and export
            ' sub-item and derives the two parent flags from them.
            Call SetImportExportMenuEnabled(frmDeviceView, objCurrentFunction, objDeviceData, objDeviceDataB02, blnImportEnabled, blnExportEnabled)

            With frmDeviceView
                ' Load-from-device and Close are always available, whatever the node or the data
                ' state.
                .mnuLoadFromDevice.Enabled = True
                .mnuFileImport.Enabled = blnImportEnabled
                .mnuFileExport.Enabled = blnExportEnabled
                .mnuFileClose.Enabled = True
                '認証用リストア
                'VSTF B#19028 A02にて実装
                If frmDeviceView.TargetDeviceManagementInfo.IsLocalFileManagement() = False AndAlso SetAuthRestoreEnabled(frmDeviceView, objCurrentFunction, objDeviceData) = True Then
                    ' Reached only when the device is not managed as a local file and
                    ' SetAuthRestoreEnabled returns True. AndAlso keeps that helper from running
                    ' at all in the local-file case. The helper has already written mnuAuthRestore
                    ' itself, so this line writes the same value again.
                    .mnuAuthRestore.Enabled = True
                Else
                    ' Local-file management, or any pending edit, error, MiddleServer mode or
                    ' unsupported node reported by SetAuthRestoreEnabled, ends here with restore
                    ' off.
                    .mnuAuthRestore.Enabled = False
                End If
            End With
            ' The file group counts as enabled if any of these five items is on. mnuWriteToDevice
            ' is read here, although no method of this class assigns it.
            Return frmDeviceView.mnuLoadFromDevice.Enabled _
            Or frmDeviceView.mnuWriteToDevice.Enabled _
            Or frmDeviceView.mnuFileImport.Enabled _
            Or frmDeviceView.mnuFileExport.Enabled _
            Or frmDeviceView.mnuFileClose.Enabled
        End Function
        ''' <summary>
        ''' 編集メニューの設定を行う
        ''' </summary>
        ''' <param name="frmDeviceView ">コントロール設定を行うフォーム</param>
        ''' <param name="objCurrentFunction">現在選択されているノードイベント</param>
        ''' <param name="objDeviceData">機器データオブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function SetEditMenuEnabled(ByVal frmDeviceView As FDeviceView, _
                                            ByVal objCurrentFunction As CGartaLiaTypes.FunctionTreeNodeType, _
                                            ByVal objDeviceData As bt.psa.v4.DataObjectV42.Device.CDeviceData) As Boolean

            ' The cases group node types by the editing they allow. Auth and address list nodes
            ' start from SetButtonsEnabled and then switch off the items that do not apply. Root,
            ' admin and device nodes, and every unlisted type, switch off all eight edit items.
            With frmDeviceView
                Select Case objCurrentFunction

                    'ユーザアカウント(J01A)、ユーザアカウント(J01B)
                    Case CGartaLiaTypes.FunctionTreeNodeType.AuthAccountType
                        ' SetButtonsEnabled runs first, so the two overrides after it are the
                        ' final state for this node, whatever that call set.
                        frmDeviceView.SetButtonsEnabled()
                        '検索
                        frmDeviceView.mnuEditSearch.Enabled = False
                        '一括設定
                        frmDeviceView.mnuEditSetDefault.Enabled = False

                    ' The user node gets the same restrictions as the account node: search and
                    ' set-default are off, and the remaining items keep what SetButtonsEnabled
                    ' gave them.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AuthUserType
                        frmDeviceView.SetButtonsEnabled()
                        '検索
                        frmDeviceView.mnuEditSearch.Enabled = False
                        '一括設定
                        frmDeviceView.mnuEditSetDefault.Enabled = False

                    ' For speed-dial, group and program lists, add, column settings and
                    ' set-default are off. Copy, paste, search, modify and remove keep their
                    ' SetButtonsEnabled state.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AddressSpeedDialType, _
                    CGartaLiaTypes.FunctionTreeNodeType.AddressGroupType, _
                    CGartaLiaTypes.FunctionTreeNodeType.AddressProgramType

                        frmDeviceView.SetButtonsEnabled()
                        '追加
                        frmDeviceView.mnuEditAdd.Enabled = False
                        '一覧項目
                        frmDeviceView.mnuListColumnSetting.Enabled = False
                        '一括設定
                        frmDeviceView.mnuEditSetDefault.Enabled = False

                    ' Title, text and page-name nodes also lose copy, paste and search.
                    ' Set-default is not forced off for them, unlike the prefix/suffix node below.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AddressTitleType, _
                    CGartaLiaTypes.FunctionTreeNodeType.AddressTextType, _
                    CGartaLiaTypes.FunctionTreeNodeType.AddressPageName

                        frmDeviceView.SetButtonsEnabled()
                        '追加
                        frmDeviceView.mnuEditAdd.Enabled = False
                        '一覧項目
                        frmDeviceView.mnuListColumnSetting.Enabled = False
                        'コピー貼り付け、検索
                        frmDeviceView.mnuEditCopy.Enabled = False
                        frmDeviceView.mnuEditPaste.Enabled = False
                        '検索
                        frmDeviceView.mnuEditSearch.Enabled = False

                    ' The prefix/suffix node is the strictest of the SetButtonsEnabled cases. It
                    ' turns off add, column settings, copy, paste, search and set-default, so only
                    ' modify and remove remain as SetButtonsEnabled left them.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AddressPrefixSuffixType

                        frmDeviceView.SetButtonsEnabled()
                        '追加
                        frmDeviceView.mnuEditAdd.Enabled = False
                        '一覧項目
                        frmDeviceView.mnuListColumnSetting.Enabled = False
                        'コピー貼り付け、検索
                        frmDeviceView.mnuEditCopy.Enabled = False
                        frmDeviceView.mnuEditPaste.Enabled = False
                        '検索
                        frmDeviceView.mnuEditSearch.Enabled = False
                        '一括設定
                        frmDeviceView.mnuEditSetDefault.Enabled = False

                    ' The auth-mode server node has the same restrictions as the title/text group;
                    ' set-default is not forced off here.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AuthModeServerType

                        frmDeviceView.SetButtonsEnabled()
                        '追加
                        frmDeviceView.mnuEditAdd.Enabled = False
                        '一覧項目
                        frmDeviceView.mnuListColumnSetting.Enabled = False
                        'コピー貼り付け、検索
                        frmDeviceView.mnuEditCopy.Enabled = False
                        frmDeviceView.mnuEditPaste.Enabled = False
                        '検索
                        frmDeviceView.mnuEditSearch.Enabled = False

                    ' ルート(I02A)、サーチャブル PDF(B97A)、ルート(J01A)、
                    ' ルート(J01B)、印刷(I02B)、サーチャブル PDF(B97B)
                    Case CGartaLiaTypes.FunctionTreeNodeType.AddressRootType, _
                           CGartaLiaTypes.FunctionTreeNodeType.BoxRootType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminOnLineSupportType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminScanType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminFaxRootType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminFaxMultiLineType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminSecurityRootType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminPowerManageRootType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminSleepSettingType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminWeeklySettingType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminOperatingDaySettingType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminNetworkRootType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminDnsType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminRawType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminIpFilterRootType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminIpFilterRejectionType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminNetWareType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminIppType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminFtpType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminSnmpType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminSmbType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminAppleTalkType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminBonjourType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminLdapType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminLdapServer1Type, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminLdapServer2Type, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminLdapServer3Type, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminLdapServer4Type, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminLdapServer5Type, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminEMailSmtpType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminEMailPopType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminTcpSocketType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminTimeCompensationType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminAll, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminNetworkFaxSettingType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminEmailSmtpSettingType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminReferenceGroupSettingType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminIpV6AddressSettingType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminIpSecSettingType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminWebDavServerSettingType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminWebDavSettingType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminWebServiceSettingType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminPrintServiceSettingType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminScanServiceSettingType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AdminBoxSettingType, _
                           CGartaLiaTypes.FunctionTreeNodeType.DeviceInOutputType, _
                           CGartaLiaTypes.FunctionTreeNodeType.AuthDeviceInfoType

                        '追加
                        frmDeviceView.mnuEditAdd.Enabled = False
                        '変更
                        frmDeviceView.mnuEditModify.Enabled = False
                        '削除
                        frmDeviceView.mnuEditRemove.Enabled = False
                        '一覧項目
                        frmDeviceView.mnuListColumnSetting.Enabled = False
                        'コピー貼り付け、検索
                        frmDeviceView.mnuEditCopy.Enabled = False
                        frmDeviceView.mnuEditPaste.Enabled = False
                        '検索
                        frmDeviceView.mnuEditSearch.Enabled = False
                        '一括設定
                        frmDeviceView.mnuEditSetDefault.Enabled = False

                    ' Unlisted node types get the same all-off treatment as the root and admin
                    ' list above. A newly added node type therefore has no editing until it is
                    ' given its own case.
                    Case Else

                        '追加
                        frmDeviceView.mnuEditAdd.Enabled = False
                        '変更
                        frmDeviceView.mnuEditModify.Enabled = False
                        '削除
                        frmDeviceView.mnuEditRemove.Enabled = False
                        '一覧項目
                        frmDeviceView.mnuListColumnSetting.Enabled = False
                        'コピー貼り付け、検索
                        frmDeviceView.mnuEditCopy.Enabled = False
                        frmDeviceView.mnuEditPaste.Enabled = False
                        '検索
                        frmDeviceView.mnuEditSearch.Enabled = False
                        '一括設定
                        frmDeviceView.mnuEditSetDefault.Enabled = False

                End Select

                ' These four helpers run for every node after the Select, and each writes its own
                ' sub-items. Their return values then switch the matching parent menu on or off.
                .mnuSettingLimit.Enabled = SetLimitSettingEnabled(frmDeviceView, objCurrentFunction)
                .mnuClearCounter.Enabled = SetCounterClearEnabled(frmDeviceView, objCurrentFunction)
                ' Only this helper needs the device data, because auth-mode changes depend on
                ' pending edits and errors across the authentication and address data.
                .mnuAuthSetting.Enabled = SetAuthSettingEnabled(frmDeviceView, objCurrentFunction, objDeviceData)
                .mnuAbbrSetting.Enabled = SetAbbrSettingEnabled(frmDeviceView, objCurrentFunction)

                ' The edit group counts as enabled if any of the eight edit items is on. The four
                ' parent items set just above are not counted.
                Return .mnuEditAdd.Enabled Or .mnuEditModify.Enabled Or .mnuEditRemove.Enabled _
                Or .mnuListColumnSetting.Enabled Or .mnuEditCopy.Enabled Or .mnuEditPaste.Enabled _
                Or .mnuEditSearch.Enabled Or .mnuEditSetDefault.Enabled
            End With
        End Function
        ''' <summary>
        ''' 読込/書込のメニューの使用/不使用の設定を行う
        ''' </summary>
        ''' <param name="frmDeviceView ">コントロール設定を行うフォーム</param>
        ''' <param name="objCurrentFunction">現在選択されているノードイベント</param>
        ''' <param name="objDeviceData">機器データオブジェクト</param>
        ''' <param name="blnImportEnabled">インポートするかどうかの判定値</param>
        ''' <param name="blnExportEnabled">エクスポートするかどうかの判定値</param>
        ''' <remarks></remarks>
        Private Shared Sub SetImportExportMenuEnabled(ByVal frmDeviceView As FDeviceView, _
        ByVal objCurrentFunction As CGartaLiaTypes.FunctionTreeNodeType, _
        ByVal objDeviceData As bt.psa.v4.DataObjectV42.Device.CDeviceData, _
        ByVal objDeviceDataB02 As bt.psa.v4.DataObjectV42.Device.CDeviceData, _
        ByRef blnImportEnabled As Boolean, ByRef blnExportEnabled As Boolean)

            ' Computed once for all cases. Every branch below copies it into mnuFileExportAll, so
            ' the all-data export does not depend on which node is selected.
            Dim blnExportEnabledTemp As Boolean = False

            EnabledFileAllExport(frmDeviceView, objDeviceData, objDeviceDataB02, blnExportEnabledTemp)

            ' These locals start False, and each case fills only the flags it needs. Any flag a
            ' case does not compute stays False.
            Dim blnTrackImportEnabled As Boolean
            Dim blnTrackExportEnabled As Boolean
            Dim blnUserImportEnabled As Boolean
            Dim blnUserExportEnabled As Boolean
            ' Only the user node can set this to True; every other branch leaves Rtua export off.
            Dim blnRtuaExportEnabled As Boolean
            Dim blnAbbrImportEnabled As Boolean
            Dim blnAbbrExportEnabled As Boolean

            With frmDeviceView
                ' Every branch writes every import and export sub-item. Because of that, no state
                ' left from a previously selected node can leak into the parent flags computed
                ' after the Select.
                Select Case objCurrentFunction

                    'ユーザアカウント(J01A)
                    Case CGartaLiaTypes.FunctionTreeNodeType.AuthAccountType

                        ' The third output here is EnabledTrackImport's LDAP flag, not a user
                        ' import result. It is stored in blnUserImportEnabled and drives the LDAP,
                        ' device and old-device-file imports for this node.
                        Call EnabledTrackImport(frmDeviceView, objDeviceData, blnTrackImportEnabled, blnTrackExportEnabled, blnUserImportEnabled)
                        .mnuFileImportFromFile.Enabled = blnTrackImportEnabled
                        .mnuFileImportFromICCardFile.Enabled = False
                        .mnuFileImportFromHidICCardFile.Enabled = False
                        .mnuFileImportFromICCardFileSerial.Enabled = False
                        .mnuFileImportFromLDAP.Enabled = blnUserImportEnabled
                        .mnuFileImportFromDevice.Enabled = blnUserImportEnabled
                        .mnuFileImportFromFileAll.Enabled = False
                        .mnuFileImportFromOldDeviceFile.Enabled = blnUserImportEnabled

                        .mnuFileImportRtua.Enabled = False

                        ' Track export depends on the track counts, errors and edits. The all-data
                        ' item uses the shared flag computed before the Select.
                        .mnuFileExportTrack.Enabled = blnTrackExportEnabled
                        .mnuFileExportRtua.Enabled = False
                        .mnuFileExportUser.Enabled = False
                        .mnuFileExportAddress.Enabled = False
                        .mnuFileExportAll.Enabled = blnExportEnabledTemp

                    Case CGartaLiaTypes.FunctionTreeNodeType.AuthUserType

                        ' Here the same local holds the user-data result, which also governs LDAP
                        ' import. In server authentication mode that result comes from the
                        ' authentication server list rather than from the user counts.
                        Call EnabledUserImport(objDeviceData, blnUserImportEnabled, blnUserExportEnabled)
                        .mnuFileImportFromFile.Enabled = blnUserImportEnabled
                        .mnuFileImportFromLDAP.Enabled = blnUserImportEnabled

                        ' The three card-import items use three different checks. This one
                        ' requires one of four card-kind flags. The serial item checks the card
                        ' data type and an installed plugin. The HID item requires an HID reader
                        ' setting.
                        .mnuFileImportFromICCardFile.Enabled = EnabledICCardFileImportForMifareOrTypeA(objDeviceData)

                        .mnuFileImportFromICCardFileSerial.Enabled = EnabledmnuFileImportFromICCardFile(objDeviceData, frmDeviceView)

                        .mnuFileImportFromHidICCardFile.Enabled = EnabledHidICCardFileImport(objDeviceData)


                        Dim blnCardOrBioFeatures As Boolean = False
                        Dim blnHasEntryUser As Boolean = False


                        ' Scans every user without stopping early. An empty collection leaves
                        ' blnHasEntryUser False, which keeps Rtua import off.
                        For Each objUserInfo As bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo In objDeviceData.Authentication.UserCollection
                            If objUserInfo.IsEntry Then
                                blnHasEntryUser = True
                            End If
                        Next

                        'Bug#18320 ユーザアカウント、登録があるかにて判定していない、
                        If EnabledICCardFileImport(objDeviceData) OrElse EnabledHidICCardFileImport(objDeviceData) OrElse EnabledBiometricFileImport(objDeviceData) Then
                            ' Set when at least one card or biometric import path exists. Example:
                            ' card authentication on, a non-HID reader and a positive
                            ' CUser.OKDataCount count make EnabledICCardFileImport True, even with
                            ' no biometric reader.
                            blnCardOrBioFeatures = True
                        End If
                        ' Rtua import needs at least one entered user and an IC card, HID card or
                        ' biometric import path, the same paths that are counted for export below.
                        .mnuFileImportRtua.Enabled = If(blnHasEntryUser = True AndAlso blnCardOrBioFeatures = True, True, False)
                        ' This condition matches the one that set blnCardOrBioFeatures. So Rtua
                        ' export equals the user export flag when card or biometric support
                        ' exists, and stays False otherwise. Example: user export True but no card
                        ' or biometric path gives Rtua export False.
                        If EnabledICCardFileImport(objDeviceData) Or EnabledHidICCardFileImport(objDeviceData) Or EnabledBiometricFileImport(objDeviceData) Then
                            blnRtuaExportEnabled = blnUserExportEnabled
                        End If
                        ' Device-to-device, all-file and old-device-file imports are not offered
                        ' on the user node.
                        .mnuFileImportFromDevice.Enabled = False
                        .mnuFileImportFromFileAll.Enabled = False
                        .mnuFileImportFromOldDeviceFile.Enabled = False
                        .mnuFileExportTrack.Enabled = False
                        .mnuFileExportRtua.Enabled = blnRtuaExportEnabled
                        .mnuFileExportUser.Enabled = blnUserExportEnabled
                        .mnuFileExportAddress.Enabled = False
                        .mnuFileExportAll.Enabled = blnExportEnabledTemp

                    ' ルート(I02A)の場合
                    Case CGartaLiaTypes.FunctionTreeNodeType.AddressRootType


                        ' On the address root only the all-file import is on. Every per-list
                        ' import and export item is off, leaving the shared all-data export.
                        .mnuFileImportFromFile.Enabled = False
                        .mnuFileImportFromICCardFile.Enabled = False
                        .mnuFileImportFromICCardFileSerial.Enabled = False
                        .mnuFileImportFromHidICCardFile.Enabled = False
                        .mnuFileImportFromLDAP.Enabled = False
                        .mnuFileImportFromDevice.Enabled = False
                        .mnuFileImportFromFileAll.Enabled = True
                        .mnuFileImportFromOldDeviceFile.Enabled = False

                        .mnuFileImportRtua.Enabled = False

                        .mnuFileExportTrack.Enabled = False
                        .mnuFileExportRtua.Enabled = False
                        .mnuFileExportUser.Enabled = False
                        .mnuFileExportAddress.Enabled = False
                        .mnuFileExportAll.Enabled = blnExportEnabledTemp

                    Case CGartaLiaTypes.FunctionTreeNodeType.AddressSpeedDialType

                        ' On the speed-dial node, file, LDAP, device and old-device-file imports
                        ' all follow one flag from EnabledAbbrImport. Address export follows its
                        ' export flag.
                        Call EnabledAbbrImport(objDeviceData, blnAbbrImportEnabled, blnAbbrExportEnabled)
                        .mnuFileImportFromFile.Enabled = blnAbbrImportEnabled
                        .mnuFileImportFromLDAP.Enabled = blnAbbrImportEnabled
                        .mnuFileImportFromICCardFile.Enabled = False
                        .mnuFileImportFromICCardFileSerial.Enabled = False
                        .mnuFileImportFromHidICCardFile.Enabled = False
                        .mnuFileImportFromDevice.Enabled = blnAbbrImportEnabled
                        ' All-file import stays on for the speed-dial node whatever the
                        ' abbreviation counts, as it does on the root, group and program nodes.
                        .mnuFileImportFromFileAll.Enabled = True
                        .mnuFileImportFromOldDeviceFile.Enabled = blnAbbrImportEnabled

                        .mnuFileImportRtua.Enabled = False

                        .mnuFileExportTrack.Enabled = False
                        .mnuFileExportRtua.Enabled = False
                        .mnuFileExportUser.Enabled = False
                        .mnuFileExportAddress.Enabled = blnAbbrExportEnabled
                        .mnuFileExportAll.Enabled = blnExportEnabledTemp

                    ' グループ(09A)の場合
                    Case CGartaLiaTypes.FunctionTreeNodeType.AddressGroupType

                        ' The group node offers only the all-file import and the shared all-data
                        ' export.
                        .mnuFileImportFromFile.Enabled = False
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
                        .mnuFileExportAll.Enabled = blnExportEnabledTemp

                    ' プログラム(I02C)
                    Case CGartaLiaTypes.FunctionTreeNodeType.AddressProgramType

                        ' The program node gets exactly the same menu state as the group node.
                        .mnuFileImportFromFile.Enabled = False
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
                        .mnuFileExportAll.Enabled = blnExportEnabledTemp

                    Case Else

                        ' Any other node, including the auth root and the admin nodes, offers no
                        ' import at all. Only the all-data export can remain on.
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
                        .mnuFileExportAll.Enabled = blnExportEnabledTemp

                End Select

                ' mnuFileImportFromFileAll and mnuFileExportAll count too, so the parent menus stay
                ' on where they are the only enabled items.
                blnImportEnabled = .mnuFileImportFromFile.Enabled Or .mnuFileImportFromLDAP.Enabled Or .mnuFileImportFromDevice.Enabled _
                Or .mnuFileImportFromICCardFile.Enabled OrElse .mnuFileImportFromICCardFileSerial.Enabled OrElse _
                .mnuFileImportFromHidICCardFile.Enabled OrElse .mnuFileImportFromOldDeviceFile.Enabled OrElse .mnuFileImportRtua.Enabled _
                OrElse .mnuFileImportFromFileAll.Enabled
                ' The Export parent is on if any of the five export items is on. Because
                ' mnuFileExportAll mirrors blnExportEnabledTemp in every branch, a True shared
                ' flag keeps Export enabled on every node.
                blnExportEnabled = .mnuFileExportTrack.Enabled Or .mnuFileExportUser.Enabled Or .mnuFileExportAddress.Enabled Or .mnuFileExportRtua.Enabled Or .mnuFileExportAll.Enabled

            End With
        End Sub
        ''' <summary>
        ''' トラック情報のインポート可/不可を判定する
        ''' </summary>
        ''' <param name="frmDeviceView"></param>
        ''' <param name="objDeviceData">機器データオブジェクト</param>
        ''' <param name="blnImport">インポートできるかどうかの判定値</param>
        ''' <param name="blnExport">エクスポートできるかどうかの判定値</param>
        ''' <param name="blnLDAPImport">LDAPからユーザー情報のインポートできるかどうかの判定値</param>
        ''' <remarks></remarks>
        Private Shared Sub EnabledTrackImport(ByVal frmDeviceView As FDeviceView, ByVal objDeviceData As bt.psa.v4.DataObjectV42.Device.CDeviceData, ByRef blnImport As Boolean, _
        ByRef blnExport As Boolean, ByRef blnLDAPImport As Boolean)

            ' These locals receive the counts from CTrack.DataCount. Only the import and export
            ' counts are read afterwards.
            Dim EntryCount As Integer
            Dim ImportCount As Integer
            Dim ExportCount As Integer
            Dim CheckedCount As Integer

            CTrack.DataCount(objDeviceData.Authentication, CheckedCount, ExportCount, ImportCount, EntryCount)
            ' Import needs a positive import count. Example: ImportCount 0 disables import and,
            ' through the last step, LDAP import as well.
            If ImportCount > 0 Then
                blnImport = True
            Else
                blnImport = False
            End If

            ' Export starts from its count. The error and edit checks below can only turn it off,
            ' never back on.
            If ExportCount > 0 Then
                blnExport = True
            Else
                blnExport = False
            End If

            'エラーデータが存在する場合、出力できないようにする
            If CTrack.IsError(objDeviceData.Authentication.TrackCollection) = True Then
                blnExport = False
            End If

            ' Unsaved track edits also block export. Example: ExportCount 4 with IsEdited True
            ' gives export False, while import is still decided by ImportCount alone.
            If CTrack.IsEdited(objDeviceData.Authentication.TrackCollection) = True Then
                blnExport = False
            End If

            ' LDAP import needs track import to be possible and the form not to be in password
            ' track mode. The form property is read only when import is True.
            If blnImport = True Then
                blnLDAPImport = Not (frmDeviceView.IsTrackTypePassword)
            Else
                blnLDAPImport = False
            End If

        End Sub
        ''' <summary>
        ''' ユーザー情報のインポート可/不可を判定する
        ''' </summary>
        ''' <param name="objDeviceData">機器データオブジェクト</param>
        ''' <param name="blnImport">インポートできるかどうかの判定値</param>
        ''' <param name="blnExport">エクスポートできるかどうかの判定値</param>
        ''' <remarks></remarks>
        Private Shared Sub EnabledUserImport(ByVal objDeviceData As bt.psa.v4.DataObjectV42.Device.CDeviceData, ByRef blnImport As Boolean, ByRef blnExport As Boolean)

            ' This follows the same count-then-veto pattern as EnabledTrackImport, using CUser on
            ' the user collection.
            Dim EntryCount As Integer
            Dim ImportCount As Integer
            Dim ExportCount As Integer
            Dim CheckedCount As Integer

            CUser.DataCount(objDeviceData.Authentication, CheckedCount, ExportCount, ImportCount, EntryCount)
            If ImportCount > 0 Then
                blnImport = True
            Else
                blnImport = False
            End If

            If ExportCount > 0 Then
                blnExport = True
            Else
                blnExport = False
            End If

            'エラーデータが存在する場合、出力できないようにする
            If CUser.IsError(objDeviceData.Authentication.UserCollection) = True Then
                blnExport = False
            End If

            If CUser.IsEdited(objDeviceData.Authentication.UserCollection) = True Then
                blnExport = False
            End If


            ' In server authentication mode the user counts no longer decide import. The flag is
            ' reset here and rebuilt from the authentication server list.
            If IsAuthTypeServer(objDeviceData) Then
                blnImport = False
                Dim bnoTrue As Boolean = False
                ' Import becomes True if some entered server is neither edited nor in error. Any
                ' server, entered or not, that is edited or in error ends the loop and forces
                ' import off. Example: an entered clean server followed by an unentered edited one
                ' gives False. An empty list leaves import False.
                For i As Integer = 0 To objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1
                    If objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(i).IsEntry Then
                        If objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(i).IsEdited OrElse _
                               objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(i).IsError Then
                            bnoTrue = True
                            Exit For
                        ElseIf (objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(i).IsEdited = False) _
                            AndAlso (objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(i).IsError = False) Then
                            ' The ElseIf condition is the exact complement of the If above, so
                            ' every entered server that is clean lands here.
                            blnImport = True
                        End If
                    Else
                        ' 継続的なエラーの状態の場合は、インポートボタンを無効にする
                        If objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(i).IsError OrElse _
                        objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(i).IsEdited Then
                            ' Unentered servers never enable import, but they can still block it
                            ' when they carry edits or errors.
                            bnoTrue = True
                            Exit For
                        End If
                    End If

                Next
                ' Applied after the loop, so a block found after an earlier clean server still
                ' wins.
                If bnoTrue = True Then
                    blnImport = False
                End If
            End If
        End Sub

        ''' <summary>
        ''' Reports whether authentication is in server mode. Only EnabledUserImport uses it, to
        ''' switch its import rule.
        ''' </summary>
        Private Shared Function IsAuthTypeServer(ByVal objDeviceData As bt.psa.v4.DataObjectV42.Device.CDeviceData) As Boolean

            ' The value is compared with this literal. Any other value, including the MiddleServer
            ' mode checked elsewhere, counts as not server mode.
            If objDeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
                Return True
            End If


            Return False
        End Function

        ''' <summary>
        ''' Used only for the Rtua decision on the user node. It returns False for an HID reader,
        ''' and otherwise True only when card authentication is on and CUser.OKDataCount reports a
        ''' positive count.
        ''' </summary>
        Private Shared Function EnabledICCardFileImport(ByVal objDeviceData As bt.psa.v4.DataObjectV42.Device.CDeviceData) As Boolean

            ' HIDの場合
            If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsHid = True Then
                Return False
            End If

            ' OKDataCount fills this by reference. A count of zero disables card import even when
            ' card authentication is on.
            Dim MaxEntryCount As Integer
            Call CUser.OKDataCount(objDeviceData.Authentication, MaxEntryCount)

            Dim blnICCardFileImportEnabled As Boolean
            If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCardAuth = True Then
                If MaxEntryCount > 0 Then

                    blnICCardFileImportEnabled = True

                Else

                    blnICCardFileImportEnabled = False

                End If
            Else
                blnICCardFileImportEnabled = False
            End If

            Return blnICCardFileImportEnabled

        End Function
        ''' <summary>
        ''' This is the reader-side complement: it needs IsHid or IsHidIClass. A device with
        ''' IsHidIClass True but IsHid False can pass both this check and EnabledICCardFileImport,
        ''' because the latter rejects only IsHid.
        ''' </summary>
        Private Shared Function EnabledHidICCardFileImport(ByVal objDeviceData As bt.psa.v4.DataObjectV42.Device.CDeviceData) As Boolean

            ' Non-HID以外の場合
            If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsHid = False AndAlso objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsHidIClass = False Then
                Return False
            End If

            Dim MaxEntryCount As Integer
            Call CUser.OKDataCount(objDeviceData.Authentication, MaxEntryCount)

            If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCardAuth = True Then
                If MaxEntryCount > 0 Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' BIO情報のインポート可能チェック処理
        ''' </summary>
        ''' <param name="objDeviceData">機器データオブジェクト</param>
        ''' <remarks></remarks>
        Private Shared Function EnabledBiometricFileImport(ByVal objDeviceData As bt.psa.v4.DataObjectV42.Device.CDeviceData) As Boolean

            ' Non-BIO機の場合
            If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsBiometric() = False Then
                Return False
            End If

            ' This point is reached only on a biometric device, so the result depends on whether
            ' CUser.OKDataCount reports a positive count.
            Dim MaxEntryCount As Integer
            Call CUser.OKDataCount(objDeviceData.Authentication, MaxEntryCount)

            If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsBiometric() = True Then
                Return If(MaxEntryCount > 0, True, False)
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' 機器からICカードからユーザー情報を読込可能チェック処理
        ''' </summary>
        ''' <param name="objDeviceData">機器データオブジェクト</param>
        ''' <returns>チェック結果（True：読込可、False：読込不可）</returns>
        ''' <remarks>[メニュー]ファイル/インポート/ICカードファイル [ツリー]ユーザー</remarks>
        Private Shared Function EnabledmnuFileImportFromICCardFile(ByVal objDeviceData As bt.psa.v4.DataObjectV42.Device.CDeviceData, ByVal frmDeviceView As FDeviceView) As Boolean

            ' The checks run cheapest first: card authentication, then the user count, then a
            ' plugin lookup for the card type.
            Dim countEntry As Integer

            ' Non-カード認証の場合
            If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCardAuth = False Then
                Return False
            End If

            'BugMantis#511 2011/09/08 追加
            Call CUser.OKDataCount(objDeviceData.Authentication, countEntry)

            ' ユーザー情報がない場合
            ' BugMantis#511 2011/09/08 修正
            If countEntry < 1 Then
                ' Zero or negative counts end here, before any plugin object is created.
                Return False
            End If

            Dim blnEnabled As Boolean
            ' Each card data type maps to its own plugin class, whose IsInstalled decides the
            ' result. Types not listed fall to Case Else and give False.
            Select Case objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType

                ' Mifareの場合
                Case psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    ' The plugin is created only to ask IsInstalled. The Finally block runs on
                    ' both the Return path and the fall-through path, but it only drops the local
                    ' reference; it does not dispose the object.
                    Dim objPlugin_Mifare As New bt.Library.UserAuth.CICCardPlugin
                    Try
                        If objPlugin_Mifare.IsInstalled Then
                            blnEnabled = True
                        Else
                            Return False
                        End If
                    Finally
                        objPlugin_Mifare = Nothing
                    End Try

                ' Felicaの場合
                Case psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    'BugMantis#511 2011/09/08 追加
                    If frmDeviceView.IsTypeAPluginMode Then
                        ' This type has no plugin object. The form's IsTypeAPluginMode alone
                        ' decides, and the method returns directly instead of going through
                        ' blnEnabled.
                        Return True
                    Else
                        Return False
                    End If

                ' HID（NON-HID以外）の場合
                Case psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HID
                    Dim objPlugin_Hid As New bt.Library.UserAuth.CHIDCardPlugin
                    Try
                        If objPlugin_Hid.IsInstalled Then
                            blnEnabled = True
                        Else
                            Return False
                        End If
                    Finally
                        objPlugin_Hid = Nothing
                    End Try

                ' FCFCampusCardの場合
                Case psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    Dim objPlugin As New bt.Library.UserAuth.CFcfCampusCardPlugin
                    Try
                        If objPlugin.IsInstalled Then
                            blnEnabled = True
                        Else
                            Return False
                        End If
                    Finally
                        objPlugin = Nothing
                    End Try

                ' FCFGenericCardの場合
                Case psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    Dim objPlugin As New bt.Library.UserAuth.CFcfGenericCardPlugin
                    Try
                        If objPlugin.IsInstalled Then
                            blnEnabled = True
                        Else
                            Return False
                        End If
                    Finally
                        objPlugin = Nothing
                    End Try

                ' S.S.F.C.の場合
                Case psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.SSFC
                    Dim objPlugin As New bt.Library.UserAuth.CSsfcCard
                    Try
                        If objPlugin.IsInstalled Then
                            blnEnabled = True
                        Else
                            Return False
                        End If
                    Finally
                        objPlugin = Nothing
                    End Try

                ' Felica（プライベート）の場合
                Case psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                    Dim objPlugin As New bt.Library.UserAuth.CFelicaPrivateCardPlugin
                    Try
                        If objPlugin.IsInstalled Then
                            blnEnabled = True
                        Else
                            Return False
                        End If
                    Finally
                        objPlugin = Nothing
                    End Try

                ' HID iClassの場合
                Case psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HIDiClass
                    Dim objPlugin As New bt.Library.UserAuth.CHIDiClassCardPlugin
                    Try
                        If objPlugin.IsInstalled Then
                            blnEnabled = True
                        Else
                            Return False
                        End If
                    Finally
                        objPlugin = Nothing
                    End Try

                ' PIDモードのMifareの場合
                Case psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                    Dim objPlugin As New bt.Library.UserAuth.CMifarePidCardPlugin
                    Try
                        ' The DirectCast makes the call bind to CPidCardSuper's IsInstalled. That
                        ' differs from calling it on the derived type only if the derived class
                        ' shadows the member.
                        If DirectCast(objPlugin, bt.Library.UserAuth.CPidCardSuper).IsInstalled Then
                            blnEnabled = True
                        Else
                            Return False
                        End If
                    Finally
                        objPlugin = Nothing
                    End Try

                ' PIDモードのLegicの場合
                Case psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                    Dim objPlugin As New bt.Library.UserAuth.CLegicPidCardPlugin
                    Try
                        If DirectCast(objPlugin, bt.Library.UserAuth.CPidCardSuper).IsInstalled Then
                            blnEnabled = True
                        Else
                            Return False
                        End If
                    Finally
                        objPlugin = Nothing
                    End Try

                Case Else
                    Return False
            End Select

            ' Every case that reaches this line has set blnEnabled to True; every negative outcome
            ' has already returned False.
            Return blnEnabled

        End Function

        ''' <summary>
        ''' This is the abbreviation counterpart of EnabledTrackImport, without the LDAP output.
        ''' Import follows the import count. Export follows the export count and is cleared by any
        ''' error or edit in the abbreviation collection.
        ''' </summary>
        Private Shared Sub EnabledAbbrImport(ByVal objDeviceData As bt.psa.v4.DataObjectV42.Device.CDeviceData, ByRef blnImport As Boolean, ByRef blnExport As Boolean)

            Dim EntryCount As Integer
            Dim ImportCount As Integer
            Dim ExportCount As Integer

            ' This DataCount takes the collection itself and fills three counts; there is no
            ' checked count.
            CAbbr.DataCount(objDeviceData.Address.AbbrCollection, ExportCount, ImportCount, EntryCount)
            If ImportCount > 0 Then
                blnImport = True
            Else
                blnImport = False
            End If

            If ExportCount > 0 Then
                blnExport = True
            Else
                blnExport = False
            End If

            'エラーデータが存在する場合、出力できないようにする
            If CAbbr.IsError(objDeviceData.Address.AbbrCollection) = True Then
                blnExport = False
            End If

            If CAbbr.IsEdited(objDeviceData.Address.AbbrCollection) = True Then
                blnExport = False
            End If

        End Sub

        ''' <summary>
        ''' 制限設定の可/不可を判定する
        ''' </summary>
        ''' <param name="frmDeviceView ">コントロール設定を行うフォーム</param>
        ''' <param name="objCurrentFunction">対象機能識別</param>
        ''' <returns>制限設定が可能かどうかの判定値</returns>
        ''' <remarks></remarks>
        Private Shared Function SetLimitSettingEnabled(ByVal frmDeviceView As FDeviceView, ByVal objCurrentFunction As CGartaLiaTypes.FunctionTreeNodeType) As Boolean

            ' The track limit applies only on the account node and the user limit only on the user
            ' node. The parent is enabled when either is on.
            With frmDeviceView
                Select Case objCurrentFunction

                    Case CGartaLiaTypes.FunctionTreeNodeType.AuthAccountType
                        .mnuSettingLimitTrack.Enabled = True
                        .mnuSettingLimitUser.Enabled = False

                    Case CGartaLiaTypes.FunctionTreeNodeType.AuthUserType
                        .mnuSettingLimitTrack.Enabled = False
                        .mnuSettingLimitUser.Enabled = True

                    Case Else
                        .mnuSettingLimitTrack.Enabled = False
                        .mnuSettingLimitUser.Enabled = False

                End Select
                Return .mnuSettingLimitTrack.Enabled Or .mnuSettingLimitUser.Enabled
            End With

        End Function

        ''' <summary>
        ''' カウンタークリアの可/不可を判定する
        ''' </summary>
        ''' <param name="frmDeviceView ">コントロール設定を行うフォーム</param>
        ''' <param name="objCurrentFunction">対象機能識別</param>
        ''' <returns>制限設定が可能かどうかの判定値</returns>
        ''' <remarks></remarks>
        Private Shared Function SetCounterClearEnabled(ByVal frmDeviceView As FDeviceView, ByVal objCurrentFunction As CGartaLiaTypes.FunctionTreeNodeType) As Boolean

            ' Same node split as the limit menu: track counters can be cleared on the account node
            ' and user counters on the user node, nowhere else.
            With frmDeviceView
                Select Case objCurrentFunction

                    Case CGartaLiaTypes.FunctionTreeNodeType.AuthAccountType
                        .mnuClearCounterTrack.Enabled = True
                        .mnuClearCounterUser.Enabled = False

                    Case CGartaLiaTypes.FunctionTreeNodeType.AuthUserType
                        .mnuClearCounterTrack.Enabled = False
                        .mnuClearCounterUser.Enabled = True

                    Case Else
                        .mnuClearCounterTrack.Enabled = False
                        .mnuClearCounterUser.Enabled = False

                End Select


                Return .mnuClearCounterTrack.Enabled Or .mnuClearCounterUser.Enabled
            End With
        End Function

        ''' <summary>
        ''' 認証方式での参加者制限設定の可/不可を判定する
        ''' </summary>
        ''' <param name="frmDeviceView ">コントロール設定を行うフォーム</param>
        ''' <param name="objCurrentFunction">対象機能識別</param>
        ''' <param name="objDeviceData">機器データオブジェクト</param>
        ''' <returns>カウンター区分変更が可能かどうかの判定値</returns>
        ''' <remarks></remarks>
        Private Shared Function SetAuthSettingEnabled(ByVal frmDeviceView As FDeviceView, ByVal objCurrentFunction As CGartaLiaTypes.FunctionTreeNodeType, ByVal objDeviceData As bt.psa.v4.DataObjectV42.Device.CDeviceData) As Boolean
            ' blnEnabled collects whether the auth mode may change. blnEnabledCounterModeChange
            ' adds a further requirement on top of it.
            Dim blnEnabled As Boolean
            Dim blnEnabledCounterModeChange As Boolean

            ' Any unsaved edit or error in the authentication settings, tracks, users or server
            ' settings blocks the change.
            If CAuthSetting.IsEdited(objDeviceData.Authentication.AuthSetting) OrElse _
                CAuthSetting.IsError(objDeviceData.Authentication.AuthSetting) OrElse _
                CTrack.IsEdited(objDeviceData.Authentication.TrackCollection) OrElse _
                CTrack.IsError(objDeviceData.Authentication.TrackCollection) OrElse _
                CUser.IsEdited(objDeviceData.Authentication.UserCollection) OrElse _
                CUser.IsError(objDeviceData.Authentication.UserCollection) OrElse _
                CAuthSetting.IsEditedServerSetting(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) OrElse _
                CAuthSetting.IsErrorServerSetting(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) Then
                blnEnabled = False
            Else
                blnEnabled = True
            End If

            ' When the Scan function is loaded, the address data must also be clean. Because the
            ' condition starts with blnEnabled = False, this step can keep or clear the flag but
            ' never turn False back into True.
            If frmDeviceView.TargetDeviceManagementInfo.IsLoadFunction(bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Scan) Then
                If blnEnabled = False OrElse CAbbr.IsError(objDeviceData.Address.AbbrCollection) OrElse CAbbr.IsEdited(objDeviceData.Address.AbbrCollection) OrElse _
                        CGroupAbbr.IsError(objDeviceData.Address.GroupAbbrCollection) OrElse CGroupAbbr.IsEdited(objDeviceData.Address.GroupAbbrCollection) OrElse _
                            CProgramKey.IsEdited(objDeviceData.Address.ProgramKeyCollection) OrElse CProgramKey.IsError(objDeviceData.Address.ProgramKeyCollection) Then
                    blnEnabled = False
                Else
                    blnEnabled = True
                End If
            End If

            ' When Admin is loaded, the form's IsAdminModorErr flag can also block. Example: clean
            ' data, Scan and Admin loaded, and IsAdminModorErr True give False.
            If frmDeviceView.TargetDeviceManagementInfo.IsLoadFunction(bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Admin) Then
                If blnEnabled = False OrElse frmDeviceView.IsAdminModorErr Then
                    blnEnabled = False
                Else
                    blnEnabled = True
                End If
            End If

            'VSTF B#21787 ここは、現在の状態を見、変更する項目はないと判断し、
            If blnEnabled AndAlso
               CAuthSetting.IsUserAuthAndTrack(objDeviceData.Authentication.AuthSetting) Then
                ' Counter division change requires the mode change to be allowed and
                ' IsUserAuthAndTrack to hold for the current settings.
                blnEnabledCounterModeChange = True
            Else
                blnEnabledCounterModeChange = False
            End If

            'VSTF B#29102 B03の方式なし、カウンタ区分変更なし
            If objDeviceData.Authentication.AuthSetting.AuthMode.AuthType = "MiddleServer" Then
                ' MiddleServer mode turns off both items after all other checks, so it overrides
                ' an otherwise clean state.
                blnEnabled = False
                blnEnabledCounterModeChange = False
            End If

            With frmDeviceView
                Select Case objCurrentFunction

                    ' Only the auth root node shows these results. The account node, the user node
                    ' and every other node force both items off.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AuthRootType
                        .mnuAuthModeChange.Enabled = blnEnabled
                        .mnuAuthCounterDivisionChange.Enabled = blnEnabledCounterModeChange

                    Case CGartaLiaTypes.FunctionTreeNodeType.AuthAccountType
                        .mnuAuthModeChange.Enabled = False
                        .mnuAuthCounterDivisionChange.Enabled = False

                    Case CGartaLiaTypes.FunctionTreeNodeType.AuthUserType
                        .mnuAuthModeChange.Enabled = False
                        .mnuAuthCounterDivisionChange.Enabled = False

                    Case Else
                        .mnuAuthModeChange.Enabled = False
                        .mnuAuthCounterDivisionChange.Enabled = False

                End Select

                ' Returns True if either item ended up enabled. The caller uses this result for
                ' the parent auth-setting menu.
                If .mnuAuthModeChange.Enabled = True OrElse .mnuAuthCounterDivisionChange.Enabled = True Then
                    Return True
                Else
                    Return False
                End If
            End With
        End Function

        ''' <summary>
        ''' アドレスブック設定項目をクリアするメニューの利用可/不可を判定する
        ''' </summary>
        ''' <param name="frmDeviceView ">コントロール設定を行うフォーム</param>
        ''' <param name="objCurrentFunction">対象機能識別</param>
        ''' <returns>メニューが利用可能かどうかの判定値</returns>
        ''' <remarks>2014/04/28 MasterBもトップPCとアドレス帳ルートの機能追加再工 </remarks>
        Private Shared Function SetAbbrSettingEnabled(ByVal frmDeviceView As FDeviceView, ByVal objCurrentFunction As CGartaLiaTypes.FunctionTreeNodeType) As Boolean

            With frmDeviceView
                ' All eight address node types enable the clear item, including the page-name,
                ' title, text and prefix/suffix nodes that have no import items. Every other node
                ' disables it.
                Select Case objCurrentFunction
                    'アドレス帳ルート(I02A)
                    Case CGartaLiaTypes.FunctionTreeNodeType.AddressRootType, _
                       CGartaLiaTypes.FunctionTreeNodeType.AddressSpeedDialType, _
                       CGartaLiaTypes.FunctionTreeNodeType.AddressGroupType, _
                       CGartaLiaTypes.FunctionTreeNodeType.AddressProgramType, _
                       CGartaLiaTypes.FunctionTreeNodeType.AddressPageName, _
                       CGartaLiaTypes.FunctionTreeNodeType.AddressTitleType, _
                       CGartaLiaTypes.FunctionTreeNodeType.AddressTextType, _
                       CGartaLiaTypes.FunctionTreeNodeType.AddressPrefixSuffixType
                        .mnuAddressSettingClear.Enabled = True
                    Case Else
                        .mnuAddressSettingClear.Enabled = False

                End Select
                Return .mnuAddressSettingClear.Enabled
            End With
        End Function

        ''' <summary>
        ''' ファイルエクスポート可/不可を判定する
        ''' </summary>
        ''' <param name="objDeviceData">機器データオブジェクト</param>
        ''' <param name="blnExport">エクスポートできるかどうかの判定値</param>
        ''' <remarks></remarks>
        Private Shared Sub EnabledFileAllExport(ByVal frmDeviceView As FDeviceView, ByVal objDeviceData As bt.psa.v4.DataObjectV42.Device.CDeviceData, _
            ByVal objDeviceDataB02 As bt.psa.v4.DataObjectV42.Device.CDeviceData, ByRef blnExport As Boolean)

            '初期設定
            Dim blnExportEnabledTemp As Boolean = True

            ' The flag starts True and each check can only clear it, so the order of the checks
            ' does not change the result. One error or edit anywhere in the listed data is enough
            ' to disable the all-data export.
            If CAbbr.IsError(objDeviceData.Address.AbbrCollection) = True Then
                blnExportEnabledTemp = False
            End If

            If CAbbr.IsEdited(objDeviceData.Address.AbbrCollection) = True Then
                blnExportEnabledTemp = False
            End If

            If CGroupAbbr.IsError(objDeviceData.Address.GroupAbbrCollection) = True Then
                blnExportEnabledTemp = False
            End If

            If CGroupAbbr.IsEdited(objDeviceData.Address.GroupAbbrCollection) = True Then
                blnExportEnabledTemp = False
            End If

            If CProgramKey.IsError(objDeviceData.Address.ProgramKeyCollection) = True Then
                blnExportEnabledTemp = False
            End If

            If CProgramKey.IsEdited(objDeviceData.Address.ProgramKeyCollection) = True Then
                blnExportEnabledTemp = False
            End If

            If CTrack.IsError(objDeviceData.Authentication.TrackCollection) = True Then
                blnExportEnabledTemp = False
            End If

            If CTrack.IsEdited(objDeviceData.Authentication.TrackCollection) = True Then
                blnExportEnabledTemp = False
            End If

            If CUser.IsError(objDeviceData.Authentication.UserCollection) = True Then
                blnExportEnabledTemp = False
            End If

            If CUser.IsEdited(objDeviceData.Authentication.UserCollection) = True Then
                blnExportEnabledTemp = False
            End If

            If CAuthServerSetting.IsError(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) = True Then
                blnExportEnabledTemp = False
            End If

            If CAuthServerSetting.IsEdited(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) = True Then
                blnExportEnabledTemp = False
            End If

            If CAuthSetting.IsError(objDeviceData.Authentication.AuthSetting) = True Then
                blnExportEnabledTemp = False
            End If

            If CAuthSetting.IsEdited(objDeviceData.Authentication.AuthSetting) = True Then
                blnExportEnabledTemp = False
            End If

            ' Prefix and suffix lists are checked separately, each for errors and for edits.
            If CPrefixSuffix.IsPrefixError(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList) = True Then
                blnExportEnabledTemp = False
            End If

            If CPrefixSuffix.IsPrefixEdited(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList) = True Then
                blnExportEnabledTemp = False
            End If

            If CPrefixSuffix.IsSuffixError(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList) = True Then
                blnExportEnabledTemp = False
            End If

            If CPrefixSuffix.IsSuffixEdited(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList) = True Then
                blnExportEnabledTemp = False
            End If

            If bt.psa.v4.Plugin.GartaLia.Utility.CSubjectContent.IsContentError(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList) = True Then
                blnExportEnabledTemp = False
            End If

            ' Content and subject edits are found by comparing the permanent settings of the two
            ' device data objects; this is the only place the second object is read. Errors, by
            ' contrast, are checked on the main object's lists alone.
            If bt.psa.v4.Plugin.GartaLia.Utility.CSubjectContent.IsContentEdited(objDeviceData.DeviceAdminSetting.PermanentSetting, objDeviceDataB02.DeviceAdminSetting.PermanentSetting) = True Then
                blnExportEnabledTemp = False
            End If

            If bt.psa.v4.Plugin.GartaLia.Utility.CSubjectContent.IsSubjectError(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList) = True Then
                blnExportEnabledTemp = False
            End If

            If bt.psa.v4.Plugin.GartaLia.Utility.CSubjectContent.IsSubjectEdited(objDeviceData.DeviceAdminSetting.PermanentSetting, objDeviceDataB02.DeviceAdminSetting.PermanentSetting) = True Then
                blnExportEnabledTemp = False
            End If

            With frmDeviceView.TargetDeviceManagementInfo
                ' Even clean data cannot be exported as a whole unless both the User and Scan
                ' functions are loaded on the target device.
                If .IsLoadFunction(bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.User) = False OrElse .IsLoadFunction(bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Scan) = False Then
                    blnExportEnabledTemp = False
                End If
            End With

            ' Written once at the end, so the ByRef argument is always assigned.
            blnExport = blnExportEnabledTemp
        End Sub
        ''' <summary>
        ''' Uses the same gating as SetAuthSettingEnabled: clean auth data, clean address data when
        ''' Scan is loaded, no admin-mode error when Admin is loaded, and not MiddleServer. It has
        ''' no counter-mode part and applies on more nodes.
        ''' </summary>
        Private Shared Function SetAuthRestoreEnabled(ByVal frmDeviceView As FDeviceView, ByVal objCurrentFunction As CGartaLiaTypes.FunctionTreeNodeType, ByVal objDeviceData As bt.psa.v4.DataObjectV42.Device.CDeviceData) As Boolean

            Dim blnEnabled As Boolean

            If CAuthSetting.IsEdited(objDeviceData.Authentication.AuthSetting) OrElse _
                CAuthSetting.IsError(objDeviceData.Authentication.AuthSetting) OrElse _
                CTrack.IsEdited(objDeviceData.Authentication.TrackCollection) OrElse _
                CTrack.IsError(objDeviceData.Authentication.TrackCollection) OrElse _
                CUser.IsEdited(objDeviceData.Authentication.UserCollection) OrElse _
                CUser.IsError(objDeviceData.Authentication.UserCollection) OrElse _
                CAuthSetting.IsEditedServerSetting(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) OrElse _
                CAuthSetting.IsErrorServerSetting(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) Then
                blnEnabled = False
            Else
                blnEnabled = True
            End If

            If frmDeviceView.TargetDeviceManagementInfo.IsLoadFunction(bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Scan) Then
                If blnEnabled = False OrElse CAbbr.IsError(objDeviceData.Address.AbbrCollection) OrElse CAbbr.IsEdited(objDeviceData.Address.AbbrCollection) OrElse _
                    CGroupAbbr.IsError(objDeviceData.Address.GroupAbbrCollection) OrElse CGroupAbbr.IsEdited(objDeviceData.Address.GroupAbbrCollection) OrElse _
                    CProgramKey.IsEdited(objDeviceData.Address.ProgramKeyCollection) OrElse CProgramKey.IsError(objDeviceData.Address.ProgramKeyCollection) Then
                    blnEnabled = False
                Else
                    blnEnabled = True
                End If
            End If

            If frmDeviceView.TargetDeviceManagementInfo.IsLoadFunction(bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Admin) Then
                If blnEnabled = False OrElse frmDeviceView.IsAdminModorErr Then
                    blnEnabled = False
                Else
                    blnEnabled = True
                End If
            End If

            'VSTF B#29102 B03の方式なし、リストア機能無効
            If objDeviceData.Authentication.AuthSetting.AuthMode.AuthType = "MiddleServer" Then
                ' MiddleServer mode disables restore after all other checks.
                blnEnabled = False
            End If

            With frmDeviceView
                Select Case objCurrentFunction
                    ' Restore is offered on the auth root, account, user and auth-mode server
                    ' nodes; every other node turns it off. SetFileMenuEnabled then writes the
                    ' item again with the same outcome.
                    Case CGartaLiaTypes.FunctionTreeNodeType.AuthRootType
                        .mnuAuthRestore.Enabled = blnEnabled

                    Case CGartaLiaTypes.FunctionTreeNodeType.AuthAccountType
                        .mnuAuthRestore.Enabled = blnEnabled

                    Case CGartaLiaTypes.FunctionTreeNodeType.AuthUserType
                        .mnuAuthRestore.Enabled = blnEnabled

                    Case CGartaLiaTypes.FunctionTreeNodeType.AuthModeServerType
                        .mnuAuthRestore.Enabled = blnEnabled

                    Case Else
                        .mnuAuthRestore.Enabled = False

                End Select

                Return .mnuAuthRestore.Enabled
            End With
        End Function

        ''' <summary>
        ''' Used for the IC card file import item on the user node. HID readers are rejected first.
        ''' At least one of the four card-kind flags on the device or its card auth settings must
        ''' then be set, followed by card authentication and a positive CUser.OKDataCount count.
        ''' Example: one flag True, card authentication on and a count of 1 give True; a count of 0
        ''' gives False.
        ''' </summary>
        Private Shared Function EnabledICCardFileImportForMifareOrTypeA(ByVal objDeviceData As bt.psa.v4.DataObjectV42.Device.CDeviceData) As Boolean

            ' HIDの場合
            If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsHid = True Then
                Return False
            End If

            If (objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsMifare = False AndAlso objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsFelica = False _
            AndAlso objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.IsMifare2 = False AndAlso objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.IsFelica2 = False) Then
                Return False
            End If

            Dim MaxEntryCount As Integer
            Call CUser.OKDataCount(objDeviceData.Authentication, MaxEntryCount)

            If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCardAuth = True Then
                If MaxEntryCount > 0 Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If

        End Function


#End Region

    End Class

End Namespace
