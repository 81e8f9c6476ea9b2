' Loads the users being edited into the user edit form, so that one or several users can be shown
' at once across several target devices. updateToGui first detaches the form's change handlers,
' then reads m_EditUserList, m_OriginalUserList and m_TargetDeviceList. For each setting it
' gathers the distinct values into a Hashtable keyed by the value, and the key count tells whether
' every user agrees. It passes these sets to setter helpers such as setCheckStatus,
' setGuiFunctionLimitType1/2, setLimit and setEmpowermentAuthority, then enables each card or
' biometric reader button from its plugin's install state. The three lists must be filled before
' the call, and the method also writes back into the edited users' ThreeWayFunctionSetting and
' biometric edit flags.
Imports res = DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource

Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.common
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.user.editor.FUserEdit.FunctionLimitGridDataTypeEnum
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.Library.UserAuth


Namespace Wizard.user.editor
Partial Public Class FUserEdit
    Inherits System.Windows.Forms.Form

#Region "Gui change event"

    ''' <summary>
    ''' データ更新(データ->GUI)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub updateToGui()

        ' The Catch shows any exception, which stops the loading and leaves the screen partly
        ' filled, and it re-attaches the print limit handlers. The Finally block still
        ' re-attaches the grid, check list and combo handlers.
        Try

            ' A Return inside the Try still passes through the Finally, so the grid, check list
            ' and combo handlers are added even on this early exit, although none were removed
            ' first.
            If m_EditUserList Is Nothing Then
                Return
            End If

            '項目変更イベント一時解除
            RemoveHandler chkLimitTotal_Acs.CheckStateChanged, AddressOf chkLimitTotal_Acs_CheckStateChanged
            ' The three print limit handlers are detached so that setLimit can set the limit check
            ' boxes below without firing them. They are attached again in the Try just before the
            ' reader buttons are set, and again in the Catch.
            RemoveHandler chkLimitColor_Acs.CheckStateChanged, AddressOf chkLimitColor_Acs_CheckStateChanged
            RemoveHandler chkLimitBw_Acs.CheckStateChanged, AddressOf chkLimitBw_Acs_CheckStateChanged

            ' The function limit grid and check list handlers stay detached while setCheckStatus
            ' and setGuiFunctionLimitType1/2 write their cells and items. Only the Finally
            ' attaches them again.
            RemoveHandler dgvFunctionLimit.CellValueChanged, AddressOf afterDgvFunctionLimitCellValueChanged
            RemoveHandler clbFunctionLimit.ItemCheck, AddressOf afterFunctionLimitCheckListValueChanged

            ' Detached so that selecting the manual input value in code does not run
            ' afterManualInputComboChanged.
            RemoveHandler cmbAddressManualInput.SelectedValueChanged, AddressOf afterManualInputComboChanged

            ' Detached because the admin type combo is rebound to a new DataSource further down,
            ' and the rebinding changes its selected value.
            RemoveHandler cmbEmpowermentAdminType.SelectedValueChanged, AddressOf afterEmpowermentAdminTypeComboChanged

            'same settings for each devices.
            If Me.IsAppendMode = True Then

                ' In append mode the sync box is forced on and cannot be changed.
                chkSync.Enabled = False
                chkSync.Checked = True

            Else
                ' When the edit targets as many devices as m_MaintenanceDeviceCount, the sync box
                ' is forced off and locked. In any other case its current state is left untouched.
                If Me.m_TargetDeviceList.Count = Me.m_MaintenanceDeviceCount Then
                    chkSync.Enabled = False
                    chkSync.Checked = False


                End If

            End If

            ' Only the first edited user's name is shown, even when several users are loaded. This
            ' read also requires at least one entry in m_EditUserList, which later code that
            ' indexes the first entry relies on.
            Me.txtUserName.Text = Me.m_EditUserList(0).AuthUserSetting.UserName


            'variables for detecting equality of all displaying users in GUI.
            '当該GUI画面上で同じ複数のユーザーを扱うかを示すインスタンス変数。
            'True：全てのユーザーで値が等しい
            'False：全てのユーザーで値が異なる(前の値がFalseのまま以降のユーザーで値が異なる場合はFalseのまま変わらない)

            '認証装置(全般)-パスワード
            Dim b_EqualPass As Boolean = True
            ' The first user's password is the reference value. The edit loop compares every user
            ' to it and clears b_EqualPass on the first mismatch, and the flag never becomes True
            ' again.
            Dim s_PrevPass As String = m_EditUserList(0).AuthUserSetting.Password

            '認証装置(全般)-備考
            Dim b_EqualAddr As Boolean = True
            ' The address works the same way: the first user's value is the reference for the
            ' equality check in the edit loop.
            Dim s_PrevAddr As String = m_EditUserList(0).AuthUserSetting.Address


            'variables for detecting equality of all displaying devices in GUI.
            '当該GUI画面上で同じ複数のデバイスを扱うかを示すインスタンス変数。
            'True：全てのデバイスで値が等しい
            'False：全てのデバイスで値が異なる(前の値がFalseのまま以降のデバイスで値が異なる場合はFalseのまま変わらない)

            '共通機能制限（SET）
            Dim coll_AllowCopy As New Hashtable
            ' Each of these Hashtables is used as a set. The setting's value is stored as the key
            ' with 1 as a dummy value, so Count is 1 when all users agree and 2 when Boolean
            ' values differ. For example, IsEnableCopy values of True, True and False leave the
            ' keys {True, False}.
            Dim coll_AllowFax As New Hashtable
            Dim coll_AllowPrint As New Hashtable
            Dim coll_AllowPrintAndSend As New Hashtable
            Dim coll_AllowScan As New Hashtable

            '認証装置(全般)-着色プリントリミット
            Dim coll_AllowPrintColor As New Hashtable

            '認証装置(全般)-白黒プリントリミット
            Dim coll_AllowPrintBw As New Hashtable

            '認証装置(全般)-フルカラー送信リミット
            Dim coll_AllowSendColor As New Hashtable

            ' File upload and download permissions are collected for the edited users only. Their
            ' originals go into the matching Org sets.
            Dim coll_FunctionLimitInfo_IsEnableFileUpload As New Hashtable
            Dim coll_FunctionLimitInfo_IsEnableFileDownload As New Hashtable

            '共通機能制限(各チェックボックス値)
            Dim list_FunctionLimit_AllowCopy As New ArrayList
            ' Unlike the Hashtables, these ArrayLists keep one entry per contributing user,
            ' duplicates included. They carry the three-way values (EnableCopy2 and similar) that
            ' setGuiFunctionLimitType2 and ConvertFunction2V30 receive as whole lists.
            Dim list_FunctionLimit_AllowScan As New ArrayList
            Dim list_FunctionLimit_AllowFax As New ArrayList
            Dim list_FunctionLimit_AllowPrint As New ArrayList
            Dim list_FunctionLimit_AllowPrintAndSend As New ArrayList

            '詳細機能制限（配布）
            Dim coll_FunctionLimitInfo_IsEnableBox As New Hashtable
            ' These sets gather the detailed function limits of every edited user, whatever the
            ' function limit style is.
            Dim coll_FunctionLimitInfo_IsEnableScanToUsb As New Hashtable
            Dim coll_IsEnableAuthDevice As New Hashtable
            Dim coll_FunctionLimitInfo_IsEnableUsbRead As New Hashtable
            Dim coll_FunctionLimitInfo_IsEnableMobilePrint As New Hashtable
            Dim coll_FunctionLimitInfo_IsEnableWebBrowser As New Hashtable
            ' Manual address input is a value rather than a flag, so it is kept as a per-user list
            ' and compared pairwise further down.
            Dim list_FunctionLimitInfo_EnableAddressManualInput As New ArrayList

            '共通機能制限(変更前ユーザーの各チェックボックス値)
            Dim list_OrgFunctionLimit_AllowCopy As New ArrayList
            ' These lists are filled from m_OriginalUserList, and only from users whose
            ' ThreeWayFunctionSetting is True. They are handed to setGuiFunctionLimitType2 next to
            ' the edited values.
            Dim list_OrgFunctionLimit_AllowScan As New ArrayList
            Dim list_OrgFunctionLimit_AllowFax As New ArrayList
            Dim list_OrgFunctionLimit_AllowPrint As New ArrayList
            Dim list_OrgFunctionLimit_AllowPrintAndSend As New ArrayList

            '詳細機能制限（配布）(変更前ユーザーの各チェックボックス値)
            Dim coll_OrgFunctionLimitInfo_IsEnableBox As New Hashtable
            ' The original users' detailed limits are kept as sets so that
            ' setGuiFunctionLimitType1 can compare the current values with the pre-edit ones.
            Dim coll_OrgFunctionLimitInfo_IsEnableScanToUsb As New Hashtable
            Dim coll_OrgIsEnableAuthDevice As New Hashtable
            Dim coll_OrgFunctionLimitInfo_IsEnableUsbRead As New Hashtable
            Dim coll_OrgFunctionLimitInfo_IsEnableMobilePrint As New Hashtable
            Dim coll_OrgFunctionLimitInfo_IsEnableWebBrowser As New Hashtable
            ' The original users' manual input values are kept per user and passed with the edited
            ' list to setGuiFunctionLimitAddressManualInput.
            Dim list_FunctionLimitInfo_EnableAdressManualInput_Item As New ArrayList
            Dim coll_OrgFunctionLimitInfo_IsEnableFileUpload As New Hashtable
            Dim coll_OrgFunctionLimitInfo_IsEnableFileDownload As New Hashtable

            '機能制限-カラープリント(ON/OFF値、枚数)
            Dim coll_ImitLimitType As New Hashtable
            ' Colour print limit: the on/off state and the sheet count are collected as separate
            ' sets, so a mix in either one can be shown separately.
            Dim coll_ImitLimitCount As New Hashtable
            '機能制限-モノクロプリント(ON/OFF値、枚数)
            Dim coll_WhiteBlackLimitType As New Hashtable
            ' Monochrome print limit, collected the same way as the colour limit.
            Dim coll_WhiteBlackLimitCount As New Hashtable
            'トータルプリントリミット
            Dim coll_TotalLimitType As New Hashtable
            ' Total print limit, collected the same way. setLimit receives each type and count
            ' pair together.
            Dim coll_TotalLimitCount As New Hashtable

            ' These sets are keyed by the name of an EEditFlag, and each value holds the biometric
            ' data of the last user that had that flag. The key count decides the status label of
            ' the first (coll_bio) and second (coll_bio2) reader.
            Dim coll_bio As New Hashtable
            Dim coll_bio2 As New Hashtable

            '変更前ユーザーのプリントリミット
            Dim coll_LimitType As New Hashtable
            ' Print limits of the users before editing. setOriginalLimit only uses them to fill
            ' the "current" labels.
            Dim coll_LimitCount As New Hashtable
            Dim coll_OrgWhiteBlackLimitType As New Hashtable
            Dim coll_OrgWhiteBlackLimitCount As New Hashtable
            Dim coll_OrgTotalLimitType As New Hashtable
            Dim coll_OrgTotalLimitCount As New Hashtable
            Dim coll_AuthInfo As New Hashtable

            ' Account stop state of every edited user, shown through setAccountStop.
            Dim coll_AccountStop As New Hashtable

            '権限付与設定
            Dim coll_Admin As New Hashtable
            ' Empowerment settings per edited user, including the admin type and the security,
            ' network and authentication detail modes. All of them are passed together to
            ' setEmpowermentAuthority.
            Dim coll_BoxAdmin As New Hashtable
            Dim coll_AddAuthority As New Hashtable
            Dim coll_SecurityAdmin As New Hashtable
            Dim coll_NetworkAdmin As New Hashtable
            Dim coll_AuthAdmin As New Hashtable
            Dim coll_AdminType As New Hashtable

            'コピー/スキャンカスタムパターン
            Dim coll_CopyCustomPattern_IsEnable As New Hashtable
            Dim coll_ScanCustomPattern_IsEnable As New Hashtable
            ' These hold the distinct custom pattern strings. str_Copy and str_Scan are
            ' overwritten in each pass of the loop, so they end up holding the last edited user's
            ' pattern.
            Dim coll_CopyCustomPattern As New Hashtable
            Dim coll_ScanCustomPattern As New Hashtable
            Dim str_Copy As String = String.Empty
            Dim str_Scan As String = String.Empty

            ' Device-side custom pattern items Custom1 to Custom3, for copy and for scan, gathered
            ' across every target device.
            Dim coll_UseDirectCopyFromCopyAuthority As New Hashtable
            Dim coll_UseAdbCopyFromCopyAuthority As New Hashtable
            Dim coll_UseBioAuthFromCopyAuthority As New Hashtable
            Dim coll_UseDirectCopyFromScanAuthority As New Hashtable
            Dim coll_UseAdbCopyFromScanAuthority As New Hashtable
            Dim coll_UseBioAuthFromScanAuthority As New Hashtable

            '当該GUI画面上で有効な生体認証リーダーの情報を扱うかを示す変数。
            'True：有効である
            'False：有効でない
            Dim b_EnableBio As Boolean = EnableBio

            ' Starts from EnableBio2 and is cleared as soon as any edited user contributes a
            ' status for the second reader. In append mode, a True that survives adds a NotUse
            ' entry.
            Dim b_EnableBio2 As Boolean = EnableBio2

            ' The track combo stays enabled unless it has no items, or the user can choose sync
            ' and has it unchecked.
            Dim b_EnableTrackList As Boolean = True

            ' The first edited user's track sync state is the value shown when every user agrees
            ' on it.
            Dim b_TrackSelect_EqualTracks As Boolean = m_EditUserList(0).AuthUserSetting.IsSynchronizedTrack

            ' flg records that some device uses the "UserSelect" track type. flg1 records that
            ' some device uses either "UserSelect" or "OnWithUserAuthentication".
            Dim flg1 As Boolean = False
            Dim flg As Boolean = False

            ' Set when the target devices do not all share the same track type.
            Dim b_TrackSelect_DifferenceTracks As Boolean = False

            ' The set is seeded with the first device's track type and is never added to. The loop
            ' below therefore compares every device against that first type only. With types A, A,
            ' B the flag is set at the third device.
            Dim coll_TrackMode_TrackType_EqualCheck_Temp As New Hashtable

            Dim Name_compare As Hashtable = New Hashtable

            Dim b_EqualOriginalTrackName As Boolean = True

            Dim Name_compare_Edit As Hashtable = New Hashtable

            Dim b_EqualEditTrackName As Boolean = True

            Dim Name As String = String.Empty

            Dim Name_Base As String = String.Empty

            Dim str_TrackMode_TrackType As String = String.Empty

            str_TrackMode_TrackType = m_TargetDeviceList(0).DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType
            coll_TrackMode_TrackType_EqualCheck_Temp(str_TrackMode_TrackType) = 1

            ' The first device always matches its own seeded type, so a difference can only come
            ' from a later device.
            For Each device As DataObjectV30B.CDevice In Me.m_TargetDeviceList

                str_TrackMode_TrackType = device.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType
                If coll_TrackMode_TrackType_EqualCheck_Temp.ContainsKey(str_TrackMode_TrackType) = False Then
                    b_TrackSelect_DifferenceTracks = True
                    Exit For
                End If

            Next

            ' Collects the distinct track names of the original users, skipping Nothing. More than
            ' one name means the originals differ, and the "don't change" entry is offered in the
            ' track combo.
            For Each user As DataObjectV30B.Device.UserAuth.CUserInfo In Me.m_OriginalUserList

                Name = user.AuthUserSetting.TrackName


                If Name IsNot Nothing Then
                    Name_compare(Name) = Name
                End If

            Next
            If Name_compare.Count > 1 Then

                b_EqualOriginalTrackName = False

            End If

            ' The same count is made for the edited users. After the loop, Name still holds the
            ' last edited user's track name, which may be Nothing.
            For Each user As DataObjectV30B.Device.UserAuth.CUserInfo In Me.m_EditUserList

                Name = user.AuthUserSetting.TrackName


                If Name IsNot Nothing Then
                    Name_compare_Edit(Name) = Name
                End If


            Next
            If Name_compare_Edit.Count > 1 Then

                b_EqualEditTrackName = False

            Else

                ' When the edited users share at most one name, the last user's name becomes the
                ' one to select. If the users hold "T1" and Nothing, the count is 1 but Name_Base
                ' is Nothing.
                Name_Base = Name

            End If

            ' The loop stops at the first "UserSelect" device, with both flags set. An
            ' "OnWithUserAuthentication" device only sets flg1, and the scan continues in case a
            ' later device uses "UserSelect".
            For Each device As DataObjectV30B.CDevice In Me.m_TargetDeviceList


                If device.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType = "UserSelect" Then

                    flg = True
                    flg1 = True
                    Exit For

                ElseIf device.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType = "OnWithUserAuthentication" Then

                    flg1 = True

                End If
                If flg = True Then
                    If flg1 = True Then
                        Exit For

                    End If
                End If


            Next

            ' When no device lets the user select a track, the box is checked if any device ties
            ' the track to user authentication. The Else branch further down sets the same value
            ' again and locks the box.
            If flg = False Then

                If flg1 = True Then
                    Me.chkSynchronizedTrack.Checked = True

                End If

            End If

            ' At least one device lets the user select. The box then shows a mixed state when the
            ' device track types differ, and otherwise reflects the users' own IsSynchronizedTrack
            ' values.
            If flg = True Then

                If b_TrackSelect_DifferenceTracks = True Then

                    Me.chkSynchronizedTrack.Checked = True
                    ' Checked is set first and CheckState after it, so the box ends in the
                    ' Indeterminate state.
                    Me.chkSynchronizedTrack.CheckState = CheckState.Indeterminate

                Else


                    ' A Dictionary keyed by the Boolean itself acts as a set: Count 1 means every
                    ' edited user has the same sync state, and Count 2 means they differ.
                    Dim IsSynchronizedTrackCollection As New Dictionary(Of Boolean, Boolean)


                    For Each user As DataObjectV30B.Device.UserAuth.CUserInfo In Me.m_EditUserList


                        IsSynchronizedTrackCollection(user.AuthUserSetting.IsSynchronizedTrack) = user.AuthUserSetting.IsSynchronizedTrack

                    Next
                    If IsSynchronizedTrackCollection.Count = 1 Then
                        Me.chkSynchronizedTrack.Checked = b_TrackSelect_EqualTracks
                        flg1 = b_TrackSelect_EqualTracks
                    Else
                        Me.chkSynchronizedTrack.Checked = True
                        Me.chkSynchronizedTrack.CheckState = CheckState.Indeterminate

                    End If

                End If

                ' The box can only be changed when some device uses "UserSelect".
                Me.chkSynchronizedTrack.Enabled = True

            Else
                ' Otherwise the box shows whether any device uses "UserSelect" or
                ' "OnWithUserAuthentication", and it is locked.
                Me.chkSynchronizedTrack.Checked = flg1
                Me.chkSynchronizedTrack.Enabled = False

            End If

            If b_EqualOriginalTrackName = False Then
                ' m_strDontChange is added as an item only when the original users disagree on
                ' their track name.
                Me.cmbTracks.Items.Add(Me.m_strDontChange)
            End If

            If b_EqualEditTrackName = False Then

                ' Edited users with different names select the "don't change" entry. If no item
                ' takes that value, SelectedValue stays Nothing and the text is written directly,
                ' so the combo still shows it.
                Me.cmbTracks.SelectedValue = Me.m_strDontChange
                If Me.cmbTracks.SelectedValue Is Nothing Then
                    Me.cmbTracks.Text = Me.m_strDontChange
                End If

            Else
                ' With a common name the same fallback applies: the name is selected by value when
                ' an item takes it, and otherwise it is written into the text.
                Me.cmbTracks.SelectedValue = Name_Base

                If Me.cmbTracks.SelectedValue Is Nothing Then
                    Me.cmbTracks.Text = Name_Base
                End If

            End If


            ' An empty combo has nothing to offer, so it is disabled.
            If Me.cmbTracks.Items.Count = 0 Then

                b_EnableTrackList = False
            End If

            ' When the user may choose sync but has left it unchecked, track selection does not
            ' apply, so the list is disabled.
            If Me.chkSynchronizedTrack.Enabled = True AndAlso _
                Me.chkSynchronizedTrack.Checked = False Then

                b_EnableTrackList = False
            End If
            Me.cmbTracks.Enabled = b_EnableTrackList

            '機能制限（チェックBOXが一つもチェックされていない場合、FALSEのままにする)
            Dim b_3WayCheckedFlag_AllowCopy As Boolean = False
            ' These record whether any edited user fed the two-way sets (coll_AllowCopy and the
            ' others) or the three-way lists. In Mixed style, when only one of them got data, the
            ' other is filled by conversion.
            Dim b_3WayCheckedFlag_List_AllowCopy As Boolean = False

            ' Original users feed the three-way lists only when they are in three-way mode. Every
            ' original user feeds the detailed function limit sets.
            For Each user As DataObjectV30B.Device.UserAuth.CUserInfo In Me.m_OriginalUserList

                If user.ThreeWayFunctionSetting = True Then

                    list_OrgFunctionLimit_AllowCopy.Add(user.AuthUserSetting.FunctionLimit.EnableCopy2)
                    list_OrgFunctionLimit_AllowScan.Add(user.AuthUserSetting.FunctionLimit.EnableScan2)
                    list_OrgFunctionLimit_AllowFax.Add(user.AuthUserSetting.FunctionLimit.EnableFaxSend2)
                    list_OrgFunctionLimit_AllowPrint.Add(user.AuthUserSetting.FunctionLimit.EnablePrint2)
                    list_OrgFunctionLimit_AllowPrintAndSend.Add(user.AuthUserSetting.FunctionLimit.EnablePrintSend2)

                End If

                coll_OrgFunctionLimitInfo_IsEnableBox.Item(user.AuthUserSetting.FunctionLimit.IsEnableBox) = 1
                coll_OrgFunctionLimitInfo_IsEnableScanToUsb.Item(user.AuthUserSetting.FunctionLimit.IsEnableScanToUsb) = 1
                list_FunctionLimitInfo_EnableAdressManualInput_Item.Add(user.AuthUserSetting.FunctionLimit.EnableAddressManualInput)
                coll_OrgIsEnableAuthDevice.Item(user.AuthUserSetting.FunctionLimit.IsEnableAuthDevice) = 1

                coll_OrgFunctionLimitInfo_IsEnableUsbRead.Item(user.AuthUserSetting.FunctionLimit.IsEnableUsbRead) = 1
                coll_OrgFunctionLimitInfo_IsEnableMobilePrint.Item(user.AuthUserSetting.FunctionLimit.IsEnableMobilePrint) = 1
                coll_OrgFunctionLimitInfo_IsEnableWebBrowser.Item(user.AuthUserSetting.FunctionLimit.IsEnableWebBrowser) = 1
                coll_OrgFunctionLimitInfo_IsEnableFileUpload.Item(user.AuthUserSetting.FunctionLimit.IsEnableFileUpload) = 1
                coll_OrgFunctionLimitInfo_IsEnableFileDownload.Item(user.AuthUserSetting.FunctionLimit.IsEnableFileDownload) = 1

            Next

            ' Main pass over the edited users. It feeds every equality set and flag declared
            ' above, and it may change ThreeWayFunctionSetting and the biometric edit flags on the
            ' user objects.
            For Each user As DataObjectV30B.Device.UserAuth.CUserInfo In Me.m_EditUserList

                '認証装置(全般)-パスワード
                If user.AuthUserSetting.Password.Equals(s_PrevPass) = False Then
                    ' If a user's Password is Nothing, this call throws and the Catch ends the
                    ' loading. The Address check below behaves the same way.
                    b_EqualPass = False
                End If
                '認証装置(全般)-備考
                If user.AuthUserSetting.Address.Equals(s_PrevAddr) = False Then
                    b_EqualAddr = False
                End If

                ' In Type2 style every edited user is switched to three-way mode on the data
                ' object itself, so the change remains after the form is filled.
                If user.ThreeWayFunctionSetting = False AndAlso m_FuctionLimitStyle = CUtil.FunctinLimitTypeEnum.Type2 Then
                    user.ThreeWayFunctionSetting = True
                End If
                ' AndAlso binds tighter than OrElse, so this reads: not three-way, OR new, OR
                ' (Mixed AND exactly one user). With two three-way users in Mixed style and
                ' m_IsNew False, the two-way sets get nothing from them.
                If user.ThreeWayFunctionSetting = False OrElse m_IsNew OrElse _
                        m_FuctionLimitStyle = CUtil.FunctinLimitTypeEnum.Mixed AndAlso _
                    m_EditUserList.Count = 1 Then
                    coll_AllowCopy.Item(user.AuthUserSetting.FunctionLimit.IsEnableCopy) = 1
                    coll_AllowFax.Item(user.AuthUserSetting.FunctionLimit.IsEnableFaxSend) = 1
                    coll_AllowPrint.Item(user.AuthUserSetting.FunctionLimit.IsEnablePrint) = 1
                    coll_AllowPrintAndSend.Item(user.AuthUserSetting.FunctionLimit.IsEnablePrintSend) = 1
                    coll_AllowScan.Item(user.AuthUserSetting.FunctionLimit.IsEnableScan) = 1
                    ' The colour print, monochrome print and colour send flags are gathered only
                    ' on this two-way path. When the three-way list is the only data, they are
                    ' later forced to True.
                    coll_AllowPrintColor.Item(user.AuthUserSetting.ColorPrint.IsPrint) = 1
                    coll_AllowPrintBw.Item(user.AuthUserSetting.BwPrint.IsPrint) = 1
                    coll_AllowSendColor.Item(user.AuthUserSetting.ColorSend.IsSend) = 1
                    b_3WayCheckedFlag_AllowCopy = True

                End If

                ' Same precedence as the two-way condition above. A single user in Mixed style, or
                ' a new user, feeds both the sets and the lists.
                If user.ThreeWayFunctionSetting = True OrElse m_IsNew OrElse _
                                        m_FuctionLimitStyle = CUtil.FunctinLimitTypeEnum.Mixed AndAlso _
                    m_EditUserList.Count = 1 Then

                    list_FunctionLimit_AllowCopy.Add(user.AuthUserSetting.FunctionLimit.EnableCopy2)
                    list_FunctionLimit_AllowScan.Add(user.AuthUserSetting.FunctionLimit.EnableScan2)
                    list_FunctionLimit_AllowFax.Add(user.AuthUserSetting.FunctionLimit.EnableFaxSend2)
                    list_FunctionLimit_AllowPrint.Add(user.AuthUserSetting.FunctionLimit.EnablePrint2)
                    list_FunctionLimit_AllowPrintAndSend.Add(user.AuthUserSetting.FunctionLimit.EnablePrintSend2)
                    b_3WayCheckedFlag_List_AllowCopy = True

                End If

                ' The detailed limits are collected for every edited user, whatever the style or
                ' three-way mode.
                coll_FunctionLimitInfo_IsEnableBox.Item(user.AuthUserSetting.FunctionLimit.IsEnableBox) = 1
                coll_FunctionLimitInfo_IsEnableScanToUsb.Item(user.AuthUserSetting.FunctionLimit.IsEnableScanToUsb) = 1
                ' Manual input keeps one entry per user, so the list always has as many entries as
                ' m_EditUserList.
                list_FunctionLimitInfo_EnableAddressManualInput.Add(user.AuthUserSetting.FunctionLimit.EnableAddressManualInput)
                coll_IsEnableAuthDevice.Item(user.AuthUserSetting.FunctionLimit.IsEnableAuthDevice) = 1

                coll_FunctionLimitInfo_IsEnableUsbRead.Item(user.AuthUserSetting.FunctionLimit.IsEnableUsbRead) = 1

                coll_FunctionLimitInfo_IsEnableMobilePrint.Item(user.AuthUserSetting.FunctionLimit.IsEnableMobilePrint) = 1

                coll_FunctionLimitInfo_IsEnableWebBrowser.Item(user.AuthUserSetting.FunctionLimit.IsEnableWebBrowser) = 1

                coll_FunctionLimitInfo_IsEnableFileUpload.Item(user.AuthUserSetting.FunctionLimit.IsEnableFileUpload) = 1
                coll_FunctionLimitInfo_IsEnableFileDownload.Item(user.AuthUserSetting.FunctionLimit.IsEnableFileDownload) = 1

                '機能制限-カラープリント(ON/OFF値、枚数)
                coll_ImitLimitType.Item(user.AuthUserSetting.ColorPrint.IsLimitOn) = 1

                coll_ImitLimitCount.Item(user.AuthUserSetting.ColorPrint.Limit) = 1
                '機能制限-モノクロプリント(ON/OFF値、枚数)
                coll_WhiteBlackLimitType.Item(user.AuthUserSetting.BwPrint.IsLimitOn) = 1
                coll_WhiteBlackLimitCount.Item(user.AuthUserSetting.BwPrint.Limit) = 1

                'トータルプリントリミット()
                coll_TotalLimitType.Item(user.AuthUserSetting.TotalPrint.IsLimitOn) = 1
                coll_TotalLimitCount.Item(user.AuthUserSetting.TotalPrint.Limit) = 1

                ' The account stop state of every edited user goes into one set for
                ' setAccountStop.
                coll_AccountStop.Item(user.AuthUserSetting.AccountStop) = 1

                '権限付与設定-管理者(フラグを設定)
                coll_Admin.Item(user.AuthUserSetting.EmpowermentAuthority.Admin) = 1
                '権限付与設定-ボックス管理者
                coll_BoxAdmin.Item(user.AuthUserSetting.EmpowermentAuthority.BoxAdmin) = 1
                '権限付与設定-管理者権限追加操作
                coll_AddAuthority.Item(user.AuthUserSetting.EmpowermentAuthority.EditAdminType) = 1
                '権限付与設定-管理者(デフォルト選択ON/OFFと追加権限)
                coll_AdminType.Item(user.AuthUserSetting.EmpowermentAuthority.AdminEx.AdminType) = 1
                ' The detail mode flags of AdminEx are each collected separately, so
                ' setEmpowermentAuthority can tell a mix of users for each flag.
                coll_SecurityAdmin.Item(user.AuthUserSetting.EmpowermentAuthority.AdminEx.DetailMode.Security) = 1
                coll_NetworkAdmin.Item(user.AuthUserSetting.EmpowermentAuthority.AdminEx.DetailMode.Network) = 1
                coll_AuthAdmin.Item(user.AuthUserSetting.EmpowermentAuthority.AdminEx.DetailMode.Authentication) = 1
                'コピーカスタムパターン(ON/OFF、文字列)
                coll_CopyCustomPattern_IsEnable.Item(user.AuthUserSetting.CopyCustomPattern.IsEnable) = 1
                coll_ScanCustomPattern_IsEnable.Item(user.AuthUserSetting.ScanCustomPattern.IsEnable) = 1
                str_Copy = user.AuthUserSetting.CopyCustomPattern.CustomPattern
                str_Scan = user.AuthUserSetting.ScanCustomPattern.CustomPattern
                ' The pattern strings themselves are also gathered as sets, so differing patterns
                ' can be told apart from a common one.
                coll_CopyCustomPattern.Item(user.AuthUserSetting.CopyCustomPattern.CustomPattern) = 1
                coll_ScanCustomPattern.Item(user.AuthUserSetting.ScanCustomPattern.CustomPattern) = 1
                '生体認証(状態と情報を設定)
                If user.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Modify Then
                    If user.UserAuthData.BioEditFlag <> DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.NotUse AndAlso _
                            user.UserAuthData.BioEditFlag <> DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Delete Then
                        If user.UserAuthData.BioEditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.NotUse AndAlso _
                                user.AuthUserSetting.BiometricAuthData.Equals("Exist") = True Then
                            user.UserAuthData.BioEditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Append
                        End If
                        coll_bio.Item(user.UserAuthData.BioEditFlag.ToString) = user.UserAuthData.AuthDataBio
                        b_EnableBio = False
                    End If
                    If user.UserAuthData.BioEditFlag2 <> DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.NotUse AndAlso _
                            user.UserAuthData.BioEditFlag2 <> DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Delete Then
                        If user.UserAuthData.BioEditFlag2 = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.NotUse AndAlso _
                                user.AuthUserSetting.BiometricAuthData.Equals("Exist") = True Then
                            user.UserAuthData.BioEditFlag2 = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Append
                        End If
                        coll_bio2.Item(user.UserAuthData.BioEditFlag2.ToString) = user.UserAuthData.AuthDataBio2
                        b_EnableBio2 = False
                    End If
                Else
                    ' For other users, bit 1 of EnableAuthDevice selects the first reader and bit
                    ' 2 the second one. For example, a value of 3 feeds both coll_bio and
                    ' coll_bio2.
                    If (user.EnableAuthDevice And 1) = 1 Then
                        ' A NotUse flag is turned into Append when the user's BiometricAuthData is
                        ' "Exist", so the label reports data entered rather than none. The flag is
                        ' written back to the user object.
                        If user.UserAuthData.BioEditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.NotUse AndAlso _
                                user.AuthUserSetting.BiometricAuthData.Equals("Exist") = True Then
                            user.UserAuthData.BioEditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Append
                        End If
                        coll_bio.Item(user.UserAuthData.BioEditFlag.ToString) = user.UserAuthData.AuthDataBio
                        b_EnableBio = False
                    End If

                    If (user.EnableAuthDevice And 2) = 2 Then
                        ' The second reader uses the same NotUse-to-Append rule with BioEditFlag2,
                        ' based on the same BiometricAuthData.
                        If user.UserAuthData.BioEditFlag2 = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.NotUse AndAlso _
                                user.AuthUserSetting.BiometricAuthData.Equals("Exist") = True Then
                            user.UserAuthData.BioEditFlag2 = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Append
                        End If
                        coll_bio2.Item(user.UserAuthData.BioEditFlag2.ToString) = user.UserAuthData.AuthDataBio2
                        b_EnableBio2 = False
                    End If

                End If

            Next

            ' These device-level flags feed SetCopyCustomPattern and SetScanCustomPattern, which
            ' receive them with the user-level pattern sets.
            For Each device As DataObjectV30B.CDevice In Me.m_TargetDeviceList
                'コピーカスタムパターン(「ダイレクトコピー」などの固定項目の使用、アドレス帳使用禁止、指紋認証などの使用禁止のフラグを設定)
                coll_UseDirectCopyFromCopyAuthority.Item(device.DeviceData.Authentication.AuthCustomPatternSetting.CopyCustomPattern.Custom1.IsEnable) = 1
                coll_UseAdbCopyFromCopyAuthority.Item(device.DeviceData.Authentication.AuthCustomPatternSetting.CopyCustomPattern.Custom2.IsEnable) = 1
                coll_UseBioAuthFromCopyAuthority.Item(device.DeviceData.Authentication.AuthCustomPatternSetting.CopyCustomPattern.Custom3.IsEnable) = 1

                coll_UseDirectCopyFromScanAuthority.Item(device.DeviceData.Authentication.AuthCustomPatternSetting.ScanCustomPattern.Custom1.IsEnable) = 1
                coll_UseAdbCopyFromScanAuthority.Item(device.DeviceData.Authentication.AuthCustomPatternSetting.ScanCustomPattern.Custom2.IsEnable) = 1
                coll_UseBioAuthFromScanAuthority.Item(device.DeviceData.Authentication.AuthCustomPatternSetting.ScanCustomPattern.Custom3.IsEnable) = 1

            Next
            ' When a user is being appended and no user gave a biometric status, a NotUse key is
            ' added. That takes the single-flag path below, which enables the reader panel and
            ' shows no entry, instead of the empty-set path.
            If IsUserAppend Then
                If b_EnableBio Then
                    coll_bio.Item(DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.NotUse.ToString) = ""
                End If
                If b_EnableBio2 Then
                    coll_bio2.Item(DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.NotUse.ToString) = ""
                End If
            End If


            ' The original users' print limits are collected here for the "current value" labels
            ' only.
            For Each user As DataObjectV30B.Device.UserAuth.CUserInfo In Me.m_OriginalUserList

                coll_LimitType.Item(user.AuthUserSetting.ColorPrint.IsLimitOn) = 1
                coll_LimitCount.Item(user.AuthUserSetting.ColorPrint.Limit) = 1
                coll_OrgWhiteBlackLimitType.Item(user.AuthUserSetting.BwPrint.IsLimitOn) = 1
                coll_OrgWhiteBlackLimitCount.Item(user.AuthUserSetting.BwPrint.Limit) = 1

                coll_OrgTotalLimitType.Item(user.AuthUserSetting.TotalPrint.IsLimitOn) = 1
                coll_OrgTotalLimitCount.Item(user.AuthUserSetting.TotalPrint.Limit) = 1

                coll_AuthInfo.Item(user.UserAuthData.AuthData) = 1

            Next

            ' All passwords agree, so the shared password is shown and its edit check box is
            ' hidden.
            If b_EqualPass Then
                chkEditPassword_Acs.Visible = False
                Me.txtPassword.Text = s_PrevPass

            ElseIf Not m_IsDeletFlag Then
                chkEditPassword_Acs.Visible = True
                chkEditPassword_Acs.Checked = False
                txtPassword.Enabled = False

            End If

            ' The address uses the same rule as the password: show the shared value, or offer an
            ' unchecked edit box with the text box disabled.
            If b_EqualAddr Then
                chkEditAddress_Acs.Visible = False
                Me.txtAddress.Text = s_PrevAddr

            ElseIf Not m_IsDeletFlag Then
                chkEditAddress_Acs.Visible = True
                chkEditAddress_Acs.Checked = False
                txtAddress.Enabled = False

            End If

            Dim Flag As DataObjectV30B.Device.Common.CEnumDefine.EEditFlag

            ' Delete is enabled by default and turned off for a Delete flag, a NotUse flag or no
            ' data.
            Me.btnDeleteBio101.Enabled = True
            ' With one flag the label states it. With several flags it shows "-", and pnlAu101 is
            ' left as it was. For example, two users with Append and Modify show "-".
            If coll_bio.Keys.Count = 1 Then
                Me.pnlAu101.Enabled = True
                For Each bioKey As String In coll_bio.Keys
                    ' The keys were built with EEditFlag.ToString, so parsing them back always
                    ' gives a defined member.
                    Flag = DirectCast([Enum].Parse(GetType(DataObjectV30B.Device.Common.CEnumDefine.EEditFlag), Convert.ToString(bioKey)), DataObjectV30B.Device.Common.CEnumDefine.EEditFlag)
                    Select Case Flag
                        Case DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Modify
                            Me.lblBioStatus101.Text = res.CResourceUtility.getResource("EditStatus_MODIFY")
                        Case DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Delete
                            Me.lblBioStatus101.Text = res.CResourceUtility.getResource("EditStatus_DELETE")
                            Me.btnDeleteBio101.Enabled = False
                        Case DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Nochange
                            ' Nochange shows the same text as Modify.
                            Me.lblBioStatus101.Text = res.CResourceUtility.getResource("EditStatus_MODIFY")
                        Case DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Append
                            Me.lblBioStatus101.Text = res.CResourceUtility.getResource("EditStatus_ENTRY")
                        Case DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.NotUse
                            Me.lblBioStatus101.Text = res.CResourceUtility.getResource("EditStatus_NO_ENTRY")
                            Me.btnDeleteBio101.Enabled = False
                    End Select

                Next
            ElseIf coll_bio.Keys.Count = 0 Then
                ' No user contributed a status, so the label shows no entry and there is nothing
                ' to delete.
                Me.lblBioStatus101.Text = res.CResourceUtility.getResource("EditStatus_NO_ENTRY")
                Me.btnDeleteBio101.Enabled = False
            Else
                Me.lblBioStatus101.Text = "-"
            End If

            Me.btnDeleteBio102.Enabled = True
            ' The second reader follows the same rules with coll_bio2, lblBioStatus102, pnlAu102
            ' and btnDeleteBio102.
            If coll_bio2.Keys.Count = 1 Then
                Me.pnlAu102.Enabled = True
                For Each bioKey As String In coll_bio2.Keys
                    Flag = DirectCast([Enum].Parse(GetType(DataObjectV30B.Device.Common.CEnumDefine.EEditFlag), Convert.ToString(bioKey)), DataObjectV30B.Device.Common.CEnumDefine.EEditFlag)
                    Select Case Flag
                        Case DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Modify
                            Me.lblBioStatus102.Text = res.CResourceUtility.getResource("EditStatus_MODIFY")
                        Case DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Delete
                            Me.lblBioStatus102.Text = res.CResourceUtility.getResource("EditStatus_DELETE")
                            Me.btnDeleteBio102.Enabled = False
                        Case DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Nochange
                            Me.lblBioStatus102.Text = res.CResourceUtility.getResource("EditStatus_MODIFY")
                        Case DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Append
                            Me.lblBioStatus102.Text = res.CResourceUtility.getResource("EditStatus_ENTRY")
                        Case DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.NotUse
                            Me.lblBioStatus102.Text = res.CResourceUtility.getResource("EditStatus_NO_ENTRY")
                            Me.btnDeleteBio102.Enabled = False
                    End Select
                Next
            ElseIf coll_bio2.Keys.Count = 0 Then
                Me.lblBioStatus102.Text = res.CResourceUtility.getResource("EditStatus_NO_ENTRY")
                Me.btnDeleteBio102.Enabled = False
            Else
                Me.lblBioStatus102.Text = "-"
            End If

            ' Only in Mixed style and only for existing users, the missing representation is built
            ' from the other one. When both or neither were collected, nothing is converted.
            If m_FuctionLimitStyle = CUtil.FunctinLimitTypeEnum.Mixed Then

                If Me.m_IsNew = False Then

                    If b_3WayCheckedFlag_AllowCopy = False OrElse b_3WayCheckedFlag_List_AllowCopy = False Then


                        Dim str_temp As String = String.Empty

                        If b_3WayCheckedFlag_AllowCopy = True Then

                            ' Each two-way set goes to ConvertFunction2V50, and the string it
                            ' leaves in str_temp is appended to the matching three-way list.
                            ConvertFunction2V50(FunctionLimitGridDataTypeEnum.Type_ColorAndBlack, coll_AllowCopy, str_temp)
                            list_FunctionLimit_AllowCopy.Add(str_temp)
                            ConvertFunction2V50(FunctionLimitGridDataTypeEnum.Type_ColorAndBlack, coll_AllowScan, str_temp)
                            list_FunctionLimit_AllowScan.Add(str_temp)
                            ConvertFunction2V50(FunctionLimitGridDataTypeEnum.Type_ColorAndBlack, coll_AllowFax, str_temp)
                            list_FunctionLimit_AllowFax.Add(str_temp)
                            ConvertFunction2V50(FunctionLimitGridDataTypeEnum.Type_ColorAndBlack, coll_AllowPrint, str_temp)
                            list_FunctionLimit_AllowPrint.Add(str_temp)
                            ConvertFunction2V50(FunctionLimitGridDataTypeEnum.Type_ColorAndBlack, coll_AllowPrintAndSend, str_temp)
                            list_FunctionLimit_AllowPrintAndSend.Add(str_temp)

                        ElseIf b_3WayCheckedFlag_List_AllowCopy = True Then

                            ' The reverse path: each whole three-way list goes to
                            ' ConvertFunction2V30, and the result in str_temp becomes one key of
                            ' the two-way set.
                            ConvertFunction2V30(FunctionLimitGridDataTypeEnum.Type_ColorAndBlack, list_FunctionLimit_AllowCopy, str_temp)
                            ' Only three-way values were collected. str_temp must hold a string
                            ' that CBool accepts, otherwise CBool throws and the Catch ends
                            ' the loading.
                            coll_AllowCopy.Item(CBool(str_temp)) = 1

                            ConvertFunction2V30(FunctionLimitGridDataTypeEnum.Type_ColorAndBlack, list_FunctionLimit_AllowFax, str_temp)
                            coll_AllowFax.Item(CBool(str_temp)) = 1

                            ConvertFunction2V30(FunctionLimitGridDataTypeEnum.Type_ColorAndBlack, list_FunctionLimit_AllowPrint, str_temp)
                            coll_AllowPrint.Item(CBool(str_temp)) = 1

                            ConvertFunction2V30(FunctionLimitGridDataTypeEnum.Type_ColorAndBlack, list_FunctionLimit_AllowPrintAndSend, str_temp)
                            coll_AllowPrintAndSend.Item(CBool(str_temp)) = 1

                            ConvertFunction2V30(FunctionLimitGridDataTypeEnum.Type_ColorAndBlack, list_FunctionLimit_AllowScan, str_temp)
                            coll_AllowScan.Item(CBool(str_temp)) = 1

                            ' The three-way lists carry no colour print, monochrome print or
                            ' colour send value, so these are set to True.
                            coll_AllowPrintColor.Item(True) = 1

                            coll_AllowPrintBw.Item(True) = 1

                            coll_AllowSendColor.Item(True) = 1

                        End If

                    End If

                End If


            End If


            ' Both branches fill the same controls. When m_IsAllDeviceEagle is True, the mobile
            ' print entry is left out, so every later check list index and grid row moves up by
            ' one.
            If m_IsAllDeviceEagle = False Then


                If m_FuctionLimitStyle = CUtil.FunctinLimitTypeEnum.Mixed OrElse _
                  m_FuctionLimitStyle = CUtil.FunctinLimitTypeEnum.Type1 Then
                    ' setCheckStatus receives a check list index and a distinct-value set. The
                    ' index order has to match the items of the function limit check list.
                    setCheckStatus(0, coll_AllowPrintColor)
                    setCheckStatus(1, coll_AllowPrintBw)
                    setCheckStatus(2, coll_AllowCopy)
                    setCheckStatus(3, coll_AllowScan)
                    setCheckStatus(4, coll_AllowFax)
                    setCheckStatus(5, coll_FunctionLimitInfo_IsEnableBox)
                    setCheckStatus(6, coll_AllowPrint)
                    setCheckStatus(7, coll_AllowPrintAndSend)
                    setCheckStatus(8, coll_AllowSendColor)
                    setCheckStatus(9, coll_FunctionLimitInfo_IsEnableScanToUsb)
                    setCheckStatus(10, coll_IsEnableAuthDevice)
                    setCheckStatus(11, coll_FunctionLimitInfo_IsEnableUsbRead)
                    setCheckStatus(12, coll_FunctionLimitInfo_IsEnableMobilePrint)
                    setCheckStatus(13, coll_FunctionLimitInfo_IsEnableWebBrowser)
                    setCheckStatus(14, coll_FunctionLimitInfo_IsEnableFileUpload)
                    ' Only the file download entry takes its index from
                    ' FUNCLIMIT_IDX_enableFileDownload; the other indexes are literals.
                    setCheckStatus(FUNCLIMIT_IDX_enableFileDownload, coll_FunctionLimitInfo_IsEnableFileDownload)
                    'マニュアル入力(表示文字列)
                    Dim b_EqualManualInput As Boolean = True

                    ' Each neighbouring pair of per-user values is compared as text. With "A",
                    ' "A", "B" the second comparison fails, and an empty value is selected to show
                    ' a mix. Index 0 always exists, because the list has one entry per edited
                    ' user.
                    If list_FunctionLimitInfo_EnableAddressManualInput.Count > 1 Then

                        For i As Integer = 0 To list_FunctionLimitInfo_EnableAddressManualInput.Count - 2

                            If list_FunctionLimitInfo_EnableAddressManualInput(i).ToString.Equals(list_FunctionLimitInfo_EnableAddressManualInput(i + 1).ToString) = False Then
                                b_EqualManualInput = False
                            End If

                        Next

                        If b_EqualManualInput = True Then
                            Me.cmbAddressManualInput.SelectedValue = list_FunctionLimitInfo_EnableAddressManualInput(0)

                        Else
                            Me.cmbAddressManualInput.SelectedValue = ""
                        End If

                    Else
                        Me.cmbAddressManualInput.SelectedValue = list_FunctionLimitInfo_EnableAddressManualInput(0)
                    End If


                End If

                If m_FuctionLimitStyle = CUtil.FunctinLimitTypeEnum.Mixed OrElse _
                  m_FuctionLimitStyle = CUtil.FunctinLimitTypeEnum.Type2 Then
                    ' Grid rows alternate between three-way items, which pass the edited and
                    ' original lists to setGuiFunctionLimitType2, and two-state items, which pass
                    ' sets to setGuiFunctionLimitType1. Manual input takes the last row.
                    setGuiFunctionLimitType2(0, list_FunctionLimit_AllowCopy, list_OrgFunctionLimit_AllowCopy)
                    setGuiFunctionLimitType2(1, list_FunctionLimit_AllowScan, list_OrgFunctionLimit_AllowScan)
                    setGuiFunctionLimitType2(2, list_FunctionLimit_AllowFax, list_OrgFunctionLimit_AllowFax)
                    setGuiFunctionLimitType1(3, coll_FunctionLimitInfo_IsEnableBox, coll_OrgFunctionLimitInfo_IsEnableBox)
                    setGuiFunctionLimitType2(4, list_FunctionLimit_AllowPrint, list_OrgFunctionLimit_AllowPrint)
                    setGuiFunctionLimitType2(5, list_FunctionLimit_AllowPrintAndSend, list_OrgFunctionLimit_AllowPrintAndSend)

                    setGuiFunctionLimitType1(6, coll_FunctionLimitInfo_IsEnableScanToUsb, coll_OrgFunctionLimitInfo_IsEnableScanToUsb)
                    setGuiFunctionLimitType1(7, coll_IsEnableAuthDevice, coll_OrgIsEnableAuthDevice)
                    setGuiFunctionLimitType1(8, coll_FunctionLimitInfo_IsEnableUsbRead, coll_OrgFunctionLimitInfo_IsEnableUsbRead)
                    setGuiFunctionLimitType1(9, coll_FunctionLimitInfo_IsEnableMobilePrint, coll_OrgFunctionLimitInfo_IsEnableMobilePrint)
                    setGuiFunctionLimitType1(10, coll_FunctionLimitInfo_IsEnableWebBrowser, coll_OrgFunctionLimitInfo_IsEnableWebBrowser)
                    setGuiFunctionLimitType1(11, coll_FunctionLimitInfo_IsEnableFileUpload, coll_OrgFunctionLimitInfo_IsEnableFileUpload)
                    setGuiFunctionLimitType1(12, coll_FunctionLimitInfo_IsEnableFileDownload, coll_OrgFunctionLimitInfo_IsEnableFileDownload)
                    'マニュアル入力(表示文字列)
                    setGuiFunctionLimitAddressManualInput(13, list_FunctionLimitInfo_EnableAddressManualInput, list_FunctionLimitInfo_EnableAdressManualInput_Item)
                End If

            Else
                ' Same as the branch above, but the mobile print entry is skipped here, so the web
                ' browser item moves up to check list index 12.
                If m_FuctionLimitStyle = CUtil.FunctinLimitTypeEnum.Mixed OrElse _
                    m_FuctionLimitStyle = CUtil.FunctinLimitTypeEnum.Type1 Then
                    setCheckStatus(0, coll_AllowPrintColor)
                    setCheckStatus(1, coll_AllowPrintBw)
                    setCheckStatus(2, coll_AllowCopy)
                    setCheckStatus(3, coll_AllowScan)
                    setCheckStatus(4, coll_AllowFax)
                    setCheckStatus(5, coll_FunctionLimitInfo_IsEnableBox)
                    setCheckStatus(6, coll_AllowPrint)
                    setCheckStatus(7, coll_AllowPrintAndSend)
                    setCheckStatus(8, coll_AllowSendColor)
                    setCheckStatus(9, coll_FunctionLimitInfo_IsEnableScanToUsb)
                    setCheckStatus(10, coll_IsEnableAuthDevice)
                    setCheckStatus(11, coll_FunctionLimitInfo_IsEnableUsbRead)
                    setCheckStatus(12, coll_FunctionLimitInfo_IsEnableWebBrowser)
                    setCheckStatus(13, coll_FunctionLimitInfo_IsEnableFileUpload)
                    setCheckStatus(14, coll_FunctionLimitInfo_IsEnableFileDownload)

                    Dim b_EqualManualInput As Boolean = True

                    If list_FunctionLimitInfo_EnableAddressManualInput.Count > 1 Then

                        For i As Integer = 0 To list_FunctionLimitInfo_EnableAddressManualInput.Count - 2

                            If list_FunctionLimitInfo_EnableAddressManualInput(i).ToString.Equals(list_FunctionLimitInfo_EnableAddressManualInput(i + 1).ToString) = False Then
                                b_EqualManualInput = False
                            End If

                        Next

                        If b_EqualManualInput = True Then
                            Me.cmbAddressManualInput.SelectedValue = list_FunctionLimitInfo_EnableAddressManualInput(0)

                        Else
                            Me.cmbAddressManualInput.SelectedValue = ""
                        End If

                    Else
                        Me.cmbAddressManualInput.SelectedValue = list_FunctionLimitInfo_EnableAddressManualInput(0)
                    End If


                End If


                ' Without the mobile print row, the web browser, upload, download and manual input
                ' rows move up to 9, 10, 11 and 12.
                If m_FuctionLimitStyle = CUtil.FunctinLimitTypeEnum.Mixed OrElse _
                  m_FuctionLimitStyle = CUtil.FunctinLimitTypeEnum.Type2 Then
                    setGuiFunctionLimitType2(0, list_FunctionLimit_AllowCopy, list_OrgFunctionLimit_AllowCopy)
                    setGuiFunctionLimitType2(1, list_FunctionLimit_AllowScan, list_OrgFunctionLimit_AllowScan)
                    setGuiFunctionLimitType2(2, list_FunctionLimit_AllowFax, list_OrgFunctionLimit_AllowFax)
                    setGuiFunctionLimitType1(3, coll_FunctionLimitInfo_IsEnableBox, coll_OrgFunctionLimitInfo_IsEnableBox)
                    setGuiFunctionLimitType2(4, list_FunctionLimit_AllowPrint, list_OrgFunctionLimit_AllowPrint)
                    setGuiFunctionLimitType2(5, list_FunctionLimit_AllowPrintAndSend, list_OrgFunctionLimit_AllowPrintAndSend)

                    setGuiFunctionLimitType1(6, coll_FunctionLimitInfo_IsEnableScanToUsb, coll_OrgFunctionLimitInfo_IsEnableScanToUsb)
                    setGuiFunctionLimitType1(7, coll_IsEnableAuthDevice, coll_OrgIsEnableAuthDevice)
                    setGuiFunctionLimitType1(8, coll_FunctionLimitInfo_IsEnableUsbRead, coll_OrgFunctionLimitInfo_IsEnableUsbRead)
                    setGuiFunctionLimitType1(9, coll_FunctionLimitInfo_IsEnableWebBrowser, coll_OrgFunctionLimitInfo_IsEnableWebBrowser)
                    setGuiFunctionLimitType1(10, coll_FunctionLimitInfo_IsEnableFileUpload, coll_OrgFunctionLimitInfo_IsEnableFileUpload)
                    setGuiFunctionLimitType1(11, coll_FunctionLimitInfo_IsEnableFileDownload, coll_OrgFunctionLimitInfo_IsEnableFileDownload)
                    'マニュアル入力(表示文字列)
                    setGuiFunctionLimitAddressManualInput(12, list_FunctionLimitInfo_EnableAddressManualInput, list_FunctionLimitInfo_EnableAdressManualInput_Item)
                End If


            End If

            'プリントリミット(種類)
            setLimit(chkLimitTotal_Acs, txtLimitTotal, coll_TotalLimitType, coll_TotalLimitCount)
            ' setLimit receives the limit check box, its count text box, and the on/off and count
            ' sets of the edited users.
            setLimit(chkLimitColor_Acs, txtLimitColor, coll_ImitLimitType, coll_ImitLimitCount)
            setLimit(chkLimitBw_Acs, txtLimitBw, coll_WhiteBlackLimitType, coll_WhiteBlackLimitCount)

            ' The original users' limits only fill the "current" labels; the editable controls
            ' come from the edited users.
            setOriginalLimit(lblTotalLimitCurrent, coll_OrgTotalLimitType, coll_OrgTotalLimitCount)
            setOriginalLimit(lblColorLimitCurrent, coll_LimitType, coll_LimitCount)
            setOriginalLimit(lblBwLimitCurrent, coll_OrgWhiteBlackLimitType, coll_OrgWhiteBlackLimitCount)

            setAccountStop(coll_AccountStop)

            ' Each item pairs a value string with its localized text. ValueMember and
            ' DisplayMember point at those two members.
            Dim items As New ArrayList
            '全管理者
            items.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("AdminAll", res.CResourceUtility.getResource("ADMINTYPE_ADMIN_ALL")))
            '個別管理者
            items.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("AdminIndividual", res.CResourceUtility.getResource("ADMINTYPE_ADMIN_INDIVIDUAL")))
            '該当なし
            items.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("NoAdmin", res.CResourceUtility.getResource("ADMINTYPE_NO_ADMIN")))

            Me.cmbEmpowermentAdminType.DisplayMember = "DisplayMember"
            Me.cmbEmpowermentAdminType.ValueMember = "ValueMember"
            ' DisplayMember and ValueMember are set before DataSource, so the binding uses them
            ' straight away. Because its handler is detached, rebinding on every call does not run
            ' afterEmpowermentAdminTypeComboChanged.
            Me.cmbEmpowermentAdminType.DataSource = items
            ' If the binding leaves nothing selected, "NoAdmin" is used before
            ' setEmpowermentAuthority sets the real value.
            If cmbEmpowermentAdminType.SelectedIndex = -1 Then
                cmbEmpowermentAdminType.SelectedValue = "NoAdmin"
            End If

            '権限付与設定(管理者)
            setEmpowermentAuthority(coll_Admin, coll_BoxAdmin, coll_AddAuthority, _
                                        coll_AdminType, coll_SecurityAdmin, coll_NetworkAdmin, coll_AuthAdmin)

            'オブジェクト有効無効設定(ユーザ所有カスタムパターンとデバイス所有カスタムパターンまとめて設定)
            If m_EveryUserPatternEnable Then

                ' The custom pattern controls are only filled when m_EveryUserPatternEnable is
                ' set. The last user's pattern strings are passed with the sets.
                SetCopyCustomPattern(coll_CopyCustomPattern_IsEnable, coll_CopyCustomPattern, str_Copy, _
                             coll_UseDirectCopyFromCopyAuthority, coll_UseAdbCopyFromCopyAuthority, coll_UseBioAuthFromCopyAuthority)
                SetScanCustomPattern(coll_ScanCustomPattern_IsEnable, coll_ScanCustomPattern, str_Scan, _
                                         coll_UseDirectCopyFromScanAuthority, _
                                         coll_UseAdbCopyFromScanAuthority, _
                                         coll_UseBioAuthFromScanAuthority)

            End If

            ' The print limit handlers are attached again here, after setLimit has run. A failure
            ' before this point reaches the Catch, which attaches them as well.
            AddHandler chkLimitTotal_Acs.CheckStateChanged, AddressOf chkLimitTotal_Acs_CheckStateChanged
            AddHandler chkLimitColor_Acs.CheckStateChanged, AddressOf chkLimitColor_Acs_CheckStateChanged
            AddHandler chkLimitBw_Acs.CheckStateChanged, AddressOf chkLimitBw_Acs_CheckStateChanged

            ' An installed IC card plugin enables both the FeliCa and the MIFARE read buttons.
            Dim icCard As CICCardPlugin = New CICCardPlugin()
            If (icCard.IsInstalled()) Then

                Me.btnFelicaRead_Acs.Enabled = True
                Me.btnMIFARERead_Acs.Enabled = True
            Else

                Me.btnFelicaRead_Acs.Enabled = False
                Me.btnMIFARERead_Acs.Enabled = False
            End If

            ' A type A reader plugin can turn the MIFARE button on even without the IC card
            ' plugin, but it never turns it off.
            m_UsePluginForTypeA = UseReaderForTypeACard()
            If m_UsePluginForTypeA <> TypeAPlugin.NONE Then
                Me.btnMIFARERead_Acs.Enabled = True
            End If

            Dim bio As CBiometricPlugin = New CBiometricPlugin
            ' the enrolment dialog (095) is installed in the program's runtime folder
            If System.IO.File.Exists(getDLLPath()) Then
                Me.btnBioRead101_Acs.Enabled = True
            Else
                Me.btnBioRead101_Acs.Enabled = False
            End If
            Dim bio2 As CBiometricPlugin2 = New CBiometricPlugin2

            ' The second reader's button follows whether the file returned by getDLLPath2 exists.
            If System.IO.File.Exists(getDLLPath2()) Then
                Me.btnBioRead102_Acs.Enabled = True
            Else
                Me.btnBioRead102_Acs.Enabled = False
            End If

            ' Each of the following card read buttons follows only its own plugin's IsInstalled
            ' result.
            Dim genericPlugin As CFcfGenericCardPlugin = New CFcfGenericCardPlugin()
            btnRead_Fcf_Acs.Enabled = genericPlugin.IsInstalled()

            Dim campusPlugin As CFcfCampusCardPlugin = New CFcfCampusCardPlugin()
            btnRead_FcfCam_Acs.Enabled = campusPlugin.IsInstalled()

            Dim seikenPlugin As CSsfcCard = New CSsfcCard()
            btnRead_Ssfc_Acs.Enabled = seikenPlugin.IsInstalled

            Dim HIDPlugin As CHIDCardPlugin = New CHIDCardPlugin()
            btnRead_Hid_Acs.Enabled = HIDPlugin.IsInstalled

            Dim MifarePlugin As CMifarePidCardPlugin = New CMifarePidCardPlugin()
            btnRead_MifarePid_Acs.Enabled = MifarePlugin.IsInstalled

            Dim LegicPlugin As CLegicPidCardPlugin = New CLegicPidCardPlugin()
            btnRead_LegicPid_Acs.Enabled = LegicPlugin.IsInstalled

            icCard = Nothing
            bio = Nothing
            bio2 = Nothing
            Dim iDevice As DataObjectV30B.CDevice

            Dim felicaPrivatePlugin As CFelicaPrivateCardPlugin = New CFelicaPrivateCardPlugin()
            Dim isValidFelicaPlugin As Boolean = True
            Dim felicaLoadbleDriverData As String = ""

            ' The private FeliCa button stays enabled only when its plugin is installed and every
            ' device using private FeliCa has the same non-empty LoadableDriverData. For example,
            ' "d1" and "d1" enable it, while "d1" with "d2", or an empty value, disable it. With
            ' no such device it stays enabled.
            btnRead_FelicaPrivate_Acs.Enabled = True
            If felicaPrivatePlugin.IsInstalled() Then
                For Each iDevice In Me.m_TargetDeviceList

                    Dim felicaPrivate As DataObjectV30B.Device.AdminSetting.Permanent.CAuthDeviceSetting = iDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting
                    If felicaPrivate.IsFelicaPrivate() Then
                        'このプラグインを入れている期間にLoadableDriverDataが設定されたことはないため
                        If felicaPrivate.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate.LoadableDriverData Is Nothing OrElse felicaPrivate.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate.LoadableDriverData.Length = 0 Then
                            isValidFelicaPlugin = False
                            Exit For
                        End If
                        ' The first non-empty driver data becomes the reference, and every later
                        ' device using private FeliCa must match it.
                        If felicaLoadbleDriverData Is Nothing OrElse felicaLoadbleDriverData.Length = 0 Then
                            felicaLoadbleDriverData = felicaPrivate.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate.LoadableDriverData
                        End If
                        If felicaLoadbleDriverData.Equals(felicaPrivate.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate.LoadableDriverData) = False Then
                            isValidFelicaPlugin = False
                            Exit For
                        End If
                    End If

                    felicaPrivate = Nothing
                Next

                Me.btnRead_FelicaPrivate_Acs.Enabled = isValidFelicaPlugin

            Else
                btnRead_FelicaPrivate_Acs.Enabled = False
            End If

            '----------------------------------------------------
            'IcCard Read
            If EnableICCard Then

                ' The IC card settings list is refreshed only when EnableICCard is set.
                UpdateICCardSettingList()
            End If

        Catch ex As Exception
            ' Removing before adding gives exactly one subscription of each print limit handler,
            ' whether the failure came before or after the Try attached them again. Removing a
            ' handler that is not attached does nothing.
            RemoveHandler chkLimitTotal_Acs.CheckStateChanged, AddressOf chkLimitTotal_Acs_CheckStateChanged
            RemoveHandler chkLimitColor_Acs.CheckStateChanged, AddressOf chkLimitColor_Acs_CheckStateChanged
            RemoveHandler chkLimitBw_Acs.CheckStateChanged, AddressOf chkLimitBw_Acs_CheckStateChanged
            AddHandler chkLimitTotal_Acs.CheckStateChanged, AddressOf chkLimitTotal_Acs_CheckStateChanged
            AddHandler chkLimitColor_Acs.CheckStateChanged, AddressOf chkLimitColor_Acs_CheckStateChanged
            AddHandler chkLimitBw_Acs.CheckStateChanged, AddressOf chkLimitBw_Acs_CheckStateChanged
            ' Only the exception's message is shown. Whatever was filled before the failure stays
            ' in the controls.
            MessageBox.Show(ex.Message)
        Finally

            ' These handlers are re-attached in Finally, so they run again even after a failure.
            ' The print limit handlers are re-attached inside the Try, further up, and in the Catch.
            AddHandler dgvFunctionLimit.CellValueChanged, AddressOf afterDgvFunctionLimitCellValueChanged
            AddHandler clbFunctionLimit.ItemCheck, AddressOf afterFunctionLimitCheckListValueChanged

            AddHandler cmbAddressManualInput.SelectedValueChanged, AddressOf afterManualInputComboChanged
            AddHandler cmbEmpowermentAdminType.SelectedValueChanged, AddressOf afterEmpowermentAdminTypeComboChanged
        End Try
    End Sub


#End Region

End Class
End Namespace
