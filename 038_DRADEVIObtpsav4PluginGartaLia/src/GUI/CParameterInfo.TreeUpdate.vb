' Refreshes the settings tree for one device and then decides whether the write button may be
' pressed. UpdateTree rebuilds the authentication, address and admin-setting branches and redraws
' the open views that show them. UpdateTree_Admin redoes only the admin branch. Both end the same
' way: the menus are reset, the admin edited and error states are stored in fields, and the write
' button is set from the states of all three sections.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI
    Partial Public Class CParameterInfo
        ''' <summary>
        ''' ツリーの更新（備品管理）
        ''' </summary>
        ''' <param name="objDevice">更新するMFP情報</param>
        ''' <remarks>削除可能か判断し、削除ボタン押下許可判断も行う</remarks>
        Public Sub UpdateTree(ByVal objDevice As CDevice, Optional ByVal blnUpdateTrackList As Boolean = False, Optional ByVal blnUpdateUserList As Boolean = False)
            ClearUpdateCounter()
            UpdateAuthTree(objDevice)
            UpdateAddressTree(objDevice)
            ' A view slot is Nothing until that view exists, so only existing views are redrawn.
            ' The address view is redrawn on every call; the track and user lists are redrawn only
            ' when their flags are passed as True.
            If myAbstractMfpView(TreeItem_AddressInfo) IsNot Nothing Then
                DirectCast(myAbstractMfpView(TreeItem_AddressInfo), MdiChild.AddressSetting.MfpAddressInfo).DispData() 'アドレス管理
            End If
            If blnUpdateTrackList = True Then
                If myAbstractMfpView(TreeItem_TrackSetting) IsNot Nothing Then
                    DirectCast(myAbstractMfpView(TreeItem_TrackSetting), MdiChild.AuthSetting.MfpTrackSetting).DispListView() 'ユーザー持ちカード管理
                End If
            End If
            If blnUpdateUserList = True Then
                If myAbstractMfpView(TreeItem_UserSetting) IsNot Nothing Then
                    DirectCast(myAbstractMfpView(TreeItem_UserSetting), MdiChild.AuthSetting.MfpUserSetting).DispListView() 'ユーザー管理
                End If
            End If
            Dim enmAdminEditFlag As EEditFlag
            ' The admin branch is rebuilt only when the load list marks admin settings for
            ' loading. Otherwise the flag is set to Registered, the value used here for admin
            ' settings that were never read.
            If myDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.REG_GET_ADMINSETTING).DoLoad Then
                UpdateAdminTree(enmAdminEditFlag, objDevice)
            Else
                '登録対象に指定がない場合は、本体設定を読み込んでいないので本体設定だけは何もしない
                enmAdminEditFlag = EEditFlag.Registered
            End If

            '削除・印刷メニュー設定
            myFDeviceView.SetMenuEnabled()
            ''書き込み可能か設定
            '本体設定がまだ読み込まれていないときは本体設定に編集を入れない（まだエラーが発生したか読み込んでみないとわからない）
            myAdminSettingEdited = IsAdminSettingEdited(enmAdminEditFlag)
            ' Both admin results are kept in fields rather than locals, so they outlast this call.
            myAdminSettingOnError = IsAdminSettingError(enmAdminEditFlag)
            ' Errors outrank edits. For example, an edited authentication section with an address
            ' error still leaves the button disabled. The button is enabled only when no section
            ' has an error and at least one section is edited.
            If IsAuthSettingError() OrElse IsAddressSettingError() OrElse myAdminSettingOnError Then
                SetEnabledWriteButton(False)
            ElseIf IsAuthSettingEdited() OrElse IsAddressSettingEdited() OrElse myAdminSettingEdited Then
                SetEnabledWriteButton(True)
            Else
                SetEnabledWriteButton(False)
            End If
        End Sub

        ''' <summary>
        ''' ツリーの更新（本体設定のみ）
        ''' </summary>
        ''' <param name="objDevice">更新するMFP情報</param>
        ''' <remarks>削除可能か判断し、削除ボタン押下許可判断も行う</remarks>
        Public Sub UpdateTree_Admin(ByVal objDevice As CDevice)
            ' Unlike UpdateTree, this does not rebuild the authentication and address branches or
            ' their views. Their current error and edited states still take part in the
            ' write-button decision below.
            ClearUpdateCounter()

            Dim enmAdminEditFlag As EEditFlag
            If myDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.REG_GET_ADMINSETTING).DoLoad Then
                UpdateAdminTree(enmAdminEditFlag, objDevice)
            Else
                '登録対象に指定がない場合は、本体設定を読み込んでいないので本体設定だけは何もしない
                enmAdminEditFlag = EEditFlag.Registered
            End If

            '削除・印刷メニュー設定
            myFDeviceView.SetMenuEnabled()
            ''書き込み可能か設定
            '本体設定がまだ読み込まれていないときは本体設定に編集を入れない（まだエラーが発生したか読み込んでみないとわからない）
            myAdminSettingEdited = IsAdminSettingEdited(enmAdminEditFlag)
            myAdminSettingOnError = IsAdminSettingError(enmAdminEditFlag)
            If IsAuthSettingError() OrElse IsAddressSettingError() OrElse myAdminSettingOnError Then
                SetEnabledWriteButton(False)
            ElseIf IsAuthSettingEdited() OrElse IsAddressSettingEdited() OrElse myAdminSettingEdited Then
                SetEnabledWriteButton(True)
            Else
                SetEnabledWriteButton(False)
            End If
        End Sub


        '各デバイス最終表示時のデバイス管理情報
        '各デバイス最終表示時のノードビュー
        '各デバイス最終表示時のBCCViewのリスト

        '各デバイス最終表示時の編集済み判定（本体設定）
        '各デバイス最終表示時のエラーある判定（本体設定）

    End Class
End Namespace
