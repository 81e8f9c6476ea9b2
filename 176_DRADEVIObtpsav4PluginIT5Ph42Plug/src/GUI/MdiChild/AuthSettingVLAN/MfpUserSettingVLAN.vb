' Maintains the user list of a VLAN authentication view. Each row of lstUser shows one user of
' m_DeviceInfo.DeviceDataVLAN.Authentication.UserCollection, and the row's Tag holds that user's
' collection index. Add, edit, multi-edit, delete, paste, counter clear, limit setting and card
' reading change that collection. They set each touched user's EditFlag by comparing it with the
' user at the same index in DeviceDataB02VLAN.Authentication.UserCollection, then rebuild the rows
' with DispListView or rewrite their text with UpDateListView. GetDataCount keeps the entry and
' free-slot counts in fields, and SetButtonsEnabled reads them to allow or block adding and
' pasting. Most changing actions end by asking m_ParameterInfo to update the tree.
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Common
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Authentication
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Authentication.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Utility

Namespace GUI.MdiChild.AuthSettingVLAN
Public Class MfpUserSettingVLAN
    Inherits AbstractMfpView

    ''' <summary>
    ''' Created in myInit with the title from m_ParameterInfo and reused for every error and yes/no
    ''' message this view shows.
    ''' </summary>
    Private myMessageBox As CMessageBox
    ''' <summary>
    ''' Suffix written after the maximum in the count label. myInit copies it from
    ''' lblUserItemCount.Text with a leading space while the label still holds its designer text;
    ''' after DispEntryCount has run, the label holds counts and could no longer serve as the
    ''' source.
    ''' </summary>
    Private myItemUnit As String
    ''' <summary>
    ''' Separator written between the entry count and the maximum: a slash with one space on each
    ''' side.
    ''' </summary>
    Private mySpltUnit As String
    ''' <summary>
    ''' Free-slot count from the latest CUser.DataCount call in GetDataCount. IsDataFull, and
    ''' through it GetEmptyUnder, only test whether it is zero; zero turns off adding and pasting in
    ''' SetButtonsEnabled.
    ''' </summary>
    Private myEmptyCount As Int32
    ''' <summary>
    ''' Entry count from the latest GetDataCount call, which also returns it; btnAdd_AcsD_Click uses
    ''' the returned value to choose which row to select after appending a user.
    ''' </summary>
    Private myEntryCount As Int32
    ''' <summary>
    ''' Settings object passed to both the counter clear dialog and the counter limit dialog. It is
    ''' created once, so ClearCounterProcess and CounterLimitSettingProcess overwrite its target and
    ''' counts before each dialog, and read the dialog's result back from it.
    ''' </summary>
    Private myResultCounterLimitSetting As CResultCounterLimitSetting

    ''' <summary>
    ''' InitializeComponent has to run before myInit, because myInit styles the designer controls,
    ''' reads the count label's text and attaches handlers to lstUser.
    ''' </summary>
    Public Sub New(ByVal _DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV613.CDevice, ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

        InitializeComponent()

        myInit()
    End Sub

    ''' <summary>
    ''' Builds the message box and the shared counter settings, styles the form, prepares the list
    ''' columns and captures the count label suffix. It is called only from the constructor, so the
    ''' three AddHandler calls attach each lstUser handler once; a second call would make each event
    ''' run its handler twice.
    ''' </summary>
    Private Sub myInit()
        ' メッセージボックスの初期化
        myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)
        myResultCounterLimitSetting = New CResultCounterLimitSetting()
        ' The monochrome flag is copied once here and is not refreshed anywhere else in this
        ' class.
        myResultCounterLimitSetting.IsMonochrom = m_DeviceInfo.IsMonoMachine
        CFormUtility.SetControlStyle(Me, ToolTip1)
        CFormUtility.SetResourceContext(Me, EditContextMenuUser)

        InitListView()

        ' The suffix must be read before the first GetDataCount call, because DispEntryCount
        ' replaces the whole label text with the counts.
        myItemUnit = Space(1) + lblUserItemCount.Text
        mySpltUnit = Space(1) + "/" + Space(1)

        ' These handlers are attached in code rather than through Handles clauses. KeyUp and
        ' MouseUp re-evaluate the buttons because the selection may have changed, and DoubleClick
        ' routes to the edit button.
        AddHandler lstUser.MouseUp, AddressOf lstUser_MouseUp
        AddHandler lstUser.KeyUp, AddressOf lstUser_KeyUp
        AddHandler lstUser.DoubleClick, AddressOf lstUser_DoubleClick
        ' The button caption is set in code and replaces whatever the designer assigned.
        btnICCard.Text = "ICカード情報連続読込み"
    End Sub

    ''' <summary>
    ''' リストビューの初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitListView()
        ' Applies the shared list style with the edit context menu and the icon images. The
        ' columns are then rebuilt from UserVLANListColumn, the same collection DispListView
        ' walks, so headers and cell values stay aligned.
        Call CFormUtility.SetListViewStyle(lstUser, EditContextMenuUser, ctlIconList.Items, True)
        ' カラムヘッダの設定
        CUser.ResetListColumns(m_ParameterInfo.UserVLANListColumn, lstUser)
    End Sub

    ''' <summary>
    ''' Every user is accepted, which keeps each row's Tag equal to the user's position in
    ''' UserCollection. DispListView numbers Tags by counting only accepted users, so if this
    ''' returned False for some user, later rows' Tags would stop matching collection indices and
    ''' GetObject would return the wrong user.
    ''' </summary>
    Private Function IsView(ByVal objUserInfo As CUserInfo) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' リストビューのアイテムデータを返す
    ''' </summary>
    ''' <param name="objUserInfo"></param>
    ''' <param name="intItemNo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetItemData(ByVal objUserInfo As CUserInfo, ByVal intItemNo As Integer) As String

        ' Maps a column item number to the cell text for one user. Item 0 is the edit status; 1 to
        ' 23 read name, address, function permissions, counters, limits, box count and account
        ' state. Case 13 is listed last, but Select Case matches by value, so its position does
        ' not matter. Any other number, for example a negative one, gives an empty string.
        Select Case intItemNo
            Case 0
                Return m_ParameterInfo.GetStatusMessage(objUserInfo.EditFlag)
            Case 1
                'ユーザー名変更
                If IsAuthTypeDevice(False) Then
                    Return objUserInfo.AuthUserSetting.UserName
                ElseIf objUserInfo.AuthUserSetting.ServerName <> "" Then
                    Return objUserInfo.AuthUserSetting.UserName + " - " + objUserInfo.AuthUserSetting.ServerName
                Else
                    Return objUserInfo.AuthUserSetting.UserName
                End If
            Case 2
                Return objUserInfo.AuthUserSetting.Address
            Case 3
                Return m_ParameterInfo.GetUserPrintEnabled(objUserInfo.AuthUserSetting)
            Case 4
                ' Items 4, 5, 6, 8 and 9 are formatted with the three-way permission helper; items
                ' 7, 15 and 17 to 22 use the two-way form.
                Return m_ParameterInfo.GetFunctionEnabled3way(objUserInfo.AuthUserSetting.FunctionLimit.EnableCopy2)
            Case 5
                Return m_ParameterInfo.GetFunctionEnabled3way(objUserInfo.AuthUserSetting.FunctionLimit.EnableScan2)
            Case 6
                Return m_ParameterInfo.GetFunctionEnabled3way(objUserInfo.AuthUserSetting.FunctionLimit.EnableFaxSend2)
            Case 7
                Return m_ParameterInfo.GetFunctionEnabled(objUserInfo.AuthUserSetting.FunctionLimit.IsEnableBox)
            Case 8
                Return m_ParameterInfo.GetFunctionEnabled3way(objUserInfo.AuthUserSetting.FunctionLimit.EnablePrint2)
            Case 9
                Return m_ParameterInfo.GetFunctionEnabled3way(objUserInfo.AuthUserSetting.FunctionLimit.EnablePrintSend2)
            Case 10
                ' Counter columns pass the limit switch, the limit and the current count. The
                ' total count is picked by the device's monochrome flag; the color and
                ' black-and-white counts are picked by the UserAndTrack setting of the VLAN
                ' authentication settings.
                Return m_ParameterInfo.GetCounterLimit(objUserInfo.AuthUserSetting.TotalPrint.IsLimitOn, objUserInfo.AuthUserSetting.TotalPrint.Limit, objUserInfo.AuthCounter.TotalCounter(m_DeviceInfo.IsMonoMachine))
            Case 11
                Return m_ParameterInfo.GetCounterLimit(objUserInfo.AuthUserSetting.ColorPrint.IsLimitOn, objUserInfo.AuthUserSetting.ColorPrint.Limit, objUserInfo.AuthCounter.ColorCounter(m_DeviceInfo.DeviceDataVLAN.Authentication.AuthSetting.UserAndTrack))
            Case 12
                Return m_ParameterInfo.GetCounterLimit(objUserInfo.AuthUserSetting.BwPrint.IsLimitOn, objUserInfo.AuthUserSetting.BwPrint.Limit, objUserInfo.AuthCounter.BwCounter(m_DeviceInfo.DeviceDataVLAN.Authentication.AuthSetting.UserAndTrack))
            Case 14
                Return m_ParameterInfo.GetBoxLimit(objUserInfo.AuthUserSetting.BoxNumberLimit.IsLimitOn, objUserInfo.AuthUserSetting.BoxNumberLimit.Limit)
            Case 15
                Return m_ParameterInfo.GetFunctionEnabled(objUserInfo.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)
            Case 16
                Return m_ParameterInfo.GetAddressManualInputFunctionEnabled(objUserInfo.AuthUserSetting.FunctionLimit.EnableAddressManualInput)
            Case 17
                Return m_ParameterInfo.GetFunctionEnabled(objUserInfo.AuthUserSetting.FunctionLimit.IsEnableAuthDevice)
            Case 18
                Return m_ParameterInfo.GetFunctionEnabled(objUserInfo.AuthUserSetting.FunctionLimit.IsEnableMobilePrint)
            Case 19
                Return m_ParameterInfo.GetFunctionEnabled(objUserInfo.AuthUserSetting.FunctionLimit.IsEnableWebBrowser)
            Case 20
                Return m_ParameterInfo.GetFunctionEnabled(objUserInfo.AuthUserSetting.FunctionLimit.IsEnableFileUpload)
            Case 21
                Return m_ParameterInfo.GetFunctionEnabled(objUserInfo.AuthUserSetting.FunctionLimit.IsEnableFileDownload)
            Case 22
                Return m_ParameterInfo.GetFunctionEnabled(objUserInfo.AuthUserSetting.FunctionLimit.IsEnableUsbRead)
            Case 23
                ' Only the exact string "On" goes through the parameter object's default indexer;
                ' every other value goes through AccountNonStop.
                If objUserInfo.AuthUserSetting.AccountStop = "On" Then
                    Return m_ParameterInfo(objUserInfo.AuthUserSetting.AccountStop)
                Else
                    Return m_ParameterInfo.AccountNonStop(objUserInfo.AuthUserSetting.AccountStop)
                End If
            Case 13
                ' The box count comes from the user box list of DeviceDataB02, matched by user
                ' name and server name, with the IsAuthTypeServerVLAN result as the last argument.
                ' It is returned as text like every other cell.
                Return CUser.GetUserBoxCount(objUserInfo.AuthUserSetting.UserName, objUserInfo.AuthUserSetting.ServerName, m_DeviceInfo.DeviceDataB02.DeviceBox.UserBoxList, m_ParameterInfo.IsAuthTypeServerVLAN(m_DeviceInfo, False)).ToString()
            Case Else
                Return ""
        End Select

    End Function

    ''' <summary>
    ''' リストビューのデータを更新する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DispListView()

        ' Rebuilds every row from UserCollection in collection order. intObjectIndex counts the
        ' rows added so far and becomes each row's Tag, the key GetObject and GetObjectIndex use
        ' to reach the user behind a row.
        Dim intLoopIndex As Integer
        Dim intObjectIndex As Integer
        intObjectIndex = 0

        ' Near the end, SetButtonsEnabled runs ahead of GetDataCount, so the buttons use the
        ' counts of the previous GetDataCount call. Load and btnAdd_AcsD_Click call GetDataCount
        ' before DispListView, so those counts are already current.
        Cursor = Cursors.WaitCursor
        ' リストの更新開始
        With lstUser
            '更新中フラグセット
            .BeginUpdate()
            ' リストの初期化
            .SelectedIndices.Clear()
            .Items.Clear()
            ' With no sorter, rows stay in insertion order, which is collection order.
            ' ClearCounterProcess, CounterLimitSettingProcess, GetCountType and PasteProcess use
            ' row positions directly as collection indices and depend on this.
            .ListViewItemSorter = Nothing

            For Each objUserInfo As CUserInfo In m_DeviceInfo.DeviceDataVLAN.Authentication.UserCollection
                If IsView(objUserInfo) Then
                    ' １行目のデータを追加
                    With .Items.Add(GetItemData(objUserInfo, 0), UCtlIconListAuth.GetImageIndex(objUserInfo))
                        ' The item's own text is always the status from item 0, whatever column 0
                        ' of UserVLANListColumn is set to. From column 1 on, only visible columns
                        ' add a sub item, using the column's ItemNo. For example, columns 1 to 3
                        ' with column 2 hidden fill sub items 1 and 2 with the values of columns 1
                        ' and 3.
                        For intLoopIndex = 1 To m_ParameterInfo.UserVLANListColumn.Count - 1
                            ' 2行目以降データを追加
                            If m_ParameterInfo.UserVLANListColumn(intLoopIndex).ColumnVisible Then
                                .SubItems.Add(GetItemData(objUserInfo, m_ParameterInfo.UserVLANListColumn(intLoopIndex).ItemNo))
                            End If
                        Next
                        ' タグに格納位置を追加
                        .Tag = intObjectIndex
                    End With
                    intObjectIndex += 1

                End If

            Next
            ' リストの更新終了
            .EndUpdate()
            ' 選択状態にする
            If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                ' The selection was cleared above, so the first row ends up selected whenever the
                ' list has rows. A caller that wants another row, such as btnAdd_AcsD_Click, must
                ' clear this selection first.
                .Items(0).Selected = True
            End If

        End With

        ' ボタンの制御
        SetButtonsEnabled()
        ' 上限値チェック
        GetDataCount()

        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Rewrites the text and icons of the existing rows without adding or removing any. Use it only
    ''' while rows still match the collection one to one, and call DispListView when the set of
    ''' users changes.
    ''' </summary>
    Private Sub UpDateListView()
        For Each objListViewItem As ListViewItem In lstUser.Items
            DispListViewItem(objListViewItem)
        Next
    End Sub

    ''' <summary>
    ''' Refreshes one row in place. The user is found through the row's Tag, and the sub items are
    ''' filled by the same walk over visible columns that DispListView uses. The row must therefore
    ''' have been built with the current column visibility, or the sub item index could run past its
    ''' last sub item.
    ''' </summary>
    Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)

        Dim objUserInfo As CUserInfo
        Dim intLoopIndex As Integer
        Dim intSubItemIndex As Integer

        objUserInfo = GetObject(GetObjectIndex(objListViewItem))

        objListViewItem.ImageIndex = UCtlIconListAuth.GetImageIndex(objUserInfo)
        With objListViewItem.SubItems
            intSubItemIndex = 0
            .Item(intSubItemIndex).Text = GetItemData(objUserInfo, 0)
            For intLoopIndex = 1 To m_ParameterInfo.UserVLANListColumn.Count - 1
                If m_ParameterInfo.UserVLANListColumn(intLoopIndex).ColumnVisible Then
                    intSubItemIndex += 1
                    .Item(intSubItemIndex).Text = GetItemData(objUserInfo, m_ParameterInfo.UserVLANListColumn(intLoopIndex).ItemNo)
                End If
            Next
        End With
    End Sub

    Private Sub MfpUserSettingVLAN_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged

    End Sub

    ''' <summary>
    ''' GetDataCount runs first, so myEmptyCount is set before DispListView enables the add and
    ''' paste buttons.
    ''' </summary>
    Private Sub MfpUserSettingVLAN_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetDataCount()
        DispListView()
    End Sub

    Private Sub btnListColumnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListColumnSetting_AcsD.Click

        ' The column dialog receives the current column collection. Only on OK is its
        ' ListColumnCollection stored back, followed by new headers, widths and a full rebuild,
        ' because the row layout depends on which columns are visible. Any exception is shown as a
        ' message instead of propagating, and the dialog is disposed in every case.
        Dim objListColumnSetting As New FListColumnSetting(m_ParameterInfo.UserVLANListColumn, m_ParameterInfo.HelpFolderPath)
        Try
            With objListColumnSetting
                If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    m_ParameterInfo.UserVLANListColumn = .ListColumnCollection
                    ' ソート
                    CUser.ResetListColumns(m_ParameterInfo.UserVLANListColumn, lstUser)
                    CParameterInfo.ChangeListViewSize(m_ParameterInfo.UserVLANListColumn, lstUser)

                    DispListView()
                    m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
                End If
            End With
        Catch ex As Exception
            myMessageBox.ShowErrorMsgJapanese(ex.Message, "")
        Finally
            objListColumnSetting.Dispose()
            objListColumnSetting = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' ユーザーの情報を追加するイベントハンドラ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAdd_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd_AcsD.Click

        ' Adding starts from a user template: the default one when templates are applied
        ' automatically, otherwise the one picked in the template list. If the picker is
        ' cancelled, objUserInfo stays Nothing and the only remaining step is refocusing the list.
        ' A confirmed edit dialog appends the user, marks it Add and rebuilds the list.
        Dim objTemplate As InterfaceDefine.Template.CTemplate = m_ParameterInfo.FDeviceView.GetTemplate()
        Dim objUserInfo As CUserInfo = Nothing
        Dim intCount As Integer
        Dim blnBlackImage As Boolean = m_DeviceInfo.IsMonoMachine
        Dim currentAppOption As InterfaceDefine.AppOption.CAppOption = CParameterInfo.GetAppOption()

        ' ConvertItem receives objUserInfo, which is still Nothing here, together with the app
        ' options and the monochrome flag; its result becomes the new user.
        If objTemplate.UserTemplateAutoApply Then
            ' テンプレート自動適用の場合
            objUserInfo = DataConvertV613.UnityToUnity.V50toV613.UserAuth.CUser.ConvertItem(objTemplate.UserTemplateListV50(objTemplate.UserTemplateListV50.DefaultIndex).Template, objUserInfo, currentAppOption, blnBlackImage)
        Else
            ' テンプレート自動適用ではない場合
            Dim objFTemplateList As New User.Template.FList(m_ParameterInfo, m_DeviceInfo, True)
            ' Only OK produces a user; the picker is disposed either way.
            If objFTemplateList.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                objUserInfo = DataConvertV613.UnityToUnity.V50toV613.UserAuth.CUser.ConvertItem(objFTemplateList.SelectedTemplateV50.Template, objUserInfo, currentAppOption, blnBlackImage)
            End If
            objFTemplateList.Dispose()
            objFTemplateList = Nothing
        End If

        If objUserInfo IsNot Nothing Then
            ' On a monochrome device, the new user's black-and-white and color print settings are
            ' reset to their defaults before editing.
            If blnBlackImage Then
                objUserInfo.AuthUserSetting.BwPrint.SetDefault()
                objUserInfo.AuthUserSetting.ColorPrint.SetDefault()
            End If

            CUser.InitReferGroupList(objUserInfo)

            ' The add and single-edit paths pass True as FEditVLAN's third argument; MultiEdit
            ' passes False.
            Dim objFUserEdit As User.FEditVLAN = New User.FEditVLAN(m_ParameterInfo, m_DeviceInfo, True)

            objUserInfo.IsDisplayValue = False
            With objFUserEdit
                ' ListIndex is the current row count, which is the position the new user will take
                ' once appended.
                .ListIndex = lstUser.Items.Count
                .TrackInfoCollection = m_DeviceInfo.DeviceDataVLAN.Authentication.TrackCollection.Copy()
                ' EditUserInfo and OriginalUserInfo are set from two separate Copy calls, so edits
                ' in the dialog are compared against the template-based value rather than against
                ' themselves.
                .EditUserInfo = objUserInfo.Copy()
                .OriginalUserInfo = objUserInfo.Copy()
                .UserBoxCount = 0

                ' IsDisplayValue was switched off before the dialog and is switched back on only
                ' for the value that gets stored.
                If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    .EditUserInfo.EditFlag = EEditFlag.Add
                    .EditUserInfo.IsDisplayValue = True

                    ' データをコレクションに追加
                    m_DeviceInfo.DeviceDataVLAN.Authentication.UserCollection.Add(.EditUserInfo)
                    ' データ数を取得
                    intCount = GetDataCount()
                    ' ディスプレイの更新
                    DispListView()
                    ' DispListView has just selected the first row; it is cleared here so that
                    ' only the new row ends up selected.
                    ClearSelectedRow()
                    ' The entry count returned by GetDataCount is taken as the one-based position
                    ' of the appended row: for example, 7 entries select row index 6.
                    lstUser.Items(intCount - 1).Selected = True
                    ' ボタンの制御
                    SetButtonsEnabled()

                    m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
                End If
            End With

            ' Dispose is reached only when a user was created, because the edit dialog exists only
            ' in that branch.
            objFUserEdit.Dispose()
        End If

        lstUser.Focus()

    End Sub

    Private Sub ClearSelectedRow()
        For Each objListViewItem As ListViewItem In lstUser.SelectedItems
            objListViewItem.Selected = False
        Next
    End Sub

    Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
        With lstUser
            ' No selection shows an error, one selected row opens the single-user dialog, and two
            ' or more open the shared multi-user dialog.
            Select Case .SelectedItems.Count
                Case 0
                    ' 何も選択されていない場合はエラー
                    myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
                Case 1
                    ' 単一選択
                    SingleEdit()
                Case Else
                    ' 複数選択
                    MultiEdit()
                    Exit Select
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Edits several users at once. GetList merges the selected users into one value while each
    ''' objEditState member compares them field by field. The dialog edits that merged value against
    ''' a default user as baseline, and SetList applies the result to each selected user. The rows
    ''' are refreshed in place, because no user is added or removed.
    ''' </summary>
    Private Sub MultiEdit()

        Dim objEditState As New CUserEditState()
        Dim objListUser As CUserInfo = GetList(objEditState)
        Dim objOriginalUser As New CUserInfo()

        objOriginalUser.SetDefault()
        Dim objFUserEdit As User.FEditVLAN = New User.FEditVLAN(m_ParameterInfo, m_DeviceInfo, False)
        ' 複数選択
        With objFUserEdit
            .TrackInfoCollection = m_DeviceInfo.DeviceDataVLAN.Authentication.TrackCollection.Copy()
            ' ListIndex is -1 here, while the add and single-edit paths pass a row position;
            ' UserBoxCount is also fixed at 0 for the merged value.
            .ListIndex = -1
            .EditState = objEditState
            .EditUserInfo = objListUser
            .OriginalUserInfo = objOriginalUser
            .UserBoxCount = 0

            ' On cancel nothing is applied and the tree is not updated.
            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                SetList(.EditUserInfo, objEditState)
                UpDateListView()
                lstUser.Focus()
                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
            End If
        End With

        objFUserEdit.Dispose()

    End Sub

    ''' <summary>
    ''' Applies the multi-edit result to each selected user. For every field, the matching
    ''' objEditState member's Move receives the dialog's value and this user's field. The same state
    ''' was filled by GetList's Compare calls and handed to the dialog, so each Move decides what
    ''' reaches the user. Each user is then validated and its EditFlag set.
    ''' </summary>
    Private Sub SetList(ByVal objEdit As CUserInfo, ByVal objEditState As CUserEditState)
        Dim objUserInfo As CUserInfo
        Dim intLoopIndex As Integer
        Dim intObjectIndex As Integer
        Dim strIconId As String = ""

        For intLoopIndex = 0 To lstUser.SelectedItems.Count - 1

            ' Selected rows are mapped to collection indices through their Tags, visiting them in
            ' selection order.
            intObjectIndex = SelectedObjectIndex(intLoopIndex)
            objUserInfo = GetObject(intObjectIndex)

            With objEditState
                'パスワード変更
                .PasswordText.Move(objEdit.AuthUserSetting.Password, objUserInfo.AuthUserSetting.Password)

                '管理者連絡先（メールアドレス）変更
                .MailAddressText.Move(objEdit.AuthUserSetting.Address, objUserInfo.AuthUserSetting.Address)

                'PINコード変更
                .PINCode.Move(objEdit.AuthUserSetting.PINCode, objUserInfo.AuthUserSetting.PINCode)

                'トラック名変更
                .TrackCombo.Move(objEdit.AuthUserSetting.TrackName, objUserInfo.AuthUserSetting.TrackName)

                'フルカラーコピー印刷禁止変更
                .ColorEnabledCheck.Move(objEdit.AuthUserSetting.ColorPrint.IsPrint, objUserInfo.AuthUserSetting.ColorPrint.IsPrint)

                '白黒コピー印刷禁止変更
                .BwEnabledCheck.Move(objEdit.AuthUserSetting.BwPrint.IsPrint, objUserInfo.AuthUserSetting.BwPrint.IsPrint)

                'コピー機能の禁止設定
                .CopyEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableCopy, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableCopy)

                'スキャン機能の禁止設定
                .ScanEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableScan, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableScan)

                'ファクス機能の禁止設定
                .FaxEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableFaxSend, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableFaxSend)

                'ボックス機能の禁止
                .BoxEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableBox, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableBox)

                '印刷機能の禁止設定
                .PrintEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnablePrint, objUserInfo.AuthUserSetting.FunctionLimit.IsEnablePrint)

                '送信機能の禁止設定
                .PrintSendEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnablePrintSend, objUserInfo.AuthUserSetting.FunctionLimit.IsEnablePrintSend)

                'カラー送信機能設定
                .ColorSendEnabledCheck.Move(objEdit.AuthUserSetting.ColorSend.IsSend, objUserInfo.AuthUserSetting.ColorSend.IsSend)

                'USBメモリスキャン機能の禁止設定
                .ScanToUSBEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableScanToUsb, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)

                'アドレス帳手入力　新
                .AddressManualInputEnabled.Move(objEdit.AuthUserSetting.FunctionLimit.EnableAddressManualInput, objUserInfo.AuthUserSetting.FunctionLimit.EnableAddressManualInput)

                'カウントレコード
                .LimitSetting.Move(objEdit.AuthUserSetting, objUserInfo.AuthUserSetting, objEdit.IsExecuteCounterClear, objUserInfo.IsExecuteCounterClear)

                'BOXカウント：BOX容量制限
                .BoxLimitSetting.Move(objEdit.AuthUserSetting, objUserInfo.AuthUserSetting)

                'データ保存数設定
                .ReferSetting.Move(objEdit.AuthUserSetting.ReferLicence, objUserInfo.AuthUserSetting.ReferLicence)

                'アカウント強制停止
                .AccountStopSetting.Move(objEdit.AuthUserSetting.IsAccountStop, objUserInfo.AuthUserSetting.IsAccountStop)

                '権限委譲機能許可設定	IsAdmin	管理者権限
                .EmpowermentAuthorityAdminSetting.Move(objEdit.AuthUserSetting.EmpowermentAuthority.IsAdmin, objUserInfo.AuthUserSetting.EmpowermentAuthority.IsAdmin)

                '権限委譲機能許可設定	IsBoxAdmin	    BOX管理者権限
                .EmpowermentAuthorityBoxAdminSetting.Move(objEdit.AuthUserSetting.EmpowermentAuthority.IsBoxAdmin, objUserInfo.AuthUserSetting.EmpowermentAuthority.IsBoxAdmin)

                'コピー機能のカスタムパターン禁止
                .CopyCustomPatternEnable.Move(objEdit.AuthUserSetting.CopyCustomPattern.IsEnable, objUserInfo.AuthUserSetting.CopyCustomPattern.IsEnable)

                'スキャン機能のカスタムパターン禁止
                .ScanCustomPatternEnable.Move(objEdit.AuthUserSetting.ScanCustomPattern.IsEnable, objUserInfo.AuthUserSetting.ScanCustomPattern.IsEnable)

                'コピー機能カスタムパターン禁止設定
                .CopyCustomPattern.Move(objEdit.AuthUserSetting.CopyCustomPattern.CustomPattern, objUserInfo.AuthUserSetting.CopyCustomPattern.CustomPattern)

                'スキャン機能のカスタムパターン禁止設定
                .ScanCustomPattern.Move(objEdit.AuthUserSetting.ScanCustomPattern.CustomPattern, objUserInfo.AuthUserSetting.ScanCustomPattern.CustomPattern)

                '認証機能の禁止設定
                .EnableAuthDevice.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableAuthDevice, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableAuthDevice)

                'モバイルプリントの禁止設定
                .EnableMobilePrint.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableMobilePrint, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableMobilePrint)

                'USBメモリスキャンの禁止設定
                .EnableUsbRead.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableUsbRead, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableUsbRead)

                'WEBブラウザの禁止設定
                .EnableWebBrowser.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableWebBrowser, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableWebBrowser)

                'ファイルのアップロード設定
                .EnableFileUpload.Move(objEdit.AuthUserSetting.FunctionLimit.EnableFileUpload, objUserInfo.AuthUserSetting.FunctionLimit.EnableFileUpload)

                'ファイルのダウンロード設定
                .EnableFileDownload.Move(objEdit.AuthUserSetting.FunctionLimit.EnableFileDownload, objUserInfo.AuthUserSetting.FunctionLimit.EnableFileDownload)

                'コピー機能の禁止設定2
                .CopyEnabledCheck2.Move(objEdit.AuthUserSetting.FunctionLimit.EnableCopy2, objUserInfo.AuthUserSetting.FunctionLimit.EnableCopy2)

                'スキャン機能の禁止設定2
                .ScanEnabledCheck2.Move(objEdit.AuthUserSetting.FunctionLimit.EnableScan2, objUserInfo.AuthUserSetting.FunctionLimit.EnableScan2)

                'ファクス機能の禁止設定2
                .FaxEnabledCheck2.Move(objEdit.AuthUserSetting.FunctionLimit.EnableFaxSend2, objUserInfo.AuthUserSetting.FunctionLimit.EnableFaxSend2)

                '印刷機能の禁止設定2
                .PrintEnabledCheck2.Move(objEdit.AuthUserSetting.FunctionLimit.EnablePrint2, objUserInfo.AuthUserSetting.FunctionLimit.EnablePrint2)

                '送信機能の禁止設定2
                .PrintSendEnabledCheck2.Move(objEdit.AuthUserSetting.FunctionLimit.EnablePrintSend2, objUserInfo.AuthUserSetting.FunctionLimit.EnablePrintSend2)

                'Enable Synchronized Track
                .SynchronizedTrackEnable.Move(objEdit.AuthUserSetting.IsSynchronizedTrack, objUserInfo.AuthUserSetting.IsSynchronizedTrack)

                '代表アイコン
                If objEdit.AuthUserSetting.IconID.Length > 0 Then
                    ' GetList leaves IconID empty when the selected users' icons differ. The icon
                    ' is overwritten only when the dialog returns a non-empty one, so differing
                    ' icons stay as they were unless a new icon is chosen.
                    objUserInfo.AuthUserSetting.IconID = objEdit.AuthUserSetting.IconID
                End If

                'チェック
                If Not CUser.Validator(objUserInfo, m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, m_DeviceInfo.DeviceDataVLAN.Authentication.AuthSetting, intObjectIndex, m_DeviceInfo.DeviceDataVLAN.Authentication.UserCollection, m_DeviceInfo.DeviceDataVLAN.Authentication.TrackCollection, False, strIconId, m_DeviceInfo.DeviceDataVLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting) Then
                    objUserInfo.EditFlag = EEditFlag.Err_Input
                Else
                    ' Users past the end of the original collection are new: with 5 original
                    ' users, index 5 gives 6 > 5 and the flag Add. Within range, the flag depends
                    ' on whether the user still equals the original at the same index, so an
                    ' undone change returns the user to None.
                    If intObjectIndex + 1 > GetOriginalCollection.Count Then
                        objUserInfo.EditFlag = EEditFlag.Add
                    Else
                        If Not objUserInfo.Equals(GetOriginalInfo(intObjectIndex)) Then
                            objUserInfo.EditFlag = EEditFlag.Edited
                        Else
                            objUserInfo.EditFlag = EEditFlag.None
                        End If
                    End If
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Builds the value shown by the multi-user dialog. It starts from a Copy of the first selected
    ''' user, so the name and icon assignments below land on that copy. Each objEditState member
    ''' then compares the copy with every further selected user. It needs at least one selected row;
    ''' MultiEdit calls it only with two or more.
    ''' </summary>
    Private Function GetList(ByVal objEditState As CUserEditState) As CUserInfo
        Dim objUserInfo As CUserInfo
        Dim objTmpUserInfo As CUserInfo
        Dim intLoopIndex As Integer
        Dim intObjectIndex As Integer
        Dim strIconId As String

        '代表アイコン
        strIconId = GetObject(SelectedObjectIndex(0)).AuthUserSetting.IconID

        objUserInfo = GetObject(SelectedObjectIndex(0)).Copy()
        ' The copy's user name is replaced by the fixed string "U" before the dialog sees it.
        ' SetList has no Move for the user name, so this value never reaches a stored user.
        objUserInfo.AuthUserSetting.UserName = "U"

        ' Comparison starts at the second selected row, since the first one is the source of the
        ' copy.
        For intLoopIndex = 1 To lstUser.SelectedItems.Count - 1
            intObjectIndex = SelectedObjectIndex(intLoopIndex)
            objTmpUserInfo = GetObject(intObjectIndex)
            ' The icon survives only if every selected user has the same one: icons A, A, B leave
            ' an empty string after the third user, and it stays empty from then on.
            If strIconId <> objTmpUserInfo.AuthUserSetting.IconID Then
                strIconId = ""
            End If
            With objEditState
                'パスワード変更
                .PasswordText.Compare(objUserInfo.AuthUserSetting.Password, objTmpUserInfo.AuthUserSetting.Password)

                '管理者連絡先（メールアドレス）変更
                .MailAddressText.Compare(objUserInfo.AuthUserSetting.Address, objTmpUserInfo.AuthUserSetting.Address)

                'PINコード変更
                .PINCode.Compare(objUserInfo.AuthUserSetting.PINCode, objTmpUserInfo.AuthUserSetting.PINCode)

                'トラック名変更
                .TrackCombo.Compare(objUserInfo.AuthUserSetting.TrackName, objTmpUserInfo.AuthUserSetting.TrackName)

                'フルカラーコピー印刷禁止変更
                .ColorEnabledCheck.Compare(objUserInfo.AuthUserSetting.ColorPrint.IsPrint, objTmpUserInfo.AuthUserSetting.ColorPrint.IsPrint)

                '白黒コピー印刷禁止変更
                .BwEnabledCheck.Compare(objUserInfo.AuthUserSetting.BwPrint.IsPrint, objTmpUserInfo.AuthUserSetting.BwPrint.IsPrint)

                'コピー機能の禁止設定
                .CopyEnabledCheck.Compare(objUserInfo.AuthUserSetting.FunctionLimit.IsEnableCopy, objTmpUserInfo.AuthUserSetting.FunctionLimit.IsEnableCopy)

                'スキャン機能の禁止設定
                .ScanEnabledCheck.Compare(objUserInfo.AuthUserSetting.FunctionLimit.IsEnableScan, objTmpUserInfo.AuthUserSetting.FunctionLimit.IsEnableScan)

                'ファクス機能の禁止設定
                .FaxEnabledCheck.Compare(objUserInfo.AuthUserSetting.FunctionLimit.IsEnableFaxSend, objTmpUserInfo.AuthUserSetting.FunctionLimit.IsEnableFaxSend)

                'ボックス機能の禁止
                .BoxEnabledCheck.Compare(objUserInfo.AuthUserSetting.FunctionLimit.IsEnableBox, objTmpUserInfo.AuthUserSetting.FunctionLimit.IsEnableBox)

                '印刷機能の禁止設定
                .PrintEnabledCheck.Compare(objUserInfo.AuthUserSetting.FunctionLimit.IsEnablePrint, objTmpUserInfo.AuthUserSetting.FunctionLimit.IsEnablePrint)

                '送信機能の禁止設定
                .PrintSendEnabledCheck.Compare(objUserInfo.AuthUserSetting.FunctionLimit.IsEnablePrintSend, objTmpUserInfo.AuthUserSetting.FunctionLimit.IsEnablePrintSend)

                'カラー送信機能設定
                .ColorSendEnabledCheck.Compare(objUserInfo.AuthUserSetting.ColorSend.IsSend, objTmpUserInfo.AuthUserSetting.ColorSend.IsSend)

                'USBメモリスキャン機能の禁止設定
                .ScanToUSBEnabledCheck.Compare(objUserInfo.AuthUserSetting.FunctionLimit.IsEnableScanToUsb, objTmpUserInfo.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)

                'カウントレコード
                .LimitSetting.Compare(objUserInfo.AuthUserSetting, objTmpUserInfo.AuthUserSetting, objUserInfo.IsExecuteCounterClear, objTmpUserInfo.IsExecuteCounterClear)

                'BOXカウント：BOX容量制限
                .BoxLimitSetting.Compare(objUserInfo.AuthUserSetting, objTmpUserInfo.AuthUserSetting)

                'データ保存数設定
                .ReferSetting.Compare(objUserInfo.AuthUserSetting.ReferLicence, objTmpUserInfo.AuthUserSetting.ReferLicence)

                'アドレス帳手入力　新
                .AddressManualInputEnabled.Compare(objUserInfo.AuthUserSetting.FunctionLimit.EnableAddressManualInput, objTmpUserInfo.AuthUserSetting.FunctionLimit.EnableAddressManualInput)

                '認証機能の禁止設定
                .EnableAuthDevice.Compare(objUserInfo.AuthUserSetting.FunctionLimit.IsEnableAuthDevice, objTmpUserInfo.AuthUserSetting.FunctionLimit.IsEnableAuthDevice)

                'モバイルプリントの禁止設定
                .EnableMobilePrint.Compare(objUserInfo.AuthUserSetting.FunctionLimit.IsEnableMobilePrint, objTmpUserInfo.AuthUserSetting.FunctionLimit.IsEnableMobilePrint)

                'USBメモリスキャンの禁止設定
                .EnableUsbRead.Compare(objUserInfo.AuthUserSetting.FunctionLimit.IsEnableUsbRead, objTmpUserInfo.AuthUserSetting.FunctionLimit.IsEnableUsbRead)

                'WEBブラウザの禁止設定
                .EnableWebBrowser.Compare(objUserInfo.AuthUserSetting.FunctionLimit.IsEnableWebBrowser, objTmpUserInfo.AuthUserSetting.FunctionLimit.IsEnableWebBrowser)

                'ファイルのアップロード設定
                .EnableFileUpload.Compare(objUserInfo.AuthUserSetting.FunctionLimit.EnableFileUpload, objTmpUserInfo.AuthUserSetting.FunctionLimit.EnableFileUpload)

                'ファイルのダウンロード設定
                .EnableFileDownload.Compare(objUserInfo.AuthUserSetting.FunctionLimit.EnableFileDownload, objTmpUserInfo.AuthUserSetting.FunctionLimit.EnableFileDownload)

                'アカウント強制停止
                .AccountStopSetting.Compare(objUserInfo.AuthUserSetting.IsAccountStop, objTmpUserInfo.AuthUserSetting.IsAccountStop)

                '権限委譲機能許可設定	IsAdmin	管理者権限
                .EmpowermentAuthorityAdminSetting.Compare(objUserInfo.AuthUserSetting.EmpowermentAuthority.IsAdmin, objTmpUserInfo.AuthUserSetting.EmpowermentAuthority.IsAdmin)

                '権限委譲機能許可設定	IsBoxAdmin	    BOX管理者権限
                .EmpowermentAuthorityBoxAdminSetting.Compare(objUserInfo.AuthUserSetting.EmpowermentAuthority.IsBoxAdmin, objTmpUserInfo.AuthUserSetting.EmpowermentAuthority.IsBoxAdmin)

                'コピー機能のカスタムパターン禁止
                .CopyCustomPatternEnable.Compare(objUserInfo.AuthUserSetting.CopyCustomPattern.IsEnable, objTmpUserInfo.AuthUserSetting.CopyCustomPattern.IsEnable)

                'スキャン機能のカスタムパターン禁止
                .ScanCustomPatternEnable.Compare(objUserInfo.AuthUserSetting.ScanCustomPattern.IsEnable, objTmpUserInfo.AuthUserSetting.ScanCustomPattern.IsEnable)

                'コピー機能カスタムパターン禁止設定
                .CopyCustomPattern.Compare(objUserInfo.AuthUserSetting.CopyCustomPattern.CustomPattern, objTmpUserInfo.AuthUserSetting.CopyCustomPattern.CustomPattern)

                'スキャン機能のカスタムパターン禁止設定
                .ScanCustomPattern.Compare(objUserInfo.AuthUserSetting.ScanCustomPattern.CustomPattern, objTmpUserInfo.AuthUserSetting.ScanCustomPattern.CustomPattern)

                'コピー機能の禁止設定2
                .CopyEnabledCheck2.Compare(objUserInfo.AuthUserSetting.FunctionLimit.EnableCopy2, objTmpUserInfo.AuthUserSetting.FunctionLimit.EnableCopy2)

                'スキャン機能の禁止設定2
                .ScanEnabledCheck2.Compare(objUserInfo.AuthUserSetting.FunctionLimit.EnableScan2, objTmpUserInfo.AuthUserSetting.FunctionLimit.EnableScan2)

                'ファクス機能の禁止設定2
                .FaxEnabledCheck2.Compare(objUserInfo.AuthUserSetting.FunctionLimit.EnableFaxSend2, objTmpUserInfo.AuthUserSetting.FunctionLimit.EnableFaxSend2)

                '印刷機能の禁止設定2
                .PrintEnabledCheck2.Compare(objUserInfo.AuthUserSetting.FunctionLimit.EnablePrint2, objTmpUserInfo.AuthUserSetting.FunctionLimit.EnablePrint2)

                '送信機能の禁止設定2
                .PrintSendEnabledCheck2.Compare(objUserInfo.AuthUserSetting.FunctionLimit.EnablePrintSend2, objTmpUserInfo.AuthUserSetting.FunctionLimit.EnablePrintSend2)

                'Enable Synchronized Track
                .SynchronizedTrackEnable.Compare(objUserInfo.AuthUserSetting.IsSynchronizedTrack, objTmpUserInfo.AuthUserSetting.IsSynchronizedTrack)

            End With
        Next

        ' The common icon, or an empty string when the icons differ, is written last; SetList
        ' checks for the empty string before changing any user's icon.
        objUserInfo.AuthUserSetting.IconID = strIconId

        Return objUserInfo

    End Function

    ''' <summary>
    ''' Users in DeviceDataB02VLAN are the baseline that users in DeviceDataVLAN are compared with.
    ''' A user is matched to its baseline by equal index, not by name or AuthNo.
    ''' </summary>
    Private Function GetOriginalCollection() As CUserInfoCollection
        Return m_DeviceInfo.DeviceDataB02VLAN.Authentication.UserCollection
    End Function

    ''' <summary>
    ''' Returns Nothing for an index past the end of the baseline. btnDelete_Acs_Click and
    ''' CardIdSerialRead treat that as a user that has no original.
    ''' </summary>
    Private Function GetOriginalInfo(ByVal intIndex As Integer) As CUserInfo
        If intIndex > GetOriginalCollection.Count - 1 Then
            Return Nothing
        Else
            Return GetOriginalCollection(intIndex)
        End If
    End Function

    ''' <summary>
    ''' Edits the single selected user in a dialog. The dialog gets a copy of the user and a
    ''' baseline: the stored original at the same index, or a default user when the row is in error
    ''' or was added. On OK the copy replaces the stored user, its EditFlag is derived from the
    ''' original, and the whole collection is revalidated.
    ''' </summary>
    Private Sub SingleEdit()
        ' シングル選択の場合
        Dim objFUserEdit As User.FEditVLAN = New User.FEditVLAN(m_ParameterInfo, m_DeviceInfo, True)
        ' The selected row's Tag gives the collection index used for every lookup below.
        Dim intObjectIndex As Integer = SelectedObjectIndex(0)

        With objFUserEdit
            ' ユーザーの編集対象データを設定
            .TrackInfoCollection = m_DeviceInfo.DeviceDataVLAN.Authentication.TrackCollection.Copy()
            .ListIndex = intObjectIndex
            .EditUserInfo = GetObject(intObjectIndex).Copy()
            Dim userInfo As CUserInfo
            ' Error rows and added rows get a default user as baseline. For any other row,
            ' GetOriginalInfo must return a user for this index, because Copy is called on its
            ' result.
            If GetObject(intObjectIndex).IsError() Then
                ' 異常データの場合は初期値を設定
                userInfo = New CUserInfo()
                userInfo.SetDefault()
            Else
                If GetObject(intObjectIndex).EditFlag = EEditFlag.Add Then
                    ' 追加されたデータの場合は初期値を設定
                    userInfo = New CUserInfo()
                    userInfo.SetDefault()
                Else
                    userInfo = GetOriginalInfo(intObjectIndex).Copy()
                End If
            End If

            .OriginalUserInfo = userInfo
            ' The box count is taken for the baseline user's name and server, so it stays tied to
            ' the stored name even if the dialog renames the user.
            .UserBoxCount = CUser.GetUserBoxCount(userInfo.AuthUserSetting.UserName, userInfo.AuthUserSetting.ServerName, m_DeviceInfo.DeviceDataB02.DeviceBox.UserBoxList, m_ParameterInfo.IsAuthTypeServerVLAN(m_DeviceInfo, False))

            ' ユーザーの編集ダイアログを起動
            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' ユーザーの編集状態を更新
                If intObjectIndex + 1 > GetOriginalCollection.Count Then
                    '新規追加
                    .EditUserInfo.EditFlag = EEditFlag.Add
                Else
                    ' An index past the original collection gives Add, as in SetList. Within
                    ' range, equality with the original decides between None and Edited, so
                    ' confirming without changes, or after reverting earlier ones, clears an
                    ' Edited flag.
                    If .EditUserInfo.Equals(GetOriginalInfo(intObjectIndex)) Then
                        .EditUserInfo.EditFlag = EEditFlag.None
                    Else
                        .EditUserInfo.EditFlag = EEditFlag.Edited
                    End If
                End If

                ' ユーザーの編集情報を納める
                GetObject(intObjectIndex) = .EditUserInfo

                ' AllValidator runs over the whole VLAN user collection with the baseline
                ' collection and the settings, so the check covers every user, not only the edited
                ' one.
                With m_DeviceInfo.DeviceDataVLAN

                    ' 全体のチェックをかける
                    CUser.AllValidator(.Authentication.AuthSetting, m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, .Authentication.TrackCollection, False, .Authentication.UserCollection, m_DeviceInfo.DeviceDataB02VLAN.Authentication.UserCollection, m_DeviceInfo.DeviceDataVLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, m_DeviceInfo.IsMonoMachine)
                End With
                ' 有効データ数を更新
                GetDataCount()

                ' Rows are refreshed in place, since the number of users did not change.
                UpDateListView()
            End If

        End With
        ' Button state, disposal, focus and the tree update run whether the dialog was confirmed
        ' or cancelled.
        SetButtonsEnabled()

        objFUserEdit.Dispose()

        lstUser.Focus()
        ' ツリービュー更新
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

    End Sub
    ''' <summary>
    ''' データの数を返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetDataCount() As Integer
        ' Asks CUser.DataCount for the maximum, entry, empty and auth counts of the VLAN
        ' authentication data. The entry and empty counts are kept in fields for the button logic,
        ' the label is rewritten, and the auth count is not used here.
        Dim intMaxCount As Integer
        Dim intAuthCount As Integer

        CUser.DataCount(m_DeviceInfo.DeviceDataVLAN.Authentication, intMaxCount, myEntryCount, myEmptyCount, intAuthCount)

        DispEntryCount(myEntryCount, intMaxCount)

        Return myEntryCount

    End Function
    ''' <summary>
    ''' データ数を画面にセットする
    ''' </summary>
    ''' <param name="intEntryCount">有効データ数</param>
    ''' <remarks></remarks>
    Private Sub DispEntryCount(ByVal intEntryCount As Int32, ByVal intMaxCount As Int32)
        ' For example, 3 entries, a maximum of 50 and a suffix of " items" give "3 / 50 items".
        lblUserItemCount.Text = intEntryCount.ToString() + mySpltUnit + intMaxCount.ToString() + myItemUnit
    End Sub

    ''' <summary>
    ''' Applies the chosen box handling to boxes in DeviceData.DeviceBox created by a user being
    ''' deleted. Only boxes whose attribute is exactly "Private" and whose creator name equals the
    ''' user's name (String.Equals, case-sensitive) are touched. "Delete" flags such a box for
    ''' deletion; "Public" flags it Edited, makes it public and clears the creator. Group boxes and
    ''' any other option string leave boxes unchanged. Returns True if at least one box changed.
    ''' </summary>
    Private Function UpdataBoxStatus4DeleteUser(ByVal objUser As CUserInfo, ByVal BoxOption As String) As Boolean
        Dim retflag As Boolean = False

        '2) ボックス、保存フォルダは、新規作成ではありえないので、DB再現とする

        With m_DeviceInfo.DeviceData.DeviceBox
            For i As Integer = 0 To .UserBoxList.Count - 1
                '-削除対象ユーザが作成者、且つ、ボックス種別がPrivateの場合
                '  Group種別の場合、ユーザ削除しても、ボックスは"Empty"(削除された作成者)
                If .UserBoxList.Item(i).ComInf.BoxAttribute.Attribute <> "Group" Then
                    If .UserBoxList.Item(i).CreateInf.UserName.Equals(objUser.AuthUserSetting.UserName) Then
                        If .UserBoxList.Item(i).ComInf.BoxAttribute.Attribute = "Private" Then
                            If BoxOption = "Delete" Then
                                .UserBoxList.Item(i).EditFlag = EEditFlag.Delete
                                retflag = True
                            ElseIf BoxOption = "Public" Then
                                .UserBoxList.Item(i).EditFlag = EEditFlag.Edited
                                .UserBoxList.Item(i).ComInf.BoxAttribute.Attribute = "Public"
                                .UserBoxList.Item(i).CreateInf.UserName = ""
                                retflag = True
                            End If
                        End If
                    End If
                End If
            Next
        End With

        Return retflag
    End Function

    ''' <summary>
    ''' ユーザーを削除するイベントハンドラ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click

        ' Deletes the selected users. A first pass checks whether any selected user owns boxes; if
        ' so, a dialog chooses between deleting and publishing them, otherwise a yes/no
        ' confirmation is asked. In the second pass, users without an original are removed
        ' outright, users with an original are flagged Delete with the box handling recorded, and
        ' users owning too many boxes are skipped and reported.
        Dim objUser As CUserInfo

        Dim hash As New Hashtable
        Dim i As Integer       '作業用、選択項目数保存用カウンタ
        Dim objOriginalInfo As CUserInfo
        Dim original_auth_no As String
        Dim errorFlag As Boolean = False
        Dim blnisExist As Boolean = False
        Dim strOption As String = String.Empty
        Dim currentRowIndex As Integer

        ' Stops at the first selected user who owns at least one box; one such user is enough to
        ' show the box dialog.
        For i = lstUser.SelectedItems.Count - 1 To 0 Step -1
            objUser = SelectedObject(i)
            If CountOwnerBox(objUser.AuthUserSetting.UserName) > 0 Then
                blnisExist = True
                Exit For
            End If
        Next

        If blnisExist = True Then

            ' Cancelling the box dialog ends the deletion before anything has changed.
            Dim fDlgBox As New FDialogBoxDelete(m_ParameterInfo, "")
            fDlgBox.HelpKeyWord = "/data/PSDA_1deviceAuthSetting.html#user"
            fDlgBox.ParentType = "user"
            If fDlgBox.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                fDlgBox.Dispose()
                Exit Sub

            End If
            ' Choosing deletion also sets UserTrackBoxDeleteON on the shared parameters; the other
            ' choice publishes the boxes.
            If fDlgBox.BOXDeleteOption = True Then

                strOption = "Delete"
                m_ParameterInfo.UserTrackBoxDeleteON = True
            Else
                strOption = "Public"

            End If
            fDlgBox.Dispose()
        Else
            ' Without owned boxes, only an explicit Yes continues.
            If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If

        End If

        ' 選択行を降順に削除
        For i = lstUser.SelectedItems.Count - 1 To 0 Step -1
            ' Rows are processed from the last selected to the first. Removing a row then only
            ' moves rows after it, which are already done, so the selection positions and Tags of
            ' rows still waiting stay valid.
            objUser = SelectedObject(i)
            ' Only users with a non-empty AuthNo other than "0" are checked against the box limit.
            ' A user owning 151 boxes is skipped and its name stored in hash under its AuthNo,
            ' while one owning 150 is deleted normally.
            If objUser.AuthUserSetting.AuthNo IsNot Nothing AndAlso objUser.AuthUserSetting.AuthNo.Length > 0 AndAlso Not objUser.AuthUserSetting.AuthNo.Equals("0") Then
                If CountOwnerBox(objUser.AuthUserSetting.UserName) > 150 Then
                    ' 作成ボックス数が150を超えているユーザは、削除せずエラー表示
                    hash(objUser.AuthUserSetting.AuthNo) = objUser.AuthUserSetting.UserName
                    Continue For
                End If
            End If
            ' A missing original means the user lies past the end of the baseline collection. Such
            ' a user is removed from both the collection and the list; a user with an original
            ' stays in the collection, flagged Delete.
            objOriginalInfo = GetOriginalInfo(SelectedObjectIndex(i))

            With objUser
                original_auth_no = .AuthUserSetting.AuthNo
            End With

            If objOriginalInfo Is Nothing Then
                ' 処理対象データを削除
                m_DeviceInfo.DeviceDataVLAN.Authentication.UserCollection.Remove(objUser)
                ' リストビューアイテムの選択を解除
                currentRowIndex = lstUser.SelectedIndices(i)
                ' The row is deselected before removal, so the remaining selection indices still
                ' point at rows that have not been processed.
                lstUser.Items(currentRowIndex).Selected = False

                ' リストビューアイテムを削除
                lstUser.Items(currentRowIndex).Remove()
            Else
                ' 処理対象データを削除
                With objUser
                    ' 削除フラグを設定
                    .EditFlag = EEditFlag.Delete
                    .AuthUserSetting.AuthNo = original_auth_no
                    ' When no box dialog was shown the option is still empty, so "Public" is
                    ' recorded; from then on the option stays "Public" for the remaining rows.
                    If strOption = String.Empty Then
                        strOption = "Public"
                    End If
                    .AuthUserSetting.BoxOperation = strOption
                    errorFlag = errorFlag Or (UpdataBoxStatus4DeleteUser(objUser, strOption))

                End With
            End If
        Next

        ' Skipped users are reported after the loop. Several names produce one line each followed
        ' by a list message, while a single name goes into one message that also takes it. In both
        ' cases the number 151 is passed as a format argument.
        If hash.Count > 0 Then
            Dim sErrorString As String = ""
            If hash.Count > 1 Then
                For Each strusername As String In hash.Values
                    sErrorString = sErrorString + String.Format(CResource.GetResource("Message_Error_Users", "", ""), strusername) + vbNewLine
                Next
                myMessageBox.ShowErrorMsgJapanese(sErrorString + String.Format(CResource.GetResource("Message_Error_TooMachUserslist", "", ""), 151), "")
            Else
                For Each strusername As String In hash.Values
                    sErrorString = strusername
                Next
                myMessageBox.ShowErrorMsgJapanese(String.Format(CResource.GetResource("Message_Error_TooMachUserBox", "", ""), sErrorString, 151), "")
            End If
        End If

        With m_DeviceInfo.DeviceDataVLAN.Authentication
            If .UserCollection.Count > 0 Then
                ' Rows are renumbered 0 to Count - 1 because removing users shifts later users
                ' down in the collection: removing index 2 of 5 users moves the users at 3 and 4
                ' to 2 and 3. This needs the list and the collection to have the same number of
                ' entries, which both removals above keep. The Tag becomes a string here, and
                ' GetObjectIndex still reads it through CInt.
                For i = 0 To .UserCollection.Count - 1
                    ' インデックス情報を設定
                    lstUser.Items(i).Tag = i.ToString()
                Next
            End If
        End With
        ' 複数選択データ全体のチェックをかける
        With m_DeviceInfo.DeviceDataVLAN
            ' Validation covers all remaining users against the baseline collection after the
            ' deletions.
            CUser.AllValidator(.Authentication.AuthSetting, m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, .Authentication.TrackCollection, False, .Authentication.UserCollection, m_DeviceInfo.DeviceDataB02VLAN.Authentication.UserCollection, m_DeviceInfo.DeviceDataVLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, m_DeviceInfo.IsMonoMachine)
        End With
        GetDataCount()
        UpDateListView()

        SetButtonsEnabled()

        ' The tree update after deleting is the only one in this view that passes True as its last
        ' argument.
        lstUser.Focus()
        ' ツリービュー更新
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, True)

    End Sub

    ''' <summary>
    ''' Counts the boxes listed with this user name as owner in DeviceData.DeviceBox. A missing or
    ''' empty name, or an owner with no list, gives 0.
    ''' </summary>
    Private Function CountOwnerBox(ByVal sUserName As String) As Integer

        If sUserName Is Nothing OrElse sUserName.Length = 0 Then
            Return 0
        End If

        Dim objUserBoxList As CUserBoxList = Nothing
        objUserBoxList = m_DeviceInfo.DeviceData.DeviceBox.UserBoxList.ItemByOwner(sUserName)
        If objUserBoxList Is Nothing Then
            Return 0
        Else
            Return objUserBoxList.Count
        End If

    End Function

    ''' <summary>
    ''' Default property that maps a collection index to a user of the VLAN user collection. Its
    ''' setter replaces the user at that index; SingleEdit and CardIdSerialRead store their results
    ''' through it.
    ''' </summary>
    Default Friend Property GetObject(ByVal intObjectIndex As Integer) As CUserInfo
        Get
            Return m_DeviceInfo.DeviceDataVLAN.Authentication.UserCollection.Item(intObjectIndex)
        End Get
        Set(ByVal value As CUserInfo)
            m_DeviceInfo.DeviceDataVLAN.Authentication.UserCollection.Item(intObjectIndex) = value
        End Set
    End Property

    ''' <summary>
    ''' A row's Tag is an Integer after DispListView and a string after deletion renumbering; CInt
    ''' accepts both.
    ''' </summary>
    Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
        Return CInt(intListViewItem.Tag)
    End Function

    ''' <summary>
    ''' Returns Nothing when the list is empty or nothing is selected, matching the -1 from
    ''' SelectedObjectIndex.
    ''' </summary>
    Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CUserInfo
        Dim intObjectIndex As Integer = SelectedObjectIndex(intSelectedIndex)
        If intObjectIndex < 0 Then
            Return Nothing
        Else
            Return GetObject(intObjectIndex)
        End If
    End Function

    ''' <summary>
    ''' intSelectedIndex is a position within the current selection, not a row index: with rows 2
    ''' and 5 selected, 1 gives the Tag of row 5.
    ''' </summary>
    Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
        If lstUser.Items.Count = 0 Then
            Return -1
        End If

        If lstUser.SelectedItems.Count = 0 Then
            Return -1
        End If

        Return GetObjectIndex(lstUser.SelectedItems.Item(intSelectedIndex))
    End Function

    ''' <summary>
    ''' Sets which commands are enabled from the selection, the authentication type, the free-slot
    ''' count and the clipboard. Edit, delete, add and column setting are switched in three places:
    ''' toolbar button, context menu and the main form's menu. Copy and paste have only the last
    ''' two.
    ''' </summary>
    Public Sub SetButtonsEnabled()

        '追加処理のためリスト制御前に実行
        Dim emptyStatus As CParameterInfo.DataEmptyStatus
        ' GetEmptyUnder reads myEmptyCount, so the paste decision uses the counts of the last
        ' GetDataCount call.
        emptyStatus = GetEmptyUnder()

        Dim exsistStatus As CParameterInfo.DataExistStatus
        Dim alleditFlg As Boolean
        Dim blnDeleted As Boolean

        Select Case lstUser.SelectedItems.Count
            Case 0
                SetEnabledEditButton(False)
                SetEnabledDeleteButton(False)
                ' Adding requires IsAuthTypeDevice(True) and at least one free slot; IsDataFull
                ' returns True while myEmptyCount is not zero.
                SetEnabledAddButton(IsAuthTypeDevice(True) And IsDataFull())
                SetEnabledCopyButton(False)
            Case 1
                GetSelectedRowStatus(exsistStatus, alleditFlg, blnDeleted)
                ' With one row selected, edit, delete and copy need a user that exists and is not
                ' flagged deleted.
                Dim objCUserInfo As DataObjectV613.Device.UserAuth.CUserInfo = SelectedObject(0)
                '-データが空でない
                '-全てが削除フラグonでない
                If SelectedObject(0) IsNot Nothing AndAlso objCUserInfo.IsExist Then
                    SetEnabledEditButton(Not blnDeleted)
                    SetEnabledDeleteButton(Not blnDeleted)
                    SetEnabledAddButton(IsAuthTypeDevice(True) And IsDataFull())
                    SetEnabledCopyButton(Not blnDeleted)
                Else
                    SetEnabledEditButton(False)
                    SetEnabledDeleteButton(False)
                    SetEnabledAddButton(IsAuthTypeDevice(True) And IsDataFull())
                    SetEnabledCopyButton(False)
                End If
            Case Else
                GetSelectedRowStatus(exsistStatus, alleditFlg, blnDeleted)
                ' With several rows, editing also requires every selected user to be an entry,
                ' while delete and copy only require that none is flagged deleted.
                SetEnabledEditButton(alleditFlg And Not blnDeleted)
                SetEnabledDeleteButton(Not blnDeleted)
                SetEnabledAddButton(IsAuthTypeDevice(True) And IsDataFull())
                SetEnabledCopyButton(Not blnDeleted)
        End Select
        ' Paste needs IsAuthTypeDevice(True), a non-empty clipboard and a free slot. The column
        ' setting command is always enabled.
        SetEnabledPasteButton(IsAuthTypeDevice(True) And IsExistCopyData(emptyStatus))
        SetEnabledSetDispItemButton(True)
        ' A selected row in input or import error disables copying. This check runs last, so it
        ' overrides whatever the selection cases chose.
        If isSelectedErrorData() Then
            SetEnabledCopyButton(False)
        End If

    End Sub

    ''' <summary>
    ''' Maps a myEmptyCount of 0 to LimitOver and any other value to Normal.
    ''' </summary>
    Private Function GetEmptyUnder() As CParameterInfo.DataEmptyStatus
        If Not IsDataFull() Then
            Return CParameterInfo.DataEmptyStatus.LimitOver
        Else
            Return CParameterInfo.DataEmptyStatus.Normal
        End If
    End Function

    ''' <summary>
    ''' 選択された行がEEditFlag.Err_InputかEEditFlag.Err_Importかを判定する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function isSelectedErrorData() As Boolean
        ' Returns True at the first selected row whose user is flagged Err_Input or Err_Import,
        ' and False when there is none.
        For Each objListViewItem As ListViewItem In lstUser.SelectedItems
            Select Case GetObject(GetObjectIndex(objListViewItem)).EditFlag
                Case EEditFlag.Err_Input, EEditFlag.Err_Import
                    Return True
            End Select
        Next
        Return False
    End Function

    '-クリップボードにデータが存在するか？
    Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean

        ' An empty clipboard never allows pasting; otherwise the free-slot status decides. Any
        ' status other than the two listed reaches End Function without a Return and yields the
        ' default False.
        If m_ParameterInfo.FDeviceView.ClipBoardCountUser = 0 Then
            Return False
        End If

        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.Normal     ' 空きデータあり
                Return True
            Case CParameterInfo.DataEmptyStatus.LimitOver  ' 空きデータなし
                Return False
        End Select

    End Function
    '-貼り付けできるコレクションデータで、貼り付け可能データが存在するか？
    Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean

        ' Same status mapping as IsExistCopyData, without the clipboard check; other values yield
        ' the default False.
        Select Case objDataEmpty
            Case CParameterInfo.DataEmptyStatus.Normal
                Return True
            Case CParameterInfo.DataEmptyStatus.LimitOver
                Return False
        End Select

    End Function

    Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean

        ' ExistEntryData gives True and NoEntryData gives False; any other value yields the
        ' default False.
        Select Case objDataExist
            Case CParameterInfo.DataExistStatus.ExistEntryData  '有効データが存在
                Return True
            Case CParameterInfo.DataExistStatus.NoEntryData     '有効データがない
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Returns True while myEmptyCount is non-zero, that is while a free slot remains according to
    ''' the last GetDataCount call.
    ''' </summary>
    Private Function IsDataFull() As Boolean
        If myEmptyCount = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Summarizes the selected users through three ByRef results: whether any of them exists,
    ''' whether all are entries, and whether any is flagged deleted. Example: 3 selected users, of
    ''' which 2 are entries, 3 exist and 1 is deleted, give ExistEntryData, bolAllEdited False and
    ''' bolDeleted True.
    ''' </summary>
    Private Sub GetSelectedRowStatus( _
                    ByRef objDataExist As CParameterInfo.DataExistStatus, _
                    ByRef bolAllEdited As Boolean, _
                    ByRef bolDeleted As Boolean)

        Dim intLoopIndex As Integer
        Dim objUserInfo As CUserInfo
        Dim intNumEntried As Integer = 0
        Dim intNumExist As Integer = 0
        Dim intNumDeleted As Integer = 0

        For intLoopIndex = 0 To lstUser.SelectedItems.Count - 1
            ' If any selected row has no user, all three results take their negative values and
            ' counting stops.
            If SelectedObject(intLoopIndex) Is Nothing Then
                objDataExist = CParameterInfo.DataExistStatus.NoEntryData
                bolAllEdited = False
                bolDeleted = False
                Exit Sub
            Else
                objUserInfo = SelectedObject(intLoopIndex)

                If objUserInfo.IsEntry Then
                    intNumEntried += 1
                End If
                If objUserInfo.IsExist Then
                    intNumExist += 1
                End If
                If objUserInfo.IsDeleted Then
                    intNumDeleted += 1
                End If
            End If
        Next
        If intNumExist = 0 Then
            objDataExist = CParameterInfo.DataExistStatus.NoEntryData
        Else
            objDataExist = CParameterInfo.DataExistStatus.ExistEntryData

        End If
        If intNumEntried = lstUser.SelectedItems.Count Then
            bolAllEdited = True
        Else
            bolAllEdited = False
        End If
        If intNumDeleted > 0 Then
            bolDeleted = True
        Else
            bolDeleted = False
        End If

    End Sub

    ''' <summary>
    ''' Each of these helpers sets one command everywhere it appears, so the toolbar, the context
    ''' menu and the main menu cannot disagree.
    ''' </summary>
    Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
        btnEdit_AcsD.Enabled = blnEnabled
        ctmEdit.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
    End Sub

    Private Sub SetEnabledDeleteButton(ByVal blnEnabled As Boolean)
        btnDelete_Acs.Enabled = blnEnabled
        ctmRemove.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = blnEnabled
    End Sub

    Private Sub SetEnabledAddButton(ByVal blnEnabled As Boolean)
        btnAdd_AcsD.Enabled = blnEnabled
        ctmAppend.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuEditAdd.Enabled = blnEnabled

    End Sub

    Private Sub SetEnabledSetDispItemButton(ByVal blnEnabled As Boolean)
        btnListColumnSetting_AcsD.Enabled = blnEnabled
        ctmListColumnSetting.Enabled = blnEnabled
        m_ParameterInfo.FDeviceView.mnuListColumnSetting.Enabled = blnEnabled
    End Sub

    Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
        ctmCopy.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
    End Sub

    Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)
        ctmPaste.Enabled = bEnabled
        m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
    End Sub

    Private Sub lstUser_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Call SetButtonsEnabled()
    End Sub

    Private Sub lstUser_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Call SetButtonsEnabled()
    End Sub

    ''' <summary>
    ''' PerformClick raises Click only when the button can be selected, so a double click does
    ''' nothing while editing is disabled.
    ''' </summary>
    Private Sub lstUser_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        btnEdit_AcsD.PerformClick()
    End Sub

    ''' <summary>
    ''' Clears counters for the selected users, or for all users when nothing is selected. The
    ''' shared settings object receives the target and the number of users with each limit switched
    ''' on, and the counter clear dialog works on that object. On OK each targeted user is updated
    ''' and its row redrawn.
    ''' </summary>
    Public Sub ClearCounterProcess()

        ' 対称データが0件の場合
        If m_DeviceInfo.DeviceDataVLAN.Authentication.UserCollection.Count = 0 Then
            myMessageBox.ShowErrorMsg("Error_NoData", "")
            Exit Sub
        End If

        Dim intListIndex As Integer
        With myResultCounterLimitSetting
            .SelectedItemCount = lstUser.SelectedItems.Count
            ' 設定値パラメータのターゲットを設定
            If .SelectedItemCount > 0 Then
                ' 選択行がある場合
                .Target = CResultCounterLimitSetting.TargetType.SelectedItem
            Else
                .Target = CResultCounterLimitSetting.TargetType.AllItem
            End If

            ' The counts are passed as ByRef arguments that are properties; Visual Basic writes
            ' ByRef property arguments back after the call, so the counts land directly in the
            ' settings object.
            GetCountType(.Target, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)
        End With

        ' カウンタークリアダイアログの起動
        Dim objDialog = New User.FCounterClear(m_ParameterInfo, m_DeviceInfo, myResultCounterLimitSetting)
        ' Target is read from the settings object after the dialog closes, so whatever the dialog
        ' leaves there decides which rows are updated.
        If objDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' OKボタンで閉じられた場合

            Select Case myResultCounterLimitSetting.Target

                Case CResultCounterLimitSetting.TargetType.SelectedItem
                    ' 選択行の場合

                    For intListIndex = 0 To lstUser.SelectedItems.Count - 1
                        ' SelectedObject and SelectedItems use the same selection position, so
                        ' each user is paired with its own row.
                        myResultCounterLimitSetting.UpdateCounterClearSettingUser(SelectedObject(intListIndex))
                        DispListViewItem(lstUser.SelectedItems(intListIndex))
                    Next

                Case CResultCounterLimitSetting.TargetType.AllItem
                    ' 全行の場合
                    For intListIndex = 0 To lstUser.Items.Count - 1
                        ' Here the row index is used as the collection index, which holds because
                        ' rows follow collection order.
                        myResultCounterLimitSetting.UpdateCounterClearSettingUser(GetObject(intListIndex))
                        DispListViewItem(lstUser.Items(intListIndex))
                    Next

            End Select

        End If

        ' The remaining steps run even when the dialog is cancelled.
        SetButtonsEnabled()

        objDialog.Dispose()
        objDialog = Nothing

        lstUser.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

    End Sub

    ''' <summary>
    ''' Same flow as ClearCounterProcess, but with the counter limit dialog; applying the limits
    ''' also takes the UserAndTrack setting of the VLAN authentication settings.
    ''' </summary>
    Public Sub CounterLimitSettingProcess()

        ' 対称データが0件の場合
        If m_DeviceInfo.DeviceDataVLAN.Authentication.UserCollection.Count = 0 Then
            myMessageBox.ShowErrorMsg("Error_NoData", "")
            Exit Sub
        End If

        Dim intListIndex As Integer

        With myResultCounterLimitSetting
            .SelectedItemCount = lstUser.SelectedItems.Count
            ' 設定値パラメータのターゲットを設定

            If .SelectedItemCount > 0 Then
                ' 選択行がある場合
                .Target = CResultCounterLimitSetting.TargetType.SelectedItem
            Else
                .Target = CResultCounterLimitSetting.TargetType.AllItem
            End If

            GetCountType(.Target, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)
        End With

        Dim objDialog = New User.FCounterLimit(m_ParameterInfo, m_DeviceInfo, myResultCounterLimitSetting)
        If objDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' OKボタンで閉じられた場合

            Select Case myResultCounterLimitSetting.Target
                Case CResultCounterLimitSetting.TargetType.SelectedItem
                    ' 選択行の場合
                    For intListIndex = 0 To lstUser.SelectedItems.Count - 1
                        myResultCounterLimitSetting.UpdateLimitSettingUser(SelectedObject(intListIndex), m_DeviceInfo.DeviceDataVLAN.Authentication.AuthSetting.UserAndTrack)
                        DispListViewItem(lstUser.SelectedItems(intListIndex))

                    Next

                Case CResultCounterLimitSetting.TargetType.AllItem
                    For intListIndex = 0 To lstUser.Items.Count - 1
                        myResultCounterLimitSetting.UpdateLimitSettingUser(GetObject(intListIndex), m_DeviceInfo.DeviceDataVLAN.Authentication.AuthSetting.UserAndTrack)
                        DispListViewItem(lstUser.Items(intListIndex))

                    Next
            End Select

        End If
        SetButtonsEnabled()

        objDialog.Dispose()
        objDialog = Nothing

        lstUser.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

    End Sub

    ''' <summary>
    ''' Resets the three limit counts and fills them from the targeted users: the selected rows
    ''' through the selection, or every row through its index. Example: 4 selected users, two with a
    ''' total limit and one with a color limit, give 2, 1 and 0 with a data count of 4. The data
    ''' count is assigned only for the two known targets.
    ''' </summary>
    Private Sub GetCountType(ByVal objTargetType As CResultCounterLimitSetting.TargetType, _
         ByRef intTotalLimitOnCount As Integer, _
             ByRef intColorLimitOnCount As Integer, _
             ByRef intBwLimitOnCount As Integer, _
             ByRef intDataCount As Integer)

        Dim intLoopIndex As Integer
        Dim objAuthSetting As CAuthUserSetting

        intTotalLimitOnCount = 0
        intColorLimitOnCount = 0
        intBwLimitOnCount = 0

        Select Case objTargetType
            Case CResultCounterLimitSetting.TargetType.SelectedItem
                intDataCount = lstUser.SelectedItems.Count
                For intLoopIndex = 0 To lstUser.SelectedItems.Count - 1
                    objAuthSetting = SelectedObject(intLoopIndex).AuthUserSetting
                    If objAuthSetting.TotalPrint.IsLimitOn Then
                        intTotalLimitOnCount += 1
                    End If
                    If objAuthSetting.ColorPrint.IsLimitOn Then
                        intColorLimitOnCount += 1
                    End If
                    If objAuthSetting.BwPrint.IsLimitOn Then
                        intBwLimitOnCount += 1
                    End If
                Next
            Case CResultCounterLimitSetting.TargetType.AllItem
                intDataCount = lstUser.Items.Count
                For intLoopIndex = 0 To lstUser.Items.Count - 1
                    objAuthSetting = GetObject(intLoopIndex).AuthUserSetting
                    If objAuthSetting.TotalPrint.IsLimitOn Then
                        intTotalLimitOnCount += 1
                    End If
                    If objAuthSetting.ColorPrint.IsLimitOn Then
                        intColorLimitOnCount += 1
                    End If
                    If objAuthSetting.BwPrint.IsLimitOn Then
                        intBwLimitOnCount += 1
                    End If
                Next
        End Select

    End Sub

    ''' <summary>
    ''' Context menu items reuse the toolbar handlers through PerformClick, so both paths share one
    ''' implementation and the toolbar's enabled state.
    ''' </summary>
    Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
        btnEdit_AcsD.PerformClick()
    End Sub

    Private Sub ctmRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmRemove.Click
        btnDelete_Acs.PerformClick()
    End Sub

    Private Sub ctmListColumnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmListColumnSetting.Click
        btnListColumnSetting_AcsD.PerformClick()
    End Sub

    Private Sub ctmAppend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmAppend.Click
        btnAdd_AcsD.PerformClick()
    End Sub

    ''' <summary>
    ''' Pastes users from the clipboard. Each user fills the next empty row at or after the paste
    ''' position, keeping that row's AuthNo and flagging it Edited. When no empty row is left, it is
    ''' appended with a new AuthNo and flagged Add, as long as the entry count is below the maximum.
    ''' Pasted users are validated one by one, the list is rebuilt, and the previous selection is
    ''' restored.
    ''' </summary>
    Public Sub PasteProcess()

        Dim objClipBoardInfo As CUserInfoCollection

        'クリップボードから貼付け可能データを取得する
        objClipBoardInfo = CUser.GetPasteEnableDataVLAN(m_ParameterInfo.FDeviceView.ClipBoardDeviceManagementInfo, m_ParameterInfo.FDeviceView.ClipBoardPasteUser, m_DeviceInfo, m_DeviceManagementInfo)

        '元のデータと異なる形式のデータが入っていた場合、置換するか選択させる
        If objClipBoardInfo.Count <> m_ParameterInfo.FDeviceView.ClipBoardCountUser Then
            ' The usable data can be fewer users than were copied; the user then chooses whether
            ' to paste only the usable part.
            If myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        '貼付け可能データが存在しない場合、終了
        If objClipBoardInfo.Count = 0 Then
            ' Nothing usable remains, even if the user agreed to continue.
            Exit Sub
        End If

        Dim intOriginalCount As Integer                          ' オリジナルのデータ数
        Dim intListCount As Integer                             ' リストビューの行数
        Dim intEmptyCount As Integer
        Dim intClipListIndex As Integer
        Dim intAddCount As Integer = 0
        Dim intListViewIndex As Integer                             ' リストビューの行インデックス
        Dim intObjectPasteIndex As Integer                          '貼り付け開始場所
        Dim strMessage As String = ""
        ' The array's upper bound equals the selection count, so slot 0 stays unused and the
        ' selected row indexes go into slots 1 onward. With no selection it has a single slot and
        ' nothing is restored later.
        Dim arrListIndex(lstUser.SelectedItems.Count) As Integer    '選択リスト位置保存用

        Dim intInsertIndex As Integer

        Dim strOriginalAuthNo As String
        Dim eOriginalEditFlag As EEditFlag

        '選択行の取得
        If lstUser.SelectedItems.Count = 0 Then
            ' Pasting starts at the first selected row, or past the last row when nothing is
            ' selected; in that case every clipboard user is appended.
            intObjectPasteIndex = lstUser.Items.Count
        Else
            intObjectPasteIndex = lstUser.SelectedIndices(0)
        End If

        If lstUser.SelectedItems.Count > 0 Then
            For intListViewIndex = 0 To lstUser.SelectedItems.Count - 1
                arrListIndex(intListViewIndex + 1) = lstUser.SelectedIndices(intListViewIndex)
            Next
        End If

        ' CUser.DataCount fills its outputs in the same order as in GetDataCount (maximum,
        ' entries, empty, auth), so intOriginalCount holds the maximum and intListCount the entry
        ' count.
        With m_DeviceInfo.DeviceDataVLAN.Authentication
            '現在のデータ数のカウント
            CUser.DataCount(m_DeviceInfo.DeviceDataVLAN.Authentication, intOriginalCount, intListCount, intEmptyCount, intAddCount)
            ' データのコピー
            For intClipListIndex = 0 To objClipBoardInfo.Count - 1

                '貼り付け行から最大データ数の間で入りきる空いた行を探す
                intInsertIndex = SearchPasteItemByList(intObjectPasteIndex)

                ' SearchPasteItemByList scans lstUser rows, which still show the state from before
                ' this paste. Appended users get no row until DispListView runs, so later searches
                ' look only at the earlier rows.
                With .UserCollection

                    If intInsertIndex < 0 Then
                        '既存のデータをずらして挿入する、追加する
                        '既存のデータが上限値を超えていたら追加しない
                        If intListCount >= intOriginalCount Then
                            ' Appending stops for good once entries reach the maximum: with a
                            ' maximum of 100 and 100 entries, the loop ends and the remaining
                            ' clipboard users are dropped.
                            Exit For
                        End If
                        ' データを追加
                        .Add(objClipBoardInfo.Item(intClipListIndex).Copy())
                        ' カウントアップ
                        intListCount += 1

                        ' インデックスのセット
                        intListViewIndex = .Count - 1

                        '追加された行に設定する認証番号と編集フラグ
                        strOriginalAuthNo = m_DeviceInfo.DeviceDataVLAN.Authentication.UserCollection.Count.ToString()
                        ' The new AuthNo is the collection count after appending, as text: a
                        ' collection growing from 7 to 8 users gives "8".
                        eOriginalEditFlag = EEditFlag.Add
                    Else
                        '間にある空き行にデータを入れる
                        intListViewIndex = intInsertIndex

                        '空き行にコピーする場合の認証番号と編集フラグ
                        strOriginalAuthNo = .Item(intListViewIndex).AuthUserSetting.AuthNo
                        ' Filling an empty row keeps that row's AuthNo. The row index also serves
                        ' as the collection index, because rows follow collection order.
                        eOriginalEditFlag = EEditFlag.Edited
                        '空き行にデータをコピー
                        .Item(intListViewIndex) = objClipBoardInfo.Item(intClipListIndex).Copy()
                    End If

                    '貼り付けられた行のデータに値を設定
                    With .Item(intListViewIndex)
                        ' The AuthNo and flag chosen above override whatever came with the
                        ' clipboard user, and the counter clear request is reset.
                        .AuthUserSetting.AuthNo = strOriginalAuthNo
                        .EditFlag = eOriginalEditFlag
                        .IsExecuteCounterClear = False
                    End With

                    ' チェック
                    If Not CUser.Validator(.Item(intListViewIndex), m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, m_DeviceInfo.DeviceDataVLAN.Authentication.AuthSetting, intListViewIndex, m_DeviceInfo.DeviceDataVLAN.Authentication.UserCollection, m_DeviceInfo.DeviceDataVLAN.Authentication.TrackCollection, False, strMessage, m_DeviceInfo.DeviceDataVLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting) Then
                        ' A failed check only marks the user Err_Input, and the user is still
                        ' pasted. After filling an empty row, the next search starts on the row
                        ' after it; after an append, the start does not move.
                        .Item(intListViewIndex).EditFlag = EEditFlag.Err_Input
                    End If

                    '次に空き行がある場所を指定
                    If intInsertIndex >= 0 Then intObjectPasteIndex = intInsertIndex + 1
                End With

            Next

        End With

        ' DispListView selects the first row, so the selection is cleared and the rows selected
        ' before the paste are selected again by their old indexes.
        DispListView()

        lstUser.SelectedItems.Clear()

        If UBound(arrListIndex) > 0 Then
            For intViewIndex = 1 To UBound(arrListIndex)
                lstUser.Items(arrListIndex(intViewIndex)).Selected = True

            Next

        End If
        '有効データ数の取得
        GetDataCount()
        ' ボタンの制御
        SetButtonsEnabled()

        lstUser.Focus()
        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

    End Sub

    ''' <summary>
    ''' Returns the first row at or after intFirstListIndex whose user does not exist (IsExist is
    ''' False). It returns -1 when the start is past the last row or no such row follows.
    ''' </summary>
    Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
        Dim intPasteListIndex As Integer = -1
        ' 初期化処理
        If intFirstListIndex <= lstUser.Items.Count - 1 Then
            ' 数がある場合
            For intLoopIndex = intFirstListIndex To lstUser.Items.Count - 1
                If Not GetObject(GetObjectIndex(lstUser.Items(intLoopIndex))).IsExist() Then
                    intPasteListIndex = intLoopIndex
                    Exit For
                End If
            Next
        End If

        Return intPasteListIndex
    End Function


    ''' <summary>
    ''' Copies the selected entries to the shared clipboard and skips rows that are not entries.
    ''' Each copy loses its track ID and name before it is added. After each addition,
    ''' updateForReffer runs on the whole clipboard collection with the device's refer licence
    ''' settings.
    ''' </summary>
    Public Sub CopyProcess()

        Dim intLoopIndex As Integer
        Dim objUserInfo As CUserInfo
        Dim objClipBoadInfo As New CUserInfoCollection

        For intLoopIndex = 0 To lstUser.SelectedItems.Count - 1
            objUserInfo = SelectedObject(intLoopIndex).Copy()
            If objUserInfo.IsEntry() Then
                objUserInfo.AuthUserSetting.TrackID = ""
                objUserInfo.AuthUserSetting.TrackName = ""
                objClipBoadInfo.Add(objUserInfo)
                CUser.updateForReffer(objClipBoadInfo, m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting)
            End If
        Next
        'クリップボードへのベツコピー
        m_ParameterInfo.FDeviceView.ClipBoardCopyUser(objClipBoadInfo)

        ' Buttons are re-evaluated so the paste command reflects the new clipboard content.
        SetButtonsEnabled()

    End Sub

    Private Sub ctmCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmCopy.Click
        CopyProcess()
    End Sub

    Private Sub ctmPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmPaste.Click
        PasteProcess()
    End Sub

    ''' <summary>
    ''' Returns True unless IsAuthTypeServerVLAN returns True. The argument is inverted on the way:
    ''' the default True calls it with False, as SetButtonsEnabled does, and False calls it with
    ''' True, as the user name column does.
    ''' </summary>
    Private Function IsAuthTypeDevice(Optional ByVal blnIncludeDeviceAndServer As Boolean = True) As Boolean

        If blnIncludeDeviceAndServer Then
            Return Not m_ParameterInfo.IsAuthTypeServerVLAN(m_DeviceInfo, False)
        Else
            Return Not m_ParameterInfo.IsAuthTypeServerVLAN(m_DeviceInfo, True)
        End If

    End Function

#Region "ICカード情報一括読込"

    Private Sub btnICCard_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnICCard.Click
        CardIdSerialRead()
    End Sub

    ''' <summary>
    ''' Reads card IDs for all listed users in one dialog, only when card authentication is enabled
    ''' in the DeviceDataB02VLAN settings. Four parallel string lists are built in row order, with
    ''' each user's AuthNo, name, current card data and an empty card type. After OK, each row's
    ''' card ID and type are read back from the same list objects and applied to users whose card ID
    ''' changed.
    ''' </summary>
    Public Sub CardIdSerialRead()
        If m_DeviceInfo.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCardAuth Then
            Dim objFICCardSerial As New bt.Library.UserAuth.GUI.FICCardSerialRead
            Dim hashKey As New StringCollection
            Dim hashName As New StringCollection
            Dim arrCardId As New StringCollection
            Dim arrCardType As New StringCollection
            Dim objAuthUserInfo As CUserInfo
            Dim objOriginalinfo As CUserInfo

            Dim strCardId As String
            Dim strCardType As String

            objFICCardSerial.SetHelpProvider(m_ParameterInfo.HelpFolderPath)
            ' Nothing is shown unless the reader dialog reports IsInstalled; the dialog is
            ' disposed either way.
            If objFICCardSerial.IsInstalled Then
                ' Each list gets exactly one entry per row, so a row's Index addresses its entry
                ' in all four lists.
                For Each objListItem As ListViewItem In lstUser.Items
                    objAuthUserInfo = GetObject(GetObjectIndex(objListItem))
                    hashKey.Add(objAuthUserInfo.AuthUserSetting.AuthNo)
                    hashName.Add(objAuthUserInfo.AuthUserSetting.UserName)
                    arrCardId.Add(objAuthUserInfo.UserAuthData.AuthData)
                    arrCardType.Add("")
                Next

                objFICCardSerial.AuthNoList = hashKey
                objFICCardSerial.UserNameList = hashName
                objFICCardSerial.CardTypeList = arrCardType
                objFICCardSerial.CardIDList = arrCardId
                ' The private card driver data is taken from the card authentication attributes in
                ' the DeviceDataB02VLAN settings.
                objFICCardSerial.PrivateCardSetting = m_DeviceInfo.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate.LoadableDriverData

                If objFICCardSerial.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    For Each objListItem As ListViewItem In lstUser.Items
                        objAuthUserInfo = GetObject(GetObjectIndex(objListItem))
                        objOriginalinfo = GetOriginalInfo(GetObjectIndex(objListItem))
                        ' After the dialog, card data is taken by row, as the lists were built.
                        strCardId = arrCardId.Item(objListItem.Index)
                        strCardType = arrCardType.Item(objListItem.Index)
                        ' A user is changed if it has no original or the read card ID differs
                        ' from the original one. A user with an original is marked Edited only
                        ' if it then differs from that original.
                        If objOriginalinfo Is Nothing OrElse Not strCardId.Equals(objOriginalinfo.UserAuthData.AuthData) Then
                            ' The user gets the read card ID, the card type and the device
                            ' authentication method from the DeviceDataB02VLAN settings.
                            objAuthUserInfo.UserAuthData.AuthData = strCardId
                            objAuthUserInfo.UserAuthData.CardType = strCardType
                            objAuthUserInfo.UserAuthData.DeviceAuthMethod = m_DeviceInfo.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
                            ' A user that still equals its original keeps whatever flag it had;
                            ' nothing here sets None.
                            If objOriginalinfo IsNot Nothing AndAlso Not objOriginalinfo.Equals(objAuthUserInfo) Then
                                objAuthUserInfo.EditFlag = EEditFlag.Edited
                            End If
                            ' The user is written back through the default property at the same
                            ' index.
                            GetObject(GetObjectIndex(objListItem)) = objAuthUserInfo
                        End If
                    Next
                    ' Rows are redrawn in place, and the buttons and tree are updated only after a
                    ' confirmed read.
                    UpDateListView()
                    SetButtonsEnabled()
                    m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
                End If
            End If
            objFICCardSerial.Dispose()
        End If
    End Sub

#End Region


End Class
End Namespace
