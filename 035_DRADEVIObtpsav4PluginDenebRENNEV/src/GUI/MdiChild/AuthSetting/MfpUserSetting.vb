' Shows a device's authentication users in a list view and lets the operator add, edit, delete,
' copy, paste, clear counters, set counter limits and read card IDs for them. Every change is made
' on the live collection m_DeviceInfo.DeviceData.Authentication.UserCollection. Each user's
' EditFlag is set by comparing it with the user at the same index in the DeviceDataB02 baseline
' collection. Each list row carries its collection index in Tag, and the methods map rows back to
' users through that tag. After a change, the handlers recount entries with GetDataCount, rebuild
' the list (DispListView) or refresh the existing rows (UpDateListView), recompute button states
' and refresh the parent tree. The recount has to come before the button update, because add and
' paste enabling read the stored empty-slot count.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Authentication
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Authentication
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Setting.Authentication.Parameter

Namespace GUI.MdiChild.AuthSetting

    Partial Public Class MfpUserSetting
        Inherits AbstractMfpView

#Region "デザイナープロパティ"

        ''' <summary>
        ''' Built in myInit with the parameter info's title. Every error and yes/no prompt in this
        ''' view goes through it, so it must exist before any handler can run.
        ''' </summary>
        Private myMessageBox As Library.CMessageBox

        ''' <summary>
        ''' Unit suffix for the entry counter label. It is captured from the label's designer text
        ''' in myInit, before DispEntryCount first overwrites that text; capturing it any later
        ''' would pick up a count string instead.
        ''' </summary>
        Private myItemUnit As String
        ''' <summary>
        ''' Separator placed between the used count and the maximum count in the counter label.
        ''' </summary>
        Private mySpltUnit As String
        ''' <summary>
        ''' Number of empty user slots from the last Utility.CUser.DataCount call made by
        ''' GetDataCount. IsDataFull reads only this field, so add and paste enabling reflect the
        ''' collection only as of the last GetDataCount.
        ''' </summary>
        Private myEmptyCount As Integer
        ''' <summary>
        ''' Used-entry count from the same DataCount call. It is shown in the counter label and
        ''' returned by GetDataCount.
        ''' </summary>
        Private myEntryCount As Integer

        ''' <summary>
        ''' One settings object shared by the counter clear and counter limit dialogs. Each run
        ''' overwrites its target and count fields before its dialog opens. Its monochrome flag is
        ''' set once, during initialisation.
        ''' </summary>
        Private myResultCounterLimitSetting As CResultCounterLimitSetting

#End Region 'デザイナープロパティ

        ''' <summary>
        ''' The base constructor receives the management, device and parameter objects that every
        ''' member here uses. myInit has to run after InitializeComponent, because it reads and
        ''' changes designer controls such as lblUserItemCount, lstUser and btnICCard.
        ''' </summary>
        Sub New(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                ByVal _DeviceInfo As v4.DataObjectV71.CDevice, _
                ByVal _ParameterInfo As CParameterInfo)
            MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

            ' この呼び出しは、Windows フォーム デザイナで必要です。
            InitializeComponent()

            ' InitializeComponent() 呼び出しの後で初期化を追加します。
            myInit()
        End Sub

#Region "初期化"

        ''' <summary>
        ''' 各種初期化処理
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub myInit()

            myMessageBox = New Library.CMessageBox(m_ParameterInfo.MessageBoxTitle)

            myResultCounterLimitSetting = New CResultCounterLimitSetting
            ' The mono flag is copied once here; both counter dialogs read it from this shared
            ' object.
            myResultCounterLimitSetting.IsMonochrom = Me.m_DeviceInfo.IsMonoMachine

            'コントロールスタイル設定
            Library.CFormUtility.SetControlStyle(Me, Me.ToolTip1)

            'コンテキストメニュー
            Library.CFormUtility.SetResourceContext(Me, Me.EditContextMenuUser)

            'List初期化
            InitListView()

            'カウンター関連
            myItemUnit = Space(1) & lblUserItemCount.Text
            ' Together with myItemUnit, 12 used entries out of 100 are shown as "12 / 100"
            ' followed by the label's original designer text, in DispEntryCount.
            mySpltUnit = Space(1) & "/" & Space(1)

            ' These three list handlers are attached in code rather than with Handles. Mouse-up
            ' and key-up only recompute button states, which follow the selection. Double-click
            ' forwards to the edit button.
            AddHandler lstUser.MouseUp, AddressOf lstUser_MouseUp
            AddHandler lstUser.KeyUp, AddressOf lstUser_KeyUp
            AddHandler lstUser.DoubleClick, AddressOf lstUser_DoubleClick

            btnICCard.Text = "ICカード情報連続読込み"

        End Sub

#End Region '初期化

#Region "List系関数"

        ''' <summary>
        ''' リスト初期化
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub InitListView()
            'Listスタイル設定
            Library.CFormUtility.SetListViewStyle(lstUser, EditContextMenuUser, ctlIconList.Items, True)

            'Listカラム設定
            Utility.CUser.ResetListColumns(m_ParameterInfo.UserListColumn, lstUser)
        End Sub

        ''' <summary>
        ''' ユーザーデータをリストビューに表示
        ''' </summary>
        ''' <remarks></remarks>
        Private Function IsView(ByVal objUserInfo As CUserInfo) As Boolean
            ' Every user passes this filter, so list rows are built in the same order as the
            ' collection and each row's tag equals its collection index. Row-index loops such as
            ' the all-items branches of the counter processes rely on that.
            Return True
        End Function

        ''' <summary>
        ''' ユーザーデータの指定項目の表示文字列を取得
        ''' </summary>
        ''' <remarks></remarks>
        Private Function GetItemData(ByVal objUserInfo As CUserInfo, _
                                       ByVal intItemNo As Integer) As String

            With objUserInfo

                ' Maps a column item number to its display text. Number 0 is the status column,
                ' which always comes first; the other numbers come from UserListColumn(i).ItemNo.
                ' An unmapped number gives an empty string, so such a column shows blank.
                Select Case intItemNo

                    Case 0  'ステータス
                        Return m_ParameterInfo.GetStatusMessage(.EditFlag)
                    Case 1  'ユーザー名
                        ' With device-only authentication only the name is shown. Otherwise a
                        ' non-empty server name is appended, so user "user1" on "server1" appears
                        ' as "user1 - server1". An empty server name falls through to the plain
                        ' name.
                        If IsAuthTypeDevice(False) Then
                            Return .AuthUserSetting.UserName
                        ElseIf (Not (.AuthUserSetting.ServerName = "")) Then
                            Return .AuthUserSetting.UserName & " - " & .AuthUserSetting.ServerName
                        End If
                        Return .AuthUserSetting.UserName
                    Case 2  'メールアドレス
                        Return .AuthUserSetting.Address
                    Case 3  'プリント機能
                        ' The print column combines three device capabilities: installed HDD, fax
                        ' support and the device-type check. They are read fresh for every row.
                        Dim IsEnableHDD As Boolean = m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled
                        Dim IsSupportFAX As Boolean = m_DeviceInfo.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax
                        Dim IsSparrow2AIODevice As Boolean = m_DeviceInfo.IsSparrow_2_AIO_Device()
                        Return m_ParameterInfo.GetUserPrintEnabled(.AuthUserSetting, _
                                                                   IsEnableHDD, IsSupportFAX, IsSparrow2AIODevice)
                    Case 4  'コピー機能
                        Return m_ParameterInfo.GetFunctionEnabled3way(.AuthUserSetting.FunctionLimit.EnableCopy2)
                    Case 5  'スキャン機能
                        Return m_ParameterInfo.GetFunctionEnabled3way(.AuthUserSetting.FunctionLimit.EnableScan2)
                    Case 6  'FAX送信機能
                        Return m_ParameterInfo.GetFunctionEnabled3way(.AuthUserSetting.FunctionLimit.EnableFaxSend2)
                    Case 7  'ボックス機能
                        Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableBox)
                    Case 8  'プリント（印刷）機能
                        Return m_ParameterInfo.GetFunctionEnabled3way(.AuthUserSetting.FunctionLimit.EnablePrint2)
                    Case 9  'プリント機能-Send機能
                        Return m_ParameterInfo.GetFunctionEnabled3way(.AuthUserSetting.FunctionLimit.EnablePrintSend2)
                    Case 10 'トータルカウンタ
                        ' The three counter columns pass the limit-on flag, the limit and the
                        ' current counter to GetCounterLimit. The total counter is selected by the
                        ' mono flag; the colour and B/W counters are selected by the UserAndTrack
                        ' setting.
                        Return m_ParameterInfo.GetCounterLimit(.AuthUserSetting.TotalPrint.IsLimitOn, .AuthUserSetting.TotalPrint.Limit, .AuthCounter.TotalCounter(m_DeviceInfo.IsMonoMachine))
                    Case 11 'カラーカウンタ
                        Return m_ParameterInfo.GetCounterLimit(.AuthUserSetting.ColorPrint.IsLimitOn, .AuthUserSetting.ColorPrint.Limit, .AuthCounter.ColorCounter(m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack))
                    Case 12 'モノクロカウンタ
                        Return m_ParameterInfo.GetCounterLimit(.AuthUserSetting.BwPrint.IsLimitOn, .AuthUserSetting.BwPrint.Limit, .AuthCounter.BwCounter(m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack))
                    Case 13 'ユーザボックス数
                        ' The box count comes from the DeviceDataB02 box list, matched on user and
                        ' server name, so it reflects the baseline box list rather than the edited
                        ' one.
                        Return (Utility.CUser.GetUserBoxCount(.AuthUserSetting.UserName, .AuthUserSetting.ServerName, m_DeviceInfo.DeviceDataB02.DeviceBox.UserBoxList, m_ParameterInfo.IsAuthTypeServer(m_DeviceInfo, False))).ToString
                    Case 14 'ユーザボックス総数
                        Return m_ParameterInfo.GetBoxLimit(.AuthUserSetting.BoxNumberLimit.IsLimitOn, .AuthUserSetting.BoxNumberLimit.Limit)
                    Case 15 'スキャンtoUSB（ＰＣ振り分け）
                        Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)
                    Case 16 '宛先手入力制限
                        Return m_ParameterInfo.GetAddressManualInputFunctionEnabled(.AuthUserSetting.FunctionLimit.EnableAddressManualInput)
                    Case 17 '本体認証
                        Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableAuthDevice)
                    Case 18 'モバイルプリント
                        Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableMobilePrint)
                    Case 19 'ブラウザ表示
                        Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableWebBrowser)
                    Case 20 'ファイルアップロード
                        Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableFileUpload)
                    Case 21 'ファイルダウンロード
                        Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableFileDownload)
                    Case 22 'USB読込
                        Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableUsbRead)
                    Case 23 'アカウント停止
                        ' Branches on the literal string "On" in the account-stop setting.
                        If .AuthUserSetting.AccountStop = "On" Then
                            Return m_ParameterInfo(.AuthUserSetting.AccountStop)
                        Else
                            Return m_ParameterInfo.AccountNonStop(.AuthUserSetting.AccountStop)
                        End If
                    Case Else
                        ' Any item number not listed above yields an empty cell rather than an
                        ' error.
                        Return ""
                End Select

            End With
        End Function

        ''' <summary>
        ''' リストビュー全データをウィンドウのリストビューに表示
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub DispListView()
            Dim intLoopCount As Integer

            Dim intListIndex As Integer = 0

            ' The wait cursor covers the full rebuild and is reset at the end. A full rebuild is
            ' needed after add, paste and column changes, which alter the row count or column
            ' layout.
            Me.Cursor = Cursors.WaitCursor

            With lstUser
                ' BeginUpdate suppresses repainting while all rows are rebuilt, until the matching
                ' EndUpdate below.
                .BeginUpdate()
                .SelectedIndices.Clear()
                .Items.Clear()
                ' Removing the sorter keeps rows in collection order, which the tag mapping and
                ' the row-index loops elsewhere depend on.
                .ListViewItemSorter = Nothing

                For Each objUserInfo As CUserInfo In m_DeviceInfo.DeviceData.Authentication.UserCollection
                    If IsView(objUserInfo) Then
                        ' The first column's text is the status (item 0), and the row icon comes
                        ' from UCtlIconListAuth for this user.
                        With .Items.Add(GetItemData(objUserInfo, 0), Setting.Authentication.UserControl.UCtlIconListAuth.GetImageIndex(objUserInfo))
                            ' The loop starts at 1 because index 0 is the status column. Hidden
                            ' columns are skipped, so subitem positions match the visible columns;
                            ' DispListViewItem must walk the columns the same way.
                            For intLoopCount = 1 To m_ParameterInfo.UserListColumn.Count - 1
                                If Not m_ParameterInfo.UserListColumn.Item(intLoopCount).ColumnVisible Then Continue For
                                .SubItems.Add(GetItemData(objUserInfo, m_ParameterInfo.UserListColumn(intLoopCount).ItemNo))
                            Next
                            ' The tag counts only the users that were added as rows. Because every
                            ' user is shown, this equals the user's position in UserCollection.
                            .Tag = intListIndex
                        End With
                        intListIndex = intListIndex + 1
                    End If
                Next

                .EndUpdate()
                ' The selection was cleared above, so whenever the list has rows its first row
                ' ends up selected, and the button states below are computed for that row.
                If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then .Items(0).Selected = True
            End With

            ' Button states are set before the recount here, so they use myEmptyCount from the
            ' previous count. Callers that change the collection call GetDataCount first, as Load
            ' and the add handler do.
            SetButtonsEnabled()
            GetDataCount()

            Me.Cursor = Cursors.Default

        End Sub

        ''' <summary>
        ''' リストビュー全データをウィンドウのリストビューに表示
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub UpDateListView()
            ' Rewrites each existing row in place without changing the row count. It assumes a row
            ' already exists for every user and that the columns have not changed since the last
            ' rebuild.
            For Each obj As ListViewItem In lstUser.Items
                DispListViewItem(obj)
            Next
        End Sub

        ''' <summary>
        ''' リストビュー指定データをウィンドウのリストビューに表示
        ''' </summary>
        ''' <param name="objListViewItem"></param>
        ''' <remarks></remarks>
        Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
            Dim intLoopCount As Integer
            Dim intColumnVisibleIndex As Integer
            Dim objUserInfo As CUserInfo

            ' The row's tag gives the collection index, and the user is read through the default
            ' GetObject property.
            objUserInfo = Me.GetObject(GetObjectIndex(objListViewItem))

            objListViewItem.ImageIndex = Setting.Authentication.UserControl.UCtlIconListAuth.GetImageIndex(objUserInfo)
            With objListViewItem.SubItems
                ' The counter tracks the subitem position. For columns [status, name (hidden),
                ' mail, copy], subitem 0 gets the status, 1 gets the mail and 2 gets the copy
                ' setting, matching how DispListView added them.
                intColumnVisibleIndex = 0
                .Item(intColumnVisibleIndex).Text = GetItemData(objUserInfo, 0)
                For intLoopCount = 1 To m_ParameterInfo.UserListColumn.Count - 1
                    If Not m_ParameterInfo.UserListColumn.Item(intLoopCount).ColumnVisible Then Continue For
                    intColumnVisibleIndex += 1
                    .Item(intColumnVisibleIndex).Text = GetItemData(objUserInfo, m_ParameterInfo.UserListColumn.Item(intLoopCount).ItemNo)
                Next
            End With
        End Sub

#End Region 'List系関数

#Region "フォームイベント"

        Private Sub MfpUserSetting_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        End Sub

        Private Sub MfpUserSetting_Load(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) Handles MyBase.Load
            ' The recount runs first, so the button states computed inside DispListView see the
            ' current empty-slot count when the form first appears.
            GetDataCount()
            DispListView()
        End Sub

#End Region 'フォームイベント

#Region "ボタンイベント"

        ''' <summary>
        ''' 表示項目設定をクリック
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks>Enableの制御は行わない</remarks>
        Private Sub btnListColumnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListColumnSetting_AcsD.Click
            ' Using disposes the column dialog on every exit, including when an exception is
            ' caught below.
            Using m As Common.FListColumnSetting = New Common.FListColumnSetting(m_ParameterInfo.UserListColumn, m_ParameterInfo.HelpFolderPath)
                Try
                    With m
                        If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                            ' On OK the new column collection replaces the stored one. Columns are
                            ' reset and resized, and the rows are rebuilt so the subitems match
                            ' the new visible columns.
                            m_ParameterInfo.UserListColumn = .ListColumnCollection
                            Utility.CUser.ResetListColumns(m_ParameterInfo.UserListColumn, lstUser)
                            CParameterInfo.ChangeListViewSize(m_ParameterInfo.UserListColumn, lstUser)
                            DispListView()
                            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
                        End If
                    End With
                Catch ex As Exception
                    ' Any exception from the dialog or the rebuild is shown as a message, and the
                    ' handler then returns.
                    myMessageBox.ShowErrorMsgJapanese(ex.Message, "")
                End Try
            End Using

        End Sub

        ''' <summary>
        ''' 　追加をクリック
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub btnAdd_AcsD_Click(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) Handles btnAdd_AcsD.Click

            Dim objTemplate As v2.Plugin.InterfaceDefine.Template.CTemplate
            Dim objAdd As CUserInfo
            Dim intAdded As Integer
            Dim blnIsMono As Boolean
            Dim appOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption

            ' objAdd stays Nothing unless a template is converted. Nothing further down means the
            ' user cancelled the template choice, and nothing is added.
            objAdd = Nothing

            objTemplate = m_ParameterInfo.FDeviceView.GetTemplate()
            blnIsMono = m_DeviceInfo.IsMonoMachine
            appOption = CParameterInfo.GetAppOption

            'テンプレートがある場合
            If objTemplate.UserTemplateAutoApply Then
                ' With auto-apply on, the template at DefaultIndex is converted without asking,
                ' using the app options and the mono flag.
                objAdd = v4.DataConvertV71.UnityToUnity.V50toV71.UserAuth.CUser.ConvertItem(objTemplate.UserTemplateListV50.Item(objTemplate.UserTemplateListV50.DefaultIndex).Template, objAdd, appOption, blnIsMono)
            Else
                '無い場合
                Dim listTemplate As New Setting.Authentication.User.Template.FList(m_ParameterInfo, m_DeviceInfo, True)
                ' Cancelling the template list leaves objAdd as Nothing. The list dialog is
                ' disposed on both outcomes.
                If listTemplate.ShowDialog() = DialogResult.OK Then
                    objAdd = v4.DataConvertV71.UnityToUnity.V50toV71.UserAuth.CUser.ConvertItem(listTemplate.SelectedTemplateV50.Template, objAdd, appOption, blnIsMono)
                End If
                listTemplate.Dispose()

            End If

            If Not objAdd Is Nothing Then   'Pattern1,4,5,7,8,11 テンプレート選択せずキャンセル
                ' On a monochrome device the colour and B/W print settings are reset to their
                ' defaults, whatever the template held.
                If blnIsMono Then
                    objAdd.AuthUserSetting.BwPrint.SetDefault()
                    objAdd.AuthUserSetting.ColorPrint.SetDefault()
                End If

                Utility.CUser.InitReferGroupList(objAdd)
                'Patter2,3,6,9,10,12,13,14
                Dim objEdit As New User.FEdit(m_ParameterInfo, m_DeviceInfo, True)
                ' The display flag is off while the dialog edits the new user and is turned on
                ' only for an accepted user; a cancelled user is dropped.
                objAdd.IsDisplayValue = False
                With objEdit
                    ' The new user will take the next free row, which is the current row count.
                    .ListIndex = lstUser.Items.Count
                    .TrackInfoCollection = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Copy
                    ' Two separate copies are made so the dialog edits one and compares it against
                    ' the untouched other.
                    .EditUserInfo = objAdd.Copy()
                    .OriginalUserInfo = objAdd.Copy()
                    ' A user that does not exist yet owns no boxes.
                    .UserBoxCount = 0
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        ' Appended marks a user added in this view; SingleEdit later compares such
                        ' users against defaults instead of the baseline.
                        .EditUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended
                        .EditUserInfo.IsDisplayValue = True

                        ' Add appends the user to the end of the collection, so its index equals
                        ' the previous user count.
                        m_DeviceInfo.DeviceData.Authentication.UserCollection.Add(.EditUserInfo)
                        ' The new user was appended, so it is the last row after the rebuild.
                        intAdded = GetDataCount()
                        DispListView()
                        ' The selection is cleared first so that only the new last row stays
                        ' selected.
                        ClearSelectedRow()
                        lstUser.Items(lstUser.Items.Count - 1).Selected = True
                        SetButtonsEnabled()
                        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
                    End If
                End With
                objEdit.Dispose()

            End If
            ' Focus returns to the list whether or not a user was added.
            lstUser.Focus()

        End Sub

        ''' <summary>
        ''' 一覧の選択されている項目をすべて選択解除する
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub ClearSelectedRow()
            For Each item As ListViewItem In lstUser.SelectedItems
                item.Selected = False
            Next
        End Sub

        ''' <summary>
        ''' 編集をクリック
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, _
                                       ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click

            ' No selection gives an error, one row goes to SingleEdit, and several rows go to
            ' MultiEdit. Double-click and the context menu reach this handler through
            ' PerformClick.
            Select Case lstUser.SelectedItems.Count
                Case 0
                    myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
                Case 1 '単一選択
                    SingleEdit()
                Case Else '複数選択
                    MultiEdit()
            End Select

        End Sub

        ''' <summary>
        ''' 複数件選択時の編集
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub MultiEdit()

            Dim objListEditState As CUserEditState
            Dim objListEditInfo As CUserInfo
            Dim objOriginalInfo As CUserInfo

            ' GetList builds one combined user from the selection and fills the edit state. The
            ' dialog edits that user, and SetList writes the result back to every selected user.
            objListEditState = New CUserEditState
            objListEditInfo = GetList(objListEditState)
            objOriginalInfo = New CUserInfo
            ' The comparison baseline for a multi-edit is a default user rather than any one of
            ' the selected users.
            objOriginalInfo.SetDefault()

            Dim objEdit As New User.FEdit(m_ParameterInfo, m_DeviceInfo, False)
            With objEdit
                .TrackInfoCollection = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Copy
                ' -1 tells the dialog that no single row is being edited.
                .ListIndex = -1
                .EditState = objListEditState
                .EditUserInfo = objListEditInfo
                .OriginalUserInfo = objOriginalInfo

                ' Box counts are not computed for a multi-selection.
                .UserBoxCount = 0
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    SetList(.EditUserInfo, objListEditState)
                    ' Rows are refreshed in place; the row count does not change in a multi-edit.
                    UpDateListView()
                    lstUser.Focus()
                    m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
                End If
            End With
            objEdit.Dispose()

        End Sub

        ''' <summary>
        ''' 入力結果反映処理
        ''' </summary>
        ''' <param name="objEdit"></param>
        ''' <param name="objEditState"></param>
        ''' <remarks></remarks>
        Private Sub SetList(ByVal objEdit As CUserInfo, _
                            ByVal objEditState As CUserEditState)
            Dim intLoopCount As Integer
            Dim objTarget As CUserInfo
            Dim intIndex As Integer
            Dim errMsg As String = ""
            With lstUser
                ' For each selected row, each field of the dialog's result and the same field of
                ' the target user are handed to the matching member of objEditState through Move.
                ' These are the same members that GetList passed to Compare. The flag is then
                ' recomputed per user.
                For intLoopCount = 0 To lstUser.SelectedItems.Count - 1
                    intIndex = SelectedObjectIndex(intLoopCount)
                    objTarget = Me.GetObject(intIndex)
                    ' The pairs always run dialog value first, target field second, in the same
                    ' order as in GetList.
                    objEditState.PasswordText.Move(objEdit.AuthUserSetting.Password, objTarget.AuthUserSetting.Password)
                    objEditState.MailAddressText.Move(objEdit.AuthUserSetting.Address, objTarget.AuthUserSetting.Address)


                    ' PIN REQ0000
                    objEditState.PINCode.Move(objEdit.AuthUserSetting.PINCode, objTarget.AuthUserSetting.PINCode)

                    objEditState.TrackCombo.Move(objEdit.AuthUserSetting.TrackName, objTarget.AuthUserSetting.TrackName)
                    objEditState.ColorEnabledCheck.Move(objEdit.AuthUserSetting.ColorPrint.IsPrint, objTarget.AuthUserSetting.ColorPrint.IsPrint)
                    objEditState.BwEnabledCheck.Move(objEdit.AuthUserSetting.BwPrint.IsPrint, objTarget.AuthUserSetting.BwPrint.IsPrint)

                    objEditState.CopyEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableCopy, objTarget.AuthUserSetting.FunctionLimit.IsEnableCopy)
                    objEditState.ScanEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableScan, objTarget.AuthUserSetting.FunctionLimit.IsEnableScan)
                    objEditState.FaxEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableFaxSend, objTarget.AuthUserSetting.FunctionLimit.IsEnableFaxSend)
                    objEditState.BoxEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableBox, objTarget.AuthUserSetting.FunctionLimit.IsEnableBox)
                    objEditState.PrintEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnablePrint, objTarget.AuthUserSetting.FunctionLimit.IsEnablePrint)
                    objEditState.PrintSendEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnablePrintSend, objTarget.AuthUserSetting.FunctionLimit.IsEnablePrintSend)

                    objEditState.ColorSendEnabledCheck.Move(objEdit.AuthUserSetting.ColorSend.IsSend, objTarget.AuthUserSetting.ColorSend.IsSend)

                    objEditState.ScanToUSBEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableScanToUsb, objTarget.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)

                    objEditState.AddressManualInputEnabled.Move(objEdit.AuthUserSetting.FunctionLimit.EnableAddressManualInput, objTarget.AuthUserSetting.FunctionLimit.EnableAddressManualInput)

                    ' LimitSetting also receives both counter-clear flags, and BoxLimitSetting
                    ' receives both whole settings objects, so each covers several fields at once.
                    objEditState.LimitSetting.Move(objEdit.AuthUserSetting, objTarget.AuthUserSetting, objEdit.IsExecuteCounterClear, objTarget.IsExecuteCounterClear)
                    objEditState.BoxLimitSetting.Move(objEdit.AuthUserSetting, objTarget.AuthUserSetting)
                    'ReferSettingボタン
                    objEditState.ReferSetting.Move(objEdit.AuthUserSetting.ReferLicence, objTarget.AuthUserSetting.ReferLicence)

                    objEditState.AccountStopSetting.Move(objEdit.AuthUserSetting.IsAccountStop, objTarget.AuthUserSetting.IsAccountStop)
                    objEditState.EmpowermentAuthorityAdminSetting.Move(objEdit.AuthUserSetting.EmpowermentAuthority.IsAdmin, objTarget.AuthUserSetting.EmpowermentAuthority.IsAdmin)
                    objEditState.EmpowermentAuthorityBoxAdminSetting.Move(objEdit.AuthUserSetting.EmpowermentAuthority.IsBoxAdmin, objTarget.AuthUserSetting.EmpowermentAuthority.IsBoxAdmin)

                    objEditState.CopyCustomPatternEnable.Move(objEdit.AuthUserSetting.CopyCustomPattern.IsEnable, objTarget.AuthUserSetting.CopyCustomPattern.IsEnable)
                    objEditState.ScanCustomPatternEnable.Move(objEdit.AuthUserSetting.ScanCustomPattern.IsEnable, objTarget.AuthUserSetting.ScanCustomPattern.IsEnable)
                    objEditState.CopyCustomPattern.Move(objEdit.AuthUserSetting.CopyCustomPattern.CustomPattern, objTarget.AuthUserSetting.CopyCustomPattern.CustomPattern)
                    objEditState.ScanCustomPattern.Move(objEdit.AuthUserSetting.ScanCustomPattern.CustomPattern, objTarget.AuthUserSetting.ScanCustomPattern.CustomPattern)

                    objEditState.EnableAuthDevice.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableAuthDevice, objTarget.AuthUserSetting.FunctionLimit.IsEnableAuthDevice)
                    objEditState.EnableMobilePrint.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableMobilePrint, objTarget.AuthUserSetting.FunctionLimit.IsEnableMobilePrint)
                    objEditState.EnableUsbRead.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableUsbRead, objTarget.AuthUserSetting.FunctionLimit.IsEnableUsbRead)
                    objEditState.EnableWebBrowser.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableWebBrowser, objTarget.AuthUserSetting.FunctionLimit.IsEnableWebBrowser)
                    objEditState.EnableFileUpload.Move(objEdit.AuthUserSetting.FunctionLimit.EnableFileUpload, objTarget.AuthUserSetting.FunctionLimit.EnableFileUpload)
                    objEditState.EnableFileDownload.Move(objEdit.AuthUserSetting.FunctionLimit.EnableFileDownload, objTarget.AuthUserSetting.FunctionLimit.EnableFileDownload)

                    objEditState.CopyEnabledCheck2.Move(objEdit.AuthUserSetting.FunctionLimit.EnableCopy2, objTarget.AuthUserSetting.FunctionLimit.EnableCopy2)
                    objEditState.ScanEnabledCheck2.Move(objEdit.AuthUserSetting.FunctionLimit.EnableScan2, objTarget.AuthUserSetting.FunctionLimit.EnableScan2)
                    objEditState.FaxEnabledCheck2.Move(objEdit.AuthUserSetting.FunctionLimit.EnableFaxSend2, objTarget.AuthUserSetting.FunctionLimit.EnableFaxSend2)
                    objEditState.PrintEnabledCheck2.Move(objEdit.AuthUserSetting.FunctionLimit.EnablePrint2, objTarget.AuthUserSetting.FunctionLimit.EnablePrint2)
                    objEditState.PrintSendEnabledCheck2.Move(objEdit.AuthUserSetting.FunctionLimit.EnablePrintSend2, objTarget.AuthUserSetting.FunctionLimit.EnablePrintSend2)

                    objEditState.SynchronizedTrackEnable.Move(objEdit.AuthUserSetting.IsSynchronizedTrack, objTarget.AuthUserSetting.IsSynchronizedTrack)

                    ' GetList blanks the icon when the selected users' icons differ. The icon is
                    ' copied only when non-empty: with icons A and A the dialog starts with A,
                    ' while with A and B it starts blank, and if no new icon is picked each user
                    ' keeps its own.
                    If objEdit.AuthUserSetting.IconID.Length > 0 Then
                        objTarget.AuthUserSetting.IconID = objEdit.AuthUserSetting.IconID
                    End If

                    ' Each target is validated against the whole collection at its own index,
                    ' together with the tracks, security and device auth settings. A failure shows
                    ' only as the Err_Entry flag; errMsg is filled but not displayed here.
                    If Not Utility.CUser.Validator(objTarget, m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, m_DeviceInfo.DeviceData.Authentication.AuthSetting,
                                                   intIndex, m_DeviceInfo.DeviceData.Authentication.UserCollection, m_DeviceInfo.DeviceData.Authentication.TrackCollection, Utility.CUser.IsVisibleTrackSetting(m_DeviceInfo), errMsg, _
                                                   m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting) Then
                        objTarget.EditFlag = CEnumDefine.EEditFlag.Err_Entry
                    Else
                        ' Flag rule: with 10 baseline users, index 10 (the eleventh) is Entry.
                        ' Index 3, if it equals baseline user 3, is NotEdited. Any other valid
                        ' user is EDITED.
                        If (intIndex + 1) > Me.GetOriginalCollection.Count Then
                            objTarget.EditFlag = CEnumDefine.EEditFlag.Entry
                        ElseIf objTarget.Equals(Me.GetOriginalInfo(intIndex)) = True Then
                            objTarget.EditFlag = CEnumDefine.EEditFlag.NotEdited
                        Else
                            objTarget.EditFlag = CEnumDefine.EEditFlag.EDITED
                        End If
                    End If
                Next
            End With

        End Sub

        ''' <summary>
        ''' 複数編集入力項目一括設定
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function GetList(ByVal objEditState As CUserEditState) As CUserInfo
            Dim intIndex As Integer
            Dim objTarget As CUserInfo
            Dim objOrigin As CUserInfo
            Dim strIconID As String
            ' The first selected user provides both the starting icon and the base copy that the
            ' dialog edits.
            strIconID = Me.GetObject(SelectedObjectIndex(0)).AuthUserSetting.IconID

            objOrigin = Me.GetObject(SelectedObjectIndex(0)).Copy
            ' The user name is replaced with "U" on the copy only; the stored users keep their
            ' names.
            objOrigin.AuthUserSetting.UserName = "U"

            ' The loop starts at 1 because index 0 is the base copy. With a single selection it
            ' does not run.
            For intIndex = 1 To lstUser.SelectedItems.Count - 1
                objTarget = Me.GetObject(SelectedObjectIndex(intIndex))

                ' The icon survives only if every selected user has the same icon; one difference
                ' blanks it for good.
                If strIconID <> objTarget.AuthUserSetting.IconID Then
                    strIconID = ""
                End If

                ' Each Compare receives the base user's value and one other user's value for the
                ' same field. A field compared here is written back only if SetList also moves it.
                objEditState.PasswordText.Compare(objOrigin.AuthUserSetting.Password, objTarget.AuthUserSetting.Password)
                objEditState.MailAddressText.Compare(objOrigin.AuthUserSetting.Address, objTarget.AuthUserSetting.Address)
                ' PIN REQ0000
                objEditState.PINCode.Compare(objOrigin.AuthUserSetting.PINCode, objTarget.AuthUserSetting.PINCode)
                objEditState.TrackCombo.Compare(objOrigin.AuthUserSetting.TrackName, objTarget.AuthUserSetting.TrackName)

                objEditState.ColorEnabledCheck.Compare(objOrigin.AuthUserSetting.ColorPrint.IsPrint, objTarget.AuthUserSetting.ColorPrint.IsPrint)
                objEditState.BwEnabledCheck.Compare(objOrigin.AuthUserSetting.BwPrint.IsPrint, objTarget.AuthUserSetting.BwPrint.IsPrint)

                objEditState.CopyEnabledCheck.Compare(objOrigin.AuthUserSetting.FunctionLimit.IsEnableCopy, objTarget.AuthUserSetting.FunctionLimit.IsEnableCopy)
                objEditState.ScanEnabledCheck.Compare(objOrigin.AuthUserSetting.FunctionLimit.IsEnableScan, objTarget.AuthUserSetting.FunctionLimit.IsEnableScan)
                objEditState.FaxEnabledCheck.Compare(objOrigin.AuthUserSetting.FunctionLimit.IsEnableFaxSend, objTarget.AuthUserSetting.FunctionLimit.IsEnableFaxSend)
                objEditState.BoxEnabledCheck.Compare(objOrigin.AuthUserSetting.FunctionLimit.IsEnableBox, objTarget.AuthUserSetting.FunctionLimit.IsEnableBox)
                objEditState.PrintEnabledCheck.Compare(objOrigin.AuthUserSetting.FunctionLimit.IsEnablePrint, objTarget.AuthUserSetting.FunctionLimit.IsEnablePrint)
                objEditState.PrintSendEnabledCheck.Compare(objOrigin.AuthUserSetting.FunctionLimit.IsEnablePrintSend, objTarget.AuthUserSetting.FunctionLimit.IsEnablePrintSend)
                objEditState.ColorSendEnabledCheck.Compare(objOrigin.AuthUserSetting.ColorSend.IsSend, objTarget.AuthUserSetting.ColorSend.IsSend)

                objEditState.ScanToUSBEnabledCheck.Compare(objOrigin.AuthUserSetting.FunctionLimit.IsEnableScanToUsb, objTarget.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)

                objEditState.LimitSetting.Compare(objOrigin.AuthUserSetting, objTarget.AuthUserSetting, objOrigin.IsExecuteCounterClear, objTarget.IsExecuteCounterClear)

                objEditState.BoxLimitSetting.Compare(objOrigin.AuthUserSetting, objTarget.AuthUserSetting)

                objEditState.ReferSetting.Compare(objOrigin.AuthUserSetting.ReferLicence, objTarget.AuthUserSetting.ReferLicence)

                objEditState.AddressManualInputEnabled.Compare(objOrigin.AuthUserSetting.FunctionLimit.EnableAddressManualInput, objTarget.AuthUserSetting.FunctionLimit.EnableAddressManualInput)

                objEditState.EnableAuthDevice.Compare(objOrigin.AuthUserSetting.FunctionLimit.IsEnableAuthDevice, objTarget.AuthUserSetting.FunctionLimit.IsEnableAuthDevice)
                objEditState.EnableMobilePrint.Compare(objOrigin.AuthUserSetting.FunctionLimit.IsEnableMobilePrint, objTarget.AuthUserSetting.FunctionLimit.IsEnableMobilePrint)
                objEditState.EnableUsbRead.Compare(objOrigin.AuthUserSetting.FunctionLimit.IsEnableUsbRead, objTarget.AuthUserSetting.FunctionLimit.IsEnableUsbRead)
                objEditState.EnableWebBrowser.Compare(objOrigin.AuthUserSetting.FunctionLimit.IsEnableWebBrowser, objTarget.AuthUserSetting.FunctionLimit.IsEnableWebBrowser)
                objEditState.EnableFileUpload.Compare(objOrigin.AuthUserSetting.FunctionLimit.EnableFileUpload, objTarget.AuthUserSetting.FunctionLimit.EnableFileUpload)
                objEditState.EnableFileDownload.Compare(objOrigin.AuthUserSetting.FunctionLimit.EnableFileDownload, objTarget.AuthUserSetting.FunctionLimit.EnableFileDownload)
                objEditState.AccountStopSetting.Compare(objOrigin.AuthUserSetting.IsAccountStop, objTarget.AuthUserSetting.IsAccountStop)
                objEditState.EmpowermentAuthorityAdminSetting.Compare(objOrigin.AuthUserSetting.EmpowermentAuthority.IsAdmin, objTarget.AuthUserSetting.EmpowermentAuthority.IsAdmin)
                objEditState.EmpowermentAuthorityBoxAdminSetting.Compare(objOrigin.AuthUserSetting.EmpowermentAuthority.IsBoxAdmin, objTarget.AuthUserSetting.EmpowermentAuthority.IsBoxAdmin)

                objEditState.CopyCustomPatternEnable.Compare(objOrigin.AuthUserSetting.CopyCustomPattern.IsEnable, objTarget.AuthUserSetting.CopyCustomPattern.IsEnable)
                objEditState.ScanCustomPatternEnable.Compare(objOrigin.AuthUserSetting.ScanCustomPattern.IsEnable, objTarget.AuthUserSetting.ScanCustomPattern.IsEnable)
                objEditState.CopyCustomPattern.Compare(objOrigin.AuthUserSetting.CopyCustomPattern.CustomPattern, objTarget.AuthUserSetting.CopyCustomPattern.CustomPattern)
                objEditState.ScanCustomPattern.Compare(objOrigin.AuthUserSetting.ScanCustomPattern.CustomPattern, objTarget.AuthUserSetting.ScanCustomPattern.CustomPattern)

                objEditState.CopyEnabledCheck2.Compare(objOrigin.AuthUserSetting.FunctionLimit.EnableCopy2, objTarget.AuthUserSetting.FunctionLimit.EnableCopy2)
                objEditState.ScanEnabledCheck2.Compare(objOrigin.AuthUserSetting.FunctionLimit.EnableScan2, objTarget.AuthUserSetting.FunctionLimit.EnableScan2)
                objEditState.FaxEnabledCheck2.Compare(objOrigin.AuthUserSetting.FunctionLimit.EnableFaxSend2, objTarget.AuthUserSetting.FunctionLimit.EnableFaxSend2)
                objEditState.PrintEnabledCheck2.Compare(objOrigin.AuthUserSetting.FunctionLimit.EnablePrint2, objTarget.AuthUserSetting.FunctionLimit.EnablePrint2)
                objEditState.PrintSendEnabledCheck2.Compare(objOrigin.AuthUserSetting.FunctionLimit.EnablePrintSend2, objTarget.AuthUserSetting.FunctionLimit.EnablePrintSend2)

                objEditState.SynchronizedTrackEnable.Compare(objOrigin.AuthUserSetting.IsSynchronizedTrack, objTarget.AuthUserSetting.IsSynchronizedTrack)
            Next

            ' The blank or shared icon is placed on the combined user that the dialog starts from.
            objOrigin.AuthUserSetting.IconID = strIconID
            Return objOrigin
        End Function

        Private Function GetOriginalCollection() As CUserInfoCollection
            ' The DeviceDataB02 collection is the baseline. Its indices line up with the live
            ' collection, and flags are decided by comparing against it.
            Return Me.m_DeviceInfo.DeviceDataB02.Authentication.UserCollection
        End Function

        Private Function GetOriginalInfo(ByVal intIndex As Integer) As CUserInfo
            ' An index at or past the baseline count returns Nothing. With 10 baseline users,
            ' index 10 gives Nothing, which marks a user added in this view.
            If intIndex > Me.GetOriginalCollection.Count - 1 Then
                Return Nothing
            Else
                Return Me.GetOriginalCollection.Item(intIndex)
            End If
        End Function

        ''' <summary>
        ''' 単一の編集
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub SingleEdit()

            Dim intIndex As Integer
            Dim objUser As CUserInfo

            Dim objEdit As New User.FEdit(m_ParameterInfo, m_DeviceInfo, True)
            With objEdit

                ' The only selected row's tag gives the collection index of the user being edited.
                intIndex = SelectedObjectIndex(0)
                .TrackInfoCollection = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Copy
                .ListIndex = intIndex
                .EditUserInfo = Me.GetObject(intIndex).Copy
                ' Error rows and Appended rows are compared against a default user; any other row
                ' is compared against a copy of the baseline user at the same index.
                If Me.GetObject(intIndex).IsError Then
                    objUser = New CUserInfo
                    objUser.SetDefault()
                ElseIf Me.GetObject(intIndex).EditFlag = CEnumDefine.EEditFlag.Appended Then
                    objUser = New CUserInfo
                    objUser.SetDefault()
                Else
                    objUser = Me.GetOriginalInfo(intIndex).Copy
                End If
                .OriginalUserInfo = objUser

                ' The box count uses the baseline user's name and server. For error or new rows
                ' these come from the default user.
                .UserBoxCount = Utility.CUser.GetUserBoxCount(objUser.AuthUserSetting.UserName, objUser.AuthUserSetting.ServerName, m_DeviceInfo.DeviceDataB02.DeviceBox.UserBoxList, m_ParameterInfo.IsAuthTypeServer(m_DeviceInfo, False))

                If .ShowDialog() = Windows.Forms.DialogResult.OK Then

                    ' This is the same Entry / NotEdited / EDITED rule as in SetList, applied to
                    ' the dialog's copy before it replaces the stored user.
                    If intIndex + 1 > Me.GetOriginalCollection.Count Then
                        .EditUserInfo.EditFlag = CEnumDefine.EEditFlag.Entry
                    ElseIf .EditUserInfo.Equals(Me.GetOriginalInfo(intIndex)) = True Then
                        .EditUserInfo.EditFlag = CEnumDefine.EEditFlag.NotEdited
                    Else
                        .EditUserInfo.EditFlag = CEnumDefine.EEditFlag.EDITED
                    End If
                    ' Assigning through the default property replaces the collection element with
                    ' the edited copy.
                    Me.GetObject(intIndex) = .EditUserInfo

                    ' 更新後のユーザー情報コレクションを生成
                    With m_DeviceInfo.DeviceData
                        ' After the replacement the whole collection is revalidated against the
                        ' baseline, the security and the track settings, so the error flags of
                        ' other users are reassessed too.
                        Utility.CUser.AllValidator(.Authentication.AuthSetting, _
                                                   .DeviceAdminSetting.PermanentSetting.Security, _
                                                   .Authentication.TrackCollection, _
                                                   Utility.CUser.IsVisibleTrackSetting(m_DeviceInfo), _
                                                   .Authentication.UserCollection, _
                                                   m_DeviceInfo.DeviceDataB02.Authentication.UserCollection, .DeviceAdminSetting.PermanentSetting.AuthDeviceSetting,
                                                   m_DeviceInfo.IsMonoMachine)
                    End With
                    ' The recount runs before the rows are refreshed and the buttons are
                    ' recomputed.
                    GetDataCount()
                    UpDateListView()
                End If
            End With
            ' Buttons, focus and the tree are refreshed even when the dialog was cancelled.
            SetButtonsEnabled()
            objEdit.Dispose()
            lstUser.Focus()
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

        End Sub

        ''' <summary>
        ''' 使用中エントリー数を取得 
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function GetDataCount() As Integer
            Dim intDummy1 As Integer
            Dim intMaxCount As Integer
            ' DataCount fills the maximum, used and empty counts for the live collection; the
            ' fourth output is not used.
            Utility.CUser.DataCount(m_DeviceInfo.DeviceData.Authentication, intMaxCount, myEntryCount, myEmptyCount, intDummy1)
            DispEntryCount(myEntryCount, intMaxCount)
            Return myEntryCount
        End Function

        ''' <summary>
        ''' 使用中エントリー数を更新 
        ''' </summary>
        ''' <param name="intEntryCount">表示するエントリー数</param>
        ''' <param name="intMaxCount">登録可能数</param>
        ''' <remarks></remarks>
        Private Sub DispEntryCount(ByVal intEntryCount As Integer, ByVal intMaxCount As Integer)
            ' Writes the counter label from the two counts and the separator and unit captured in
            ' myInit.
            lblUserItemCount.Text = intEntryCount.ToString & mySpltUnit & intMaxCount.ToString & myItemUnit
        End Sub

        ''' <summary>
        ''' ユーザー削除時にボックス情報を更新します.
        ''' </summary>
        ''' <param name="objUser">削除対象となるユーザー情報.</param>
        ''' <param name="BoxOption">ボックスのオプション.</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function UpdataBoxStatus4DeleteUser(ByVal objUser As CUserInfo, ByVal BoxOption As String) As Boolean
            Dim tmpIsDelete As Boolean = False
            With Me.m_DeviceInfo.DeviceData.DeviceBox
                ' Every box in the live box list is visited. Only non-Group boxes with attribute
                ' "Private" whose creator name equals the user's name are touched; String.Equals
                ' compares ordinally and case-sensitively.
                For lp As Integer = 0 To .UserBoxList.Count - 1
                    If .UserBoxList.Item(lp).ComInf.BoxAttribute.Attribute <> "Group" Then
                        If .UserBoxList.Item(lp).CreateInf.UserName.Equals(objUser.AuthUserSetting.UserName) AndAlso .UserBoxList.Item(lp).ComInf.BoxAttribute.Attribute = "Private" Then
                            ' "Delete" marks the box DELETED. "Public" makes it public with no
                            ' owner and marks it EDITED. Any other option leaves the box
                            ' unchanged.
                            If BoxOption = "Delete" Then
                                .UserBoxList.Item(lp).EditFlag = CEnumDefine.EEditFlag.DELETED
                                tmpIsDelete = True
                            ElseIf BoxOption = "Public" Then
                                .UserBoxList.Item(lp).EditFlag = CEnumDefine.EEditFlag.EDITED
                                .UserBoxList.Item(lp).ComInf.BoxAttribute.Attribute = "Public"
                                .UserBoxList.Item(lp).CreateInf.UserName = ""
                                tmpIsDelete = True
                            End If

                        End If
                    End If
                Next
            End With
            ' True when at least one box was marked.
            Return tmpIsDelete

        End Function

        Private Sub btnDelete_Acs_Click(ByVal sender As System.Object,
                                        ByVal e As System.EventArgs) Handles btnDelete_Acs.Click

            Dim intIndex As Integer
            Dim intListIndex As Integer
            Dim objUser As CUserInfo
            Dim objOriginal As CUserInfo
            Dim strAuthNo As String
            Dim CntList As Hashtable
            CntList = New Hashtable()
            Dim tmpIsBoxChange As Boolean = False
            Dim tmpIsOnwerBox As Boolean = False
            Dim BoxOption As String = String.Empty

            ' This first pass only decides which prompt to show. It stops at the first selected
            ' user who owns a box.
            For intIndex = Me.lstUser.SelectedItems.Count - 1 To 0 Step -1
                objUser = SelectedObject(intIndex)
                If CountOwnerBox(objUser.AuthUserSetting.UserName) > 0 Then
                    tmpIsOnwerBox = True
                    Exit For
                End If
            Next

            ' If an owned box was found, the box-delete dialog asks what to do with the boxes, and
            ' cancelling it leaves everything unchanged. Otherwise a plain yes/no confirmation is
            ' asked.
            If tmpIsOnwerBox Then
                Dim fdel As New Common.FDialogBoxDelete(m_ParameterInfo, "")
                fdel.HelpKeyWord = "/data/PSDA_1deviceAuthSetting.html#user"
                fdel.ParentType = "user"

                If fdel.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If fdel.BOXDeleteOption = True Then
                        BoxOption = "Delete"
                        ' UserTrackBoxDeleteON is set only when box deletion is chosen; choosing
                        ' public conversion leaves it as it was.
                        m_ParameterInfo.UserTrackBoxDeleteON = True
                    Else
                        BoxOption = "Public"
                    End If
                Else
                    fdel.Dispose()
                    Exit Sub
                End If
                fdel.Dispose()
            ElseIf myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If

            ' The second pass runs from the last selected row to the first, so removing a row does
            ' not shift the selected positions still to be visited.
            For intIndex = Me.lstUser.SelectedItems.Count - 1 To 0 Step -1
                objUser = SelectedObject(intIndex)

                ' Users with a non-empty AuthNo other than "0" are checked against their owned-box
                ' count before deletion.
                If Not objUser.AuthUserSetting.AuthNo Is Nothing AndAlso objUser.AuthUserSetting.AuthNo.Length > 0 AndAlso Not objUser.AuthUserSetting.AuthNo.Equals("0") Then
                    ' A user owning more than 150 boxes is not deleted; their name is collected
                    ' under their AuthNo for the error message. Keying on AuthNo means two users
                    ' with the same AuthNo leave one entry.
                    If CountOwnerBox(objUser.AuthUserSetting.UserName) > 150 Then
                        CntList(objUser.AuthUserSetting.AuthNo) = objUser.AuthUserSetting.UserName
                    Else
                        objOriginal = Me.GetOriginalInfo(SelectedObjectIndex(intIndex))
                        With objUser
                            strAuthNo = .AuthUserSetting.AuthNo
                            ' A user with no baseline counterpart is removed outright from both
                            ' the collection and the list. A baseline user stays, is flagged
                            ' DELETED and records the box handling in BoxOperation.
                            If objOriginal Is Nothing Then
                                'データを削除しＮｏ順を調整します．
                                Me.m_DeviceInfo.DeviceData.Authentication.UserCollection.Remove(objUser)
                                intListIndex = Me.lstUser.SelectedIndices(intIndex)
                                lstUser.Items(intListIndex).Selected = False
                                lstUser.Items(intListIndex).Remove()
                            Else
                                .EditFlag = CEnumDefine.EEditFlag.DELETED
                                .AuthUserSetting.AuthNo = strAuthNo
                                ' Without the box dialog no option was chosen, so "Public" is
                                ' used.
                                If BoxOption = String.Empty Then
                                    BoxOption = "Public"
                                End If
                                .AuthUserSetting.BoxOperation = BoxOption

                                ' VB's Or does not short-circuit, so the box update runs for every
                                ' deleted user even after an earlier one returned True.
                                tmpIsBoxChange = tmpIsBoxChange Or UpdataBoxStatus4DeleteUser(objUser, BoxOption)

                            End If
                        End With
                    End If
                Else

                    ' Users without a usable AuthNo are deleted the same way, with no box-count
                    ' check.
                    objOriginal = Me.GetOriginalInfo(SelectedObjectIndex(intIndex))
                    With objUser
                        strAuthNo = .AuthUserSetting.AuthNo
                        If objOriginal Is Nothing Then
                            'データを削除しＮｏ順を調整します．
                            Me.m_DeviceInfo.DeviceData.Authentication.UserCollection.Remove(objUser)
                            intListIndex = Me.lstUser.SelectedIndices(intIndex)
                            lstUser.Items(intListIndex).Selected = False
                            lstUser.Items(intListIndex).Remove()
                        Else
                            .EditFlag = CEnumDefine.EEditFlag.DELETED
                            .AuthUserSetting.AuthNo = strAuthNo
                            If BoxOption = String.Empty Then
                                BoxOption = "Public"
                            End If
                            .AuthUserSetting.BoxOperation = BoxOption
                            tmpIsBoxChange = tmpIsBoxChange Or UpdataBoxStatus4DeleteUser(objUser, BoxOption)

                        End If
                    End With
                End If
            Next
            ' One blocked user gives a single message naming that user with 151. Several give one
            ' line per name followed by a summary line with 151.
            If CntList.Count > 0 Then
                Dim Message As String = ""
                If CntList.Count > 1 Then
                    For Each value As String In CntList.Values
                        Message = Message & String.Format(Library.CResource.GetResource("Message_Error_Users", "", ""), value) & vbCrLf
                    Next
                    myMessageBox.ShowErrorMsgJapanese(Message & String.Format(Library.CResource.GetResource("Message_Error_TooMachUserslist", "", ""), 151), "")
                Else
                    For Each value As String In CntList.Values
                        Message = value
                    Next
                    myMessageBox.ShowErrorMsgJapanese(String.Format(Library.CResource.GetResource("Message_Error_TooMachUserBox", "", ""), Message, 151), "")

                End If
            End If
            ' Removals shift collection positions, so the tags are rewritten as 0 to Count-1. This
            ' assumes the row count equals the user count, which holds because every user is shown
            ' and removed users leave both.
            With Me.m_DeviceInfo.DeviceData.Authentication
                If .UserCollection.Count > 0 Then
                    For lp As Integer = 0 To .UserCollection.Count - 1
                        Me.lstUser.Items(lp).Tag = lp.ToString
                    Next
                End If
            End With
            With Me.m_DeviceInfo.DeviceData
                ' After deletion the whole collection is revalidated, since removed and DELETED
                ' users can change other users' results.
                Utility.CUser.AllValidator(.Authentication.AuthSetting, _
                                           .DeviceAdminSetting.PermanentSetting.Security, _
                                           .Authentication.TrackCollection, _
                                           Utility.CUser.IsVisibleTrackSetting(m_DeviceInfo), _
                                           .Authentication.UserCollection, _
                                           Me.m_DeviceInfo.DeviceDataB02.Authentication.UserCollection, _
                                           .DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, _
                                           Me.m_DeviceInfo.IsMonoMachine)
            End With

            GetDataCount()
            UpDateListView()

            SetButtonsEnabled()
            lstUser.Focus()
            ' Unlike the other tree refreshes in this view, this call passes True as its last
            ' argument.
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, True)

        End Sub

#Region "リスト操作"

        ''' <summary>
        ''' オブジェクトへの参照を取得、或いは設定します
        ''' </summary>
        ''' <param name="intObjectIndex">オブジェクトのインデックス。</param>
        ''' <value>設定する値</value>
        ''' <returns>インデックス位置のオブジェクト</returns>
        Default Friend Property [GetObject](ByVal intObjectIndex As Integer) As CUserInfo
            Get
                ' The index is a collection position, not a row position; GetObjectIndex converts
                ' a row to it. The setter replaces the element in place.
                With m_DeviceInfo.DeviceData.Authentication
                    Return .UserCollection.Item(intObjectIndex)
                End With
            End Get
            Set(ByVal value As CUserInfo)
                With m_DeviceInfo.DeviceData.Authentication
                    .UserCollection.Item(intObjectIndex) = value
                End With
            End Set
        End Property

        ''' <summary>
        ''' リストビューに格納されているオブジェクトのインデックスを取得します
        ''' </summary>
        ''' <param name="intListViewItem">対象リストビュー。</param>
        Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
            ' The tag holds an Integer after DispListView and a String after a delete. CInt
            ' converts both forms.
            Return CInt(intListViewItem.Tag)
        End Function

        ''' <summary>
        ''' リストの選択位置にあるオブジェクトへの参照を返します
        ''' </summary>
        ''' <param name="intSelectedIndex">選択インデックス。</param>
        ''' <returns>オブジェクトが指定されたインデックス位置にない場合、null を返します。</returns>
        Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CUserInfo
            Dim intListIndex As Integer

            ' A negative index means an empty list or no selection, and then Nothing is returned.
            intListIndex = SelectedObjectIndex(intSelectedIndex)
            If intListIndex < 0 Then
                Return Nothing
            Else
                Return GetObject(intListIndex)
            End If

        End Function

        ''' <summary>
        ''' リストの選択位置にあるオブジェクトのインデックスを返します
        ''' </summary>
        ''' <param name="intSelectedIndex">選択インデックス。</param>
        ''' <returns>オブジェクトが指定されたインデックス位置にない場合、null を返します。</returns>
        Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
            ' Returns -1 for an empty list or no selection. Otherwise it returns the tag of the
            ' nth selected row, so intSelectedIndex must be below SelectedItems.Count.
            If lstUser.Items.Count = 0 Then
                Return -1
            Else
                If lstUser.SelectedItems.Count = 0 Then
                    Return -1
                Else
                    Return GetObjectIndex(lstUser.SelectedItems.Item(intSelectedIndex))
                End If
            End If
        End Function

#End Region 'リスト操作

#Region "ボタンコントロール"

        ''' <summary>
        ''' ボタン状態設定
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 　2009.09.15　表示項目設定を追加
        ''' </history>
        Sub SetButtonsEnabled()
            Dim objDataEmpty As CParameterInfo.DataEmptyStatus
            Dim objDataExist As CParameterInfo.DataExistStatus
            Dim blnAllEdited As Boolean
            Dim blnDeleted As Boolean

            ' The empty-slot status decides paste enabling below.
            objDataEmpty = GetEmptyUnder()
            Select Case lstUser.SelectedItems.Count
                Case 0
                    SetEnabledEditButton(False)
                    SetEnabledDeleteButton(False)
                    ' Add is enabled only when the device-type check passes and at least one empty
                    ' slot remains.
                    SetEnabledAddButton(IsAuthTypeDevice(True) And IsDataFull())
                    SetEnabledCopyButton(False)
                Case 1
                    ' Only the deleted flag is used in the single-row case.
                    GetSelectedRowStatus(objDataExist, blnAllEdited, blnDeleted)
                    With SelectedObject(0)
                        ' Edit, delete and copy require the row's user to exist, and are off again
                        ' when it is flagged deleted.
                        If (Not SelectedObject(0) Is Nothing) AndAlso .IsExist Then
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
                    End With
                Case Else
                    GetSelectedRowStatus(objDataExist, blnAllEdited, blnDeleted)
                    ' A multi-row edit requires every selected user to be an entry and none to be
                    ' deleted.
                    SetEnabledEditButton(blnAllEdited And Not blnDeleted)
                    SetEnabledDeleteButton(Not blnDeleted)
                    SetEnabledAddButton(IsAuthTypeDevice(True) And IsDataFull())
                    SetEnabledCopyButton(Not blnDeleted)
            End Select
            ' Paste needs the device-type check, a non-empty clipboard and a free slot.
            SetEnabledPasteButton(IsAuthTypeDevice(True) And IsExistCopyData(objDataEmpty))
            SetEnabledSetDispItemButton(True)

            ' This check runs last, so any selected row with an error flag turns copy off,
            ' overriding the settings above.
            If isSelectedErrorData() Then SetEnabledCopyButton(False)
        End Sub

        ''' <summary>
        ''' 登録可能な状態かを返します
        ''' </summary>
        ''' <returns>登録可能な状態か</returns>
        Private Function GetEmptyUnder() As CParameterInfo.DataEmptyStatus
            ' Normal when at least one slot is empty, LimitOver when none is.
            If IsDataFull() Then
                Return CParameterInfo.DataEmptyStatus.Normal
            Else
                Return CParameterInfo.DataEmptyStatus.LimitOver
            End If
        End Function

        ''' <summary>
        ''' 選択した行がエラーの行を含むか返します
        ''' </summary>
        ''' <returns>選択した行がエラーの行を含むか</returns>
        Private Function isSelectedErrorData() As Boolean
            ' True as soon as one selected user is flagged Err_Entry or Err_NotEntry.
            For Each objListItem As ListViewItem In lstUser.SelectedItems
                Select Case GetObject(GetObjectIndex(objListItem)).EditFlag
                    Case CEnumDefine.EEditFlag.Err_Entry
                        Return True
                    Case CEnumDefine.EEditFlag.Err_NotEntry
                        Return True
                    Case Else
                End Select
            Next

            Return False
        End Function

        ''' <summary>
        ''' コピーされたデータが存在するか返します
        ''' </summary>
        ''' <param name="objDataEmpty"></param>
        ''' <returns></returns>
        Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
            ' An empty clipboard gives False. Otherwise only the Normal status allows pasting.
            If m_ParameterInfo.FDeviceView.ClipBoardCountUser = 0 Then
                Return False
            Else
                Select Case objDataEmpty
                    Case CParameterInfo.DataEmptyStatus.Normal
                        Return True
                    Case CParameterInfo.DataEmptyStatus.LimitOver
                        Return False
                    Case Else
                        Return False
                End Select
            End If
        End Function

        ''' <summary>
        ''' 貼付け可能か返します
        ''' </summary>
        ''' <param name="objDataEmpty"></param>
        ''' <returns>貼付け可能か</returns>
        Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
            Select Case objDataEmpty
                Case CParameterInfo.DataEmptyStatus.Normal
                    Return True
                Case CParameterInfo.DataEmptyStatus.LimitOver
                    Return False
                ' Any other status reaches the end with no Return, so the function yields False,
                ' the Boolean default.
                Case Else
            End Select
        End Function

        ''' <summary>
        ''' データが存在するか返します
        ''' </summary>
        ''' <param name="objDataExist"></param>
        ''' <returns>データが存在するか</returns>
        Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean
            Select Case objDataExist
                Case CParameterInfo.DataExistStatus.ExistEntryData
                    Return True
                Case CParameterInfo.DataExistStatus.NoEntryData
                    Return False
                ' Likewise, an unlisted status yields False.
                Case Else
            End Select
        End Function

        ''' <summary>
        ''' 空データが存在しないか返します
        ''' </summary>
        ''' <returns>空データが存在しないか</returns>
        Private Function IsDataFull() As Boolean
            ' True when at least one empty slot exists. myEmptyCount 0 gives False, which turns
            ' add and paste off.
            If myEmptyCount = 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' 選択行の状態を取得します
        ''' </summary>
        ''' <param name="objDataExist"></param>
        ''' <param name="bolAllEdited"></param>
        ''' <param name="bolDeleted"></param>
        ''' <remarks></remarks>
        Private Sub GetSelectedRowStatus(ByRef objDataExist As CParameterInfo.DataExistStatus, _
                                         ByRef bolAllEdited As Boolean, _
                                         ByRef bolDeleted As Boolean)
            Dim intLoopCount As Integer
            Dim intEntryCount As Integer = 0
            Dim intDataExistCount As Integer = 0
            Dim intDeleteCount As Integer = 0

            For intLoopCount = 0 To lstUser.SelectedItems.Count - 1
                ' A selected row whose user cannot be resolved ends the scan with no data, not all
                ' edited and not deleted.
                If SelectedObject(intLoopCount) Is Nothing Then
                    objDataExist = CParameterInfo.DataExistStatus.NoEntryData
                    bolAllEdited = False
                    bolDeleted = False
                    Return
                End If
                With SelectedObject(intLoopCount)
                    If .IsEntry Then intEntryCount += 1
                    If .IsExist Then intDataExistCount += 1
                    If .IsDeleted Then intDeleteCount += 1
                End With
            Next
            If intDataExistCount = 0 Then
                objDataExist = CParameterInfo.DataExistStatus.NoEntryData
            Else
                objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
            End If

            ' With 3 selected users, 2 of them entries and 1 deleted: all-edited is False and
            ' deleted is True.
            If intEntryCount = lstUser.SelectedItems.Count Then
                bolAllEdited = True
            Else
                bolAllEdited = False
            End If

            If intDeleteCount > 0 Then
                bolDeleted = True
            Else
                bolDeleted = False
            End If
        End Sub

        ' =================================================================================
        ' コントロール状態の設定
        ' =================================================================================

        Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
            ' Each SetEnabled helper keeps the toolbar button, the context menu item and the
            ' parent view's main menu item in step.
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
            ' Copy and paste have no toolbar button here, only menu items.
            ctmCopy.Enabled = bEnabled
            m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
        End Sub

        Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)
            ctmPaste.Enabled = bEnabled
            m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
        End Sub

        ' =================================================================================
        ' リストが選択された場合の各コントロールの状態設定
        ' =================================================================================

        ''' <summary>
        ''' リストキーイベント発生時、ボタン状態を設定します
        ''' </summary>
        ''' <param name="sender">並べ替えボタン</param>
        ''' <param name="e">イベントデータ</param>
        ''' <remarks></remarks>
        Private Sub lstUser_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
            ' Key-up covers selection changes made with the keyboard.
            SetButtonsEnabled()
        End Sub

        ''' <summary>
        ''' リストマウスアップイベント発生時、ボタン状態を設定します
        ''' </summary>
        ''' <param name="sender">並べ替えボタン</param>
        ''' <param name="e">イベントデータ</param>
        ''' <remarks></remarks>
        Private Sub lstUser_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            ' Mouse-up covers selection changes made by clicking.
            SetButtonsEnabled()
        End Sub

        ''' <summary>
        ''' リストダブルクリックイベント発生時編集ボタン押下処理を呼び出します
        ''' </summary>
        ''' <param name="sender">並べ替えボタン</param>
        ''' <param name="e">イベントデータ</param>
        ''' <remarks></remarks>
        Private Sub lstUser_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
            ' PerformClick raises Click only when the button can be selected, so a double-click
            ' while edit is disabled does nothing. The context menu handlers below work the same
            ' way.
            btnEdit_AcsD.PerformClick()
        End Sub

#End Region 'ボタンコントロール

#End Region 'ボタンイベント

#Region "メニューイベント実行"

        ''' <summary>
        ''' カウンタークリア実行処理
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub ClearCounterProcess()

            Dim intIndex As Integer

            ' With no users there is nothing to clear, and an error is shown.
            If m_DeviceInfo.DeviceData.Authentication.UserCollection.Count = 0 Then
                myMessageBox.ShowErrorMsg("Error_NoData", "")
                Exit Sub
            End If

            With Me.myResultCounterLimitSetting
                .SelectedItemCount = lstUser.SelectedItems.Count

                ' With any rows selected only those are targeted; otherwise every user is.
                If .SelectedItemCount > 0 Then
                    .Target = CResultCounterLimitSetting.TargetType.SelectedItem
                Else
                    .Target = CResultCounterLimitSetting.TargetType.AllItem
                End If
                ' The limit-on counts and the data count are written onto the shared settings
                ' object before its dialog reads them.
                GetCountType(.Target, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)
            End With


            Dim objEdit As New User.FCounterClear(m_ParameterInfo, m_DeviceInfo, myResultCounterLimitSetting)
            If objEdit.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Select Case myResultCounterLimitSetting.Target
                    Case CResultCounterLimitSetting.TargetType.AllItem
                        ' Row i is paired with collection index i; this holds because rows are
                        ' built in collection order.
                        For intIndex = 0 To lstUser.Items.Count - 1
                            myResultCounterLimitSetting.UpdateCounterClearSettingUser(Me.GetObject(intIndex))
                            DispListViewItem(lstUser.Items.Item(intIndex))
                        Next
                    Case CResultCounterLimitSetting.TargetType.SelectedItem
                        ' The nth selected row and SelectedObject(n) refer to the same user, so
                        ' each update is followed by that row's redraw.
                        For intIndex = 0 To lstUser.SelectedItems.Count - 1
                            myResultCounterLimitSetting.UpdateCounterClearSettingUser(Me.SelectedObject(intIndex))
                            DispListViewItem(lstUser.SelectedItems.Item(intIndex))
                        Next
                End Select
            End If

            SetButtonsEnabled()
            objEdit.Dispose()

            lstUser.Focus()
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        End Sub

        ''' <summary>
        ''' 上限設定実行処理
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub CounterLimitSettingProcess()

            Dim intIndex As Integer

            If m_DeviceInfo.DeviceData.Authentication.UserCollection.Count = 0 Then
                ' As with counter clear, an empty collection stops here with an error.
                myMessageBox.ShowErrorMsg("Error_NoData", "")
                Exit Sub
            End If

            With Me.myResultCounterLimitSetting
                .SelectedItemCount = lstUser.SelectedItems.Count
                If .SelectedItemCount > 0 Then
                    .Target = CResultCounterLimitSetting.TargetType.SelectedItem
                Else
                    .Target = CResultCounterLimitSetting.TargetType.AllItem
                End If
                GetCountType(.Target, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)
            End With

            '上限設定の実行
            Dim objEdit As New User.FCounterLimit(m_ParameterInfo, m_DeviceInfo, myResultCounterLimitSetting)
            If objEdit.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Select Case myResultCounterLimitSetting.Target
                    Case CResultCounterLimitSetting.TargetType.AllItem
                        For intIndex = 0 To lstUser.Items.Count - 1
                            ' Limits are applied with the UserAndTrack setting, then the row is
                            ' redrawn.
                            myResultCounterLimitSetting.UpdateLimitSettingUser(Me.GetObject(intIndex), m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack)
                            DispListViewItem(lstUser.Items.Item(intIndex))
                        Next
                    Case CResultCounterLimitSetting.TargetType.SelectedItem
                        For intIndex = 0 To lstUser.SelectedItems.Count - 1
                            myResultCounterLimitSetting.UpdateLimitSettingUser(Me.SelectedObject(intIndex), m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack)
                            DispListViewItem(lstUser.SelectedItems.Item(intIndex))
                        Next
                End Select

            End If

            SetButtonsEnabled()
            objEdit.Dispose()

            lstUser.Focus()
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)
        End Sub

        ''' <summary>
        ''' 制限の設定とカウンタークリアの集計を行う
        ''' </summary>
        ''' <param name="objTargetType"></param>
        ''' <param name="intTotalLimitOnCount"></param>
        ''' <param name="intColorLimitOnCount"></param>
        ''' <param name="intBwLimitOnCount"></param>
        ''' <param name="intDataCount"></param>
        ''' <remarks></remarks>
        Private Sub GetCountType(ByVal objTargetType As CResultCounterLimitSetting.TargetType, _
                                 ByRef intTotalLimitOnCount As Integer, _
                                 ByRef intColorLimitOnCount As Integer, _
                                 ByRef intBwLimitOnCount As Integer, _
                                 ByRef intDataCount As Integer)

            ' The three counters are reset here; the data count is set in each branch.
            intTotalLimitOnCount = 0
            intColorLimitOnCount = 0
            intBwLimitOnCount = 0


            Select Case objTargetType
                Case CResultCounterLimitSetting.TargetType.AllItem
                    ' With 3 users where 2 have the total limit on and 1 the colour limit, the
                    ' outputs are total 2, colour 1, B/W 0 and data count 3.
                    intDataCount = lstUser.Items.Count
                    With Me
                        For lp As Integer = 0 To lstUser.Items.Count - 1
                            With .GetObject(lp).AuthUserSetting
                                If .TotalPrint.IsLimitOn Then intTotalLimitOnCount += 1
                                If .ColorPrint.IsLimitOn Then intColorLimitOnCount += 1
                                If .BwPrint.IsLimitOn Then intBwLimitOnCount += 1

                            End With
                        Next
                    End With
                Case CResultCounterLimitSetting.TargetType.SelectedItem
                    intDataCount = lstUser.SelectedItems.Count
                    With Me
                        For lp As Integer = 0 To lstUser.SelectedItems.Count - 1
                            With .SelectedObject(lp).AuthUserSetting
                                If .TotalPrint.IsLimitOn Then intTotalLimitOnCount += 1
                                If .ColorPrint.IsLimitOn Then intColorLimitOnCount += 1
                                If .BwPrint.IsLimitOn Then intBwLimitOnCount += 1

                            End With
                        Next
                    End With
            End Select

        End Sub

#End Region 'メニューイベント実行

#Region "コンテキストメニュー実行"

        ''' <summary>
        ''' 編集を実行
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub ctmEdit_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) Handles ctmEdit.Click
            btnEdit_AcsD.PerformClick()
        End Sub

        ''' <summary>
        ''' 削除を実行
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub ctmRemove_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) Handles ctmRemove.Click
            btnDelete_Acs.PerformClick()
        End Sub

        ''' <summary>
        ''' 表示項目設定実行
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub ctmListColumnSetting_Click(ByVal sender As Object, _
                                               ByVal e As System.EventArgs) Handles ctmListColumnSetting.Click
            btnListColumnSetting_AcsD.PerformClick()
        End Sub

        ''' <summary>
        ''' 追加を実行
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub ctmAppend_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) Handles ctmAppend.Click
            btnAdd_AcsD.PerformClick()
        End Sub

#End Region 'コンテキストメニュー実行

#Region "メニューイベント"

        ''' <summary>
        ''' 貼付け実行処理
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub PasteProcess()

            Dim objPaste As CUserInfoCollection
            Dim intLoopCount As Integer
            Dim intSetIndex As Integer
            Dim intStartIndex As Integer
            Dim strErrMsg As String = ""
            Dim strAuthNo As String
            Dim blnIsValid As Boolean
            Dim intCollectObjectIndex As Integer

            ' GetPasteEnableData reduces the clipboard users to those pasteable on this device. A
            ' smaller result prompts the user, and answering No cancels.
            objPaste = Utility.CUser.GetPasteEnableData(m_ParameterInfo.FDeviceView.ClipBoardDeviceManagementInfo, m_ParameterInfo.FDeviceView.ClipBoardPasteUser, m_DeviceInfo, m_DeviceManagementInfo)

            If objPaste.Count <> m_ParameterInfo.FDeviceView.ClipBoardCountUser AndAlso _
                myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = DialogResult.No Then
                Exit Sub
            End If
            ' Nothing pasteable means nothing changes.
            If objPaste.Count = 0 Then Exit Sub


            Dim intEditFlag As CEnumDefine.EEditFlag

            ' With no selection, pasting starts after the last row; otherwise it starts at the
            ' first selected row.
            If lstUser.SelectedItems.Count = 0 Then
                intSetIndex = lstUser.Items.Count
            Else
                intSetIndex = lstUser.SelectedIndices(0)
            End If

            strErrMsg = ""
            ' VB sizes the array to count+1 elements. Slot 0 stays unused, and slots 1 to n hold
            ' the selected row indices to restore after the rebuild.
            Dim objSelectedList(lstUser.SelectedItems.Count) As Integer
            If lstUser.SelectedItems.Count > 0 Then
                For intLoopCount = 0 To lstUser.SelectedItems.Count - 1
                    objSelectedList(intLoopCount + 1) = lstUser.SelectedIndices(intLoopCount)
                Next
            End If

            Dim intCount As Integer
            Dim intEmptyCount As Integer
            Dim intEntryCount As Integer
            Dim intMaxCollectionCount As Integer
            ' Live counts bound how many users may be appended.
            Utility.CUser.DataCount(m_DeviceInfo.DeviceData.Authentication, intMaxCollectionCount, intEntryCount, intEmptyCount, intCount)


            For intLoopCount = 0 To objPaste.Count - 1

                ' Rows are not rebuilt during the loop. With rows 0 to 4, row 2 selected and rows
                ' 2 and 4 empty, three pasted users go to row 2, then row 4, and then the search
                ' returns -1 and the third is appended.
                intStartIndex = SearchPasteItemByList(intSetIndex)
                With m_DeviceInfo.DeviceData.Authentication.UserCollection
                    If intStartIndex < 0 Then
                        ' Once the maximum is reached the loop stops, and the remaining clipboard
                        ' users are dropped.
                        If intEntryCount >= intMaxCollectionCount Then
                            Exit For
                        End If
                        .Add(objPaste.Item(intLoopCount).Copy)
                        intEntryCount += 1
                        intCollectObjectIndex = .Count - 1
                        intCount = m_DeviceInfo.DeviceData.Authentication.UserCollection.Count
                        ' An appended user gets the new collection count as its AuthNo, so with 20
                        ' users the new one gets "21".
                        strAuthNo = intCount.ToString
                        intEditFlag = CEnumDefine.EEditFlag.Entry

                    Else
                        intCollectObjectIndex = intStartIndex
                        ' Filling an empty slot keeps that slot's AuthNo and marks the user
                        ' EDITED.
                        strAuthNo = .Item(intCollectObjectIndex).AuthUserSetting.AuthNo
                        intEditFlag = CEnumDefine.EEditFlag.EDITED
                        .Item(intCollectObjectIndex) = objPaste.Item(intLoopCount).Copy
                    End If
                    With .Item(intCollectObjectIndex)
                        .AuthUserSetting.AuthNo = strAuthNo
                        .EditFlag = intEditFlag
                        ' A pasted user never carries over a pending counter clear.
                        .IsExecuteCounterClear = False
                    End With
                    ' Each pasted user is validated at its collection index, and an invalid one is
                    ' flagged Err_Entry.
                    blnIsValid = Utility.CUser.Validator(.Item(intCollectObjectIndex), m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, m_DeviceInfo.DeviceData.Authentication.AuthSetting, intCollectObjectIndex, m_DeviceInfo.DeviceData.Authentication.UserCollection, m_DeviceInfo.DeviceData.Authentication.TrackCollection, Utility.CUser.IsVisibleTrackSetting(m_DeviceInfo), strErrMsg, m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting)
                    If Not blnIsValid Then .Item(intCollectObjectIndex).EditFlag = CEnumDefine.EEditFlag.Err_Entry
                End With

                ' After an append the start is kept, since no empty row remains from there on.
                If intStartIndex >= 0 Then intSetIndex = intStartIndex + 1
            Next

            ' Rows are rebuilt to show the appended users. DispListView selects row 0, so the
            ' selection is cleared and the saved selection restored.
            DispListView()
            lstUser.SelectedItems.Clear()
            If UBound(objSelectedList) > 0 Then
                For intLoopCount = 1 To UBound(objSelectedList)
                    lstUser.Items(objSelectedList(intLoopCount)).Selected = True
                Next
            End If
            GetDataCount()

            SetButtonsEnabled()
            lstUser.Focus()
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

        End Sub

        ''' <summary>
        ''' 貼付け位置を返します
        ''' </summary>
        ''' <param name="intFirstListIndex">先頭データ位置</param>
        ''' <returns></returns>
        Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
            Dim intCounter As Integer
            Dim intCandidateIndex As Integer
            '空き情報を検索
            intCandidateIndex = -1
            ' Scans rows from the start index for the first user that does not exist. It returns
            ' -1 when the start is past the last row or no such row is found.
            If intFirstListIndex <= lstUser.Items.Count - 1 Then
                For intCounter = intFirstListIndex To lstUser.Items.Count - 1
                    If Not GetObject(GetObjectIndex(lstUser.Items.Item(intCounter))).IsExist() Then
                        intCandidateIndex = intCounter
                        Exit For
                    End If
                Next
            End If

            Return intCandidateIndex
        End Function

        ''' <summary>
        ''' 選択データをコピーバッファへ待避する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub CopyProcess()
            Dim intLoopCount As Integer
            Dim objCollect As New CUserInfoCollection
            Dim objWork As CUserInfo

            For intLoopCount = 0 To lstUser.SelectedItems.Count - 1
                objWork = SelectedObject(intLoopCount).Copy
                ' Only selected users that are entries are copied; others are skipped.
                If objWork.IsEntry Then
                    ' When track settings are hidden, the track is cleared. Otherwise a user with
                    ' a track ID or name is marked as track-synchronised.
                    If Not Utility.CUser.IsVisibleTrackSetting(m_DeviceInfo) Then
                        objWork.AuthUserSetting.TrackID = ""
                        objWork.AuthUserSetting.TrackName = ""
                    Else
                        If Not String.IsNullOrEmpty(objWork.AuthUserSetting.TrackID) OrElse Not String.IsNullOrEmpty(objWork.AuthUserSetting.TrackName) Then
                            objWork.AuthUserSetting.IsSynchronizedTrack = True
                        End If
                    End If

                    objCollect.Add(objWork)
                    '貼り付け後URLまたはパスの先頭に0が付与された状態にならないように、URL,パスの貼付判定を実施。
                    Utility.CUser.updateForReffer(objCollect, m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting)
                End If
            Next
            ' The clipboard receives the collected users, which may be none. Buttons are refreshed
            ' so paste reflects the new clipboard count.
            m_ParameterInfo.FDeviceView.ClipBoardCopyUser(objCollect)
            SetButtonsEnabled()
        End Sub

        ''' <summary>
        ''' コピーをクリック
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub ctmCopy_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) Handles ctmCopy.Click
            CopyProcess()
        End Sub

        ''' <summary>
        ''' 貼付をクリック
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub ctmPaste_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) Handles ctmPaste.Click
            PasteProcess()
        End Sub

#End Region 'メニューイベント

#Region "共通処理"

        ''' <summary>
        ''' GetItemData uses the False form for its name column; every button-enabling check uses
        ''' the True form.
        ''' </summary>
        Private Function IsAuthTypeDevice(Optional ByVal blnIncludeDeviceAndServer As Boolean = True) As Boolean
            If blnIncludeDeviceAndServer Then
                '本体+ｻｰﾊﾞｰ以外の場合は常にTrueを返す
                Return Not m_ParameterInfo.IsAuthTypeServer(m_DeviceInfo, False)
            Else
                '本体のみの場合は常にTrueを返す
                Return Not m_ParameterInfo.IsAuthTypeServer(m_DeviceInfo, True)
            End If
        End Function

#End Region

        ''' <summary>
        ''' ICカード情報連続読込み
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub btnICCard_Click(sender As System.Object, e As System.EventArgs) Handles btnICCard.Click
            CardIdSerialRead()
        End Sub


        ''' <summary>
        ''' ICカード情報連続読込みボタン処理
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub CardIdSerialRead()
            ' Nothing happens unless the baseline device setting has card authentication on.
            If Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCardAuth Then
                Dim objFrm As New bt.Library.UserAuth.GUI.FICCardSerialRead
                objFrm.SetHelpProvider(m_ParameterInfo.HelpFolderPath)
                ' When the reader component is not installed, no dialog is shown and the form is
                ' only disposed.
                If objFrm.IsInstalled Then
                    Dim NoList As New Collections.Specialized.StringCollection
                    Dim NameList As New Collections.Specialized.StringCollection
                    Dim CardIDList As New Collections.Specialized.StringCollection
                    Dim CardTypeList As New Collections.Specialized.StringCollection

                    '全てのユーザー情報をプロパティに代入する。
                    Dim tmpInfo As CUserInfo
                    Dim originalInfo As CUserInfo
                    ' The four lists are built in row order with one entry per row, and the card
                    ' type starts blank for every row.
                    For Each itemx As ListViewItem In lstUser.Items
                        tmpInfo = Me.GetObject(GetObjectIndex(itemx))
                        NoList.Add(tmpInfo.AuthUserSetting.AuthNo)
                        NameList.Add(tmpInfo.AuthUserSetting.UserName)
                        CardIDList.Add(tmpInfo.UserAuthData.AuthData)
                        CardTypeList.Add("")
                    Next


                    objFrm.AuthNoList = NoList
                    objFrm.UserNameList = NameList
                    objFrm.CardTypeList = CardTypeList
                    objFrm.CardIDList = CardIDList
                    ' The private card driver data comes from the baseline device settings.
                    objFrm.PrivateCardSetting = Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.FelicaPrivate.LoadableDriverData

                    If objFrm.ShowDialog(Me) = DialogResult.OK Then

                        For Each itemx As ListViewItem In lstUser.Items
                            tmpInfo = Me.GetObject(GetObjectIndex(itemx))
                            originalInfo = Me.GetOriginalInfo(GetObjectIndex(itemx))
                            ' Results are matched back by row, the order in which the lists were built.
                            Dim strAuthData As String = CardIDList(itemx.Index)
                            Dim strCardType As String = CardTypeList(itemx.Index)
                            ' A row is updated only when it has no baseline user or its card data
                            ' differs from the baseline's. Card type and auth method are then set
                            ' from the dialog and the device.
                            If originalInfo Is Nothing OrElse Not strAuthData.Equals(originalInfo.UserAuthData.AuthData) Then
                                tmpInfo.UserAuthData.AuthData = strAuthData
                                tmpInfo.UserAuthData.CardType = strCardType
                                tmpInfo.UserAuthData.DeviceAuthMethod = Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
                                ' EDITED is set only for rows with a baseline that now differ from
                                ' it; rows without a baseline keep their current flag.
                                If originalInfo IsNot Nothing AndAlso Not originalInfo.Equals(tmpInfo) Then
                                    tmpInfo.EditFlag = CEnumDefine.EEditFlag.EDITED
                                End If

                                ' The updated user is written back through the default property at
                                ' the same index.
                                Me.GetObject(GetObjectIndex(itemx)) = tmpInfo
                            End If
                        Next
                        UpDateListView()
                        SetButtonsEnabled()
                        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False, False)

                    End If
                End If
                objFrm.Dispose()
            End If
        End Sub

        ''' <summary>
        ''' ユーザー名よりBOXの所有数を返す
        ''' </summary>
        ''' <param name="sUserName"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function CountOwnerBox(ByVal sUserName As String) As Integer
            ' An empty or missing name counts as owning no boxes.
            If sUserName Is Nothing OrElse sUserName.Length = 0 Then Return 0

            Dim UserBoxCollection As v4.DataObjectV71.Device.Box.CUserBoxList = Nothing
            ' ItemByOwner returning Nothing also counts as zero boxes. Otherwise the size of the
            ' returned list is the count.
            UserBoxCollection = Me.m_DeviceInfo.DeviceData.DeviceBox.UserBoxList.ItemByOwner(sUserName)
            If UserBoxCollection Is Nothing Then Return 0
            Return UserBoxCollection.Count

        End Function

    End Class

End Namespace
