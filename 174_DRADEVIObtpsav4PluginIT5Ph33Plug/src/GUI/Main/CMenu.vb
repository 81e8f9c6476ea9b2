' Works out which File and Edit menu items of a device-view form are enabled for the currently
' selected function-tree node and the loaded device data. SetMenuEnabled is the one public entry
' point. It switches both top menus on, then hands off to the File branch and the Edit branch. The
' File branch derives the import, export and authentication-restore items. The Edit branch sets
' the edit, limit, counter-clear, authentication and address-setting items. Most decisions combine
' the node type with edited and error flags read through the Utility helpers, the form's function
' load state and the authentication type string.
Option Explicit On 
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.Library.UserAuth
Imports CIT5Ph33PluginTypes = DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.CIT5Ph33PluginTypes
Imports SubroutineString = DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Utility.CString
Imports SubroutineTrack = DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Utility.CTrack
Imports SubroutineUser = DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Utility.CUser
Imports SubroutineAbbr = DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Utility.CAbbr
Imports SubroutineGroupAbbr = DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Utility.CGroupAbbr
Imports SubroutineProgramKey = DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Utility.CProgramKey
Imports SubroutineAuthServerSetting = DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Utility.CAuthServerSetting
Imports SubroutineAuthSetting = DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Utility.CAuthSetting
Imports SubroutinePrefixSuffix = DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Utility.CPrefixSuffix
Imports SubroutineSubjectSetting = DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Utility.CSubjectContent

Namespace GUI.Main

''' <summary>
''' Holds only Shared methods and keeps no state of its own, so every piece of state it reads or
''' writes lives on the FDeviceView passed in or in the device data.
''' </summary>
Public Class CMenu

#Region "Public Members "

    ' *********************************************************************************
    '  機能：メニューの制御処理
    '  引数：[in]  FDeviceView         フォーム情報
    '        [in]  FunctionTreeNodeType 操作対象
    '        [in]  CDeviceData  機器の情報
    '  戻値：TRUE:使用可能 FALSE:使用不能
    '  機能説明：メニューの制御処理を行う
    '  備考　　：
    ' *********************************************************************************
    Public Shared Function SetMenuEnabled( _
        ByVal frmDeviceView As FDeviceView, _
        ByVal objCurrentFunction As CIT5Ph33PluginTypes.FunctionTreeNodeType, _
        ByVal objDeviceData As CDeviceData, _
        ByVal objDeviceDataB02 As CDeviceData) As Boolean

        ' Both top-level menus are switched on unconditionally; their sub-items are narrowed
        ' afterwards by the two calls below.
        With frmDeviceView
            .mnuFile.Enabled = True
            .mnuEdit.Enabled = True
        End With

        ' File menu is handled first; neither call's return value is used here, the calls matter
        ' only for the menu properties they write.
        Call SetFileMenuEnabled _
            (frmDeviceView, objCurrentFunction, objDeviceData, objDeviceDataB02)

        ' Edit side receives only the main device data; the second data object is needed only on
        ' the File side, for the export-all decision.
        Call SetEditMenuEnabled _
            (frmDeviceView, objCurrentFunction, objDeviceData)

        Return Nothing
    End Function
#End Region

#Region "Private Members "

    ' *********************************************************************************
    '  機能：ファイルメニューの制御処理
    '  引数：[in]  FDeviceView         フォーム情報
    '        [in]  FunctionTreeNodeType 操作対象
    '        [in]  CDeviceData  機器の情報
    '  戻値：TRUE:使用可能 FALSE:使用不能
    '  機能説明：メニューの制御処理を行う
    '  備考　　：
    ' *********************************************************************************
    Private Shared Function SetFileMenuEnabled _
        (ByVal frmDeviceView As FDeviceView, _
         ByVal objCurrentFunction As CIT5Ph33PluginTypes.FunctionTreeNodeType, _
         ByVal objDeviceData As CDeviceData, _
         ByVal objDeviceDataB02 As CDeviceData) As Boolean

        ' Filled through ByRef by SetImportExportMenuEnabled; each ends True when at least one
        ' item under the corresponding parent menu is enabled.
        Dim blnImportEnabled As Boolean
        Dim blnExportEnabled As Boolean

        ' Must run before the parent Import and Export menus are assigned, because their state is
        ' taken from the sub-items this call has just enabled or disabled.
        Call SetImportExportMenuEnabled _
            (frmDeviceView, objCurrentFunction, _
             objDeviceData, objDeviceDataB02, blnImportEnabled, blnExportEnabled)

        With frmDeviceView
            'デバイスからの読込み・書込み
            .mnuLoadFromDevice.Enabled = True

            'インポート
            .mnuFileImport.Enabled = blnImportEnabled

            'エクスポート
            .mnuFileExport.Enabled = blnExportEnabled

            '終了
            .mnuFileClose.Enabled = True

            'Authentication Restore
            If frmDeviceView.TargetDeviceManagementInfo.IsLocalFileManagement = False Then
                ' Authentication restore is offered only when the target is managed on the device
                ' rather than as a local file; SetAuthRestoreEnabled also writes the item itself,
                ' and the assignment here repeats its result.
                If SetAuthRestoreEnabled(frmDeviceView, objCurrentFunction, objDeviceData) = True Then
                    .mnuAuthRestore.Enabled = True
                Else
                    .mnuAuthRestore.Enabled = False
                End If
            Else
                ' For local file management the item is forced off without evaluating any edited
                ' or error state.
                .mnuAuthRestore.Enabled = False
            End If

            ' True when any of the listed File items is enabled; mnuWriteToDevice is read here but
            ' not assigned in this method, so it keeps whatever state it already had.
            Return (.mnuLoadFromDevice.Enabled _
                    Or .mnuWriteToDevice.Enabled _
                    Or .mnuFileImport.Enabled _
                    Or .mnuFileExport.Enabled _
                    Or .mnuFileClose.Enabled)
        End With
    End Function

    ' *********************************************************************************
    '  機能：編集メニューの制御処理
    '  引数：[in]  FDeviceView         フォーム情報
    '        [in]  FunctionTreeNodeType 操作対象
    '        [in]  CDeviceData  機器の情報
    '  戻値：TRUE:使用可能 FALSE:使用不能
    '  機能説明：メニューの制御処理を行う
    '  備考　　：
    ' *********************************************************************************
    Private Shared Function SetEditMenuEnabled _
        (ByVal frmDeviceView As FDeviceView, _
         ByVal objCurrentFunction As CIT5Ph33PluginTypes.FunctionTreeNodeType, _
         ByVal objDeviceData As CDeviceData) As Boolean

        With frmDeviceView
            ' For most node types SetButtonsEnabled runs first and the items that do not apply are
            ' then turned off; the explicit assignments follow that call so they take effect over
            ' whatever it set.
            Select Case objCurrentFunction
                ' Track account nodes lose only search and set-default; every other edit item
                ' keeps the state SetButtonsEnabled left.
                Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthAccountType
                    frmDeviceView.SetButtonsEnabled()
                    .mnuEditSearch.Enabled = False
                    .mnuEditSetDefault.Enabled = False

                ' User nodes are treated exactly like track account nodes.
                Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthUserType
                    frmDeviceView.SetButtonsEnabled()
                    .mnuEditSearch.Enabled = False
                    .mnuEditSetDefault.Enabled = False

                ' Speed dial, group and program key lists cannot add entries, change list columns
                ' or use set-default here; modify, remove, copy, paste and search are left to
                ' SetButtonsEnabled.
                Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AddressSpeedDialType _
                   , CIT5Ph33PluginTypes.FunctionTreeNodeType.AddressGroupType _
                   , CIT5Ph33PluginTypes.FunctionTreeNodeType.AddressProgramType
                    frmDeviceView.SetButtonsEnabled()
                    .mnuEditAdd.Enabled = False
                    .mnuListColumnSetting.Enabled = False
                    .mnuEditSetDefault.Enabled = False

                ' Title, text and page name nodes keep set-default, modify and remove as
                ' SetButtonsEnabled left them, but lose add, column setting, copy, paste and
                ' search.
                Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AddressTitleType _
                   , CIT5Ph33PluginTypes.FunctionTreeNodeType.AddressTextType _
                   , CIT5Ph33PluginTypes.FunctionTreeNodeType.AddressPageName
                    frmDeviceView.SetButtonsEnabled()
                    .mnuEditAdd.Enabled = False
                    .mnuListColumnSetting.Enabled = False
                    .mnuEditCopy.Enabled = False
                    .mnuEditPaste.Enabled = False
                    .mnuEditSearch.Enabled = False

                ' Prefix/suffix nodes leave only modify and remove to SetButtonsEnabled; every
                ' other edit item is off.
                Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AddressPrefixSuffixType
                    frmDeviceView.SetButtonsEnabled()
                    .mnuEditAdd.Enabled = False
                    .mnuListColumnSetting.Enabled = False
                    .mnuEditCopy.Enabled = False
                    .mnuEditPaste.Enabled = False
                    .mnuEditSearch.Enabled = False
                    .mnuEditSetDefault.Enabled = False

                ' Server mode nodes differ from the prefix/suffix case only in leaving set-default
                ' to SetButtonsEnabled.
                Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthModeServerType
                    frmDeviceView.SetButtonsEnabled()
                    .mnuEditAdd.Enabled = False
                    .mnuListColumnSetting.Enabled = False
                    .mnuEditCopy.Enabled = False
                    .mnuEditPaste.Enabled = False
                    .mnuEditSearch.Enabled = False

                ' Server detail nodes change nothing here: SetButtonsEnabled is not called and
                ' every edit item keeps the state it had before this method ran.
                Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthModeServerDetailType

                ' Any other node, including the authentication and address root nodes, gets all
                ' eight edit items disabled without calling SetButtonsEnabled.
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

            ' These four sub-menus are set for every node type after the Select, each by its own
            ' helper that writes its sub-items and returns whether any of them is on.
            .mnuSettingLimit.Enabled = SetLimitSettingEnabled(frmDeviceView, objCurrentFunction)
            .mnuClearCounter.Enabled = SetCounterClearEnabled(frmDeviceView, objCurrentFunction)
            ' Only this helper needs the device data, because its decision rests on edited and
            ' error state and on the authentication mode.
            .mnuAuthSetting.Enabled = SetAuthSettingEnabled(frmDeviceView, objCurrentFunction, objDeviceData)
            .mnuAbbrSetting.Enabled = SetAbbrSettingEnabled(frmDeviceView, objCurrentFunction)

            ' Result covers only the eight edit items handled by the Select; the limit,
            ' counter-clear, authentication and address-setting menus are not part of it.
            Return (.mnuEditAdd.Enabled _
                    Or .mnuEditModify.Enabled _
                    Or .mnuEditRemove.Enabled _
                    Or .mnuListColumnSetting.Enabled _
                    Or .mnuEditCopy.Enabled _
                    Or .mnuEditPaste.Enabled _
                    Or .mnuEditSearch.Enabled _
                    Or .mnuEditSetDefault.Enabled)
        End With
    End Function

    ' *********************************************************************************
    '  機能：ファイルメニューのインポート/エクスポートの制御処理
    '  引数：[in]  FDeviceView            フォーム情報
    '        [in]  FunctionTreeNodeType    操作対象
    '        [in]  CDeviceData            機器の情報
    '        [out] Boolean                インポート使用可否
    '        [out] Boolean                エクスポート使用可否
    '  戻値：
    '  機能説明：メニューの制御処理を行う
    '  備考　　：
    ' *********************************************************************************
    Private Shared Sub SetImportExportMenuEnabled _
        (ByVal frmDeviceView As FDeviceView, _
         ByVal objCurrentFunction As CIT5Ph33PluginTypes.FunctionTreeNodeType, _
         ByVal objDeviceData As CDeviceData, _
         ByVal objDeviceDataB02 As CDeviceData, _
         ByRef blnImportEnabled As Boolean, _
         ByRef blnExportEnabled As Boolean)

        ' Per-node import and export flags filled ByRef by the Enabled*Import helpers; they stay
        ' False for node types that call none of them.
        Dim blnImport As Boolean
        Dim blnExport As Boolean
        ' Only the track account branch fills this flag; it drives LDAP, device and
        ' old-device-file import together.
        Dim blnLDAPImport As Boolean

        Dim blnExportAll As Boolean

        'すべてエクスポート/インポート
        blnExportAll = False
        ' Computed once before the Select so that every branch, including Case Else, assigns the
        ' same export-all state.
        EnabledFileAllExport(frmDeviceView, objDeviceData, objDeviceDataB02, blnExportAll)

        ' userBool gates the Rtua export item and userEntryBool records whether any user entry
        ' exists; both start False and change only in the user branch.
        Dim userBool As Boolean = False
        Dim userEntryBool As Boolean = False
        With frmDeviceView
            Select Case objCurrentFunction
                ' Track account node: file import follows blnImport, the LDAP, device and
                ' old-device-file imports share blnLDAPImport and so are always on or off
                ' together, and only track export and export-all can be on among the exports.
                Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthAccountType
                    EnabledTrackImport(frmDeviceView, objDeviceData, blnImport, blnExport, blnLDAPImport)
                    '機能がSAの時
                    '新規は使用不可で、エクスポートは現在表示している情報をエクスポートする
                    .mnuFileImportFromFile.Enabled = blnImport
                    ' IC card, HID card, serial IC card, all-file and Rtua imports never apply to
                    ' tracks.
                    .mnuFileImportFromICCardFile.Enabled = False
                    .mnuFileImportFromHidICCardFile.Enabled = False
                    .mnuFileImportFromICCardFileSerial.Enabled = False
                    .mnuFileImportFromLDAP.Enabled = blnLDAPImport
                    .mnuFileImportFromDevice.Enabled = blnLDAPImport
                    .mnuFileImportFromFileAll.Enabled = False
                    .mnuFileImportFromOldDeviceFile.Enabled = blnLDAPImport
                    .mnuFileImportRtua.Enabled = False
                    .mnuFileExportTrack.Enabled = blnExport
                    .mnuFileExportRtua.Enabled = False
                    .mnuFileExportUser.Enabled = False
                    .mnuFileExportAddress.Enabled = False
                    .mnuFileExportAll.Enabled = blnExportAll
                    Exit Select
                ' User node: the import items depend on user counts, card type, authentication
                ' type and PKI mode, and later steps in this branch override earlier assignments,
                ' so their order must be kept.
                Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthUserType
                    EnabledUserImport(objDeviceData, blnImport, blnExport)
                    '機能がSAの時
                    '新規は使用不可で、エクスポートは現在表示している情報をエクスポートする
                    .mnuFileImportFromFile.Enabled = blnImport
                    .mnuFileImportFromLDAP.Enabled = blnImport
                    ' This variant skips the HID exclusion of EnabledICCardFileImport, so it can
                    ' be True on a HID device as long as card authentication is on and OK user
                    ' data exists.
                    .mnuFileImportFromICCardFile.Enabled = EnabledICCardFileImportForMifareOrTypeA(objDeviceData)
                    ' Serial IC card import additionally depends on the enabled card type list and
                    ' on the auth plugins the card controller reports.
                    .mnuFileImportFromICCardFileSerial.Enabled = EnabledmnuFileImportFromICCardFile(objDeviceData, frmDeviceView)
                    '2015/06/02 追加 start
                    .mnuFileImportFromHidICCardFile.Enabled = EnabledHidICCardFileImport(objDeviceData)
                    Dim u As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CUserInfo
                    Dim icBool As Boolean = False

                    ' There is a user in DO.
                    For Each u In objDeviceData.Authentication.UserCollection
                        ' A single user with IsEntry set is enough; the loop does not stop early,
                        ' so it visits the whole collection.
                        If u.IsEntry Then
                            userEntryBool = True
                        End If
                    Next

                    ' Rtua import needs an IC card or HID card import to be possible at all,
                    ' tested here with the HID-excluding check and the HID check.
                    If (EnabledICCardFileImport(objDeviceData) OrElse EnabledHidICCardFileImport(objDeviceData)) Then
                        icBool = True
                    End If

                    ' Example: one user entry and a card-auth device with OK data gives True; with
                    ' no user entries it is False even when card import is possible.
                    .mnuFileImportRtua.Enabled = userEntryBool AndAlso icBool
                    '2015/06/02 追加 End
                    If (EnabledICCardFileImport(objDeviceData) Or
                            EnabledHidICCardFileImport(objDeviceData) Or
                            EnabledBiometricFileImport(objDeviceData)) Then
                        ' Rtua export follows user export only when a card, HID or biometric
                        ' import would be possible; otherwise userBool stays False.
                        userBool = blnExport
                    End If

                    ' In PKI mode the IC card, serial IC card, HID card and Rtua imports are
                    ' forced off; this block must stay after the assignments above because it
                    ' overrides them.
                    If objDeviceData.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode = True Then
                        '2015/06/02 修正 start
                        .mnuFileImportFromICCardFile.Enabled = False
                        '2015/06/02 修正 end
                        .mnuFileImportFromICCardFileSerial.Enabled = False
                        .mnuFileImportFromHidICCardFile.Enabled = False
                        '2015/06/02 修正 start
                        .mnuFileImportRtua.Enabled = False
                        '2015/06/02 修正 end
                    End If
                    ' Device, all-file and old-device-file imports and the track and address
                    ' exports do not apply to users.
                    .mnuFileImportFromDevice.Enabled = False
                    .mnuFileImportFromFileAll.Enabled = False
                    .mnuFileImportFromOldDeviceFile.Enabled = False
                    .mnuFileExportTrack.Enabled = False
                    .mnuFileExportRtua.Enabled = userBool
                    .mnuFileExportUser.Enabled = blnExport
                    .mnuFileExportAddress.Enabled = False
                    .mnuFileExportAll.Enabled = blnExportAll
                    Exit Select
                ' Address root: only import of everything from file and export-all can be on.
                Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AddressRootType
                    .mnuFileImportFromFile.Enabled = False
                    .mnuFileImportFromICCardFile.Enabled = False
                    .mnuFileImportFromICCardFileSerial.Enabled = False
                    .mnuFileImportFromHidICCardFile.Enabled = False
                    .mnuFileImportFromLDAP.Enabled = False
                    .mnuFileImportFromDevice.Enabled = False
                    ' Import of everything from file is offered at the address root regardless of
                    ' any edited or error state.
                    .mnuFileImportFromFileAll.Enabled = True
                    .mnuFileImportFromOldDeviceFile.Enabled = False
                    .mnuFileImportRtua.Enabled = False
                    .mnuFileExportTrack.Enabled = False
                    .mnuFileExportRtua.Enabled = False
                    .mnuFileExportUser.Enabled = False
                    .mnuFileExportAddress.Enabled = False
                    .mnuFileExportAll.Enabled = blnExportAll
                    Exit Select
                ' Speed dial node: one blnImport value drives file, LDAP, device and
                ' old-device-file import, address export follows blnExport, and all-file import is
                ' always on.
                Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AddressSpeedDialType
                    EnabledAbbrImport(objDeviceData, blnImport, blnExport)
                    '機能がSAの時
                    '新規は使用不可で、エクスポートは現在表示している情報をエクスポートする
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
                    .mnuFileExportAll.Enabled = blnExportAll
                    Exit Select
                ' Group nodes get the same menu state as the address root.
                Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AddressGroupType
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
                    .mnuFileExportAll.Enabled = blnExportAll
                    Exit Select
                ' Program key nodes get the same menu state as the group and address root nodes.
                Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AddressProgramType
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
                    .mnuFileExportAll.Enabled = blnExportAll
                    Exit Select
                ' Every other node disables all individual import and export items; only
                ' export-all can remain on through blnExportAll.
                Case Else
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
                    .mnuFileExportAll.Enabled = blnExportAll
                    Exit Select
            End Select

            ' mnuFileImportFromFileAll and mnuFileExportAll count too, so the parent menus stay on
            ' where they are the only enabled items.
            blnImportEnabled = (.mnuFileImportFromFile.Enabled _
                Or .mnuFileImportFromLDAP.Enabled _
                Or .mnuFileImportFromDevice.Enabled _
                Or .mnuFileImportFromICCardFile.Enabled _
                OrElse .mnuFileImportFromICCardFileSerial.Enabled _
                OrElse .mnuFileImportFromHidICCardFile.Enabled _
                OrElse .mnuFileImportFromOldDeviceFile.Enabled _
                OrElse .mnuFileImportRtua.Enabled _
                OrElse .mnuFileImportFromFileAll.Enabled)
            ' Export parent is on when any export item, export-all included, is on; for example, a
            ' node in Case Else with blnExportAll True still enables the Export menu.
            blnExportEnabled = (.mnuFileExportTrack.Enabled _
                Or .mnuFileExportUser.Enabled _
                Or .mnuFileExportAddress.Enabled _
                Or .mnuFileExportRtua.Enabled _
                Or .mnuFileExportAll.Enabled)
        End With
    End Sub

    ' *********************************************************************************
    '  機能：トラックインポート/エクスポートの制御処理
    '  引数：[in]  FDeviceView            フォーム情報
    '        [in]  CDeviceData            機器の情報
    '        [out] Boolean                インポート使用可否
    '        [out] Boolean                エクスポート使用可否
    '        [out] Boolean                LDAPインポート使用可否
    '  戻値：
    '  機能説明：メニューの制御処理を行う
    '  備考　　：
    ' *********************************************************************************
    Private Shared Sub EnabledTrackImport(ByVal frmDeviceView As FDeviceView, _
                                          ByVal objDeviceData As CDeviceData, _
                                          ByRef blnImport As Boolean, _
                                          ByRef blnExport As Boolean, _
                                          ByRef blnLDAPImport As Boolean)

        ' Counts come back ByRef from SubroutineTrack.DataCount; only the enable and entry counts
        ' are used here.
        Dim intMaxCount As Integer
        Dim intEnableCount As Integer
        Dim intEntryCount As Integer
        Dim intDefaultCount As Integer

        ' Argument order matters: authentication data, then maximum, entry, enable and default
        ' count. Import is possible as soon as one enabled slot is counted, for example an enable
        ' count of 1 gives True and 0 gives False.
        Call SubroutineTrack.DataCount _
            (objDeviceData.Authentication, intMaxCount, intEntryCount, intEnableCount, _
             intDefaultCount)

        'インポート
        If intEnableCount > 0 Then
            blnImport = True
        Else
            blnImport = False
        End If

        'エクスポート
        If intEntryCount > 0 Then
            blnExport = True
        Else
            blnExport = False
        End If
        ' Export needs at least one entry and no track marked as error or edited; either flag
        ' clears it whatever the entry count.
        If SubroutineTrack.IsError(objDeviceData.Authentication.TrackCollection) Then
            blnExport = False
        End If
        If SubroutineTrack.IsEdited(objDeviceData.Authentication.TrackCollection) Then
            blnExport = False
        End If
        ' LDAP-style imports need import to be possible and the track type not to be the password
        ' type; with blnImport False they are off without asking the form.
        If blnImport Then
            blnLDAPImport = Not frmDeviceView.IsTrackTypePassword()
        Else
            blnLDAPImport = False
        End If
    End Sub

    ' *********************************************************************************
    '  機能：ユーザインポート/エクスポートの制御処理
    '  引数：[in]  CDeviceData            機器の情報
    '        [out] Boolean                インポート使用可否
    '        [out] Boolean                エクスポート使用可否
    '  戻値：
    '  機能説明：メニューの制御処理を行う
    '  備考　　：
    ' *********************************************************************************
    Private Shared Sub EnabledUserImport(ByVal objDeviceData As CDeviceData, _
                                         ByRef blnImport As Boolean, _
                                         ByRef blnExport As Boolean)

        Dim intMaxCount As Integer
        Dim intEnableCount As Integer
        Dim intEntryCount As Integer
        Dim intDefaultCount As Integer

        ' Same argument order as the track counter: maximum, entry, enable, then default count;
        ' import again needs an enable count above zero.
        Call SubroutineUser.DataCount _
            (objDeviceData.Authentication, intMaxCount, intEntryCount, intEnableCount, _
             intDefaultCount)

        'インポート
        'Use Authetication Server
        If intEnableCount > 0 Then
            blnImport = True
        Else
            blnImport = False
        End If

        'エクスポート
        If intEntryCount > 0 Then
            blnExport = True
        Else
            blnExport = False
        End If
        ' Errors or unsaved edits in the user collection block export even when entries exist.
        If SubroutineUser.IsError(objDeviceData.Authentication.UserCollection) Then
            blnExport = False
        End If
        If SubroutineUser.IsEdited(objDeviceData.Authentication.UserCollection) Then
            blnExport = False
        End If

        ' With server authentication the count-based import result is discarded and rebuilt from
        ' the authentication server list.
        If IsAuthTypeServer(objDeviceData) Then
            blnImport = False
            Dim blnServerError As Boolean = False

            ' Walks the server list in order; an empty list leaves import False.
            For i As Integer = 0 To objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1

                '2013/10/08 数字入力ファイルインポートの修正 start
                If objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(i).IsEntry Then
                    ' An entered server that is edited or in error stops the walk and blocks
                    ' import.
                    If objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(i).IsEdited = True OrElse
                        objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(i).IsError = True Then
                        blnServerError = True
                        Exit For

                    Else
                        ' This test is the negation of the one above, so every clean entered
                        ' server reaches it and enables import.
                        If objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(i).IsEdited = False AndAlso
                            objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(i).IsError = False Then
                            blnImport = True
                        End If
                    End If

                Else
                    ' A server that is not entered still blocks import when it is edited or in
                    ' error.
                    If objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(i).IsError() = True OrElse
                         objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(i).IsEdited = True Then
                        blnServerError = True
                        Exit For
                    End If

                End If

            Next

            ' An error found anywhere overrides clean servers seen before it; for example, a clean
            ' entered server followed by an edited one ends with import False.
            If blnServerError Then
                blnImport = False
            End If

        End If
        '2013/10/08 数字入力ファイルインポートの修正 end
    End Sub

    ''' <summary>
    ''' Plain string equality with the authentication type; any other value counts as non-server.
    ''' </summary>
    Private Shared Function IsAuthTypeServer(ByVal objDeviceData As CDeviceData) As Boolean
        If objDeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' IC card file import for non-HID readers: HID devices and the device-and-external-server type
    ''' are rejected before any data is counted.
    ''' </summary>
    Private Shared Function EnabledICCardFileImport(ByVal objDeviceData As CDeviceData) As Boolean

        If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsHid() Then
            Return False
        End If

        If objDeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer" Then
            Return False
        End If

        Dim intOKDataCount As Integer
        Dim blnICCardFileImport As Boolean
        ' OKDataCount fills the count ByRef; it runs before the card-auth check, so it is computed
        ' even when the result ends False.
        SubroutineUser.OKDataCount(objDeviceData.Authentication, intOKDataCount)

        ' Card authentication with at least one OK user record is the only path to True.
        If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCardAuth() Then
            If intOKDataCount > 0 Then
                blnICCardFileImport = True
            Else
                blnICCardFileImport = False
            End If
        Else
            blnICCardFileImport = False
        End If
        Return blnICCardFileImport
    End Function

    ''' <summary>
    ''' HID counterpart: needs a HID or HID iClass reader, then applies the same server-type,
    ''' card-auth and OK-count tests as the non-HID check.
    ''' </summary>
    Private Shared Function EnabledHidICCardFileImport(ByVal objDeviceData As CDeviceData) As Boolean
        '2015/06/02 追加 Start
        If Not objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsHid() AndAlso
            Not objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsHidIClass Then
            Return False
        End If

        If objDeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer" Then
            Return False
        End If
        Dim intOKDataCount As Integer
        Dim blnHIDICCardFileImport As Boolean
        SubroutineUser.OKDataCount(objDeviceData.Authentication, intOKDataCount)

        If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCardAuth() Then
            If intOKDataCount > 0 Then
                blnHIDICCardFileImport = True
            Else
                blnHIDICCardFileImport = False
            End If
        Else
            blnHIDICCardFileImport = False
        End If
        Return blnHIDICCardFileImport

    End Function

    ''' <summary>
    ''' True only on a biometric device with at least one OK user record; on other devices
    ''' OKDataCount is not called.
    ''' </summary>
    Private Shared Function EnabledBiometricFileImport(ByVal objDeviceData As CDeviceData) As Boolean
        If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsBiometric() Then
            Dim intOKDataCount As Integer
            Dim blnBiometricFileImport As Boolean
            SubroutineUser.OKDataCount(objDeviceData.Authentication, intOKDataCount)

            If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsBiometric() Then
                If intOKDataCount > 0 Then
                    blnBiometricFileImport = True
                Else
                    blnBiometricFileImport = False
                End If
            Else
                blnBiometricFileImport = False
            End If
            Return blnBiometricFileImport
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Decides the serial IC card import item; the card controller is created first, and its plugin
    ''' list is consulted only when the single-card-type shortcut does not apply.
    ''' </summary>
    Private Shared Function EnabledmnuFileImportFromICCardFile(ByVal objDeviceData As CDeviceData, ByVal frmDeviceView As FDeviceView) As Boolean

        Dim intOKDataCount As Integer

        '----- for MultipleCardAuth All '----------------------------------
        Dim accesscardctrl As CardPluginLibrary.AuthDeviceControl.CAuthDeviceController

        accesscardctrl = CardPluginLibrary.AuthDeviceControl.CAuthDeviceController.CreateDefaultInstance(False)
        '----- End for MultipleCardAuth All '------------------------------

        If Not objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCardAuth() Then
            Return False
        End If

        If objDeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer" Then
            Return False
        End If

        ' Fewer than one OK record disables the item before the card type list is looked at.
        SubroutineUser.OKDataCount(objDeviceData.Authentication, intOKDataCount)
        If intOKDataCount < 1 Then
            Return False
        End If

        '----- for MultipleCardAuth All '----------------------------------
        If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Count() = 1 AndAlso
            "ExtraCardType_117".Equals(objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList(0).CardType) Then
            ' Exactly one enabled card type that equals the literal card type string enables the
            ' item without checking plugins.
            Return True
        Else
            ' Otherwise at least one auth plugin must be listed by the controller; an empty list
            ' gives False.
            If 0 >= accesscardctrl.AuthPluginList().Count Then
                Return False
            Else
                Return True

            End If
        End If
        '----- End for MultipleCardAuth All '------------------------------
    End Function

    ' *********************************************************************************
    '  機能：アドレスインポート/エクスポートの制御処理
    '  引数：[in]  CDeviceData            機器の情報
    '        [out] Boolean                インポート使用可否
    '        [out] Boolean                エクスポート使用可否
    '  戻値：
    '  機能説明：メニューの制御処理を行う
    '  備考　　：
    ' *********************************************************************************
    Private Shared Sub EnabledAbbrImport(ByVal objDeviceData As CDeviceData, _
                                         ByRef blnImport As Boolean, _
                                         ByRef blnExport As Boolean)

        ' SubroutineAbbr.DataCount takes a different argument order from the track and user
        ' counters: collection, entry, enable, then maximum.
        Dim intMaxCount As Integer
        Dim intEnableCount As Integer
        Dim intEntryCount As Integer

        Call SubroutineAbbr.DataCount _
            (objDeviceData.Address.AbbrCollection, intEntryCount, intEnableCount, intMaxCount)

        'インポート
        If intEnableCount > 0 Then
            blnImport = True
        Else
            blnImport = False
        End If

        'エクスポート
        If intEntryCount > 0 Then
            blnExport = True
        Else
            blnExport = False
        End If
        ' Export is blocked by errors or unsaved edits anywhere in the speed dial collection, even
        ' when entries exist.
        If SubroutineAbbr.IsError(objDeviceData.Address.AbbrCollection) Then
            blnExport = False
        End If
        If SubroutineAbbr.IsEdited(objDeviceData.Address.AbbrCollection) Then
            blnExport = False
        End If
    End Sub

    '****************************************************************************************
    ' 機能    : 設定パラメータ制限の処理を行う
    ' 機能説明: 設定パラメータ制限のメニュー制御を行う
    ' 引数　　: [IN]frmDeviceView      :フォーム
    '           [IN]objCurrentFunction :操作対象
    ' 戻り値　: TRUE:使用可能　FALSE:使用不可
    ' 備考　　: 
    '****************************************************************************************
    Private Shared Function SetLimitSettingEnabled _
        (ByVal frmDeviceView As FDeviceView, _
         ByVal objCurrentFunction As CIT5Ph33PluginTypes.FunctionTreeNodeType) As Boolean

        ' At most one of the two limit items is on: track for track account nodes, user for user
        ' nodes, and neither elsewhere.
        With frmDeviceView
            Select Case objCurrentFunction
                Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthAccountType
                    .mnuSettingLimitTrack.Enabled = True
                    .mnuSettingLimitUser.Enabled = False

                    Exit Select
                Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthUserType
                    .mnuSettingLimitTrack.Enabled = False
                    .mnuSettingLimitUser.Enabled = True

                    Exit Select
                Case Else
                    .mnuSettingLimitTrack.Enabled = False
                    .mnuSettingLimitUser.Enabled = False

                    Exit Select
            End Select

            ' Returns True exactly for the two authentication list node types.
            Return (.mnuSettingLimitTrack.Enabled Or _
                    .mnuSettingLimitUser.Enabled)
        End With
    End Function

    '****************************************************************************************
    ' 機能    : カウンタークリア項目の処理を行う
    ' 機能説明: カウンタークリアのメニュー制御を行う
    ' 引数　　: [IN]frmDeviceView      :フォーム
    '           [IN]objCurrentFunction :操作対象
    ' 戻り値　: TRUE:使用可能　FALSE:使用不可
    ' 備考　　: 
    '****************************************************************************************
    Private Shared Function SetCounterClearEnabled _
        (ByVal frmDeviceView As FDeviceView, _
         ByVal objCurrentFunction As CIT5Ph33PluginTypes.FunctionTreeNodeType) As Boolean

        ' Mirrors SetLimitSettingEnabled for the counter-clear items, with the same node-to-item
        ' mapping.
        With frmDeviceView
            Select Case objCurrentFunction
                Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthAccountType
                    .mnuClearCounterTrack.Enabled = True
                    .mnuClearCounterUser.Enabled = False

                    Exit Select
                Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthUserType
                    .mnuClearCounterTrack.Enabled = False
                    .mnuClearCounterUser.Enabled = True

                    Exit Select
                Case Else
                    .mnuClearCounterTrack.Enabled = False
                    .mnuClearCounterUser.Enabled = False

                    Exit Select
            End Select

            Return (.mnuClearCounterTrack.Enabled Or _
                    .mnuClearCounterUser.Enabled)
        End With
    End Function

    '****************************************************************************************
    ' 機能    : (認証関連)認証設定に関する項目の処理を行う
    ' 機能説明: 認証設定のメニュー制御を行う
    ' 引数　　: [IN]frmDeviceView      :フォーム
    '           [IN]objCurrentFunction :操作対象
    '           [IN]objDeviceData      :機器情報
    ' 戻り値　: TRUE:使用可能　FALSE:使用不可
    ' 備考　　: 
    '****************************************************************************************
    Private Shared Function SetAuthSettingEnabled _
        (ByVal frmDeviceView As FDeviceView, _
         ByVal objCurrentFunction As CIT5Ph33PluginTypes.FunctionTreeNodeType, _
         ByVal objDeviceData As CDeviceData) As Boolean

        ' Base flag for the mode change: False if authentication settings, tracks, users or the
        ' server setting carry unsaved edits or errors.
        Dim blnAuthSetting As Boolean
        If SubroutineAuthSetting.IsEdited(objDeviceData.Authentication.AuthSetting) OrElse
                SubroutineAuthSetting.IsError(objDeviceData.Authentication.AuthSetting) OrElse
                SubroutineTrack.IsEdited(objDeviceData.Authentication.TrackCollection) OrElse
                SubroutineTrack.IsError(objDeviceData.Authentication.TrackCollection) OrElse
                SubroutineUser.IsEdited(objDeviceData.Authentication.UserCollection) OrElse
                SubroutineUser.IsError(objDeviceData.Authentication.UserCollection) OrElse
                SubroutineAuthSetting.IsEditedServerSetting(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) OrElse
                SubroutineAuthSetting.IsErrorServerSetting(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) Then

            blnAuthSetting = False
        Else
            blnAuthSetting = True
        End If

        ' When the address book function is loaded, errors or edits in speed dial, group or
        ' program key data also block the change; once False, the flag cannot turn True again in
        ' this step.
        If frmDeviceView.TargetDeviceManagementInfo. _
            IsLoadFunction(EFunction.FUNCTION_ADDRESS_BOOK) Then

            If blnAuthSetting = False OrElse
                SubroutineAbbr.IsError(objDeviceData.Address.AbbrCollection) OrElse
                SubroutineAbbr.IsEdited(objDeviceData.Address.AbbrCollection) OrElse
                SubroutineGroupAbbr.IsError(objDeviceData.Address.GroupAbbrCollection) OrElse
                SubroutineGroupAbbr.IsEdited(objDeviceData.Address.GroupAbbrCollection) OrElse
                SubroutineProgramKey.IsEdited(objDeviceData.Address.ProgramKeyCollection) OrElse
                SubroutineProgramKey.IsError(objDeviceData.Address.ProgramKeyCollection) Then
                blnAuthSetting = False
            Else
                blnAuthSetting = True
            End If
        End If

        ' When the network function is loaded, the form's admin modification or error state also
        ' blocks the change.
        If frmDeviceView.TargetDeviceManagementInfo. _
            IsLoadFunction(EFunction.FUNCTION_NETWORK) Then

            If blnAuthSetting = False OrElse frmDeviceView.IsAdminModorErr() Then
                blnAuthSetting = False
            Else
                blnAuthSetting = True
            End If
        End If

        ' Counter division change needs the base flag and IsUserAuthAndTrack to be True.
        Dim blnAuthUserCount As Boolean
        If blnAuthSetting = False OrElse
            SubroutineAuthSetting.IsUserAuthAndTrack(objDeviceData.Authentication.AuthSetting) = False Then

            blnAuthUserCount = False
        Else
            blnAuthUserCount = True
        End If

        ' A middle server, either as the authentication type or in use, rules out counter division
        ' change.
        If objDeviceData.Authentication.AuthSetting.AuthMode.AuthType = "MiddleServer" OrElse
            objDeviceData.Authentication.AuthSetting.AuthMode.IsMiddleServerUse Then

            blnAuthUserCount = False
        End If

        ' Server type with a middle server in use also rules out the mode change itself.
        If (objDeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server") Then

            If objDeviceData.Authentication.AuthSetting.AuthMode.IsMiddleServerUse Then
                blnAuthSetting = False
            End If
        End If

        ' When TryParse fails the allocation limits below are skipped and the mode change flag is
        ' left as it was.
        Dim allocationValue As Integer = 0
        Dim trackValue As Integer
        Dim userValue As Integer

        ' Device-and-external-server type never allows counter division change and limits the mode
        ' change by the allocation value plus the current entries.
        If (objDeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer") Then
            blnAuthUserCount = False
            If Integer.TryParse(objDeviceData.Authentication.AuthSetting.AuthMode.ExtServerAllocation, allocationValue) Then
                ' Example: allocation 999 fails at once; allocation 500 with 300 user entries and
                ' 200 track entries sums to 1000 and also fails; 499 with the same entries sums to
                ' 999 and leaves the flag unchanged.
                If allocationValue > 998 Then
                    blnAuthSetting = False
                Else
                    userValue = objDeviceData.Authentication.UserCollection.GetEntryCount()
                    trackValue = objDeviceData.Authentication.TrackCollection.GetEntryCount()

                    If (userValue + trackValue + allocationValue) >= 1000 Then
                        blnAuthSetting = False
                    End If
                End If
            End If
        End If

        With frmDeviceView
            ' The computed flags reach the menu only on the authentication root node; every other
            ' node turns both items off.
            Select Case objCurrentFunction
                Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthRootType

                    .mnuAuthModeChange.Enabled = blnAuthSetting
                    .mnuAuthCounterDivisionChange.Enabled = blnAuthUserCount

                    Exit Select

                Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthAccountType
                    .mnuAuthModeChange.Enabled = False
                    .mnuAuthCounterDivisionChange.Enabled = False

                    Exit Select

                Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthUserType
                    .mnuAuthModeChange.Enabled = False
                    .mnuAuthCounterDivisionChange.Enabled = False

                    Exit Select

                Case Else
                    .mnuAuthModeChange.Enabled = False
                    .mnuAuthCounterDivisionChange.Enabled = False

                    Exit Select

            End Select


            ' Returns True when at least one of the two items is on, which can only happen on the
            ' root node.
            If .mnuAuthModeChange.Enabled = False AndAlso
                .mnuAuthCounterDivisionChange.Enabled = False Then
                Return False
            Else
                Return True
            End If
        End With
    End Function

    ' **************************************************************************************
    '  機能：アドレス設定の制御処理
    '  引数：[in]  FDeviceView            フォーム情報
    '        [in]  FunctionTreeNodeType    操作対象
    '  戻値：
    '  機能説明：メニューの制御処理を行う
    '  備考　　：
    ' **************************************************************************************
    Private Shared Function SetAbbrSettingEnabled _
        (ByVal frmDeviceView As FDeviceView, _
        ByVal objCurrentFunction As CIT5Ph33PluginTypes.FunctionTreeNodeType) As Boolean

        ' The address setting clear item is on for every address node type and off for all others;
        ' the result mirrors the item.
        With frmDeviceView
            Select Case objCurrentFunction
                Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AddressRootType _
                   , CIT5Ph33PluginTypes.FunctionTreeNodeType.AddressSpeedDialType _
                   , CIT5Ph33PluginTypes.FunctionTreeNodeType.AddressGroupType _
                   , CIT5Ph33PluginTypes.FunctionTreeNodeType.AddressProgramType _
                   , CIT5Ph33PluginTypes.FunctionTreeNodeType.AddressPageName _
                   , CIT5Ph33PluginTypes.FunctionTreeNodeType.AddressTitleType _
                   , CIT5Ph33PluginTypes.FunctionTreeNodeType.AddressTextType _
                   , CIT5Ph33PluginTypes.FunctionTreeNodeType.AddressPrefixSuffixType
                    .mnuAddressSettingClear.Enabled = True

                Case Else
                    .mnuAddressSettingClear.Enabled = False

            End Select

            Return .mnuAddressSettingClear.Enabled
        End With
    End Function

    ' *********************************************************************************
    '  機能：すべてエクスポートの制御処理
    '  引数：[in]  FDeviceView            フォーム情報
    '        [in]  CDeviceData            機器の情報
    '        [in]  CDeviceData            機器の情報(比較用)
    '        [out] Boolean                エクスポート使用可否
    '  戻値：
    '  機能説明：メニューの制御処理を行う
    '  備考　　：
    ' *********************************************************************************
    Private Shared Sub EnabledFileAllExport _
    (ByVal frmDeviceView As FDeviceView, ByVal objDeviceData As CDeviceData, _
         ByVal objDeviceDataB02 As CDeviceData, _
         ByRef blnExport As Boolean)

        ' Starts True and each failed check clears it; no check sets it back, so the order of the
        ' checks does not change the result.
        Dim blnExportAll As Boolean = True

        ' Speed dial, group and program key errors or edits each block export of everything.
        If SubroutineAbbr.IsError(objDeviceData.Address.AbbrCollection) Then
            blnExportAll = False
        End If
        If SubroutineAbbr.IsEdited(objDeviceData.Address.AbbrCollection) Then
            blnExportAll = False
        End If
        If SubroutineGroupAbbr.IsError(objDeviceData.Address.GroupAbbrCollection) Then
            blnExportAll = False
        End If
        If SubroutineGroupAbbr.IsEdited(objDeviceData.Address.GroupAbbrCollection) Then
            blnExportAll = False
        End If

        If SubroutineProgramKey.IsError(objDeviceData.Address.ProgramKeyCollection) Then
            blnExportAll = False
        End If
        If SubroutineProgramKey.IsEdited(objDeviceData.Address.ProgramKeyCollection) Then
            blnExportAll = False
        End If

        ' Tracks, users, the authentication server setting and the authentication settings are
        ' checked the same way.
        If SubroutineTrack.IsError(objDeviceData.Authentication.TrackCollection) Then
            blnExportAll = False
        End If
        If SubroutineTrack.IsEdited(objDeviceData.Authentication.TrackCollection) Then
            blnExportAll = False
        End If

        If SubroutineUser.IsError(objDeviceData.Authentication.UserCollection) Then
            blnExportAll = False
        End If
        If SubroutineUser.IsEdited(objDeviceData.Authentication.UserCollection) Then
            blnExportAll = False
        End If

        If SubroutineAuthServerSetting.IsError(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) Then
            blnExportAll = False
        End If
        If SubroutineAuthServerSetting.IsEdited(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) Then
            blnExportAll = False
        End If

        If SubroutineAuthSetting.IsError(objDeviceData.Authentication.AuthSetting) Then
            blnExportAll = False
        End If
        If SubroutineAuthSetting.IsEdited(objDeviceData.Authentication.AuthSetting) Then
            blnExportAll = False
        End If

        ' Scan prefix and suffix lists are checked for errors and edits as well.
        If SubroutinePrefixSuffix.IsPrefixError(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList) Then
            blnExportAll = False
        End If
        If SubroutinePrefixSuffix.IsPrefixEdited(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.PrefixSettingList) Then
            blnExportAll = False
        End If

        If SubroutinePrefixSuffix.IsSuffixError(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList) Then
            blnExportAll = False
        End If
        If SubroutinePrefixSuffix.IsSuffixEdited(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.SuffixSettingList) Then
            blnExportAll = False
        End If

        ' Content and subject errors are read from the main data, but their edited state is
        ' decided by comparing the permanent settings of objDeviceData with those of
        ' objDeviceDataB02.
        If SubroutineSubjectSetting.IsContentError(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.ContentSettingList) Then
            blnExportAll = False
        End If
        If SubroutineSubjectSetting.IsContentEdited(objDeviceData.DeviceAdminSetting.PermanentSetting, objDeviceDataB02.DeviceAdminSetting.PermanentSetting) Then
            blnExportAll = False
        End If

        If SubroutineSubjectSetting.IsSubjectError(objDeviceData.DeviceAdminSetting.PermanentSetting.Scan.SubjectSettingList) Then
            blnExportAll = False
        End If
        If SubroutineSubjectSetting.IsSubjectEdited(objDeviceData.DeviceAdminSetting.PermanentSetting, objDeviceDataB02.DeviceAdminSetting.PermanentSetting) Then
            blnExportAll = False
        End If

        ' Export of everything also needs both the admin and the address book functions loaded;
        ' missing either clears the flag even when all data is clean.
        With frmDeviceView.TargetDeviceManagementInfo
            If .IsLoadFunction(EFunction.FUNCTION_ADMIN) = False _
                OrElse .IsLoadFunction(EFunction.FUNCTION_ADDRESS_BOOK) = False Then

                blnExportAll = False
            End If
        End With

        ' The result reaches the caller only through the ByRef parameter.
        blnExport = blnExportAll

    End Sub
    ' *********************************************************************************
    '  機能：認証復元の制御処理
    '  引数：[in]  FDeviceView         フォーム情報
    '        [in]  FunctionTreeNodeType 操作対象
    '        [in]  CDeviceData  機器の情報
    '  戻値：使用可能/不可能
    '  機能説明：メニューの制御処理を行う
    '  備考　　：
    ' *********************************************************************************
    Private Shared Function SetAuthRestoreEnabled( _
        ByVal frmDeviceView As FDeviceView, _
        ByVal objCurrentFunction As CIT5Ph33PluginTypes.FunctionTreeNodeType, _
        ByVal objDeviceData As CDeviceData) As Boolean

        ' Same base test as SetAuthSettingEnabled: unsaved edits or errors in authentication
        ' settings, tracks, users or the server setting block restore.
        Dim blnAuthSetting As Boolean
        If SubroutineAuthSetting.IsEdited(objDeviceData.Authentication.AuthSetting) OrElse
                SubroutineAuthSetting.IsError(objDeviceData.Authentication.AuthSetting) OrElse
                SubroutineTrack.IsEdited(objDeviceData.Authentication.TrackCollection) OrElse
                SubroutineTrack.IsError(objDeviceData.Authentication.TrackCollection) OrElse
                SubroutineUser.IsEdited(objDeviceData.Authentication.UserCollection) OrElse
                SubroutineUser.IsError(objDeviceData.Authentication.UserCollection) OrElse
                SubroutineAuthSetting.IsEditedServerSetting(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) OrElse
                SubroutineAuthSetting.IsErrorServerSetting(objDeviceData.Authentication.AuthSetting.AuthMode.ServerSetting) Then

            blnAuthSetting = False
        Else
            blnAuthSetting = True
        End If

        ' Address book data joins the test only when that function is loaded; once False, the flag
        ' stays False.
        If frmDeviceView.TargetDeviceManagementInfo. _
            IsLoadFunction(EFunction.FUNCTION_ADDRESS_BOOK) Then

            If blnAuthSetting = False OrElse
                SubroutineAbbr.IsError(objDeviceData.Address.AbbrCollection) OrElse
                SubroutineAbbr.IsEdited(objDeviceData.Address.AbbrCollection) OrElse
                SubroutineGroupAbbr.IsError(objDeviceData.Address.GroupAbbrCollection) OrElse
                SubroutineGroupAbbr.IsEdited(objDeviceData.Address.GroupAbbrCollection) OrElse
                SubroutineProgramKey.IsEdited(objDeviceData.Address.ProgramKeyCollection) OrElse
                SubroutineProgramKey.IsError(objDeviceData.Address.ProgramKeyCollection) Then
                blnAuthSetting = False
            Else
                blnAuthSetting = True
            End If
        End If

        ' A loaded network function adds the form's admin modification or error state to the test.
        If frmDeviceView.TargetDeviceManagementInfo. _
            IsLoadFunction(EFunction.FUNCTION_NETWORK) Then

            If blnAuthSetting = False OrElse frmDeviceView.IsAdminModorErr() Then
                blnAuthSetting = False
            Else
                blnAuthSetting = True
            End If
        End If

        ' Any middle server use blocks restore; unlike the mode change, there is no allocation
        ' limit or counter-division step here.
        If objDeviceData.Authentication.AuthSetting.AuthMode.AuthType = "MiddleServer" OrElse _
            objDeviceData.Authentication.AuthSetting.AuthMode.IsMiddleServerUse Then

            blnAuthSetting = False
        End If

        With frmDeviceView
            ' Restore follows the flag on the authentication root, account, user, server mode and
            ' server detail nodes and is off on all other nodes, including every address node.
            Select Case objCurrentFunction
                Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthRootType
                    .mnuAuthRestore.Enabled = blnAuthSetting

                    Exit Select

                Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthAccountType
                    .mnuAuthRestore.Enabled = blnAuthSetting

                    Exit Select

                Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthUserType
                    .mnuAuthRestore.Enabled = blnAuthSetting

                    Exit Select

                Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthModeServerType
                    .mnuAuthRestore.Enabled = blnAuthSetting

                    Exit Select

                Case CIT5Ph33PluginTypes.FunctionTreeNodeType.AuthModeServerDetailType
                    .mnuAuthRestore.Enabled = blnAuthSetting

                    Exit Select

                Case Else
                    .mnuAuthRestore.Enabled = False

                    Exit Select

            End Select

            ' Returns the item state just written, which the caller then assigns to the same item
            ' again.
            Return .mnuAuthRestore.Enabled
        End With
    End Function

    ''' <summary>
    ''' Same tests as EnabledICCardFileImport except that HID devices are not rejected: not the
    ''' device-and-external-server type, card authentication on, and at least one OK user record.
    ''' </summary>
    Private Shared Function EnabledICCardFileImportForMifareOrTypeA(ByVal objDeviceData As CDeviceData) As Boolean

        If objDeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer" Then
            Return False
        End If

        Dim intOKDataCount As Integer
        Dim blnICCardFileImport As Boolean
        SubroutineUser.OKDataCount(objDeviceData.Authentication, intOKDataCount)
        If objDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCardAuth() Then
            If intOKDataCount > 0 Then
                blnICCardFileImport = True
            Else
                blnICCardFileImport = False
            End If
        Else
            blnICCardFileImport = False
        End If
        Return blnICCardFileImport
    End Function

#End Region

End Class
End Namespace
