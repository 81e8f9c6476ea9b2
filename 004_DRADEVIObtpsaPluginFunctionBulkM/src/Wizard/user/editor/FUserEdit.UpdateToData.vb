' Copies the edit form's control values into every user in the edit list when OK is pressed, then
' validates and either closes the dialog or keeps it open. updateToData walks m_EditUserList and
' m_OriginalUserList by the same index and writes the name, password, address, track, function
' limits, print limits, account stop, empowerment rights and custom patterns. A field whose
' control is Indeterminate, disabled, hidden, or whose edit checkbox is unchecked is mostly left
' as it was, so values that differ across several selected users are kept. Function limits are
' read from the checked list box, from the grid, or from both, depending on m_FuctionLimitStyle.
' The three limit checkbox handlers keep the total limit exclusive of the color and B/W limits,
' and they reset the matching text boxes between "1" and "-".
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Common
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Control
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth.Parameter
Namespace Wizard.user.editor
Partial Public Class FUserEdit
    Inherits System.Windows.Forms.Form

    'ユーザー編集用データUIクラス

    '元ユーザーデータリスト

    '機能制限項目の外部参照用IDX値のエレメント番号

    '全てE-STUDIOグループです。（1つのE-STUDIOグループのみの場合も含まれます）


    'Add Start 20130228 for TMEX-004-48
    '機能制限の処理分岐用変数

    'Add Start 20130301 for TMEX-004-184

    Private Sub updateToData()

        Dim indexFrom As Integer = 0
        ' The original list is read at the same index, so it must hold the matching user at every
        ' position of the edit list. It supplies fallback values when a control gives no usable
        ' value.
        For index As Integer = indexFrom To (m_EditUserList.Count - 1)
            Dim user As CUserInfo = m_EditUserList.Item(index)
            Dim orgPubUser As CUserInfo = m_OriginalUserList.Item(index)

            ' The name is written with no Indeterminate or edit-checkbox guard, so every user in
            ' the list gets the same text box value.
            user.AuthUserSetting.UserName = Me.txtUserName.Text

            ' When the track tab page has been removed from the tab control, IsSynchronizedTrack
            ' is left untouched. It is also left untouched when the checkbox is disabled or
            ' Indeterminate.
            If Me.tabUserData.Contains(Me.tbpTrack) Then
                If Me.chkSynchronizedTrack.CheckState <> CheckState.Indeterminate AndAlso Me.chkSynchronizedTrack.Enabled = True Then
                    user.AuthUserSetting.IsSynchronizedTrack = Me.chkSynchronizedTrack.Checked
                End If
            End If

            ' The condition comes down to "hidden, or checked". When the edit checkbox is visible
            ' but unchecked, each user keeps their existing password.
            If Me.chkEditPassword_Acs.Visible = False OrElse (Me.chkEditPassword_Acs.Visible = True AndAlso Me.chkEditPassword_Acs.Checked = True) Then
                user.AuthUserSetting.Password = Me.txtPassword.Text
            End If

            ' Same rule as the password: a visible but unchecked address edit checkbox leaves each
            ' user's address unchanged.
            If Me.chkEditAddress_Acs.Visible = False OrElse (Me.chkEditAddress_Acs.Visible = True AndAlso Me.chkEditAddress_Acs.Checked = True) Then
                user.AuthUserSetting.Address = Me.txtAddress.Text
            End If

            ' The track name is copied only when the combo box has items and its text differs from
            ' the localized "Undefined" resource string. Otherwise the existing TrackName stays.
            If Me.cmbTracks.Items.Count > 0 Then
                If Me.cmbTracks.Text <> Resource.CResourceUtility.getResource("Undefined") Then
                    user.AuthUserSetting.TrackName = Me.cmbTracks.Text
                End If
            End If

            ' The two branches differ only in the item order of clbFunctionLimit. Here index 12 is
            ' mobile print, 13 is web browser and 14 is file upload, and file download uses
            ' FUNCLIMIT_IDX_enableFileDownload. The list box items must be filled in this same
            ' order.
            If Me.m_IsAllDeviceEagle = False Then
                If Me.m_FuctionLimitStyle = common.CUtil.FunctinLimitTypeEnum.Mixed OrElse Me.m_FuctionLimitStyle = common.CUtil.FunctinLimitTypeEnum.Type1 Then

                    ' In VB a property passed ByRef is read, handed to the helper, and written
                    ' back after the call. For an Indeterminate item the property therefore
                    ' receives its own value again.
                    updateFunctionLimitData(Me.clbFunctionLimit, 0, user.AuthUserSetting.ColorPrint.IsPrint)
                    updateFunctionLimitData(Me.clbFunctionLimit, 1, user.AuthUserSetting.BwPrint.IsPrint)
                    updateFunctionLimitData(Me.clbFunctionLimit, 2, user.AuthUserSetting.FunctionLimit.IsEnableCopy)
                    updateFunctionLimitData(Me.clbFunctionLimit, 3, user.AuthUserSetting.FunctionLimit.IsEnableScan)
                    updateFunctionLimitData(Me.clbFunctionLimit, 4, user.AuthUserSetting.FunctionLimit.IsEnableFaxSend)
                    updateFunctionLimitData(Me.clbFunctionLimit, 5, user.AuthUserSetting.FunctionLimit.IsEnableBox)
                    updateFunctionLimitData(Me.clbFunctionLimit, 6, user.AuthUserSetting.FunctionLimit.IsEnablePrint)
                    updateFunctionLimitData(Me.clbFunctionLimit, 7, user.AuthUserSetting.FunctionLimit.IsEnablePrintSend)
                    updateFunctionLimitData(Me.clbFunctionLimit, 8, user.AuthUserSetting.ColorSend.IsSend)
                    updateFunctionLimitData(Me.clbFunctionLimit, 9, user.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)
                    updateFunctionLimitData(Me.clbFunctionLimit, 10, user.AuthUserSetting.FunctionLimit.IsEnableAuthDevice)
                    updateFunctionLimitData(Me.clbFunctionLimit, 11, user.AuthUserSetting.FunctionLimit.IsEnableUsbRead)
                    updateFunctionLimitData(Me.clbFunctionLimit, 12, user.AuthUserSetting.FunctionLimit.IsEnableMobilePrint)
                    updateFunctionLimitData(Me.clbFunctionLimit, 13, user.AuthUserSetting.FunctionLimit.IsEnableWebBrowser)
                    updateFunctionLimitData(Me.clbFunctionLimit, 14, user.AuthUserSetting.FunctionLimit.IsEnableFileUpload)
                    updateFunctionLimitData(Me.clbFunctionLimit, FUNCLIMIT_IDX_enableFileDownload, user.AuthUserSetting.FunctionLimit.IsEnableFileDownload)

                    ' AndAlso stops before ToString when SelectedValue is Nothing. A missing or
                    ' empty selection restores the original user's value instead of writing an
                    ' empty string.
                    If Not (Me.cmbAddressManualInput.SelectedValue Is Nothing) AndAlso Not (Me.cmbAddressManualInput.SelectedValue.ToString() = "") Then
                        user.AuthUserSetting.FunctionLimit.EnableAddressManualInput = Me.cmbAddressManualInput.SelectedValue.ToString
                    Else
                        user.AuthUserSetting.FunctionLimit.EnableAddressManualInput = orgPubUser.AuthUserSetting.FunctionLimit.EnableAddressManualInput
                    End If

                End If
            Else
                ' Mobile print has no item in this list. Web browser, file upload and file
                ' download move up to indices 12, 13 and 14, so the indices are not
                ' interchangeable with the branch above.
                If Me.m_FuctionLimitStyle = common.CUtil.FunctinLimitTypeEnum.Mixed OrElse Me.m_FuctionLimitStyle = common.CUtil.FunctinLimitTypeEnum.Type1 Then
                    updateFunctionLimitData(Me.clbFunctionLimit, 0, user.AuthUserSetting.ColorPrint.IsPrint)
                    updateFunctionLimitData(Me.clbFunctionLimit, 1, user.AuthUserSetting.BwPrint.IsPrint)
                    updateFunctionLimitData(Me.clbFunctionLimit, 2, user.AuthUserSetting.FunctionLimit.IsEnableCopy)
                    updateFunctionLimitData(Me.clbFunctionLimit, 3, user.AuthUserSetting.FunctionLimit.IsEnableScan)
                    updateFunctionLimitData(Me.clbFunctionLimit, 4, user.AuthUserSetting.FunctionLimit.IsEnableFaxSend)
                    updateFunctionLimitData(Me.clbFunctionLimit, 5, user.AuthUserSetting.FunctionLimit.IsEnableBox)
                    updateFunctionLimitData(Me.clbFunctionLimit, 6, user.AuthUserSetting.FunctionLimit.IsEnablePrint)
                    updateFunctionLimitData(Me.clbFunctionLimit, 7, user.AuthUserSetting.FunctionLimit.IsEnablePrintSend)
                    updateFunctionLimitData(Me.clbFunctionLimit, 8, user.AuthUserSetting.ColorSend.IsSend)
                    updateFunctionLimitData(Me.clbFunctionLimit, 9, user.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)
                    updateFunctionLimitData(Me.clbFunctionLimit, 10, user.AuthUserSetting.FunctionLimit.IsEnableAuthDevice)
                    updateFunctionLimitData(Me.clbFunctionLimit, 11, user.AuthUserSetting.FunctionLimit.IsEnableUsbRead)
                    updateFunctionLimitData(Me.clbFunctionLimit, 12, user.AuthUserSetting.FunctionLimit.IsEnableWebBrowser)
                    updateFunctionLimitData(Me.clbFunctionLimit, 13, user.AuthUserSetting.FunctionLimit.IsEnableFileUpload)
                    updateFunctionLimitData(Me.clbFunctionLimit, 14, user.AuthUserSetting.FunctionLimit.IsEnableFileDownload)

                    If Not (Me.cmbAddressManualInput.SelectedValue Is Nothing) AndAlso Not (Me.cmbAddressManualInput.SelectedValue.ToString() = "") Then
                        user.AuthUserSetting.FunctionLimit.EnableAddressManualInput = Me.cmbAddressManualInput.SelectedValue.ToString
                    Else
                        user.AuthUserSetting.FunctionLimit.EnableAddressManualInput = orgPubUser.AuthUserSetting.FunctionLimit.EnableAddressManualInput
                    End If
                End If
            End If

            ' In Mixed mode this runs after the list-box code above. Any value the grid helper
            ' leaves in EnableAddressManualInput therefore replaces the combo box value. Each call
            ' names a grid row by its string key and passes the edited and original fields.
            If Me.m_FuctionLimitStyle = common.CUtil.FunctinLimitTypeEnum.Mixed OrElse Me.m_FuctionLimitStyle = common.CUtil.FunctinLimitTypeEnum.Type2 Then
                Dim pFuctionLimitGridCtrl As String = String.Empty
                With user.AuthUserSetting.FunctionLimit
                    ' The second branch omits the EnableMobilePrint row, matching the shorter
                    ' list-box layout used in the same case.
                    If Me.m_IsAllDeviceEagle = False Then
                        updateFunctionLimitGridToData("EnableCopy", .EnableCopy2, orgPubUser.AuthUserSetting.FunctionLimit.EnableCopy2)
                        updateFunctionLimitGridToData("EnableScan", .EnableScan2, orgPubUser.AuthUserSetting.FunctionLimit.EnableScan2)
                        updateFunctionLimitGridToData("EnableFaxSend", .EnableFaxSend2, orgPubUser.AuthUserSetting.FunctionLimit.EnableFaxSend2)
                        updateFunctionLimitGridToData("EnableBox", .EnableBox, orgPubUser.AuthUserSetting.FunctionLimit.EnableBox)
                        updateFunctionLimitGridToData("EnablePrint", .EnablePrint2, orgPubUser.AuthUserSetting.FunctionLimit.EnablePrint2)
                        updateFunctionLimitGridToData("EnablePrintSend", .EnablePrintSend2, orgPubUser.AuthUserSetting.FunctionLimit.EnablePrintSend2)
                        updateFunctionLimitGridToData("EnableScanToUSBSend", .EnableScanToUsb, orgPubUser.AuthUserSetting.FunctionLimit.EnableScanToUsb)
                        updateFunctionLimitGridToData("EnableAuthDevice", .EnableAuthDevice, orgPubUser.AuthUserSetting.FunctionLimit.EnableAuthDevice)
                        updateFunctionLimitGridToData("EnableUSBtoBox", .EnableUsbRead, orgPubUser.AuthUserSetting.FunctionLimit.EnableUsbRead)
                        updateFunctionLimitGridToData("EnableMobilePrint", .EnableMobilePrint, orgPubUser.AuthUserSetting.FunctionLimit.EnableMobilePrint)
                        updateFunctionLimitGridToData("EnableWebBrowser", .EnableWebBrowser, orgPubUser.AuthUserSetting.FunctionLimit.EnableWebBrowser)
                        updateFunctionLimitGridToData("EnableScanAddressManualInput", .EnableAddressManualInput, orgPubUser.AuthUserSetting.FunctionLimit.EnableAddressManualInput)
                        updateFunctionLimitGridToData("EnableFileUpload", .EnableFileUpload, orgPubUser.AuthUserSetting.FunctionLimit.EnableFileUpload)
                        updateFunctionLimitGridToData("EnableFileDownload", .EnableFileDownload, orgPubUser.AuthUserSetting.FunctionLimit.EnableFileDownload)
                    Else
                        updateFunctionLimitGridToData("EnableCopy", .EnableCopy2, orgPubUser.AuthUserSetting.FunctionLimit.EnableCopy2)
                        updateFunctionLimitGridToData("EnableScan", .EnableScan2, orgPubUser.AuthUserSetting.FunctionLimit.EnableScan2)
                        updateFunctionLimitGridToData("EnableFaxSend", .EnableFaxSend2, orgPubUser.AuthUserSetting.FunctionLimit.EnableFaxSend2)
                        updateFunctionLimitGridToData("EnableBox", .EnableBox, orgPubUser.AuthUserSetting.FunctionLimit.EnableBox)
                        updateFunctionLimitGridToData("EnablePrint", .EnablePrint2, orgPubUser.AuthUserSetting.FunctionLimit.EnablePrint2)
                        updateFunctionLimitGridToData("EnablePrintSend", .EnablePrintSend2, orgPubUser.AuthUserSetting.FunctionLimit.EnablePrintSend2)
                        updateFunctionLimitGridToData("EnableScanToUSBSend", .EnableScanToUsb, orgPubUser.AuthUserSetting.FunctionLimit.EnableScanToUsb)
                        updateFunctionLimitGridToData("EnableAuthDevice", .EnableAuthDevice, orgPubUser.AuthUserSetting.FunctionLimit.EnableAuthDevice)
                        updateFunctionLimitGridToData("EnableUSBtoBox", .EnableUsbRead, orgPubUser.AuthUserSetting.FunctionLimit.EnableUsbRead)
                        updateFunctionLimitGridToData("EnableWebBrowser", .EnableWebBrowser, orgPubUser.AuthUserSetting.FunctionLimit.EnableWebBrowser)
                        updateFunctionLimitGridToData("EnableScanAddressManualInput", .EnableAddressManualInput, orgPubUser.AuthUserSetting.FunctionLimit.EnableAddressManualInput)
                        updateFunctionLimitGridToData("EnableFileUpload", .EnableFileUpload, orgPubUser.AuthUserSetting.FunctionLimit.EnableFileUpload)
                        updateFunctionLimitGridToData("EnableFileDownload", .EnableFileDownload, orgPubUser.AuthUserSetting.FunctionLimit.EnableFileDownload)
                    End If
                End With
            End If

            ' The limit is copied only while the checkbox is on. When it is off, the old Limit
            ' value stays, so the "-" placeholder set by the checkbox handlers never reaches the
            ' data.
            If Me.chkLimitTotal_Acs.CheckState <> CheckState.Indeterminate Then
                user.AuthUserSetting.TotalPrint.IsLimitOn = Me.chkLimitTotal_Acs.Checked
                If user.AuthUserSetting.TotalPrint.IsLimitOn Then
                    user.AuthUserSetting.TotalPrint.Limit = Me.txtLimitTotal.Text
                End If
            End If

            'Bug 16736
            If Me.chkLimitColor_Acs.CheckState <> CheckState.Indeterminate Then
                user.AuthUserSetting.ColorPrint.IsLimitOn = Me.chkLimitColor_Acs.Checked
                If user.AuthUserSetting.ColorPrint.IsLimitOn Then
                    user.AuthUserSetting.ColorPrint.Limit = Me.txtLimitColor.Text
                End If
            End If

            If Me.chkLimitBw_Acs.CheckState <> CheckState.Indeterminate Then

                user.AuthUserSetting.BwPrint.IsLimitOn = Me.chkLimitBw_Acs.Checked
                If user.AuthUserSetting.BwPrint.IsLimitOn Then
                    user.AuthUserSetting.BwPrint.Limit = Me.txtLimitBw.Text
                End If
            End If

            ' Two conditions are needed here. The account-stop box must not be Indeterminate, and
            ' the separate edit checkbox must be checked. If either fails, IsAccountStop keeps
            ' each user's current value.
            If Me.chkAccountStop_Acs.CheckState <> CheckState.Indeterminate Then
                If Me.chkEdittAccountStop_Acs.Checked = True Then
                    user.AuthUserSetting.IsAccountStop = Me.chkAccountStop_Acs.Checked
                End If
            End If

            ' Every empowerment field below is written only while chkEmpowermentEdit_Acs is
            ' checked. Each field is also skipped on its own when its checkbox is Indeterminate.
            If Me.chkEmpowermentAdmin_Acs.CheckState <> CheckState.Indeterminate AndAlso Me.chkEmpowermentEdit_Acs.Checked = True Then
                user.AuthUserSetting.EmpowermentAuthority.IsAdmin = Me.chkEmpowermentAdmin_Acs.Checked
            End If

            If Me.chkEmpowermentBoxAdmin_Acs.CheckState <> CheckState.Indeterminate AndAlso Me.chkEmpowermentEdit_Acs.Checked = True Then
                user.AuthUserSetting.EmpowermentAuthority.IsBoxAdmin = Me.chkEmpowermentBoxAdmin_Acs.Checked
            End If

            If Me.chkEmpowermentEditAdminType.CheckState <> CheckState.Indeterminate AndAlso Me.chkEmpowermentEdit_Acs.Checked = True Then
                user.AuthUserSetting.EmpowermentAuthority.IsEditAdminType = Me.chkEmpowermentEditAdminType.Checked
            End If

            If Me.chkEmpowermentSecurity_Acs.CheckState <> CheckState.Indeterminate AndAlso Me.chkEmpowermentEdit_Acs.Checked = True Then
                user.AuthUserSetting.EmpowermentAuthority.AdminEx.DetailMode.IsSecurity = Me.chkEmpowermentSecurity_Acs.Checked
            End If

            If Me.chkEmpowermentNetwork_Acs.CheckState <> CheckState.Indeterminate AndAlso Me.chkEmpowermentEdit_Acs.Checked = True Then
                user.AuthUserSetting.EmpowermentAuthority.AdminEx.DetailMode.IsNetwork = Me.chkEmpowermentNetwork_Acs.Checked
            End If

            If Me.chkEmpowermentAuthentication_Acs.CheckState <> CheckState.Indeterminate AndAlso Me.chkEmpowermentEdit_Acs.Checked = True Then
                user.AuthUserSetting.EmpowermentAuthority.AdminEx.DetailMode.IsAuthentication = Me.chkEmpowermentAuthentication_Acs.Checked
            End If

            ' AndAlso checks SelectedIndex first, so SelectedValue is not read when nothing is
            ' selected. An empty selected value leaves AdminType unchanged.
            If Me.chkEmpowermentEdit_Acs.Checked AndAlso Me.cmbEmpowermentAdminType.SelectedIndex > -1 AndAlso Me.cmbEmpowermentAdminType.SelectedValue.ToString.Length > 0 Then
                user.AuthUserSetting.EmpowermentAuthority.AdminEx.AdminType = Me.cmbEmpowermentAdminType.SelectedValue.ToString
            End If

            'Add Start 20130301 for TMEX-004-184
            If Me.m_EveryUserPatternEnable = True Then
                ' The copy and scan custom patterns are handled only when m_EveryUserPatternEnable
                ' is set. Each helper is given the user's own IsEnable and CustomPattern fields.
                GetCopyCustomPattern(user.AuthUserSetting.CopyCustomPattern.IsEnable, user.AuthUserSetting.CopyCustomPattern.CustomPattern)
                GetScanCustomPattern(user.AuthUserSetting.ScanCustomPattern.IsEnable, user.AuthUserSetting.ScanCustomPattern.CustomPattern)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Writes an item's checked state into target, but only when the item is not Indeterminate.
    ''' GetItemChecked reports True for both Checked and Indeterminate, so without this test a mixed
    ''' item would be saved as enabled. Example: item 3 Unchecked sets target to False, while item 3
    ''' Indeterminate leaves target as it was.
    ''' </summary>
    Private Sub updateFunctionLimitData(ByVal targetListControl As CheckedListBox, ByVal index As Integer, ByRef target As Boolean)

        If targetListControl.GetItemCheckState(index) <> CheckState.Indeterminate Then
            target = targetListControl.GetItemChecked(index)
        End If

    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' The users are updated before validation. If doCheck fails, the edited lists already hold
        ' the new values even though the dialog stays open.
        updateToData()
        Me.IsShow = False
        ' doCheck is given the form's top-level control collection. Setting DialogResult to None
        ' on failure keeps the modal form from closing.
        If doCheck(Me.Controls) Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            Me.DialogResult = DialogResult.None
        End If

    End Sub

    ''' <summary>
    ''' This handler has no Handles clause, so it runs only if attached with AddHandler. Checking
    ''' total gives it a default of "1" and clears the color and B/W limits, because a total limit
    ''' excludes them.
    ''' </summary>
    Private Sub chkLimitTotal_Acs_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If Me.chkLimitTotal_Acs.CheckState = CheckState.Checked Then
            Me.txtLimitTotal.Text = "1"
            Me.txtLimitTotal.Enabled = True
            Me.txtLimitTotal.Focus()

            ' If the color and B/W handlers are attached, setting their CheckState to Unchecked
            ' fires them too. Their else branch then sets "-" and disables their text boxes, which
            ' repeats the text assignments below.
            Me.chkLimitColor_Acs.CheckState = CheckState.Unchecked
            Me.chkLimitBw_Acs.CheckState = CheckState.Unchecked
            Me.txtLimitColor.Text = "-"
            Me.txtLimitBw.Text = "-"
        Else
            ' "-" marks an unused limit. updateToData never copies it, because it reads the text
            ' only while the checkbox is checked.
            Me.txtLimitTotal.Text = "-"
            Me.txtLimitTotal.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Checking color unchecks total but leaves B/W alone, so color and B/W limits can both be
    ''' active. Example: with total on, checking color sets color to "1", and total's handler (if
    ''' attached) resets total to "-" and disables it.
    ''' </summary>
    Private Sub chkLimitColor_Acs_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If Me.chkLimitColor_Acs.CheckState = CheckState.Checked Then
            Me.txtLimitColor.Text = "1"
            Me.txtLimitColor.Enabled = True
            Me.txtLimitColor.Focus()

            Me.chkLimitTotal_Acs.CheckState = CheckState.Unchecked
            Me.txtLimitTotal.Text = "-"
        Else
            Me.txtLimitColor.Text = "-"
            Me.txtLimitColor.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Mirrors the color handler for the B/W limit. It clears only the total limit, because only
    ''' the total limit excludes the split limits.
    ''' </summary>
    Private Sub chkLimitBw_Acs_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If Me.chkLimitBw_Acs.CheckState = CheckState.Checked Then
            Me.txtLimitBw.Text = "1"
            Me.txtLimitBw.Enabled = True
            Me.txtLimitBw.Focus()

            Me.chkLimitTotal_Acs.CheckState = CheckState.Unchecked
            Me.txtLimitTotal.Text = "-"
        Else
            Me.txtLimitBw.Text = "-"
            Me.txtLimitBw.Enabled = False
        End If

    End Sub


End Class
End Namespace
