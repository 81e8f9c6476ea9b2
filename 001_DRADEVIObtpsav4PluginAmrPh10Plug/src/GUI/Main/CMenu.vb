' Works out which items of the device view form's File and Edit menus are enabled, from the
' function tree node the user has selected and the edited and error state of the loaded device
' data. SetMenuEnabled is the only public entry: it switches on the top-level File and Edit menus,
' then sets the File menu (import, export, auth restore) and after that the Edit menu and its
' sub-menus. A parent item such as Import or Export is enabled exactly when at least one of its
' child items came out enabled, so the children are settled first. Helpers read counts and
' IsEdited or IsError flags through CTrack, CUser, CAbbr and similar classes. No state is kept
' between calls apart from the menu items on the form passed in.
Option Strict On

Imports DRADEVIO.bt.Library.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Utility

Namespace GUI.Main
    ''' <summary>
    ''' Holds only Shared methods and no fields, so every call works only on the form and device
    ''' data it is given.
    ''' </summary>
    Public Class CMenu
        ''' <summary>
        ''' メニュー設定/解除
        ''' </summary>
        ''' <param name="frmDeviceView">フォーム</param>
        ''' <param name="objCurrentFunction">ファンクション種類</param>
        ''' <param name="objDeviceData">デバイスデータ</param>
        ''' <param name="objDeviceDataB02">デバイスデータB02（読込機能情報のバックアップ）</param>
        ''' <returns>なし</returns>
        Public Shared Function SetMenuEnabled(ByVal frmDeviceView As FDeviceView, ByVal objCurrentFunction As CAmrPh10PluginTypes.FunctionTreeNodeType, ByVal objDeviceData As DataObjectV41.Device.CDeviceData, ByVal objDeviceDataB02 As DataObjectV41.Device.CDeviceData) As Boolean
            ' The top-level menus are enabled before the sub-menus are worked out, so the File and
            ' Edit headers stay usable even when every item under them ends up disabled.
            With frmDeviceView
                .mnuFile.Enabled = True         'ファイル選択可
                .mnuEdit.Enabled = True         '編集選択可
            End With

            'ファイルメニューの設定／解除
            SetFileMenuEnabled(frmDeviceView, objCurrentFunction, objDeviceData, objDeviceDataB02)

            '編集メニューの設定／解除
            SetEditMenuEnabled(frmDeviceView, objCurrentFunction, objDeviceData)
        End Function

        ''' <summary>
        ''' ファイルメニュー設定／解除
        ''' </summary>
        ''' <param name="frmDeviceView">フォーム</param>
        ''' <param name="objCurrentFunction">ファンクション種類</param>
        ''' <param name="objDeviceData">デバイスデータ</param>
        ''' <param name="objDeviceDataB02">デバイスデータB02（読込機能情報のバックアップ）</param>
        ''' <returns>なし</returns>
        Private Shared Function SetFileMenuEnabled(ByVal frmDeviceView As FDeviceView, ByVal objCurrentFunction As CAmrPh10PluginTypes.FunctionTreeNodeType, ByVal objDeviceData As DataObjectV41.Device.CDeviceData, ByVal objDeviceDataB02 As DataObjectV41.Device.CDeviceData) As Boolean
            ' Both flags start False and are filled in through ByRef by
            ' SetImportExportMenuEnabled, which must run before they are copied to the parent
            ' Import and Export items below.
            Dim blnImportEnabled As Boolean
            Dim blnExportEnabled As Boolean

            'インポートメニュー／エクスポートメニューの設定／解除
            SetImportExportMenuEnabled(frmDeviceView, objCurrentFunction, objDeviceData, objDeviceDataB02, blnImportEnabled, blnExportEnabled)

            With frmDeviceView
                ' Loading from the device and closing are offered whatever node is selected and
                ' whatever state the data is in.
                .mnuLoadFromDevice.Enabled = True       '機器から読込可
                ' True only if at least one import sub-item was enabled above; the same holds for
                ' export on the next line.
                .mnuFileImport.Enabled = blnImportEnabled
                .mnuFileExport.Enabled = blnExportEnabled
                .mnuFileClose.Enabled = True            '終了可
                ' AndAlso stops SetAuthRestoreEnabled from running when the device is under local
                ' file management. That helper also writes mnuAuthRestore itself, and this If then
                ' writes the same item again with the same or a False value.
                If frmDeviceView.TargetDeviceManagementInfo.IsLocalFileManagement() = False AndAlso SetAuthRestoreEnabled(frmDeviceView, objCurrentFunction, objDeviceData) = True Then
                    .mnuAuthRestore.Enabled = True          '認証設定復元 
                Else
                    .mnuAuthRestore.Enabled = False
                End If
                ' mnuWriteToDevice is not assigned in this class, so it adds whatever state it
                ' already had. SetMenuEnabled does not use this return value.
                Return .mnuLoadFromDevice.Enabled Or .mnuWriteToDevice.Enabled Or .mnuFileImport.Enabled Or .mnuFileExport.Enabled Or .mnuFileClose.Enabled
            End With
        End Function

        ''' <summary>
        ''' 編集メニュー設定／解除
        ''' </summary>
        ''' <param name="frmDeviceView">フォーム</param>
        ''' <param name="objCurrentFunction">ファンクション種類</param>
        ''' <param name="objDeviceData">デバイスデータ</param>
        ''' <returns>なし</returns>
        Private Shared Function SetEditMenuEnabled(ByVal frmDeviceView As FDeviceView, ByVal objCurrentFunction As CAmrPh10PluginTypes.FunctionTreeNodeType, ByVal objDeviceData As DataObjectV41.Device.CDeviceData) As Boolean
            ' List nodes first call SetButtonsEnabled on the form and then force chosen items off.
            ' The assignments after that call run last, so they win over any state it leaves on
            ' the same items.
            With frmDeviceView
                Select Case objCurrentFunction
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AuthAccountType 'アカウント一覧
                        '追加、切り取り、貼り付けボタンを設定--------------
                        frmDeviceView.SetButtonsEnabled()
                        ' The account and user lists keep add, modify, remove, copy, paste and
                        ' column settings as SetButtonsEnabled leaves them; only search and
                        ' set-default are turned off.
                        .mnuEditSearch.Enabled = False          '検索不可
                        .mnuEditSetDefault.Enabled = False      '設定不可
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AuthUserType 'Users一覧
                        '追加、切り取り、貼り付けボタンを設定--------------
                        frmDeviceView.SetButtonsEnabled()
                        .mnuEditSearch.Enabled = False          '検索不可
                        .mnuEditSetDefault.Enabled = False      '設定不可
                    ' For the speed-dial list, adding and column settings are turned off and
                    ' search is left as SetButtonsEnabled set it.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType  '短縮宛先
                        '追加、切り取り、貼り付けボタンを設定--------------
                        frmDeviceView.SetButtonsEnabled()
                        .mnuEditAdd.Enabled = False             '追加不可
                        .mnuListColumnSetting.Enabled = False   '一覧表示項目設定不可
                        .mnuEditSetDefault.Enabled = False      '設定不可
                    ' Group and program key lists get the same overrides as the speed-dial list.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AddressGroupType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AddressProgramType  '短縮グループ,プログラムキー一覧
                        '追加、切り取り、貼り付けボタンを設定--------------
                        frmDeviceView.SetButtonsEnabled()
                        .mnuEditAdd.Enabled = False             '追加不可
                        .mnuListColumnSetting.Enabled = False   '一覧表示項目設定不可
                        .mnuEditSetDefault.Enabled = False      '設定不可
                    ' Title, body text and page-name lists also lose copy, paste and search, but
                    ' unlike the next case set-default is left as SetButtonsEnabled set it.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AddressTitleType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AddressTextType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AddressPageName '件名,本文,送信元名一覧
                        '追加、切り取り、貼り付けボタンを設定--------------
                        frmDeviceView.SetButtonsEnabled()
                        .mnuEditAdd.Enabled = False             '追加不可
                        .mnuListColumnSetting.Enabled = False   '一覧表示項目設定不可

                        .mnuEditCopy.Enabled = False
                        .mnuEditPaste.Enabled = False

                        .mnuEditSearch.Enabled = False          '検索不可

                    ' Prefix and suffix lists get the same overrides as the title and text lists,
                    ' and set-default is turned off as well.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AddressPrefixSuffixType  'プレフィックス／サフィックス一覧
                        '追加、切り取り、貼り付けボタンを設定--------------
                        frmDeviceView.SetButtonsEnabled()
                        .mnuEditAdd.Enabled = False             '追加不可
                        .mnuListColumnSetting.Enabled = False   '一覧表示項目設定不可

                        .mnuEditCopy.Enabled = False
                        .mnuEditPaste.Enabled = False

                        .mnuEditSearch.Enabled = False          '検索不可
                        .mnuEditSetDefault.Enabled = False      '設定不可
                    ' The user-info search setting list gets the title and text overrides, so
                    ' set-default is left as SetButtonsEnabled set it.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AuthModeServerType 'ユーザー情報検索設定一覧
                        '追加、切り取り、貼り付けボタンを設定--------------
                        frmDeviceView.SetButtonsEnabled()
                        .mnuEditAdd.Enabled = False             '追加不可
                        .mnuListColumnSetting.Enabled = False   '一覧表示項目設定不可

                        .mnuEditCopy.Enabled = False
                        .mnuEditPaste.Enabled = False

                        .mnuEditSearch.Enabled = False          '検索不可

                    ' Root and admin setting nodes do not call SetButtonsEnabled; every Edit item
                    ' is switched off, which gives the same result as Case Else.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AddressRootType, '短縮宛先(代表)
                        CAmrPh10PluginTypes.FunctionTreeNodeType.BoxRootType, 'ボックス
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminOnLineSupportType, 'オンラインサポート
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminScanType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminFaxRootType, '回線
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminFaxMultiLineType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminSecurityRootType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminPowerManageRootType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminSleepSettingType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminWeeklySettingType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminOperatingDaySettingType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminNetworkRootType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminDnsType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminRawType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminIpFilterRootType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminIpFilterRejectionType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminNetWareType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminIppType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminFtpType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminSnmpType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminSmbType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminAppleTalkType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminBonjourType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminLdapType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer1Type,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer2Type,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer3Type,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer4Type,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminLdapServer5Type,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminEMailSmtpType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminEMailPopType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminTcpSocketType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminTimeCompensationType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminAll,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminNetworkFaxSettingType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminEmailSmtpSettingType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminReferenceGroupSettingType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminIpV6AddressSettingType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminIpSecSettingType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminWebDavServerSettingType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminWebDavSettingType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminWebServiceSettingType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminPrintServiceSettingType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminScanServiceSettingType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AdminBoxSettingType,
                        CAmrPh10PluginTypes.FunctionTreeNodeType.DeviceInOutputType, '機器情報出力,機器間設定
                        CAmrPh10PluginTypes.FunctionTreeNodeType.AuthDeviceInfoType
                        .mnuEditAdd.Enabled = False             '追加不可
                        .mnuEditModify.Enabled = False          '修正不可
                        .mnuEditRemove.Enabled = False          '消去不可
                        .mnuListColumnSetting.Enabled = False   '一覧表示項目設定不可

                        .mnuEditCopy.Enabled = False
                        .mnuEditPaste.Enabled = False

                        .mnuEditSearch.Enabled = False          '検索不可
                        .mnuEditSetDefault.Enabled = False      '設定不可
                    ' Any node not listed, including the auth root, ends with every Edit item
                    ' disabled.
                    Case Else
                        .mnuEditAdd.Enabled = False             '追加不可
                        .mnuEditModify.Enabled = False          '修正不可
                        .mnuEditRemove.Enabled = False          '消去不可
                        .mnuListColumnSetting.Enabled = False   '一覧表示項目設定不可

                        .mnuEditCopy.Enabled = False
                        .mnuEditPaste.Enabled = False

                        .mnuEditSearch.Enabled = False          '検索不可
                        .mnuEditSetDefault.Enabled = False      '設定不可

                End Select

                ' These sub-menus are worked out whatever branch was taken above, and each helper
                ' writes its own child items before returning whether any of them is enabled.
                .mnuSettingLimit.Enabled = SetLimitSettingEnabled(frmDeviceView, objCurrentFunction)     '使用回数制限可
                .mnuClearCounter.Enabled = SetCounterClearEnabled(frmDeviceView, objCurrentFunction)   'カウンタクリア
                .mnuAuthSetting.Enabled = SetAuthSettingEnabled(frmDeviceView, objCurrentFunction, objDeviceData)
                .mnuAbbrSetting.Enabled = SetAbbrSettingEnabled(frmDeviceView, objCurrentFunction)
                ' Reports whether any item of the Edit menu itself is enabled; SetMenuEnabled
                ' ignores the value.
                Return .mnuEditAdd.Enabled Or .mnuEditModify.Enabled Or .mnuEditRemove.Enabled Or .mnuListColumnSetting.Enabled Or .mnuEditCopy.Enabled Or .mnuEditPaste.Enabled Or .mnuEditSearch.Enabled Or .mnuEditSetDefault.Enabled
            End With
        End Function

        ''' <summary>
        ''' インポート/エクスポートメニュー設定／解除
        ''' </summary>
        ''' <param name="frmDeviceView">フォーム</param>
        ''' <param name="objCurrentFunction">ファンクション種類</param>
        ''' <param name="objDeviceData">デバイスデータ</param>
        ''' <param name="objDeviceDataB02">デバイスデータB02（読込機能情報のバックアップ）</param>
        ''' <param name="blnImportEnabled">インポート有効フラグ</param>
        ''' <param name="blnExportEnabled">エクスポート有効フラグ</param>
        ''' <returns>なし</returns>
        Private Shared Sub SetImportExportMenuEnabled(ByVal frmDeviceView As FDeviceView, ByVal objCurrentFunction As CAmrPh10PluginTypes.FunctionTreeNodeType, ByVal objDeviceData As DataObjectV41.Device.CDeviceData, ByVal objDeviceDataB02 As DataObjectV41.Device.CDeviceData, ByRef blnImportEnabled As Boolean, ByRef blnExportEnabled As Boolean)
            ' These locals start False and stay so unless a helper sets them, so a branch that
            ' calls no helper leaves them off.
            Dim blnImport As Boolean
            Dim blnLDAPImport As Boolean
            Dim blnExport As Boolean
            Dim blnRtuaExport As Boolean
            Dim blnFileAllExport As Boolean : blnFileAllExport = False

            ' Export-all is worked out once before the Select because every branch below copies it
            ' to mnuFileExportAll unchanged.
            Call EnabledFileAllExport(frmDeviceView, objDeviceData, objDeviceDataB02, blnFileAllExport)

            ' After the Select, the ByRef import flag is the OR of the nine import sub-items and
            ' the export flag the OR of the five export sub-items; mixing Or and OrElse on plain
            ' Booleans gives the same result.
            With frmDeviceView
                Select Case objCurrentFunction
                    ' Account list: the file import follows the track counts, and the LDAP, device
                    ' and old-device imports all follow the LDAP flag from EnabledTrackImport.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AuthAccountType 'アカウント一覧
                        'インポートメニューの設定
                        Call EnabledTrackImport(frmDeviceView, objDeviceData, blnImport, blnExport, blnLDAPImport)
                        ' File import is available only when EnabledTrackImport found records
                        ' counted in its second add-mode count.
                        .mnuFileImportFromFile.Enabled = blnImport ' 有　無
                        .mnuFileImportFromICCardFile.Enabled = False
                        .mnuFileImportFromHidICCardFile.Enabled = False
                        .mnuFileImportFromICCardFileSerial.Enabled = False
                        .mnuFileImportFromLDAP.Enabled = blnLDAPImport ' 有　無
                        .mnuFileImportFromDevice.Enabled = blnLDAPImport ' 有　無
                        .mnuFileImportFromFileAll.Enabled = False ' 無　無
                        .mnuFileImportFromOldDeviceFile.Enabled = blnLDAPImport ' 有　有

                        ' RTUA import and the user, RTUA and address exports are never offered on
                        ' the account list.
                        .mnuFileImportRtua.Enabled = False                'RTUAファイルからインポート 有　無
                        'エクスポートメニューの設定
                        .mnuFileExportTrack.Enabled = blnExport
                        .mnuFileExportRtua.Enabled = False
                        .mnuFileExportUser.Enabled = False
                        .mnuFileExportAddress.Enabled = False
                        .mnuFileExportAll.Enabled = blnFileAllExport
                    ' User list: file and LDAP import share one flag from EnabledUserImport, which
                    ' also folds in the server-auth rules.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AuthUserType 'Users一覧
                        'インポートメニューの設定
                        Call EnabledUserImport(objDeviceData, blnImport, blnExport)
                        .mnuFileImportFromFile.Enabled = blnImport
                        .mnuFileImportFromLDAP.Enabled = blnImport

                        ' Each IC card import item has its own check: Mifare or FeliCa cards, any
                        ' card type with an installed card plugin, and HID cards.
                        .mnuFileImportFromICCardFile.Enabled = EnabledICCardFileImportForMifareOrTypeA(objDeviceData)
                        .mnuFileImportFromICCardFileSerial.Enabled = EnabledmnuFileImportFromICCardFile(objDeviceData)
                        .mnuFileImportFromHidICCardFile.Enabled = EnabledHidICCardFileImport(objDeviceData)

                        '詳細_35142
                        'RTUAインポートの制限データがない場合はインポートしないPDF_0000833
                        Dim blnRtUaImport = False
                        ' RTUA import needs both flags, so either a registered user or usable card
                        ' import on its own is not enough.
                        Dim blnRtUaLimitImport = False
                        ' Setting the flag on any user with IsEntry True is enough; the loop does
                        ' not stop early but only ever sets the flag, so later users cannot clear
                        ' it.
                        For Each objUserInfo As DataObjectV41.Device.UserAuth.CUserInfo In objDeviceData.Authentication.UserCollection
                            If objUserInfo.IsEntry = True Then
                                'ext制限有（Userが１つでも設定されていればOK）
                                blnRtUaLimitImport = True
                            End If
                        Next
                        ' Uses EnabledICCardFileImport, not the Mifare/FeliCa variant, so any
                        ' non-HID card auth with an OK user counts, as does HID card auth.
                        If EnabledICCardFileImport(objDeviceData) = True OrElse EnabledHidICCardFileImport(objDeviceData) Then
                            blnRtUaImport = True
                        End If
                        ' Example: one user has IsEntry True, card auth is on, IsHid is False and
                        ' OKDataCount gives 2, so both flags are True and RTUA import is enabled;
                        ' with no user in entry state it stays disabled whatever the card settings
                        ' are.
                        .mnuFileImportRtua.Enabled = If(blnRtUaLimitImport AndAlso blnRtUaImport, True, False)

                        ' RTUA export also counts biometric auth, which RTUA import does not; when
                        ' it applies it follows the same user export flag, otherwise it keeps its
                        ' False start value.
                        If EnabledICCardFileImport(objDeviceData) Or EnabledHidICCardFileImport(objDeviceData) Or EnabledBiometricFileImport(objDeviceData) Then ' 有　無
                            blnRtuaExport = blnExport
                        End If

                        ' Device, file-all and old-device imports are not offered on the user
                        ' list.
                        .mnuFileImportFromDevice.Enabled = False
                        .mnuFileImportFromFileAll.Enabled = False
                        .mnuFileImportFromOldDeviceFile.Enabled = False
                        'エクスポートメニューの設定
                        .mnuFileExportTrack.Enabled = False
                        .mnuFileExportRtua.Enabled = blnRtuaExport
                        .mnuFileExportUser.Enabled = blnExport
                        .mnuFileExportAddress.Enabled = False
                        .mnuFileExportAll.Enabled = blnFileAllExport
                    ' The address root offers only the all-data import; the four single exports
                    ' stay off and export-all follows the shared flag.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AddressRootType '短縮宛先(代表)
                        'インポートメニューの設定
                        .mnuFileImportFromFile.Enabled = False
                        .mnuFileImportFromICCardFile.Enabled = False
                        .mnuFileImportFromICCardFileSerial.Enabled = False
                        .mnuFileImportFromHidICCardFile.Enabled = False
                        .mnuFileImportFromLDAP.Enabled = False
                        .mnuFileImportFromDevice.Enabled = False
                        .mnuFileImportFromFileAll.Enabled = True
                        .mnuFileImportFromOldDeviceFile.Enabled = False
                        .mnuFileImportRtua.Enabled = False                'RTUAファイルからインポート 有　無
                        'エクスポートメニューの設定
                        .mnuFileExportTrack.Enabled = False
                        .mnuFileExportRtua.Enabled = False
                        .mnuFileExportUser.Enabled = False
                        .mnuFileExportAddress.Enabled = False
                        .mnuFileExportAll.Enabled = blnFileAllExport
                    ' Speed-dial list: the file, LDAP, device and old-device imports all follow
                    ' the import flag from EnabledAbbrImport, while the IC card imports stay off.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType '短縮宛先／短縮グループの設定
                        'インポートメニューの設定
                        Call EnabledAbbrImport(objDeviceData, blnImport, blnExport)
                        .mnuFileImportFromFile.Enabled = blnImport ' 有　無
                        .mnuFileImportFromLDAP.Enabled = blnImport ' 有　無
                        .mnuFileImportFromICCardFile.Enabled = False '、カード登録ファイル、無
                        .mnuFileImportFromICCardFileSerial.Enabled = False '、カード登録ファイル、無
                        .mnuFileImportFromHidICCardFile.Enabled = False '、カード登録ファイル、無
                        .mnuFileImportFromDevice.Enabled = blnImport ' 有　無
                        .mnuFileImportFromFileAll.Enabled = True
                        .mnuFileImportFromOldDeviceFile.Enabled = blnImport ' 有　有
                        .mnuFileImportRtua.Enabled = False                'RTUAファイルからインポート 有　無
                        'エクスポートメニューの設定
                        .mnuFileExportTrack.Enabled = False
                        .mnuFileExportRtua.Enabled = False
                        .mnuFileExportUser.Enabled = False
                        .mnuFileExportAddress.Enabled = blnExport
                        .mnuFileExportAll.Enabled = blnFileAllExport
                    ' The group list offers only the all-data import and export-all; the program
                    ' key branch below sets the very same values.
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AddressGroupType
                        'インポートメニューの設定
                        .mnuFileImportFromFile.Enabled = False '、指定データ、無
                        .mnuFileImportFromLDAP.Enabled = False '、指定データ、無
                        .mnuFileImportFromICCardFile.Enabled = False '、カード登録ファイル、無
                        .mnuFileImportFromICCardFileSerial.Enabled = False '、カード登録ファイル、無
                        .mnuFileImportFromHidICCardFile.Enabled = False '、カード登録ファイル、無
                        .mnuFileImportFromDevice.Enabled = False '、指定データ、無
                        .mnuFileImportFromFileAll.Enabled = True '、全ての管理データ、無
                        .mnuFileImportFromOldDeviceFile.Enabled = False '、指定データ、無
                        .mnuFileImportRtua.Enabled = False                'RTUAファイルからインポート 有　無
                        'エクスポートメニューの設定
                        .mnuFileExportTrack.Enabled = False '、指定データ、無
                        .mnuFileExportRtua.Enabled = False '、指定データ、無
                        .mnuFileExportUser.Enabled = False '、指定データ、無
                        .mnuFileExportAddress.Enabled = False '、指定データ、無
                        .mnuFileExportAll.Enabled = blnFileAllExport
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AddressProgramType 'プログラムキーの設定
                        'インポートメニューの設定
                        .mnuFileImportFromFile.Enabled = False '、指定データ、無
                        .mnuFileImportFromLDAP.Enabled = False '、指定データ、無
                        .mnuFileImportFromICCardFile.Enabled = False '、カード登録ファイル、無
                        .mnuFileImportFromICCardFileSerial.Enabled = False '、カード登録ファイル、無
                        .mnuFileImportFromHidICCardFile.Enabled = False '、カード登録ファイル、無
                        .mnuFileImportFromDevice.Enabled = False '、指定データ、無
                        .mnuFileImportFromFileAll.Enabled = True '、全ての管理データ、無
                        .mnuFileImportFromOldDeviceFile.Enabled = False '、指定データ、無
                        .mnuFileImportRtua.Enabled = False                'RTUAファイルからインポート 有　無
                        'エクスポートメニューの設定
                        .mnuFileExportTrack.Enabled = False '、指定データ、無
                        .mnuFileExportRtua.Enabled = False '、指定データ、無
                        .mnuFileExportUser.Enabled = False '、指定データ、無
                        .mnuFileExportAddress.Enabled = False '、指定データ、無
                        .mnuFileExportAll.Enabled = blnFileAllExport
                    ' Every other node turns all import items off, including the all-data import,
                    ' yet export-all still follows the shared flag.
                    Case Else 'その他の項目（メニューは非表示のため最低限）
                        'インポートメニューの設定
                        .mnuFileImportFromFile.Enabled = False '、指定データ、無
                        .mnuFileImportFromLDAP.Enabled = False '、指定データ、無
                        .mnuFileImportFromICCardFile.Enabled = False '、カード登録ファイル、無
                        .mnuFileImportFromICCardFileSerial.Enabled = False '、カード登録ファイル、無
                        .mnuFileImportFromHidICCardFile.Enabled = False '、カード登録ファイル、無
                        .mnuFileImportFromDevice.Enabled = False '、指定データ、無
                        .mnuFileImportFromFileAll.Enabled = False '、全ての管理データ、無
                        .mnuFileImportFromOldDeviceFile.Enabled = False '、指定データ、無
                        .mnuFileImportRtua.Enabled = False                'RTUAファイルからインポート 有　無
                        'エクスポートメニューの設定
                        .mnuFileExportTrack.Enabled = False '、指定データ、無
                        .mnuFileExportRtua.Enabled = False '、指定データ、無
                        .mnuFileExportUser.Enabled = False '、指定データ、無
                        .mnuFileExportAddress.Enabled = False '、指定データ、無
                        .mnuFileExportAll.Enabled = blnFileAllExport
                End Select

                'インポート有効フラグの設定
                blnImportEnabled = .mnuFileImportFromFile.Enabled Or .mnuFileImportFromLDAP.Enabled Or .mnuFileImportFromDevice.Enabled Or .mnuFileImportFromICCardFile.Enabled OrElse .mnuFileImportFromICCardFileSerial.Enabled _
                                    OrElse .mnuFileImportFromHidICCardFile.Enabled _
                                    OrElse .mnuFileImportFromOldDeviceFile.Enabled _
                                    OrElse .mnuFileImportRtua.Enabled _
                                    OrElse .mnuFileImportFromFileAll.Enabled
                'エクスポート有効フラグの設定
                blnExportEnabled = .mnuFileExportTrack.Enabled Or .mnuFileExportUser.Enabled Or .mnuFileExportAddress.Enabled Or .mnuFileExportRtua.Enabled Or .mnuFileExportAll.Enabled


            End With
        End Sub

        ''' <summary>
        '''   認証カード・トラック情報[認証種類：ローカル]のインポートメニューの設定
        ''' </summary>
        ''' <param name="frmDeviceView">フォーム</param>
        ''' <param name="objDeviceData">デバイスデータ</param>
        ''' <param name="blnImport">インポート有効フラグ の設定</param>
        ''' <param name="blnExport">エクスポート有効フラグ の設定</param>
        ''' <param name="blnLDAPImport">LDAPからインポート（無 or 有）の設定</param>
        Private Shared Sub EnabledTrackImport(ByVal frmDeviceView As FDeviceView, ByVal objDeviceData As DataObjectV41.Device.CDeviceData, ByRef blnImport As Boolean, ByRef blnExport As Boolean, ByRef blnLDAPImport As Boolean)
            ' Counts are filled through ByRef by CTrack.DataCount; only the two add-mode counts
            ' are read here.
            Dim intDeleteCount As Integer
            Dim intAddMode1Cnt As Integer
            Dim intAddMode2Cnt As Integer
            Dim intEditCount As Integer

            CTrack.DataCount(objDeviceData.Authentication, intDeleteCount, intAddMode1Cnt, intAddMode2Cnt, intEditCount)
            ' Import is allowed when at least one record falls in the second add-mode count; zero
            ' gives False.
            If intAddMode2Cnt > 0 Then
                blnImport = True
            Else
                blnImport = False
            End If

            ' Export starts from the first add-mode count, and the two checks below can only turn
            ' it off, never back on.
            If intAddMode1Cnt > 0 Then
                blnExport = True
            Else
                blnExport = False
            End If
            'エラーデータ存在時はエクスポート不可（エラー情報は編集のみ有り）2010.03.09
            If CTrack.IsError(objDeviceData.Authentication.TrackCollection) = True Then
                blnExport = False
            End If

            ' Unsaved track edits also block export, so the export reflects only the device state
            ' as it was read.
            If CTrack.IsEdited(objDeviceData.Authentication.TrackCollection) = True Then
                blnExport = False
            End If

            ' LDAP import is tied to file import and is further refused when the form reports the
            ' track type as password.
            If blnImport Then
                blnLDAPImport = Not frmDeviceView.IsTrackTypePassword
            Else
                blnLDAPImport = False
            End If

        End Sub

        ''' <summary>
        '''   ユーザ情報[認証種類：ローカル]のインポートメニューの設定
        ''' </summary>
        ''' <param name="objDeviceData">デバイスデータ</param>
        ''' <param name="blnImport">インポート有効フラグ の設定</param>
        ''' <param name="blnExport">エクスポート有効フラグ の設定</param>
        Private Shared Sub EnabledUserImport(ByVal objDeviceData As DataObjectV41.Device.CDeviceData, ByRef blnImport As Boolean, ByRef blnExport As Boolean)
            ' Same counting scheme as EnabledTrackImport, applied to user records through CUser.
            Dim intDeleteCount As Integer
            Dim intAddMode1Cnt As Integer
            Dim intAddMode2Cnt As Integer
            Dim intEditCount As Integer

            CUser.DataCount(objDeviceData.Authentication, intDeleteCount, intAddMode1Cnt, intAddMode2Cnt, intEditCount)
            If intAddMode2Cnt > 0 Then
                blnImport = True
            Else
                blnImport = False
            End If

            If intAddMode1Cnt > 0 Then
                blnExport = True
            Else
                blnExport = False
            End If
            'エラーデータ存在時はエクスポート不可（エラー情報は編集のみ有り）2010.03.09
            If CUser.IsError(objDeviceData.Authentication.UserCollection) = True Then
                blnExport = False
            End If

            If CUser.IsEdited(objDeviceData.Authentication.UserCollection) = True Then
                blnExport = False
            End If
            'サーバー認証時はインポート不可 2010.11.01
            If IsAuthTypeServer(objDeviceData) = True Then
                blnImport = False
                'Users認証設定が有りの場合でになっている場合メニューを有効にする
                Dim isError As Boolean = False
                ' Example: entries [IsEntry True, clean], [IsEntry False, IsEdited True]. The
                ' first sets blnImport True, the second sets isError and leaves the loop, so
                ' import ends False. An empty list leaves import False.
                For i As Integer = 0 To objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1
                    If objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(i).IsEntry = True Then
                        '有り
                        If objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(i).IsEdited OrElse objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(i).IsError Then
                            isError = True
                            Exit For
                        Else
                            If objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(i).IsEdited = False AndAlso objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(i).IsError = False Then
                                blnImport = True
                            End If
                        End If
                    Else
                        '無し
                        If objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(i).IsError OrElse objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(i).IsEdited Then
                            isError = True
                            Exit For
                        End If
                    End If
                Next
                ' An edited or error server entry found anywhere in the list wins over clean
                ' entries met before it.
                If isError = True Then
                    blnImport = False
                End If
            End If

        End Sub

        ''' <summary>
        ''' True only when the auth type string equals "Server" exactly; any other value, such as
        ''' "MiddleServer", gives False.
        ''' </summary>
        Private Shared Function IsAuthTypeServer(ByVal objDeviceData As DataObjectV41.Device.CDeviceData) As Boolean
            If objDeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
                Return True
            End If
            Return False
        End Function
        ''' <summary>
        '''   ＩＣカード情報[認証種類：ローカル]のインポートメニューの設定
        ''' </summary>
        ''' <param name="objDeviceData">デバイスデータ</param>
        ''' <returns>メニューの状態（「有効」or「無効」）</returns>
        Private Shared Function EnabledICCardFileImport(ByVal objDeviceData As DataObjectV41.Device.CDeviceData) As Boolean
            ' Card import for non-HID devices: it needs card auth switched on and at least one
            ' user counted by CUser.OKDataCount.
            Dim intCount As Integer

            ' HID devices are handled by EnabledHidICCardFileImport, so this check and that one
            ' exclude each other on IsHid.
            If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsHid = True Then
                Return False
            End If

            '「ICカード、管理外ICカード」の状態とユーザ情報によってメニューの状態を設定
            CUser.OKDataCount(objDeviceData.Authentication, intCount)
            ' With card auth off the result is False even when OK users exist; with card auth on,
            ' a count of zero also gives False.
            If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCardAuth = True Then
                If intCount > 0 Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If


        End Function

        ''' <summary>
        ''' HID counterpart of EnabledICCardFileImport: either the HID or the HID iClass flag
        ''' qualifies, and card auth plus at least one OK user are still needed.
        ''' </summary>
        Private Shared Function EnabledHidICCardFileImport(ByVal objDeviceData As DataObjectV41.Device.CDeviceData) As Boolean
            Dim intCount As Integer

            If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsHid = False AndAlso objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsHidIClass = False Then
                Return False
            End If

            CUser.OKDataCount(objDeviceData.Authentication, intCount)
            If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCardAuth = True Then
                If intCount > 0 Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If


        End Function

        ''' <summary>
        ''' Biometric auth with at least one OK user enables the item; used only for the RTUA export
        ''' decision on the user list.
        ''' </summary>
        Private Shared Function EnabledBiometricFileImport(ByVal objDeviceData As DataObjectV41.Device.CDeviceData) As Boolean
            Dim intCount As Integer

            ' 生体認証以外ではインポート無効。
            If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsBiometric = False Then
                Return False
            End If

            CUser.OKDataCount(objDeviceData.Authentication, intCount)
            If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsBiometric = True Then
                If intCount > 0 Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' Enables the serial IC card import only if card auth is on, at least one OK user exists
        ''' and the card plugin matching the configured data type reports IsInstalled.
        ''' </summary>
        Private Shared Function EnabledmnuFileImportFromICCardFile(ByVal objDeviceData As DataObjectV41.Device.CDeviceData) As Boolean
            Dim intCount As Integer


            If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCardAuth = False Then
                Return False
            End If
            CUser.OKDataCount(objDeviceData.Authentication, intCount)
            ' A count of zero or less ends the check before any plugin object is created.
            If intCount < 1 Then
                Return False
            End If

            ' FeliCa and Mifare share one plugin class; HID, the two FCF types and SSFC each have
            ' their own.
            Select Case objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType
                Case CAuthDeviceSetting.AuthDataTypeEnum.Felica, CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    Dim objICCardPlugin As New CICCardPlugin
                    ' The Finally runs even when Return is taken inside the Try, clearing the
                    ' local reference either way.
                    Try
                        If objICCardPlugin.IsInstalled = True Then
                            Return True
                        End If
                    Finally
                        objICCardPlugin = Nothing
                    End Try
                Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                    Dim objHidPlugin As New CHIDCardPlugin
                    Try
                        If objHidPlugin.IsInstalled = True Then
                            Return True
                        End If
                    Finally
                        objHidPlugin = Nothing
                    End Try
                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    Dim objFcfPlugin As New CFcfCampusCardPlugin
                    Try
                        If objFcfPlugin.IsInstalled = True Then
                            Return True
                        End If
                    Finally
                        objFcfPlugin = Nothing
                    End Try
                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    Dim objFcfPlugin As New CFcfGenericCardPlugin
                    Try
                        If objFcfPlugin.IsInstalled = True Then
                            Return True
                        End If
                    Finally
                        objFcfPlugin = Nothing
                    End Try
                Case CAuthDeviceSetting.AuthDataTypeEnum.SSFC
                    Dim objSsfcPlugin As New CSsfcCard
                    Try
                        If objSsfcPlugin.IsInstalled = True Then
                            Return True
                        End If
                    Finally
                        objSsfcPlugin = Nothing
                    End Try
                ' Data types without a plugin mapping give False at once.
                Case Else
                    Return False
            End Select

            ' Reached when the matching plugin reports it is not installed.
            Return False

        End Function

        ''' <summary>
        '''   短縮宛先、短縮グループ機能の設定のインポート・エクスポートメニューの設定
        ''' </summary>
        ''' <param name="objDeviceData">デバイスデータ</param>
        ''' <param name="blnImport">インポート有効フラグ の設定</param>
        ''' <param name="blnExport">エクスポート有効フラグ の設定</param>
        Private Shared Sub EnabledAbbrImport(ByVal objDeviceData As DataObjectV41.Device.CDeviceData, ByRef blnImport As Boolean, ByRef blnExport As Boolean)
            ' Counts speed-dial entries through CAbbr.DataCount; its three counts come back ByRef.
            Dim intDeleteCount As Integer
            Dim intAddCount As Integer
            Dim intEditCount As Integer

            CAbbr.DataCount(objDeviceData.Address.AbbrCollection, intDeleteCount, intAddCount, intEditCount)
            ' Import is allowed when the add count is above zero.
            If intAddCount > 0 Then
                blnImport = True
            Else
                blnImport = False
            End If
            If intDeleteCount > 0 Then
                blnExport = True
            Else
                blnExport = False
            End If
            'エラーデータ存在時はエクスポート不可（エラー情報は編集のみ有り）2010.03.09
            If CAbbr.IsError(objDeviceData.Address.AbbrCollection) = True Then
                blnExport = False
            End If

            ' Unsaved speed-dial edits also block export.
            If CAbbr.IsEdited(objDeviceData.Address.AbbrCollection) = True Then
                blnExport = False
            End If
        End Sub

        ''' <summary>
        '''   使用回数制限メニューの設定
        ''' </summary>
        ''' <param name="frmDeviceView">フォーム</param>
        ''' <param name="objCurrentFunction">ファンクション種類</param>
        ''' <returns>なし</returns>
        Private Shared Function SetLimitSettingEnabled(ByVal frmDeviceView As FDeviceView, ByVal objCurrentFunction As CAmrPh10PluginTypes.FunctionTreeNodeType) As Boolean
            ' The track limit item is enabled only on the account list and the user limit item
            ' only on the user list; both are off elsewhere.
            With frmDeviceView
                Select Case objCurrentFunction
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AuthAccountType
                        .mnuSettingLimitTrack.Enabled = True
                        .mnuSettingLimitUser.Enabled = False
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AuthUserType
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
        '''   カウンタクリアメニューの設定
        ''' </summary>
        ''' <param name="frmDeviceView">フォーム</param>
        ''' <param name="objCurrentFunction">ファンクション種類</param>
        ''' <returns>なし</returns>
        Private Shared Function SetCounterClearEnabled(ByVal frmDeviceView As FDeviceView, ByVal objCurrentFunction As CAmrPh10PluginTypes.FunctionTreeNodeType) As Boolean
            ' Same node mapping as the limit menu: track counter clear for accounts, user counter
            ' clear for users.
            With frmDeviceView
                Select Case objCurrentFunction
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AuthAccountType
                        .mnuClearCounterTrack.Enabled = True
                        .mnuClearCounterUser.Enabled = False
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AuthUserType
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
        '''   認証設定メニューの設定
        ''' </summary>
        ''' <param name="frmDeviceView">フォーム</param>
        ''' <param name="objCurrentFunction">ファンクション種類</param>
        ''' <returns>なし</returns>
        Private Shared Function SetAuthSettingEnabled(ByVal frmDeviceView As FDeviceView, ByVal objCurrentFunction As CAmrPh10PluginTypes.FunctionTreeNodeType, ByVal objDeviceData As DataObjectV41.Device.CDeviceData) As Boolean
            ' Mode change starts enabled only when auth settings, tracks, users and server
            ' settings all have no edits and no errors; any single one turns it off.
            Dim blnAuthModeChangeEnabled As Boolean = Not (CAuthSetting.IsEdited(objDeviceData.Authentication.AuthSetting) OrElse CAuthSetting.IsError(objDeviceData.Authentication.AuthSetting) _
                OrElse CTrack.IsEdited(objDeviceData.Authentication.TrackCollection) OrElse CTrack.IsError(objDeviceData.Authentication.TrackCollection) _
                OrElse CUser.IsEdited(objDeviceData.Authentication.UserCollection) OrElse CUser.IsError(objDeviceData.Authentication.UserCollection) _
                OrElse CAuthSetting.IsEditedServerSetting(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) OrElse CAuthSetting.IsErrorServerSetting(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting))

            Dim blnAuthCounterDivChangeEnabled As Boolean

            'Device毎のファンクション読込み認証設定の認証モード変更を使用可能とする 2010.03.04
            If frmDeviceView.TargetDeviceManagementInfo.IsLoadFunction(EFunction.ADDRESS) = True Then
                If blnAuthModeChangeEnabled = True AndAlso _
                    (CAbbr.IsError(objDeviceData.Address.AbbrCollection) OrElse _
                        CAbbr.IsEdited(objDeviceData.Address.AbbrCollection) OrElse _
                        CGroupAbbr.IsError(objDeviceData.Address.GroupAbbrCollection) OrElse _
                        CGroupAbbr.IsEdited(objDeviceData.Address.GroupAbbrCollection) OrElse _
                        CProgramKey.IsEdited(objDeviceData.Address.ProgramKeyCollection) OrElse _
                        CProgramKey.IsError(objDeviceData.Address.ProgramKeyCollection)) Then
                    'アドレス変更 エラーの場合補正が必要なため変更不可2010.04.09
                    blnAuthModeChangeEnabled = False
                End If
            End If

            ' When admin settings were loaded, the form's admin modified-or-error flag also blocks
            ' the change.
            If frmDeviceView.TargetDeviceManagementInfo.IsLoadFunction(EFunction.ADMIN) = True Then
                '管理変更、管理変更エラー時は、認証設定変更不可
                If blnAuthModeChangeEnabled = True Then
                    If frmDeviceView.IsAdminModorErr = True Then
                        blnAuthModeChangeEnabled = False
                    End If
                End If
            End If

            'Users認証+Track認証の時は、認証種別変更不可
            If blnAuthModeChangeEnabled = True AndAlso CAuthSetting.IsUserAuthAndTrack(objDeviceData.Authentication.AuthSetting) = True Then
                blnAuthCounterDivChangeEnabled = True
            Else
                blnAuthCounterDivChangeEnabled = False
            End If

            ' A "MiddleServer" auth type overrides all the checks above and disables both changes.
            If objDeviceData.Authentication.AuthSetting.AuthMode.AuthType = "MiddleServer" Then
                blnAuthModeChangeEnabled = False
                blnAuthCounterDivChangeEnabled = False
            End If

            With frmDeviceView
                ' The computed values reach the menu only on the auth root node; every other node,
                ' including the account and user lists, disables both items.
                Select Case objCurrentFunction
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AuthRootType
                        .mnuAuthModeChange.Enabled = blnAuthModeChangeEnabled
                        .mnuAuthCounterDivisionChange.Enabled = blnAuthCounterDivChangeEnabled
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AuthAccountType
                        .mnuAuthModeChange.Enabled = False
                        .mnuAuthCounterDivisionChange.Enabled = False
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AuthUserType
                        .mnuAuthModeChange.Enabled = False
                        .mnuAuthCounterDivisionChange.Enabled = False
                    Case Else
                        .mnuAuthModeChange.Enabled = False
                        .mnuAuthCounterDivisionChange.Enabled = False
                End Select
                ' Returns True if either of the two auth items ended up enabled.
                If .mnuAuthModeChange.Enabled = False AndAlso .mnuAuthCounterDivisionChange.Enabled = False Then
                    Return False
                Else
                    Return True
                End If
            End With
        End Function

        ''' <summary>
        '''   短縮設定メニューの設定
        ''' </summary>
        ''' <param name="frmDeviceView">フォーム</param>
        ''' <param name="objCurrentFunction">ファンクション種類</param>
        ''' <returns>なし</returns>
        Private Shared Function SetAbbrSettingEnabled(ByVal frmDeviceView As FDeviceView, ByVal objCurrentFunction As CAmrPh10PluginTypes.FunctionTreeNodeType) As Boolean
            ' Address-setting clear is offered on the address root and on every address list node,
            ' and nowhere else.
            With frmDeviceView
                If (objCurrentFunction = CAmrPh10PluginTypes.FunctionTreeNodeType.AddressRootType) _
                OrElse (objCurrentFunction = CAmrPh10PluginTypes.FunctionTreeNodeType.AddressSpeedDialType) _
                OrElse (objCurrentFunction = CAmrPh10PluginTypes.FunctionTreeNodeType.AddressGroupType) _
                OrElse (objCurrentFunction = CAmrPh10PluginTypes.FunctionTreeNodeType.AddressProgramType) _
                OrElse (objCurrentFunction = CAmrPh10PluginTypes.FunctionTreeNodeType.AddressPageName) _
                OrElse (objCurrentFunction = CAmrPh10PluginTypes.FunctionTreeNodeType.AddressTitleType) _
                OrElse (objCurrentFunction = CAmrPh10PluginTypes.FunctionTreeNodeType.AddressTextType) _
                OrElse (objCurrentFunction = CAmrPh10PluginTypes.FunctionTreeNodeType.AddressPrefixSuffixType) Then
                    '短縮宛先(代表);短縮宛先,短縮グループ,プログラムキー,件名,本文,送信元名の場合、メニューが使用可能
                    .mnuAddressSettingClear.Enabled = True
                Else
                    .mnuAddressSettingClear.Enabled = False
                End If
                Return .mnuAddressSettingClear.Enabled
            End With
        End Function

        ''' <summary>
        ''' Export-all starts True and any of the checks below can only clear it, so it survives
        ''' only when every collection is clean and both needed functions are loaded.
        ''' </summary>
        Private Shared Sub EnabledFileAllExport(ByVal frmDeviceView As FDeviceView, ByVal objDeviceData As DataObjectV41.Device.CDeviceData, ByVal objDeviceDataB02 As DataObjectV41.Device.CDeviceData, ByRef blnExport As Boolean)
            Dim blnAllFileExportFlag As Boolean = True

            ' Each pair tests one collection for errors and then for unsaved edits; order does not
            ' matter, since any hit gives False.
            If CAbbr.IsError(objDeviceData.Address.AbbrCollection) = True Then
                blnAllFileExportFlag = False
            End If
            If CAbbr.IsEdited(objDeviceData.Address.AbbrCollection) = True Then
                blnAllFileExportFlag = False
            End If

            If CGroupAbbr.IsError(objDeviceData.Address.GroupAbbrCollection) = True Then
                blnAllFileExportFlag = False
            End If
            If CGroupAbbr.IsEdited(objDeviceData.Address.GroupAbbrCollection) = True Then
                blnAllFileExportFlag = False
            End If

            If CProgramKey.IsError(objDeviceData.Address.ProgramKeyCollection) = True Then
                blnAllFileExportFlag = False
            End If
            If CProgramKey.IsEdited(objDeviceData.Address.ProgramKeyCollection) = True Then
                blnAllFileExportFlag = False
            End If

            If CTrack.IsError(objDeviceData.Authentication.TrackCollection) = True Then
                blnAllFileExportFlag = False
            End If
            If CTrack.IsEdited(objDeviceData.Authentication.TrackCollection) = True Then
                blnAllFileExportFlag = False
            End If

            If CUser.IsError(objDeviceData.Authentication.UserCollection) = True Then
                blnAllFileExportFlag = False
            End If
            If CUser.IsEdited(objDeviceData.Authentication.UserCollection) = True Then
                blnAllFileExportFlag = False
            End If

            If CAuthServerSetting.IsError(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) = True Then
                blnAllFileExportFlag = False
            End If
            If CAuthServerSetting.IsEdited(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) = True Then
                blnAllFileExportFlag = False
            End If

            If CAuthSetting.IsError(objDeviceData.Authentication.AuthSetting) = True Then
                blnAllFileExportFlag = False
            End If
            If CAuthSetting.IsEdited(objDeviceData.Authentication.AuthSetting) = True Then
                blnAllFileExportFlag = False
            End If

            If CPrefixSuffix.IsPrefixError(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList) = True Then
                blnAllFileExportFlag = False
            End If
            If CPrefixSuffix.IsPrefixEdited(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList) = True Then
                blnAllFileExportFlag = False
            End If

            If CPrefixSuffix.IsSuffixError(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList) = True Then
                blnAllFileExportFlag = False
            End If
            If CPrefixSuffix.IsSuffixEdited(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList) = True Then
                blnAllFileExportFlag = False
            End If

            If CSubjectContent.IsContentError(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList) = True Then
                blnAllFileExportFlag = False
            End If
            ' The content and subject edit checks compare the current permanent settings with the
            ' B02 backup copy rather than reading a flag on the list.
            If CSubjectContent.IsContentEdited(objDeviceData.DeviceAdminSetting.PermanentSetting, objDeviceDataB02.DeviceAdminSetting.PermanentSetting) = True Then
                blnAllFileExportFlag = False
            End If

            If CSubjectContent.IsSubjectError(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList) = True Then
                blnAllFileExportFlag = False
            End If
            If CSubjectContent.IsSubjectEdited(objDeviceData.DeviceAdminSetting.PermanentSetting, objDeviceDataB02.DeviceAdminSetting.PermanentSetting) = True Then
                blnAllFileExportFlag = False
            End If

            With frmDeviceView.TargetDeviceManagementInfo
                ' Export-all also needs both the access and the address function to have been read
                ' from the device; missing either disables it.
                If .IsLoadFunction(EFunction.ACCESS) = False OrElse .IsLoadFunction(EFunction.ADDRESS) = False Then
                    blnAllFileExportFlag = False
                End If
            End With


            ' Written through ByRef, so the caller's value is replaced whatever it was before.
            blnExport = blnAllFileExportFlag

        End Sub

        Private Shared Function SetAuthRestoreEnabled(ByVal frmDeviceView As FDeviceView, ByVal objCurrentFunction As CAmrPh10PluginTypes.FunctionTreeNodeType, ByVal objDeviceData As DataObjectV41.Device.CDeviceData) As Boolean
            ' Uses the same clean-state test as SetAuthSettingEnabled, so restore and mode change
            ' are blocked by the same edits and errors.
            Dim blnChangeEnabled As Boolean = Not (CAuthSetting.IsEdited(objDeviceData.Authentication.AuthSetting) OrElse CAuthSetting.IsError(objDeviceData.Authentication.AuthSetting) _
                OrElse CTrack.IsEdited(objDeviceData.Authentication.TrackCollection) OrElse CTrack.IsError(objDeviceData.Authentication.TrackCollection) _
                OrElse CUser.IsEdited(objDeviceData.Authentication.UserCollection) OrElse CUser.IsError(objDeviceData.Authentication.UserCollection) _
                OrElse CAuthSetting.IsEditedServerSetting(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) OrElse CAuthSetting.IsErrorServerSetting(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting))

            'Device毎のファンクション読込み認証設定の認証モード変更を使用可能とする 
            If frmDeviceView.TargetDeviceManagementInfo.IsLoadFunction(EFunction.ADDRESS) = True Then
                If blnChangeEnabled = True AndAlso _
                    (CAbbr.IsError(objDeviceData.Address.AbbrCollection) OrElse _
                        CAbbr.IsEdited(objDeviceData.Address.AbbrCollection) OrElse _
                        CGroupAbbr.IsError(objDeviceData.Address.GroupAbbrCollection) OrElse _
                        CGroupAbbr.IsEdited(objDeviceData.Address.GroupAbbrCollection) OrElse _
                        CProgramKey.IsEdited(objDeviceData.Address.ProgramKeyCollection) OrElse _
                        CProgramKey.IsError(objDeviceData.Address.ProgramKeyCollection)) Then
                    'アドレス変更 エラーの場合補正が必要なため変更不可2010.04.09
                    blnChangeEnabled = False
                End If
            End If

            If frmDeviceView.TargetDeviceManagementInfo.IsLoadFunction(EFunction.ADMIN) = True Then
                If blnChangeEnabled = True Then
                    '管理変更、管理変更エラー時は、認証設定変更不可
                    If frmDeviceView.IsAdminModorErr = True Then
                        blnChangeEnabled = False
                    End If
                End If
            End If

            ' "MiddleServer" auth disables restore regardless of the data state.
            If objDeviceData.Authentication.AuthSetting.AuthMode.AuthType = "MiddleServer" Then
                blnChangeEnabled = False
            End If

            With frmDeviceView
                ' Unlike mode change, restore follows the computed value on the auth root, the
                ' account and user lists and the server setting node; other nodes turn it off.
                Select Case objCurrentFunction
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AuthRootType
                        .mnuAuthRestore.Enabled = blnChangeEnabled
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AuthAccountType
                        .mnuAuthRestore.Enabled = blnChangeEnabled
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AuthUserType
                        .mnuAuthRestore.Enabled = blnChangeEnabled
                    Case CAmrPh10PluginTypes.FunctionTreeNodeType.AuthModeServerType
                        .mnuAuthRestore.Enabled = blnChangeEnabled
                    Case Else
                        .mnuAuthRestore.Enabled = False
                End Select

                Return .mnuAuthRestore.Enabled
            End With
        End Function


        ''' <summary>
        '''   ＩＣカード情報のインポートメニュー(Mifare:A) の設定
        ''' </summary>
        ''' <param name="objDeviceData">デバイスデータ</param>
        ''' <returns>メニューの状態（「有効」or「無効」）</returns>
        Private Shared Function EnabledICCardFileImportForMifareOrTypeA(ByVal objDeviceData As DataObjectV41.Device.CDeviceData) As Boolean
            ' Variant of EnabledICCardFileImport limited to Mifare or FeliCa devices; HID devices
            ' and devices with neither flag give False before users are counted.
            Dim intCount As Integer

            If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsHid = True Then
                Return False
            End If

            If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsMifare = False AndAlso objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsFelica = False Then
                Return False
            End If

            '「ICカード、管理外ICカード」の状態とユーザ情報によってメニューの状態を設定
            CUser.OKDataCount(objDeviceData.Authentication, intCount)
            ' With a Mifare or FeliCa device, card auth must be on and at least one OK user must
            ' exist; card auth on with a count of zero gives False.
            If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCardAuth = True Then
                If intCount > 0 Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If

        End Function

    End Class
End Namespace
