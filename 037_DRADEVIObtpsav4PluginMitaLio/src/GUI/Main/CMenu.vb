' Works out which File and Edit menu items of the device view form are enabled, from the function
' tree node the user has selected and the edited and error state of the loaded device data.
' SetMenuEnabled is the only public entry point: it turns both headings on, then runs the File
' pass and then the Edit pass. The File pass calls SetImportExportMenuEnabled, which runs the
' all-export check and several per-collection import helpers. The Edit pass calls the limit,
' counter-clear, auth-setting and address-setting helpers. All results are written straight into
' the form's menu controls, so the form is the only shared state, and some helpers also return the
' state they have just written.
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Utility
Imports DRADEVIO.bt.psa.v2.Plugin
Namespace GUI.Main
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' CMenuクラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Class CMenu

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' メニューの有効化/無効化を設定する。
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function SetMenuEnabled _
            (ByVal frmDeviceView As FDeviceView, _
             ByVal objCurrentFunction As CMitaLioTypes.FunctionTreeNodeType, _
             ByVal objDeviceData As Device.CDeviceData, _
             ByVal objDeviceDataB02 As Device.CDeviceData) _
        As Boolean
            '「ファイル」メニュー
            frmDeviceView.mnuFile.Enabled = True
            '「編集」メニュー
            frmDeviceView.mnuEdit.Enabled = True
            ' Both headings are switched on before any child item is worked out, so their Enabled
            ' state does not depend on the child results. The File pass runs first and is the only
            ' one that receives the second device data object; within this class that object is
            ' read only by the all-export check.
            SetFileMenuEnabled(frmDeviceView, objCurrentFunction, objDeviceData, objDeviceDataB02)
            ' The Edit pass reads only the main device data and the selected node, so it can run
            ' in either order relative to the File pass without changing any item it sets.
            SetEditMenuEnabled(frmDeviceView, objCurrentFunction, objDeviceData)


        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' メニュー「ファイル」の有効化/無効化を設定する。
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private Shared Function SetFileMenuEnabled(ByVal frmDeviceView As FDeviceView, ByVal objCurrentFunction As CMitaLioTypes.FunctionTreeNodeType, ByVal objDeviceData As Device.CDeviceData, ByVal objDeviceDataB02 As Device.CDeviceData) As Boolean
            ' Both flags start False and are filled ByRef by SetImportExportMenuEnabled. That call
            ' also sets every individual import and export subitem on the form, so it must run
            ' before the heading values below are assigned.
            Dim blnImport As Boolean
            Dim blnExport As Boolean

            SetImportExportMenuEnabled(frmDeviceView, objCurrentFunction, objDeviceData, objDeviceDataB02, blnImport, blnExport)

            '初期化
            With frmDeviceView


                .mnuLoadFromDevice.Enabled = True               'ロードは常に行えるものとする。

                '「インポート｣ ｢エクスポート」の有効化/無効化
                .mnuFileImport.Enabled = blnImport
                ' The Export heading follows the aggregate of the five export subitems, and the
                ' Import heading follows the aggregate of the nine import subitems, both computed
                ' in SetImportExportMenuEnabled.
                .mnuFileExport.Enabled = blnExport

                ' Close is set True unconditionally, and it is one of the OR terms in the return
                ' below, so this method always returns True.
                .mnuFileClose.Enabled = True

                ' ローカルファイル管理でなく、認証復元が可能な場合に有効
                If Not frmDeviceView.TargetDeviceManagementInfo.IsLocalFileManagement AndAlso _
                    SetAuthRestoreEnabled(frmDeviceView, objCurrentFunction, objDeviceData) Then
                    ' Because the test uses AndAlso, SetAuthRestoreEnabled is evaluated only when
                    ' the target is not managed as a local file. That method already writes
                    ' mnuAuthRestore itself, and this line writes the same value again.
                    .mnuAuthRestore.Enabled = True
                Else
                    ' Reached either for local file management, where the auth checks are skipped
                    ' entirely, or when SetAuthRestoreEnabled returned False. In both cases the
                    ' item ends up off.
                    .mnuAuthRestore.Enabled = False
                End If

                '「ファイル｣見出しの子項目が１つでも有効(Enabled=True)な場合は、
                '｢ファイル｣見出しを有効にする。
                Return .mnuLoadFromDevice.Enabled _
                    Or .mnuWriteToDevice.Enabled _
                    Or .mnuFileImport.Enabled _
                    Or .mnuFileExport.Enabled _
                    Or .mnuFileClose.Enabled
            End With
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' メニュー「編集」の有効化/無効化を設定する。
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private Shared Function SetEditMenuEnabled(ByVal frmDeviceView As FDeviceView, ByVal objCurrentFunction As CMitaLioTypes.FunctionTreeNodeType, ByVal objDeviceData As Device.CDeviceData) As Boolean

            ' Each listed node calls SetButtonsEnabled on the form and then forces a node-specific
            ' set of items off. These assignments come after that call, so they win over anything
            ' it sets on the same items. Items not named in a branch keep whatever state they had
            ' before. The four sub-menu groups after the Select are recomputed for every node. The
            ' return value covers only the eight basic edit items.
            With frmDeviceView

                '階層ごとにメニュー制御を行う。
                Select Case objCurrentFunction
                    ' For an account node, only search and set-default are forced off here. Add,
                    ' modify, remove, column setting, copy and paste are left as SetButtonsEnabled
                    ' or earlier state leaves them.
                    Case CMitaLioTypes.FunctionTreeNodeType.AuthAccountType          'アカウントトラック
                        'ボタン制御
                        frmDeviceView.SetButtonsEnabled()

                        '「検索を行う」は常に使用不可
                        .mnuEditSearch.Enabled = False

                        '「設定値としてセットする」は使用不可
                        .mnuEditSetDefault.Enabled = False

                    ' Same two items as the account node; the user node differs from it only in
                    ' the limit and counter-clear sub-menus set after the Select.
                    Case CMitaLioTypes.FunctionTreeNodeType.AuthUserType         'ユーザー
                        'ボタン制御
                        frmDeviceView.SetButtonsEnabled()

                        '「検索を行う」は常に使用不可
                        .mnuEditSearch.Enabled = False

                        '「設定値としてセットする」は使用不可
                        .mnuEditSetDefault.Enabled = False

                    ' For speed-dial entries, add, column setting and set-default are forced off.
                    ' Copy, paste and search are not touched here.
                    Case CMitaLioTypes.FunctionTreeNodeType.AddressSpeedDialType     '短縮
                        'ボタン制御
                        frmDeviceView.SetButtonsEnabled()

                        '「新規登録」常に使用不可
                        .mnuEditAdd.Enabled = False

                        '「列の設定を行う」は使用不可
                        .mnuListColumnSetting.Enabled = False

                        '「設定値としてセットする」は使用不可
                        .mnuEditSetDefault.Enabled = False

                    ' The group node forces off the same three items as the speed-dial node.
                    Case CMitaLioTypes.FunctionTreeNodeType.AddressGroupType
                        'ボタン制御
                        frmDeviceView.SetButtonsEnabled()

                        '「新規登録」常に使用不可
                        .mnuEditAdd.Enabled = False

                        '「列の設定を行う」は使用不可
                        .mnuListColumnSetting.Enabled = False

                        '「設定値としてセットする」は使用不可
                        .mnuEditSetDefault.Enabled = False

                    ' The program node also forces off the same three items as the speed-dial and
                    ' group nodes.
                    Case CMitaLioTypes.FunctionTreeNodeType.AddressProgramType
                        'ボタン制御
                        frmDeviceView.SetButtonsEnabled()

                        '「新規登録」常に使用不可
                        .mnuEditAdd.Enabled = False

                        '「列の設定を行う」は使用不可
                        .mnuListColumnSetting.Enabled = False

                        '「設定値としてセットする」は使用不可
                        .mnuEditSetDefault.Enabled = False

                    ' The page-name node forces off five items: add, column setting, copy, paste
                    ' and search. Set-default is not touched, unlike the prefix/suffix node below.
                    Case CMitaLioTypes.FunctionTreeNodeType.AddressPageName             'ページ名
                        'ボタン制御
                        frmDeviceView.SetButtonsEnabled()

                        '「新規登録」常に使用不可
                        .mnuEditAdd.Enabled = False

                        '「列の設定を行う」は使用不可
                        .mnuListColumnSetting.Enabled = False

                        '「コピーを行う」は使用不可
                        .mnuEditCopy.Enabled = False

                        '「貼り付けを行う」は使用不可
                        .mnuEditPaste.Enabled = False

                        '「検索を行う」は常に使用不可
                        .mnuEditSearch.Enabled = False

                    ' The subject text node forces off the same five items as the page-name node.
                    Case CMitaLioTypes.FunctionTreeNodeType.AddressTitleType             '件名テキスト
                        'ボタン制御
                        frmDeviceView.SetButtonsEnabled()

                        '「新規登録」常に使用不可
                        .mnuEditAdd.Enabled = False

                        '「列の設定を行う」は使用不可
                        .mnuListColumnSetting.Enabled = False

                        '「コピーを行う」は使用不可
                        .mnuEditCopy.Enabled = False

                        '「貼り付けを行う」は使用不可
                        .mnuEditPaste.Enabled = False

                        '「検索を行う」は常に使用不可
                        .mnuEditSearch.Enabled = False

                    ' The body text node uses the same five-item rule as the page-name and subject
                    ' text nodes.
                    Case CMitaLioTypes.FunctionTreeNodeType.AddressTextType             '本文テキスト
                        'ボタン制御
                        frmDeviceView.SetButtonsEnabled()

                        '「新規登録」常に使用不可
                        .mnuEditAdd.Enabled = False

                        '「列の設定を行う」は使用不可
                        .mnuListColumnSetting.Enabled = False

                        '「コピーを行う」は使用不可
                        .mnuEditCopy.Enabled = False

                        '「貼り付けを行う」は使用不可
                        .mnuEditPaste.Enabled = False

                        '「検索を行う」は常に使用不可
                        .mnuEditSearch.Enabled = False

                    ' This is the widest non-default branch: it forces off six items, the
                    ' page-name five plus set-default.
                    Case CMitaLioTypes.FunctionTreeNodeType.AddressPrefixSuffixType             '件名、本文ヘッダ、本文フッダプリフィックス、サフィックス
                        'ボタン制御
                        frmDeviceView.SetButtonsEnabled()

                        '「新規登録」常に使用不可
                        .mnuEditAdd.Enabled = False

                        '「列の設定を行う」は使用不可
                        .mnuListColumnSetting.Enabled = False

                        '「コピーを行う」は使用不可
                        .mnuEditCopy.Enabled = False

                        '「貼り付けを行う」は使用不可
                        .mnuEditPaste.Enabled = False

                        '「検索を行う」は常に使用不可
                        .mnuEditSearch.Enabled = False

                        '「設定値としてセットする」は使用不可
                        .mnuEditSetDefault.Enabled = False

                    ' The server auth-mode node forces off the same five items as the page-name
                    ' node, leaving set-default alone.
                    Case CMitaLioTypes.FunctionTreeNodeType.AuthModeServerType
                        'ボタン制御
                        frmDeviceView.SetButtonsEnabled()

                        '「新規登録」常に使用不可
                        .mnuEditAdd.Enabled = False

                        '「列の設定を行う」は使用不可
                        .mnuListColumnSetting.Enabled = False

                        '「コピーを行う」は使用不可
                        .mnuEditCopy.Enabled = False

                        '「貼り付けを行う」は使用不可
                        .mnuEditPaste.Enabled = False

                        '「検索を行う」は常に使用不可
                        .mnuEditSearch.Enabled = False


                    ' Every node not listed above lands here, including the auth root and address
                    ' root nodes. SetButtonsEnabled is not called, and all eight items in the
                    ' return expression are forced off, so for such nodes this method returns
                    ' False.
                    Case Else                                                           'なし、該当なし


                        '「編集」メニューの有効化判定

                        '「新規登録」は使用不可
                        .mnuEditAdd.Enabled = False

                        '「変更を行う」は使用不可
                        .mnuEditModify.Enabled = False

                        '「削除を行う」は使用不可
                        .mnuEditRemove.Enabled = False

                        '「列の設定を行う」は使用不可
                        .mnuListColumnSetting.Enabled = False

                        '「コピーを行う」は使用不可
                        .mnuEditCopy.Enabled = False

                        '「貼り付けを行う」は使用不可
                        .mnuEditPaste.Enabled = False

                        '「検索を行う」は使用不可
                        .mnuEditSearch.Enabled = False

                        '「設定値としてセットする」は使用不可
                        .mnuEditSetDefault.Enabled = False
                End Select
                ' 制限設定メニュー有効
                .mnuSettingLimit.Enabled = SetLimitSettingEnabled(frmDeviceView, objCurrentFunction)
                ' カウンタークリア有効化
                .mnuClearCounter.Enabled = SetCounterClearEnabled(frmDeviceView, objCurrentFunction)

                ' This is the only call that passes device data into the Edit pass. The auth
                ' sub-items depend on edited and error state, not just on the node.
                .mnuAuthSetting.Enabled = SetAuthSettingEnabled(frmDeviceView, objCurrentFunction, objDeviceData)
                ' The address clear item depends only on the node, so it is recomputed the same
                ' way whatever data is loaded.
                .mnuAbbrSetting.Enabled = SetAbbrSettingEnabled(frmDeviceView, objCurrentFunction)

                '上記のいずれかの項目が有効化されている場合、
                '｢編集｣見出しを有効にする。
                Return .mnuEditAdd.Enabled _
                    Or .mnuEditModify.Enabled _
                    Or .mnuEditRemove.Enabled _
                    Or .mnuListColumnSetting.Enabled _
                    Or .mnuEditCopy.Enabled _
                    Or .mnuEditPaste.Enabled _
                    Or .mnuEditSearch.Enabled _
                    Or .mnuEditSetDefault.Enabled
            End With
        End Function

        ''' <summary>
        ''' 制限設定メニュー設定
        ''' </summary>
        ''' <param name="frmDeviceView"></param>
        ''' <param name="objCurrentFunction"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function SetLimitSettingEnabled(ByVal frmDeviceView As FDeviceView, ByVal objCurrentFunction As CMitaLioTypes.FunctionTreeNodeType) As Boolean
            ' The track child is on only for the account node and the user child only for the user
            ' node, so at most one child is on at a time.
            With frmDeviceView
                Select Case objCurrentFunction
                    Case CMitaLioTypes.FunctionTreeNodeType.AuthAccountType
                        .mnuSettingLimitTrack.Enabled = True
                        .mnuSettingLimitUser.Enabled = False
                    Case CMitaLioTypes.FunctionTreeNodeType.AuthUserType
                        .mnuSettingLimitTrack.Enabled = False
                        .mnuSettingLimitUser.Enabled = True
                    Case Else
                        .mnuSettingLimitTrack.Enabled = False
                        .mnuSettingLimitUser.Enabled = False
                End Select
                ' Returns True for exactly two nodes, AuthAccountType and AuthUserType, and False
                ' for every other node.
                Return .mnuSettingLimitTrack.Enabled Or .mnuSettingLimitUser.Enabled
            End With
        End Function

        ''' <summary>
        ''' カウンタークリアメニューの有効化設定
        ''' </summary>
        ''' <param name="frmDeviceView"></param>
        ''' <param name="objCurrentFunction"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function SetCounterClearEnabled(ByVal frmDeviceView As FDeviceView, ByVal objCurrentFunction As CMitaLioTypes.FunctionTreeNodeType) As Boolean
            ' Uses the same node split as the limit menu: track counter clear for the account
            ' node, user counter clear for the user node.
            With frmDeviceView
                Select Case objCurrentFunction
                    Case CMitaLioTypes.FunctionTreeNodeType.AuthAccountType
                        .mnuClearCounterTrack.Enabled = True
                        .mnuClearCounterUser.Enabled = False
                    Case CMitaLioTypes.FunctionTreeNodeType.AuthUserType
                        .mnuClearCounterTrack.Enabled = False
                        .mnuClearCounterUser.Enabled = True
                    Case Else
                        .mnuClearCounterTrack.Enabled = False
                        .mnuClearCounterUser.Enabled = False
                End Select
                ' Returns True only when the account or user node is selected.
                Return .mnuClearCounterTrack.Enabled Or .mnuClearCounterUser.Enabled
            End With
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' メニュー「インポート」「エクスポート」の有効化/無効化を設定する。
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private Shared Sub SetImportExportMenuEnabled _
            (ByVal frmDeviceView As FDeviceView, _
             ByVal objCurrentFunction As CMitaLioTypes.FunctionTreeNodeType, _
             ByVal objDeviceData As Device.CDeviceData, _
             ByVal objDeviceDataB02 As Device.CDeviceData, _
             ByRef blnImportEnabled As Boolean, _
             ByRef blnExportEnabled As Boolean _
            )
            'ファイルオールエクスポートフラグ
            Dim blnAllExport As Boolean = False
            ' The all-export flag is computed once, before the node switch, and every branch below
            ' copies it into mnuFileExportAll. Export-all therefore never depends on the selected
            ' node. After the switch, blnImportEnabled becomes the OR of nine import items and
            ' blnExportEnabled the OR of five export items.
            EnabledFileAllExport(frmDeviceView, objDeviceData, objDeviceDataB02, blnAllExport)
            ' These locals start False. Branches that call no helper leave them False, but those
            ' branches assign literals and do not read them.
            Dim blnLDAPImport As Boolean
            Dim blnExport As Boolean
            Dim blnImport As Boolean
            '関数毎の有効化判定
            With frmDeviceView
                '機能ツリー処理に応じた処理を行う
                Select Case objCurrentFunction
                    ' Account tracks use EnabledTrackImport. Its LDAP flag, not the plain import
                    ' flag, gates the LDAP, device and old-device-file imports.
                    Case CMitaLioTypes.FunctionTreeNodeType.AuthAccountType  'Authアカウントトラック
                        'インポート可の判定
                        EnabledTrackImport(frmDeviceView, objDeviceData, blnImport, blnExport, blnLDAPImport)
                        'インポート可の場合は有効化
                        .mnuFileImportFromFile.Enabled = blnImport
                        .mnuFileImportFromICCardFile.Enabled = False
                        .mnuFileImportFromHidICCardFile.Enabled = False
                        .mnuFileImportFromICCardFileSerial.Enabled = False
                        ' blnLDAPImport is True only when the track import count is above zero and
                        ' the track type is not password. So a password track type allows file
                        ' import but none of these three sources.
                        .mnuFileImportFromLDAP.Enabled = blnLDAPImport
                        .mnuFileImportFromDevice.Enabled = blnLDAPImport
                        .mnuFileImportFromFileAll.Enabled = False
                        .mnuFileImportFromOldDeviceFile.Enabled = blnLDAPImport    'ADD 2013/09/13 Axiaオープン対応 field trial項目6
                        .mnuFileImportRtua.Enabled = False  ' @Add 2014/09/09
                        'エクスポート可の場合は有効化               'ロード、書き込みは現状常に書き込み可能とする。
                        .mnuFileExportTrack.Enabled = blnExport
                        .mnuFileExportRtua.Enabled = False  ' @Add 2014/09/09
                        .mnuFileExportUser.Enabled = False
                        .mnuFileExportAddress.Enabled = False
                        .mnuFileExportAll.Enabled = blnAllExport

                    ' The user node uses EnabledUserImport, whose server-mode override can turn
                    ' import off even when import-target users exist.
                    Case CMitaLioTypes.FunctionTreeNodeType.AuthUserType         'Authユーザー
                        'インポート可の判定
                        EnabledUserImport(objDeviceData, blnImport, blnExport)
                        'インポート可の場合は有効化
                        .mnuFileImportFromFile.Enabled = blnImport
                        ' Unlike the account node, LDAP import for users follows the plain import
                        ' flag.
                        .mnuFileImportFromLDAP.Enabled = blnImport
                        ' Card file import needs: no IsHid, IsMifare or IsFelica set, IsCardAuth
                        ' set, and a non-zero OK count from CUser.OKDataCount.
                        .mnuFileImportFromICCardFile.Enabled = EnabledICCardFileImportForMifareOrTypeA(objDeviceData)

                        ' The serial variant additionally requires the card plugin that matches
                        ' the configured AuthDataType to report IsInstalled.
                        .mnuFileImportFromICCardFileSerial.Enabled = EnabledmnuFileImportFromICCardFile(objDeviceData)
                        .mnuFileImportFromHidICCardFile.Enabled = EnabledHidICCardFileImport(objDeviceData)

                        Dim blnICCardExistFlg As Boolean = False
                        Dim validUserFlg As Boolean = False
                        ' validUserFlg becomes True if any user IsEntry. The loop does not stop at
                        ' the first match, but the result is the same. An empty collection leaves
                        ' it False.
                        For Each userInfo As DataObjectV401.Device.UserAuth.CUserInfo In objDeviceData.Authentication.UserCollection
                            If userInfo.IsEntry Then
                                validUserFlg = True
                            End If
                        Next
                        ' The two helpers split on IsHid and test the same IsCardAuth and count
                        ' conditions, so this OR equals IsCardAuth with an OK count above zero.
                        If EnabledICCardFileImport(objDeviceData) OrElse EnabledHidICCardFileImport(objDeviceData) Then
                            blnICCardExistFlg = True
                        End If
                        ' Rtua import needs at least one entered user and a card-capable device
                        ' with importable users; either alone keeps it off.
                        .mnuFileImportRtua.Enabled = validUserFlg AndAlso blnICCardExistFlg ' @Change 2014/09/09
                        .mnuFileImportFromDevice.Enabled = False
                        .mnuFileImportFromFileAll.Enabled = False
                        .mnuFileImportFromOldDeviceFile.Enabled = False    'ADD 2013/09/13 Axiaオープン対応 field trial項目6

                        Dim blnExportRTUA As Boolean = False
                        ' Rtua export also accepts biometric devices, but it still copies
                        ' blnExport. Any edited or erroneous user therefore blocks it, as it
                        ' blocks user export.
                        If EnabledICCardFileImport(objDeviceData) Or EnabledHidICCardFileImport(objDeviceData) _
                            Or EnabledBiometricFileImport(objDeviceData) Then
                            blnExportRTUA = blnExport
                        End If

                        'エクスポート可の場合は有効化               'ロード、書き込みは現状常に書き込み可能とする。
                        .mnuFileExportTrack.Enabled = False
                        .mnuFileExportRtua.Enabled = blnExportRTUA  ' @
                        .mnuFileExportUser.Enabled = blnExport      ' @
                        .mnuFileExportAddress.Enabled = False
                        .mnuFileExportAll.Enabled = blnAllExport

                    ' At the address root only the import-from-all-file item is on. All per-type
                    ' imports and exports are off, apart from export-all.
                    Case CMitaLioTypes.FunctionTreeNodeType.AddressRootType      'アドレス帳
                        .mnuFileImportFromFile.Enabled = False
                        .mnuFileImportFromICCardFile.Enabled = False
                        .mnuFileImportFromICCardFileSerial.Enabled = False
                        .mnuFileImportFromHidICCardFile.Enabled = False
                        .mnuFileImportFromLDAP.Enabled = False
                        .mnuFileImportFromDevice.Enabled = False
                        .mnuFileImportFromFileAll.Enabled = True
                        .mnuFileImportFromOldDeviceFile.Enabled = False    'ADD 2013/09/13 Axiaオープン対応 field trial項目6
                        .mnuFileImportRtua.Enabled = False  ' @Add 2014/09/09
                        .mnuFileExportTrack.Enabled = False
                        .mnuFileExportRtua.Enabled = False  ' @Add 2014/09/09
                        .mnuFileExportUser.Enabled = False
                        .mnuFileExportAddress.Enabled = False
                        .mnuFileExportAll.Enabled = blnAllExport
                    ' EnabledAbbrImport fills the flags from the Abbr collection. The same import
                    ' flag gates file, LDAP, device and old-device-file imports.
                    Case CMitaLioTypes.FunctionTreeNodeType.AddressSpeedDialType     '短縮
                        'インポート可の判定
                        EnabledAbbrImport(objDeviceData, blnImport, blnExport)
                        'インポート可の場合は有効化
                        .mnuFileImportFromFile.Enabled = blnImport
                        .mnuFileImportFromLDAP.Enabled = blnImport
                        .mnuFileImportFromICCardFile.Enabled = False
                        .mnuFileImportFromICCardFileSerial.Enabled = False
                        .mnuFileImportFromHidICCardFile.Enabled = False

                        ' Device import for speed-dial entries uses the plain import flag, so it
                        ' is on whenever the Abbr import count is above zero.
                        .mnuFileImportFromDevice.Enabled = blnImport
                        .mnuFileImportFromFileAll.Enabled = True
                        .mnuFileImportFromOldDeviceFile.Enabled = blnImport    'ADD 2013/09/13 Axiaオープン対応 field trial項目6
                        .mnuFileImportRtua.Enabled = False  ' @Add 2014/09/09
                        'エクスポート可の場合は有効化   'ロード、書き込みは現状常に書き込み可能とする。
                        .mnuFileExportTrack.Enabled = False
                        .mnuFileExportRtua.Enabled = False  ' @Add 2014/09/09
                        .mnuFileExportUser.Enabled = False
                        ' Address export here reflects only the Abbr collection's entry count,
                        ' errors and edits.
                        .mnuFileExportAddress.Enabled = blnExport
                        .mnuFileExportAll.Enabled = blnAllExport
                    ' The group node offers only import-from-all-file and export-all; every
                    ' group-specific item is off.
                    Case CMitaLioTypes.FunctionTreeNodeType.AddressGroupType     'グループ
                        .mnuFileImportFromFile.Enabled = False
                        .mnuFileImportFromLDAP.Enabled = False
                        .mnuFileImportFromICCardFile.Enabled = False
                        .mnuFileImportFromICCardFileSerial.Enabled = False
                        .mnuFileImportFromHidICCardFile.Enabled = False
                        .mnuFileImportFromDevice.Enabled = False
                        .mnuFileImportFromFileAll.Enabled = True
                        .mnuFileImportFromOldDeviceFile.Enabled = False    'ADD 2013/09/13 Axiaオープン対応 field trial項目6
                        .mnuFileImportRtua.Enabled = False  ' @Add 2014/09/09
                        .mnuFileExportTrack.Enabled = False
                        .mnuFileExportRtua.Enabled = False  ' @Add 2014/09/09
                        .mnuFileExportUser.Enabled = False
                        .mnuFileExportAddress.Enabled = False
                        .mnuFileExportAll.Enabled = blnAllExport

                    ' The program node has the same rule as the group node: all-file import is on,
                    ' everything per-type is off, and export-all follows the shared flag.
                    Case CMitaLioTypes.FunctionTreeNodeType.AddressProgramType   'プログラム
                        '各メニューの有効化 
                        .mnuFileImportFromFile.Enabled = False
                        .mnuFileImportFromLDAP.Enabled = False
                        .mnuFileImportFromICCardFile.Enabled = False
                        .mnuFileImportFromICCardFileSerial.Enabled = False
                        .mnuFileImportFromHidICCardFile.Enabled = False
                        .mnuFileImportFromDevice.Enabled = False
                        .mnuFileImportFromFileAll.Enabled = True
                        .mnuFileImportFromOldDeviceFile.Enabled = False    'ADD 2013/09/13 Axiaオープン対応 field trial項目6
                        .mnuFileImportRtua.Enabled = False  ' @Add 2014/09/09
                        .mnuFileExportTrack.Enabled = False
                        .mnuFileExportRtua.Enabled = False  ' @Add 2014/09/09
                        .mnuFileExportUser.Enabled = False
                        .mnuFileExportAddress.Enabled = False
                        .mnuFileExportAll.Enabled = blnAllExport
                    ' Unlisted nodes get every import off. blnImportEnabled is then False, while
                    ' blnExportEnabled can still be True through export-all.
                    Case Else
                        .mnuFileImportFromFile.Enabled = False
                        .mnuFileImportFromLDAP.Enabled = False
                        .mnuFileImportFromICCardFile.Enabled = False
                        .mnuFileImportFromICCardFileSerial.Enabled = False
                        .mnuFileImportFromHidICCardFile.Enabled = False
                        .mnuFileImportFromDevice.Enabled = False
                        .mnuFileImportFromFileAll.Enabled = False
                        .mnuFileImportFromOldDeviceFile.Enabled = False    'ADD 2013/09/13 Axiaオープン対応 field trial項目6
                        .mnuFileImportRtua.Enabled = False  ' @Add 2014/09/09
                        .mnuFileExportTrack.Enabled = False
                        .mnuFileExportRtua.Enabled = False  ' @Add 2014/09/09
                        .mnuFileExportUser.Enabled = False
                        .mnuFileExportAddress.Enabled = False
                        .mnuFileExportAll.Enabled = blnAllExport

                End Select

                'インポート、エクスポート出来ない場合にはメニューを無効化
                If .mnuFileImportFromFile.Enabled _
                    Or .mnuFileImportFromLDAP.Enabled _
                    Or .mnuFileImportFromDevice.Enabled _
                    Or .mnuFileImportFromICCardFile.Enabled _
                    Or .mnuFileImportFromICCardFileSerial.Enabled _
                    Or .mnuFileImportFromHidICCardFile.Enabled _
                    Or .mnuFileImportFromOldDeviceFile.Enabled _
                    Or .mnuFileImportFromFileAll.Enabled _
                    Or .mnuFileImportRtua.Enabled Then     ' @Add 2014/09/09
                    ' Example: with the group node selected and no data at all,
                    ' mnuFileImportFromFileAll is True, so the Import heading is enabled. With any
                    ' unlisted node, all nine items are False.
                    blnImportEnabled = True
                Else
                    blnImportEnabled = False
                End If
                'エクスポートメニューが有効か
                blnExportEnabled = .mnuFileExportTrack.Enabled _
                             Or .mnuFileExportUser.Enabled _
                             Or .mnuFileExportAddress.Enabled _
                             Or .mnuFileExportAll.Enabled _
                             Or .mnuFileExportRtua.Enabled     ' @Add 2014/09/09
            End With
        End Sub

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' トラックのインポート可の判定
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private Shared Sub EnabledTrackImport _
            (ByVal frmDeviceView As FDeviceView, _
             ByVal objDeviceData As Device.CDeviceData, _
             ByRef blnImport As Boolean, _
             ByRef blnExport As Boolean, _
             ByRef blnLDAPImport As Boolean _
            )
            ' Import needs a positive import-target count. Export needs a positive entry count and
            ' a track collection that is neither in error nor edited. The LDAP flag is derived
            ' from import and the form's password-type check.
            Dim intImportCount As Integer               'インポート対象データ件数
            Dim intEntryCount As Integer                '有効入力データ件数
            Dim intEmptyCount As Integer                '空データ件数
            Dim intErrorCount As Integer                'エラーデータ件数
            ' The outputs are passed in the order error, entry, import, empty, going by the local
            ' names. CAbbr.DataCount below takes a different order, so the positions must not be
            ' copied between the two.
            CTrack.DataCount _
                (objDeviceData.Authentication, _
                 intErrorCount, _
                 intEntryCount, _
                 intImportCount, _
                 intEmptyCount)
            ' Example: import 3, entry 2 and no errors or edits give import True and export True.
            ' If the collection was edited after loading, import stays True but export becomes
            ' False.
            If intImportCount > 0 Then
                blnImport = True
            Else
                blnImport = False
            End If
            '有効データ件数が0件より多い場合、エクスポート可とする。
            If intEntryCount > 0 Then
                blnExport = True
            Else
                blnExport = False
            End If
            'トラックデータ内にエラーがあればエクスポート不可となる。
            If CTrack.IsError(objDeviceData.Authentication.TrackCollection) = True Then
                ' An error anywhere in the track collection blocks export even when entry count is
                ' positive. Import is not affected.
                blnExport = False

            End If
            '取得後に変更が行われている場合は、エクスポート不可となる。
            If CTrack.IsEdited(objDeviceData.Authentication.TrackCollection) Then
                ' Edit state is checked after the counts, so any change since loading overrides a
                ' positive entry count for export.
                blnExport = False
            End If

            ' PWインポートの場合,LDAPインポートは無効
            If blnImport Then
                ' Reads the form's current track type. When import is off the check is skipped,
                ' and the LDAP flag is forced False.
                blnLDAPImport = Not frmDeviceView.IsTrackTypePassword()
            Else
                blnLDAPImport = False
            End If
        End Sub

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' ユーザーのインポート可の判定
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private Shared Sub EnabledUserImport _
           (ByVal objDeviceData As Device.CDeviceData, _
            ByRef blnImport As Boolean, _
            ByRef blnExport As Boolean _
           )
            ' The same count, error and edit rules as tracks, applied to the user collection. When
            ' the auth type is server, import is then decided by the server list instead of the
            ' user counts.
            Dim intImportCount As Integer               'インポート対象データ件数
            Dim intEntryCount As Integer                '有効入力データ件数
            Dim intEmptyCount As Integer                '空データ件数
            Dim intErrorCount As Integer                'エラーデータ件数
            ' The argument order matches CTrack.DataCount: error, entry, import, empty.
            CUser.DataCount _
                (objDeviceData.Authentication, _
                 intErrorCount, _
                 intEntryCount, _
                 intImportCount, _
                 intEmptyCount)
            'インポート対象データが存在した場合、インポート可とする。
            If intImportCount > 0 Then
                blnImport = True
            Else
                blnImport = False
            End If
            '有効データ件数が0件より多い場合、エクスポート可とする。
            If intEntryCount > 0 Then
                blnExport = True
            Else
                blnExport = False
            End If
            'ユーザーデータ内にエラーがあればエクスポート不可となる。
            If CUser.IsError(objDeviceData.Authentication.UserCollection) = True Then
                blnExport = False

            End If
            '取得後に変更が行われている場合は、エクスポート不可となる。
            If CUser.IsEdited(objDeviceData.Authentication.UserCollection) Then
                blnExport = False
            End If

            ' In server mode, import is first reset to False, whatever the user import count was,
            ' and can only be turned back on by the server list loop.
            If IsAuthTypeServer(objDeviceData) = True Then
                blnImport = False
                Dim isError As Boolean = False
                ' An empty server list skips the loop and leaves import False. Example: a clean
                ' entered item followed by an edited non-entered item sets import True, then sets
                ' isError and exits, so the final result is False.
                For index As Integer = 0 To objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1
                    If objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(index).IsEntry = True Then
                        If objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(index).IsEdited = True OrElse _
                           objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(index).IsError = True Then
                            ' An entered server item that is edited or in error stops the scan at
                            ' once.
                            isError = True
                            Exit For
                        ElseIf objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(index).IsEdited = False AndAlso _
                                objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(index).IsError = False Then
                            ' Import is turned on only by an entered item that is neither edited
                            ' nor in error.
                            blnImport = True
                        End If

                    Else
                        If objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(index).IsError = True OrElse _
                            objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(index).IsEdited = True Then
                            ' A non-entered item also blocks import when it is edited or in error,
                            ' so every item in the list, used or not, must be clean.
                            isError = True
                            Exit For
                        End If

                    End If
                Next

                ' A single dirty item cancels import even if clean entered items were seen before
                ' it.
                If isError = True Then
                    blnImport = False
                End If

            End If
        End Sub
        ''' <summary>
        ''' 機器の認証種別がサーバー認証かを判定する。
        ''' </summary>
        ''' <param name="objDeviceData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsAuthTypeServer(ByVal objDeviceData As Device.CDeviceData) As Boolean
            ' Exact match against "Server". The "MiddleServer" value checked elsewhere does not
            ' satisfy this test.
            If (objDeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server") Then
                Return True

            End If
            Return False
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' カードインポート可の判定
        ''' </summary>
        ''' <param name="objDeviceData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function EnabledICCardFileImport(ByVal objDeviceData As Device.CDeviceData) As Boolean
            'HIDカードの場合はインポート不可
            If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsHid Then
                ' IsHid devices are excluded here and handled by EnabledHidICCardFileImport, so at
                ' most one of the two can return True for a device.
                Return False
            End If

            Dim result As Boolean
            Dim intImportCount As Integer               'インポート対象データ件数
            'UserListクラスのインポート対象データ件数のカウントを取得する
            CUser.OKDataCount _
                (objDeviceData.Authentication, _
                 intImportCount _
                 )
            '認証デバイスにカードが設定されている場合
            If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCardAuth Then
                ' The OK count is fetched before IsCardAuth is checked, but it only matters when
                ' card auth is set. A count of zero gives False.
                If intImportCount > 0 Then
                    '有効データ件数が0件より多い場合、インポート可とする。
                    result = True
                Else
                    result = False
                End If
            Else
                ' A device without card authentication gives False regardless of how many users
                ' are importable.
                result = False
            End If
            Return result
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' HIDカードインポート可の判定
        ''' </summary>
        ''' <param name="objDeviceData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function EnabledHidICCardFileImport(ByVal objDeviceData As Device.CDeviceData) As Boolean

            ' The mirror of EnabledICCardFileImport: only IsHid devices pass, and then the same
            ' IsCardAuth and positive-count rule decides.
            If Not objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsHid Then
                Return False
            End If
            Dim intImportCount As Integer               'インポート対象データ件数
            'UserListクラスのインポート対象データ件数のカウントを取得する
            CUser.OKDataCount _
                (objDeviceData.Authentication, _
                 intImportCount _
                 )
            '認証デバイスにカードが設定されている場合
            If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCardAuth Then
                ' Example: an IsHid device with card auth and 4 OK users returns True; the same
                ' device with 0 OK users returns False.
                If intImportCount > 0 Then
                    '有効データ件数が0件より多い場合、インポート可とする。
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        End Function
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 生体情報インポート可の判定
        ''' </summary>
        ''' <param name="objDeviceData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function EnabledBiometricFileImport(ByVal objDeviceData As Device.CDeviceData) As Boolean
            ' Non-biometric devices return before counting. After that, the result is simply
            ' whether the OK count is above zero.
            If Not objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsBiometric Then
                Return False
            End If
            Dim intImportCount As Integer               'インポート対象データ件数
            'UserListクラスのインポート対象データ件数のカウントを取得する
            CUser.OKDataCount _
                (objDeviceData.Authentication, _
                 intImportCount _
                 )
            '認証デバイスに生体認証が設定されている場合
            If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsBiometric Then
                ' IsBiometric has already passed above, so this branch decides purely on the
                ' count.
                If intImportCount > 0 Then
                    '有効データ件数が0件より多い場合、インポート可とする。
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' ICカードファイル(シリアル)のインポート可否
        ''' </summary>
        Private Shared Function EnabledmnuFileImportFromICCardFile(ByVal objDeviceData As Device.CDeviceData) As Boolean

            Dim intImportCount As Integer

            ' The checks run in order: card auth, then a positive OK count, then whether the
            ' plugin for the configured data type is installed. The first failure returns False.
            If Not objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCardAuth Then
                Return False
            End If

            CUser.OKDataCount(objDeviceData.Authentication, intImportCount)
            ' A count below 1, that is zero, means there is nothing to import, so no plugin object
            ' is created.
            If intImportCount < 1 Then
                Return False
            End If
            ' 認証データタイプに対応したプラグインのインストール有無を判定する。
            Select Case objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType
                ' Mifare and MifarePid share the same plugin check.
                Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare, CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                    ' Both listed data types check the same CICCardPlugin installation.
                    Dim objPlugin As DRADEVIO.bt.Library.UserAuth.CICCardPlugin
                    objPlugin = New DRADEVIO.bt.Library.UserAuth.CICCardPlugin
                    Try
                        If objPlugin.IsInstalled Then
                            Return True
                        Else
                            Return False
                        End If
                    Finally
                        ' The Finally block runs after the return value has been taken from
                        ' IsInstalled. It only clears the local reference and does not change the
                        ' result.
                        objPlugin = Nothing
                    End Try
                ' HID data uses its own plugin class; the rule is the same: installed gives True.
                Case CAuthDeviceSetting.AuthDataTypeEnum.HID
                    Dim objPlugin As DRADEVIO.bt.Library.UserAuth.CHIDCardPlugin
                    objPlugin = New DRADEVIO.bt.Library.UserAuth.CHIDCardPlugin
                    Try
                        If objPlugin.IsInstalled Then
                            Return True
                        Else
                            Return False
                        End If
                    Finally
                        objPlugin = Nothing
                    End Try

                ' Each remaining data type creates its own plugin class and returns that plugin's
                ' IsInstalled value.
                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    Dim objPlugin As DRADEVIO.bt.Library.UserAuth.CFcfCampusCardPlugin
                    objPlugin = New DRADEVIO.bt.Library.UserAuth.CFcfCampusCardPlugin
                    Try
                        If objPlugin.IsInstalled Then
                            Return True
                        Else
                            Return False
                        End If
                    Finally
                        objPlugin = Nothing
                    End Try

                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    Dim objPlugin As DRADEVIO.bt.Library.UserAuth.CFcfGenericCardPlugin
                    objPlugin = New DRADEVIO.bt.Library.UserAuth.CFcfGenericCardPlugin
                    Try
                        If objPlugin.IsInstalled Then
                            Return True
                        Else
                            Return False
                        End If
                    Finally
                        objPlugin = Nothing
                    End Try
                Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                    Dim objPlugin As DRADEVIO.bt.Library.UserAuth.CSsfcCard
                    objPlugin = New DRADEVIO.bt.Library.UserAuth.CSsfcCard
                    Try
                        If objPlugin.IsInstalled Then
                            Return True
                        Else
                            Return False
                        End If
                    Finally
                        objPlugin = Nothing
                    End Try

                ' Any data type not listed returns False, even with card auth set and importable
                ' users.
                Case Else
                    Return False
            End Select

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Abbrのインポート可の判定
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Private Shared Sub EnabledAbbrImport _
            (ByVal objDeviceData As Device.CDeviceData, _
             ByRef blnImport As Boolean, _
             ByRef blnExport As Boolean _
            )
            ' Applies the track and user rules to the speed-dial Abbr collection: import on a
            ' positive import count, export on a positive entry count with no errors and no edits.
            Dim intImportCount As Integer               'インポート対象データ件数
            Dim intEntryCount As Integer                '有効入力データ件数
            Dim intErrorCount As Integer                'エラーデータ件数
            ' The outputs here are entry, import, error, with no empty count. This order differs
            ' from CTrack.DataCount and CUser.DataCount.
            CAbbr.DataCount _
                (objDeviceData.Address.AbbrCollection, _
                 intEntryCount, _
                 intImportCount, _
                 intErrorCount)
            '件数が0件より多い場合、インポート可とする。
            If intImportCount > 0 Then
                blnImport = True
            Else
                blnImport = False
            End If
            '件数が0件より多い場合、エクスポート可とする。
            If intEntryCount > 0 Then
                blnExport = True
            Else
                blnExport = False
            End If
            'アドレス帳データ内にエラーがある場合は,エクスポート不可となる。
            If CAbbr.IsError(objDeviceData.Address.AbbrCollection) = True Then
                ' An error anywhere in the Abbr collection blocks export but leaves import as
                ' counted.
                blnExport = False
            End If
            '取得後に変更が行われている場合は、エクスポート不可となる。
            If CAbbr.IsEdited(objDeviceData.Address.AbbrCollection) Then
                ' Edits made after loading block export; this check runs last, so it overrides the
                ' entry count result.
                blnExport = False
            End If
        End Sub

        ''-------------------------------------------------------------------------------
        ''' <summary>
        ''' メニュー「認証設定」の子メニューの有効/無効判定
        ''' </summary>
        ''' <param name="objCurrentFunction"></param>
        ''' <param name="objDeviceData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function SetAuthSettingEnabled( _
            ByVal frmDeviceView As FDeviceView, _
            ByVal objCurrentFunction As CMitaLioTypes.FunctionTreeNodeType, _
            ByVal objDeviceData As Device.CDeviceData) As Boolean


            '認証機能、アカウント条件設定を有効にする条件を設定
            'objDeviceDataの認証属性が編集されておらず、
            'エラーになっていなければ有効にする。
            Dim blnAuth As Boolean = Not ( _
                    CAuthSetting.IsEdited(objDeviceData.Authentication.AuthSetting) OrElse _
                    CAuthSetting.IsError(objDeviceData.Authentication.AuthSetting) OrElse _
                    CTrack.IsEdited(objDeviceData.Authentication.TrackCollection) OrElse _
                    CTrack.IsError(objDeviceData.Authentication.TrackCollection) OrElse _
                    CUser.IsEdited(objDeviceData.Authentication.UserCollection) OrElse _
                    CUser.IsError(objDeviceData.Authentication.UserCollection) OrElse _
                    CAuthSetting.IsEditedServerSetting(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) OrElse _
                    CAuthSetting.IsErrorServerSetting(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) _
                                            )

            '機器管理の対象にアドレスがあれば、アドレス帳のエラー・編集を判定する。
            If frmDeviceView.TargetDeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.Address) = True Then
                ' blnAuth starts True only if none of eight auth, track, user and server checks
                ' report an edit or error. When the Address function is loaded, a still-True value
                ' must also pass six address checks. The Else branch only keeps True, it never
                ' turns False into True.
                If blnAuth = True Then
                    If CAbbr.IsError(objDeviceData.Address.AbbrCollection) = True OrElse _
                        CAbbr.IsEdited(objDeviceData.Address.AbbrCollection) = True OrElse _
                        CGroupAbbr.IsError(objDeviceData.Address.GroupAbbrCollection) = True OrElse _
                        CGroupAbbr.IsEdited(objDeviceData.Address.GroupAbbrCollection) = True OrElse _
                        CProgramKey.IsEdited(objDeviceData.Address.ProgramKeyCollection) = True OrElse _
                        CProgramKey.IsError(objDeviceData.Address.ProgramKeyCollection) Then

                        ' Example: auth data clean but one Abbr entry edited, with the Address
                        ' function loaded, gives blnAuth False and both auth items off.
                        blnAuth = False
                    Else
                        blnAuth = True
                    End If
                End If
            End If
            'プラグインが有効の場合
            If frmDeviceView.TargetDeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.Plugin) Then
                If blnAuth = True Then
                    ' When the Plugin function is loaded, the form's IsAdminModorErr must report
                    ' False. This check is applied only while blnAuth is still True.
                    If frmDeviceView.IsAdminModorErr() = False Then
                        blnAuth = True
                    Else
                        blnAuth = False
                    End If
                End If
            End If

            '上記条件に加え、認証種別がユーザー＆トラックであることが
            '有効にする条件となる。
            Dim blnAuthUserTrack As Boolean = blnAuth AndAlso _
                        CAuthSetting.IsUserAuthAndTrack(objDeviceData.Authentication.AuthSetting)

            ' The "MiddleServer" auth type overrides every check above and forces both flags off.
            If objDeviceData.Authentication.AuthSetting.AuthMode.AuthType = "MiddleServer" Then

                blnAuth = False
                blnAuthUserTrack = False

            End If

            With frmDeviceView
                Select Case objCurrentFunction
                    ' Only the auth root node can enable the mode change and counter-division
                    ' items. Every other node, including account and user, forces both off.
                    Case CMitaLioTypes.FunctionTreeNodeType.AuthRootType
                        .mnuAuthModeChange.Enabled = blnAuth
                        ' Counter-division change needs everything mode change needs, plus
                        ' CAuthSetting.IsUserAuthAndTrack.
                        .mnuAuthCounterDivisionChange.Enabled = blnAuthUserTrack
                    Case CMitaLioTypes.FunctionTreeNodeType.AuthAccountType
                        .mnuAuthModeChange.Enabled = False
                        .mnuAuthCounterDivisionChange.Enabled = False
                    Case CMitaLioTypes.FunctionTreeNodeType.AuthUserType
                        .mnuAuthModeChange.Enabled = False
                        .mnuAuthCounterDivisionChange.Enabled = False
                    Case Else
                        .mnuAuthModeChange.Enabled = False
                        .mnuAuthCounterDivisionChange.Enabled = False
                End Select

                ' Returns True if at least one of the two items ended up enabled.
                If .mnuAuthModeChange.Enabled = False AndAlso _
                    .mnuAuthCounterDivisionChange.Enabled = False Then
                    Return False
                Else
                    Return True
                End If
            End With
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' メニュー「アドレス帳設定」の有効/無効判定
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private Shared Function SetAbbrSettingEnabled(ByVal frmDeviceView As FDeviceView, ByVal objCurrentFunction As CMitaLioTypes.FunctionTreeNodeType) As Boolean

            ' The clear item is on for exactly the eight address node types listed and off for
            ' every other node.
            With frmDeviceView
                'アドレス帳子階層を選択していないならば無効にする
                Select Case objCurrentFunction
                    Case CMitaLioTypes.FunctionTreeNodeType.AddressRootType, CMitaLioTypes.FunctionTreeNodeType.AddressSpeedDialType, _
                              CMitaLioTypes.FunctionTreeNodeType.AddressGroupType, CMitaLioTypes.FunctionTreeNodeType.AddressProgramType, _
                              CMitaLioTypes.FunctionTreeNodeType.AddressPageName, CMitaLioTypes.FunctionTreeNodeType.AddressTitleType, _
                              CMitaLioTypes.FunctionTreeNodeType.AddressTextType, CMitaLioTypes.FunctionTreeNodeType.AddressPrefixSuffixType
                        .mnuAddressSettingClear.Enabled = True
                    Case Else
                        .mnuAddressSettingClear.Enabled = False

                End Select

            End With

            Return frmDeviceView.mnuAddressSettingClear.Enabled
        End Function

        ''' <summary>
        ''' 機器設定のオールエクスポートの場合のすべてを出力 有効判定
        ''' </summary>
        ''' <param name="objDeviceData"></param>
        ''' <param name="blnExport"></param>
        ''' <remarks></remarks>
        Private Shared Sub EnabledFileAllExport _
            (ByVal frmDeviceView As FDeviceView, _
             ByVal objDeviceData As Device.CDeviceData, _
             ByVal objDeviceDataB02 As Device.CDeviceData, _
             ByRef blnExport As Boolean _
            )

            ' enabled starts True, and each check can only turn it False. The checks do not stop
            ' early, so every check runs each time and the order does not change the result.
            Dim enabled As Boolean
            enabled = True

            'アドレス帳処理(短縮)のエラーがある場合は、エクスポート処理を行えなくする
            If CAbbr.IsError(objDeviceData.Address.AbbrCollection) = True Then
                ' The Abbr, group and program checks mirror those in the auth helpers. Here they
                ' run unconditionally, not only when the Address function is loaded.
                enabled = False
            End If

            'アドレス帳処理(短縮)が編集されている場合は、エクスポート処理を行えなくする
            If CAbbr.IsEdited(objDeviceData.Address.AbbrCollection) Then
                enabled = False
            End If

            'アドレス帳処理(グループ)のエラーがある場合は、エクスポート処理を行えなくする
            If CGroupAbbr.IsError(objDeviceData.Address.GroupAbbrCollection) Then
                enabled = False
            End If

            'アドレス帳処理(グループ)が編集されている場合は、エクスポート処理を行えなくする
            If CGroupAbbr.IsEdited(objDeviceData.Address.GroupAbbrCollection) Then
                enabled = False
            End If

            'アドレス帳処理(プログラム)のエラーがある場合は、エクスポート処理を行えなくする
            If CProgramKey.IsError(objDeviceData.Address.ProgramKeyCollection) Then
                enabled = False
            End If

            'アドレス帳処理(プログラム)が編集されている場合は、エクスポート処理を行えなくする
            If CProgramKey.IsEdited(objDeviceData.Address.ProgramKeyCollection) Then
                enabled = False
            End If

            'トラックユーザー設定のトラックでエラーがある場合は、エクスポート処理を行えなくする
            If CTrack.IsError(objDeviceData.Authentication.TrackCollection) Then
                enabled = False
            End If

            'トラックユーザー設定のトラックが編集されている場合は、エクスポート処理を行えなくする
            If CTrack.IsEdited(objDeviceData.Authentication.TrackCollection) Then
                enabled = False
            End If

            'トラックユーザー設定のユーザーでエラーがある場合は、エクスポート処理を行えなくする
            If CUser.IsError(objDeviceData.Authentication.UserCollection) Then
                enabled = False
            End If

            'トラックユーザー設定のユーザーが編集されている場合は、エクスポート処理を行えなくする
            If CUser.IsEdited(objDeviceData.Authentication.UserCollection) Then
                enabled = False
            End If

            '認証設定のサーバー設定でエラーがある場合は、エクスポート処理を行えなくする
            If CAuthServerSetting.IsError(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) Then
                ' Server-setting state is read through CAuthServerSetting here, while the auth
                ' helpers use CAuthSetting's server-setting methods.
                enabled = False
            End If

            '認証設定のサーバー設定が編集されている場合は、エクスポート処理を行えなくする
            If CAuthServerSetting.IsEdited(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) Then
                enabled = False
            End If

            '認証設定でエラーがある場合は、エクスポート処理を行えなくする
            If CAuthSetting.IsError(objDeviceData.Authentication.AuthSetting) Then
                enabled = False
            End If

            '認証設定が編集されている場合は、エクスポート処理を行えなくする
            If CAuthSetting.IsEdited(objDeviceData.Authentication.AuthSetting) Then
                enabled = False
            End If
            'PF設定の件名のプリフィックスでエラーがある場合は、エクスポート処理を行えなくする
            If CPrefixSuffix.IsPrefixError(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList) Then
                ' The prefix, suffix, content and subject lists under the Scan settings all add
                ' error and edit checks that only this export-all rule uses.
                enabled = False
            End If

            'PF設定の件名のプリフィックスが編集されている場合は、エクスポート処理を行えなくする
            If CPrefixSuffix.IsPrefixEdited(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList) Then
                enabled = False
            End If

            'PF設定の件名のサフィックスでエラーがある場合は、エクスポート処理を行えなくする
            If CPrefixSuffix.IsSuffixError(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList) Then
                enabled = False
            End If

            'PF設定の件名のサフィックスが編集されている場合は、エクスポート処理を行えなくする
            If CPrefixSuffix.IsSuffixEdited(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList) Then
                enabled = False
            End If

            'PF設定の本文（ヘッダ・フッダ）でエラーがある場合は、エクスポート処理を行えなくする
            If CSubjectContent.IsContentError(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList) Then
                enabled = False
            End If

            'PF設定の本文（ヘッダ・フッダ）が編集されている場合は、エクスポート処理を行えなくする
            If CSubjectContent.IsContentEdited(objDeviceData.DeviceAdminSetting.PermanentSetting, objDeviceDataB02.DeviceAdminSetting.PermanentSetting) Then
                ' The content and subject edit checks are the only places in this class that read
                ' the second device data object; its permanent settings are passed alongside the
                ' main one.
                enabled = False
            End If

            'PF設定の件名でエラーがある場合は、エクスポート処理を行えなくする
            If CSubjectContent.IsSubjectError(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList) Then
                enabled = False
            End If

            'PF設定の件名が編集されている場合は、エクスポート処理を行えなくする
            If CSubjectContent.IsSubjectEdited(objDeviceData.DeviceAdminSetting.PermanentSetting, objDeviceDataB02.DeviceAdminSetting.PermanentSetting) Then
                enabled = False
            End If

            '対象機能のどれかが無効の場合は、エクスポートを無効化する
            With frmDeviceView.TargetDeviceManagementInfo
                ' Even with all data clean, export-all stays off unless both the OpePanel and
                ' Address functions are part of device management.
                If .IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.OpePanel) = False OrElse _
                   .IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.Address) = False Then
                    enabled = False
                End If
            End With

            ' Written last, so the ByRef flag is always assigned, whatever it held on entry.
            blnExport = enabled

        End Sub

        ''' <summary>
        ''' メニュー「認証復元」の有効/無効化設定
        ''' </summary>
        ''' <param name="objCurrentFunction"></param>
        ''' <param name="objDeviceData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function SetAuthRestoreEnabled( _
            ByVal frmDeviceView As FDeviceView, _
            ByVal objCurrentFunction As CMitaLioTypes.FunctionTreeNodeType, _
            ByVal objDeviceData As Device.CDeviceData) As Boolean

            '条件設定
            'objDeviceDataの認証属性が編集されておらず、
            'エラーになっていなければ有効にする。
            Dim blnAuth As Boolean = Not ( _
                    CAuthSetting.IsEdited(objDeviceData.Authentication.AuthSetting) OrElse _
                    CAuthSetting.IsError(objDeviceData.Authentication.AuthSetting) OrElse _
                    CTrack.IsEdited(objDeviceData.Authentication.TrackCollection) OrElse _
                    CTrack.IsError(objDeviceData.Authentication.TrackCollection) OrElse _
                    CUser.IsEdited(objDeviceData.Authentication.UserCollection) OrElse _
                    CUser.IsError(objDeviceData.Authentication.UserCollection) OrElse _
                    CAuthSetting.IsEditedServerSetting(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) OrElse _
                    CAuthSetting.IsErrorServerSetting(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) _
                                            )

            '機器管理の対象にアドレスがあれば、アドレス帳のエラー・編集を判定する。
            If frmDeviceView.TargetDeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.Address) = True Then
                ' Same blnAuth rules as SetAuthSettingEnabled: eight auth checks, then address
                ' checks when Address is loaded, then the plugin admin check when Plugin is
                ' loaded. There is no user-and-track condition here.
                If blnAuth = True Then
                    If CAbbr.IsError(objDeviceData.Address.AbbrCollection) = True OrElse _
                    CAbbr.IsEdited(objDeviceData.Address.AbbrCollection) = True OrElse _
                    CGroupAbbr.IsError(objDeviceData.Address.GroupAbbrCollection) = True OrElse _
                    CGroupAbbr.IsEdited(objDeviceData.Address.GroupAbbrCollection) = True OrElse _
                    CProgramKey.IsEdited(objDeviceData.Address.ProgramKeyCollection) = True OrElse _
                    CProgramKey.IsError(objDeviceData.Address.ProgramKeyCollection) Then

                        blnAuth = False
                    Else
                        blnAuth = True
                    End If
                End If
            End If
            'プラグインが有効の場合
            If frmDeviceView.TargetDeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.Plugin) Then
                If blnAuth = True Then
                    If frmDeviceView.IsAdminModorErr() = False Then
                        blnAuth = True
                    Else
                        blnAuth = False
                    End If
                End If
            End If
            ' "MiddleServer" forces restore off regardless of the data checks.
            If objDeviceData.Authentication.AuthSetting.AuthMode.AuthType = "MiddleServer" Then

                blnAuth = False

            End If
            With frmDeviceView
                Select Case objCurrentFunction
                    ' Restore follows blnAuth on four nodes: auth root, account, user and server
                    ' auth mode. Any other node turns it off.
                    Case CMitaLioTypes.FunctionTreeNodeType.AuthRootType
                        .mnuAuthRestore.Enabled = blnAuth
                    Case CMitaLioTypes.FunctionTreeNodeType.AuthAccountType
                        .mnuAuthRestore.Enabled = blnAuth
                    Case CMitaLioTypes.FunctionTreeNodeType.AuthUserType
                        .mnuAuthRestore.Enabled = blnAuth
                    Case CMitaLioTypes.FunctionTreeNodeType.AuthModeServerType
                        .mnuAuthRestore.Enabled = blnAuth
                    Case Else
                        .mnuAuthRestore.Enabled = False
                End Select

                ' Returns the value just written; SetFileMenuEnabled uses it only when the target
                ' is not local file management.
                Return .mnuAuthRestore.Enabled

            End With
        End Function


        ''' <summary>
        ''' ICカードファイルのユーザーインポート可否
        ''' </summary>
        ''' <param name="objDeviceData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function EnabledICCardFileImportForMifareOrTypeA(ByVal objDeviceData As Device.CDeviceData) As Boolean
            'HIDカードの場合はインポート不可
            If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsHid Then
                ' Card file import here needs, in order: no IsHid, at least one of IsMifare or
                ' IsFelica, IsCardAuth, and a positive OK count. The first failure returns False.
                Return False
            End If
            'FeliCa・Mifare認証の場合,取り込み可能にする
            If Not objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsMifare AndAlso Not objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsFelica Then
                ' Returns before counting when neither IsMifare nor IsFelica is set, so other card
                ' types never reach CUser.OKDataCount here.
                Return False
            End If
            Dim intImportCount As Integer
            ' The count only matters below when IsCardAuth is set; with card auth off it is
            ' ignored.
            CUser.OKDataCount(objDeviceData.Authentication, intImportCount)
            '認証デバイスにカードが設定されている場合
            If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCardAuth Then
                ' Example: a device with IsFelica, card auth and 2 OK users returns True; with 0
                ' OK users it falls through to False.
                If intImportCount > 0 Then
                    Return True
                End If
                Return False
            End If
            Return False
        End Function

    End Class

End Namespace
