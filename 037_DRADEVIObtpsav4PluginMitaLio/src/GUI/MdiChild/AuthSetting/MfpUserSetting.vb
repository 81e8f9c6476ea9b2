' Edits the user-authentication records of one device through a list view whose rows mirror the
' working user collection one to one, each row's Tag holding its collection position. Add, single
' and merged multi-selection edit, delete, copy, paste, counter clear, counter limit and card-ID
' reading all change the working collection. Each then sets the touched users' edit flags by
' comparing them with the baseline collection in DeviceDataB02. After a change the handlers redraw
' rows, recount entries and free slots through GetDataCount, re-judge buttons and menus through
' SetButtonsEnabled and call UpdateTree. SetButtonsEnabled reads the counts GetDataCount stores in
' fields, so counts must be taken before buttons are judged.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Authentication
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting
Imports BizUser = DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Authentication.User

Namespace GUI.MdiChild.AuthSetting

    ''' <summary>
    ''' Rows are filled from the working collection in order, with no sorter and no filter (IsView
    ''' accepts every user), so row index, Tag and collection position agree. Several methods index
    ''' the collection directly with row numbers and depend on that.
    ''' </summary>
    Public Class MfpUserSetting
        Inherits AbstractMfpView

        '---------------------------------------------------------------------
        ' メンバー変数定義
        '---------------------------------------------------------------------

        Private myMessageBox As CMessageBox

        '個数の表示用
        Private myItemUnit As String
        ''' <summary>
        ''' DispEntryCount joins this separator and the item unit into label text such as "12 / 100"
        ''' followed by the label's original text.
        ''' </summary>
        Private mySpltUnit As String
        '空白個数
        Private myEmptyCount As Integer
        '有効個数
        Private myEntryCount As Integer

        ''' <summary>
        ''' Created once in myInit and reused by both the counter-clear and the counter-limit
        ''' dialogs, so target, counts and settings from one call are still on it at the next.
        ''' </summary>
        Private myResultCounterLimitSetting As CResultCounterLimitSetting
        ''' <summary>
        ''' The designer controls are built first and myInit runs after them, because myInit reads
        ''' the count label's text and hooks events on the list view; swapping the two calls would
        ''' touch controls that do not yet exist.
        ''' </summary>
        Public Sub New(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo,
                       ByVal _DeviceInfo As DataObjectV401.CDevice,
                       ByVal _ParameterInfo As CParameterInfo)
            MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)

            ' この呼び出しは必須です。
            Me.InitializeComponent()

            ' InitializeComponent() 呼び出しの後で初期化を追加します。
            myInit()
        End Sub

        ''' <summary>
        ''' The item unit is read here from the count label's design-time text. This must happen
        ''' before the first DispEntryCount, which overwrites that label with the count text.
        ''' </summary>
        Private Sub myInit()

            ' Every error and question dialog of this view uses the parameter's message-box title.
            Me.myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)
            myResultCounterLimitSetting = New CResultCounterLimitSetting()

            ' ヘルプ文字列の設定
            CFormUtility.SetControlStyle(Me, Me.ToolTip1)
            CFormUtility.SetResourceContext(Me, Me.EditContextMenuUser)

            ' 件数表示用設定
            InitListView()

            ' Captured once; reading the label again after DispEntryCount would pick up count text
            ' instead of the unit.
            myItemUnit = Space(1) & Me.lblUserItemCount.Text
            mySpltUnit = Space(1) & "/" & Space(1)


            ' イベントの設定
            AddHandler lstUser.MouseUp, New MouseEventHandler(AddressOf lstUser_MouseUp)
            ' Key and mouse release both re-judge buttons, because either may have changed the
            ' selection; double-click is routed through the edit button.
            AddHandler lstUser.KeyUp, New KeyEventHandler(AddressOf lstUser_KeyUp)
            AddHandler lstUser.DoubleClick, New EventHandler(AddressOf lstUser_DoubleClick)
            Me.btnICCard.Text = "ICカード情報連続読込み"
        End Sub

        Private Sub InitListView()
            ' Applies the shared list style with the edit context menu and icon list, then builds
            ' the column headers from the configured column collection. DispListView and
            ' DispListViewItem must add and rewrite cells in the same column order.
            CFormUtility.SetListViewStyle(lstUser, EditContextMenuUser, ctlIconList.Items, True)
            CUser.ResetListColumns(m_ParameterInfo.UserListColumn, lstUser)
        End Sub

        ''' <summary>
        ''' Accepts every user, so no row is skipped and the running Tag index in DispListView
        ''' equals the collection position.
        ''' </summary>
        Private Function IsView(ByVal objUserInfo As DataObjectV401.Device.UserAuth.CUserInfo) As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Maps an item number to the text of one list cell. Item 0 is the status text for the edit
        ''' flag, numbers 1 to 18 are user fields, limits and counters, and any other number gives
        ''' an empty cell. The number passed is the column's ItemNo, not its position in the list.
        ''' </summary>
        Private Function GetItemData(ByVal objUserInfo As DataObjectV401.Device.UserAuth.CUserInfo, ByVal intItemNo As Integer) As String
            With objUserInfo
                Select Case intItemNo
                Case 0
                    Return m_ParameterInfo.GetStatusMessage(.EditFlag)
                Case 1
                    ' Under device authentication the name alone is shown. Otherwise a non-empty
                    ' server name is appended: user "user01" on server "srv01" shows "user01 -
                    ' srv01", while an empty server name shows "user01".
                    If Me.IsAuthTypeDevice Then
                        Return .AuthUserSetting.UserName
                    ElseIf .AuthUserSetting.ServerName <> "" Then
                        Return .AuthUserSetting.UserName & " - " & .AuthUserSetting.ServerName
                    Else
                        Return .AuthUserSetting.UserName
                    End If
                Case 2
                    Return .AuthUserSetting.Address
                Case 3
                    Return m_ParameterInfo.GetUserPrintEnabled(.AuthUserSetting)
                Case 4
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.ColorPrint.IsPrint)
                Case 5
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.BwPrint.IsPrint)
                Case 6
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableCopy)
                Case 7
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableScan)
                Case 8
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableFaxSend)
                Case 9
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableBox)
                Case 10
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnablePrint)
                Case 11
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnablePrintSend)
                Case 12
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.ColorSend.IsSend)
                Case 13
                    ' Counter columns pass the limit flag, the limit value and the current counter
                    ' to GetCounterLimit. The colour and black-and-white counters are read with
                    ' the UserAndTrack setting of the device's authentication settings.
                    Return m_ParameterInfo.GetCounterLimit(.AuthUserSetting.TotalPrint.IsLimitOn, .AuthUserSetting.TotalPrint.Limit, .AuthCounter.TotalCounter)
                Case 14
                    Return m_ParameterInfo.GetCounterLimit(.AuthUserSetting.ColorPrint.IsLimitOn, .AuthUserSetting.ColorPrint.Limit, .AuthCounter.ColorCounter(m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack))
                Case 15
                    Return m_ParameterInfo.GetCounterLimit(.AuthUserSetting.BwPrint.IsLimitOn, .AuthUserSetting.BwPrint.Limit, .AuthCounter.BwCounter(m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack))
                Case 16
                    ' The box-limit column uses only the flag and the limit; no counter is
                    ' involved.
                    Return m_ParameterInfo.GetBoxLimit(.AuthUserSetting.BoxNumberLimit.IsLimitOn, .AuthUserSetting.BoxNumberLimit.Limit)
                Case 17
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)
                Case 18
                    Return m_ParameterInfo.GetFunctionEnabled(.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput)
                Case Else
                    Return ""
                End Select
            End With
        End Function

#Region " AbstractMfpView(Method Area) "
        ''' <summary>
        ''' Rebuilds every row from the working collection. The first cell is always item 0
        ''' (status), then one sub-item is added for each visible configured column from position 1
        ''' onward, so position 0 of UserListColumn is never read. SetButtonsEnabled runs before
        ''' GetDataCount here, so it judges with the counts from the previous GetDataCount call.
        ''' </summary>
        Public Sub DispListView()
            Dim li As ListViewItem
            Dim UserInfo As DataObjectV401.Device.UserAuth.CUserInfo
            Dim intIndex As Integer = 0
            Dim i As Integer


            Me.Cursor = Cursors.WaitCursor

            With lstUser
                ' Repainting is suspended until EndUpdate while all rows are re-added.
                .BeginUpdate()
                .Items.Clear()
                ' Sorting is removed so rows are added and kept in collection order, which Tag
                ' lookups and the row-indexed loops elsewhere rely on.
                .ListViewItemSorter = Nothing


                For Each UserInfo In m_DeviceInfo.DeviceData.Authentication.UserCollection
                    If isView(UserInfo) Then
                        ' The row icon comes from the same helper DispListViewItem uses, so a full
                        ' rebuild and an in-place redraw show the same icon.
                        li = .Items.Add(GetItemData(UserInfo, 0), GUI.Setting.Authentication.UserControl.UCtlIconListAuth.GetImageIndex(UserInfo))
                        With li
                            For i = 1 To m_ParameterInfo.UserListColumn.Count - 1
                                If m_ParameterInfo.UserListColumn(i).ColumnVisible Then
                                    .SubItems.Add(GetItemData(UserInfo, m_ParameterInfo.UserListColumn(i).ItemNo))

                                End If
                            Next i
                            ' Tag holds the count of users shown before this one. Because IsView
                            ' accepts all users, the fourth user gets Tag 3, its collection index.
                            .Tag = intIndex
                        End With
                        intIndex += 1
                    End If

                Next
                .EndUpdate()

                ' The items were just cleared, so nothing is selected at this point and a
                ' non-empty list starts with its first row selected. Callers that need another
                ' selection change it afterwards.
                If .Items.Count > 0 AndAlso .SelectedItems.Count = 0 Then
                    .Items(0).Selected = True
                End If
            End With

            Me.SetButtonsEnabled()
            Me.GetDataCount()

            Me.Cursor = Cursors.Default

        End Sub

        ''' <summary>
        ''' Redraws each existing row in place and keeps row count and selection. It neither adds
        ''' nor removes rows, so it fits only when every row still has a user at its Tag position.
        ''' </summary>
        Private Sub UpDateListView()
            Dim li As ListViewItem

            For Each li In Me.lstUser.Items
                DispListViewItem(li)
            Next
        End Sub


        ''' <summary>
        ''' Rewrites one row from the user at its Tag. The sub-item index advances only for visible
        ''' columns, exactly as DispListView added them. For example, with columns 1 to 3 and column
        ''' 2 hidden, column 1 writes sub-item 1 and column 3 writes sub-item 2. A visibility change
        ''' without a full rebuild would make Item(intSubIndex) address a different or missing cell.
        ''' </summary>
        Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
            Dim intItemNo As Integer
            Dim UserInfo As DataObjectV401.Device.UserAuth.CUserInfo
            Dim intSubIndex As Integer

            UserInfo = Me(GetObjectIndex(objListViewItem))
            With objListViewItem

                ' 基本設定項目
                .ImageIndex = GUI.Setting.Authentication.UserControl.UCtlIconListAuth.GetImageIndex(UserInfo)


                With .SubItems
                    intSubIndex = 0
                    .Item(intSubIndex).Text = GetItemData(UserInfo, 0)
                    For intItemNo = 1 To m_ParameterInfo.UserListColumn.Count - 1
                        If m_ParameterInfo.UserListColumn(intItemNo).ColumnVisible Then
                            intSubIndex += 1
                            .Item(intSubIndex).Text = GetItemData(UserInfo, m_ParameterInfo.UserListColumn(intItemNo).ItemNo)
                        End If
                    Next intItemNo
                End With

            End With

        End Sub
#End Region

        '-------------------------------------------------------------------
        '   機能：本FormのSizeChangedイベントにハンドルするメソッド
        '   引数：sender : イベント発生元
        '         e      : イベント発生時の引数
        '   戻値：なし
        '-------------------------------------------------------------------
        Private Sub MfpUserSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged

        End Sub

        '-------------------------------------------------------------------
        '   機能：本FormのLoadイベントにハンドルするメソッド
        '   引数：sender : イベント発生元
        '         e      : イベント発生時の引数
        '   戻値：なし
        '-------------------------------------------------------------------
        Private Sub MfpUserSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            ' Counts are taken before the list is built, so SetButtonsEnabled, which runs inside
            ' DispListView, sees this device's free-slot count on first display.
            Me.GetDataCount()
            Me.DispListView()
        End Sub

        '-------------------------------------------------------------------
        '   機能：一覧項目設定ボタンのクリック時にハンドルするメソッド
        '   引数：sender : イベント発生元
        '         e      : イベント発生時の引数
        '   戻値：なし
        '-------------------------------------------------------------------
        Private Sub btnListColumnSetting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnListColumnSetting_AcsD.Click
            ' The dialog edits the current column collection. On OK its result replaces the
            ' parameter's columns, the headers are rebuilt and resized, and the list is rebuilt.
            ' Exceptions from any of these steps are shown as a message instead of propagating,
            ' and the dialog is disposed in Finally on both paths.
            Dim fListColumnSetting As GUI.Common.FListColumnSetting
            fListColumnSetting = New GUI.Common.FListColumnSetting(m_ParameterInfo.UserListColumn, m_ParameterInfo.HelpFolderPath)
            Try
                With fListColumnSetting

                    If .ShowDialog = DialogResult.OK Then
                        m_ParameterInfo.UserListColumn = .ListColumnCollection
                        CUser.ResetListColumns(m_ParameterInfo.UserListColumn, lstUser)
                        CParameterInfo.ChangeListViewSize(m_ParameterInfo.UserListColumn, lstUser)
                        ' A full rebuild is needed rather than UpDateListView, because rows built
                        ' for the old columns have a different number of cells.
                        Me.DispListView()
                        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
                    End If
                End With
            Catch ex As Exception
                myMessageBox.ShowErrorMsgJapanese(ex.Message, "")
            Finally
                fListColumnSetting.Dispose()
                fListColumnSetting = Nothing
            End Try
        End Sub

        '-------------------------------------------------------------------
        '   機能：追加ボタンのクリック時にハンドルするメソッド
        '   引数：sender : イベント発生元
        '         e      : イベント発生時の引数
        '   戻値：なし
        '-------------------------------------------------------------------
        Private Sub btnAdd_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd_AcsD.Click
            ' Creates a user from a template: the default template when auto-apply is on,
            ' otherwise the one chosen in the template list. The edit form is then opened for it,
            ' and the user is appended to the working collection only when the form returns OK.
            ' Cancelling the template list leaves objUserInfo Nothing, so the edit form is
            ' skipped.
            Dim fTemplateList As BizUser.Template.FList
            Dim fUserEdit As BizUser.FEdit
            Dim intObjectIndex As Integer
            Dim objUserInfo As DataObjectV401.Device.UserAuth.CUserInfo = Nothing

            Dim objTemplate As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template.CTemplate = m_ParameterInfo.FDeviceView.GetTemplate

            'USERテンプレート設定が自動適応であった場合はテンプレートを使用して追加
            If objTemplate.UserTemplateAutoApply Then

                ' Auto-apply takes the template at the list's DefaultIndex without showing the
                ' template list.
                objUserInfo = DataConvertV401.UnityToUnity.V20toV401.UserAuth.CUser.ConvertItem(objTemplate.UserTemplateList.Item(objTemplate.UserTemplateList.DefaultIndex).Template, Nothing)

            Else
                '' テンプレート適応＆テンプレート一覧Form表示
                fTemplateList = New BizUser.Template.FList(m_ParameterInfo, m_DeviceInfo, True)

                With fTemplateList
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        objUserInfo = DataConvertV401.UnityToUnity.V20toV401.UserAuth.CUser.ConvertItem(.SelectedTemplate.Template, Nothing)
                    End If

                    .Dispose()
                End With
                fTemplateList = Nothing
            End If
            '' 新規追加項目EditForm表示
            If objUserInfo IsNot Nothing Then
                ' Called on the new record before the copies below are made, so both the edited
                ' copy and the original copy include its result.
                Utility.CUser.InitReferGroupList(objUserInfo)

                fUserEdit = New BizUser.FEdit(m_ParameterInfo, m_DeviceInfo, True)

                ' 前回表示フラグをリセット
                objUserInfo.IsDisplayValue = False

                ' ListIndex is the current row count, which is the position the user takes once
                ' appended at the end; with 7 rows it is 7.
                With fUserEdit
                    ' 編集対象のリストインデックスと既存情報を設定
                    .ListIndex = lstUser.Items.Count
                    .TrackInfoCollection = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Copy


                    ' The edited and original records are separate copies, so the form's changes
                    ' never reach objUserInfo and the original stays as the template produced it.
                    ' A new user is given a box count of 0.
                    .EditUserInfo = objUserInfo.Copy
                    .OriginalUserInfo = objUserInfo.Copy
                    .UserBoxCount = 0
                    ' UserEditFormを表示
                    If .ShowDialog() = DialogResult.OK Then
                        ' 編集フラグを設定
                        .EditUserInfo.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                        ' 前回表示フラグを設定
                        .EditUserInfo.IsDisplayValue = True

                        ' The user is appended at the end of the collection, so after DispListView
                        ' it is the last row, which the following lines select.
                        m_DeviceInfo.DeviceData.Authentication.UserCollection.Add(.EditUserInfo)
                        ' No列は更新できないので、切り替え
                        intObjectIndex = GetDataCount()

                        DispListView()

                        ' 選択行を解除
                        ClearSelectedRow()
                        ' ClearSelectedRow first removes the first-row selection DispListView
                        ' makes, so only the new user ends up selected.
                        lstUser.Items(lstUser.Items.Count - 1).Selected = True
                        ' メニュー、ボタンの有効/無効を切り替える
                        SetButtonsEnabled()
                        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
                    End If
                End With

                ' The edit form is disposed after OK and after Cancel; the template list was
                ' already disposed inside its With block.
                fUserEdit.Dispose()
                fUserEdit = Nothing
            End If
            ' Focus returns to the list even when nothing was added.
            lstUser.Focus()
        End Sub

        '-------------------------------------------------------------------
        '   機能：選択行解除メソッド
        '   引数：なし
        '   戻値：なし
        '-------------------------------------------------------------------
        Private Sub ClearSelectedRow()
            Dim li As ListViewItem

            For Each li In lstUser.SelectedItems
                li.Selected = False
            Next
        End Sub

        '-------------------------------------------------------------------
        '   機能：編集ボタンのクリック時にハンドルするメソッド
        '   引数：sender : イベント発生元
        '         e      : イベント発生時の引数
        '   戻値：なし
        '-------------------------------------------------------------------
        Private Sub btnEdit_AcsD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit_AcsD.Click
            ' Dispatch by selection count: none shows an error, one edits that user's own record,
            ' and several edit a merged record.
            Select Case lstUser.SelectedItems.Count
                Case 0
                    myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
                Case 1
                    SingleEdit()

                Case Else
                    MultiEdit()
            End Select
        End Sub

        '-------------------------------------------------------------------
        '   機能：複数選択時の編集処理メソッド
        '   引数：なし
        '   戻値：なし
        '-------------------------------------------------------------------
        Private Sub MultiEdit()
            ' GetList fills objEditState while it merges the selection. The same state object goes
            ' to the form and then to SetList, which writes the accepted values into each selected
            ' user. The original is a default record and ListIndex is -1, so the form is not tied
            ' to any one row.
            Dim objEditState = New CUserEditState

            Dim objEdit = GetList(objEditState)
            Dim objOriginal As DataObjectV401.Device.UserAuth.CUserInfo = New DataObjectV401.Device.UserAuth.CUserInfo
            objOriginal.SetDefault()


            Dim fUserEdit As New BizUser.FEdit(m_ParameterInfo, m_DeviceInfo, False)
            With fUserEdit
                .TrackInfoCollection = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Copy
                .ListIndex = -1
                .EditState = objEditState
                .EditUserInfo = objEdit
                .OriginalUserInfo = objOriginal
                .UserBoxCount = 0
                If .ShowDialog() = DialogResult.OK Then
                    SetList(.EditUserInfo, objEditState)
                    ' An in-place redraw is enough because no user is added or removed; the counts
                    ' are not retaken here.
                    UpDateListView()
                    lstUser.Focus()
                    m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
                End If
            End With
            fUserEdit.Dispose()
        End Sub

        '-------------------------------------------------------------------
        '   機能：データ反映メソッド
        '   引数：objEdit      : Editクラス
        '         objEditState : CUserEditStateクラス
        '   戻値：なし
        '-------------------------------------------------------------------
        Private Sub SetList(ByVal objEdit As DataObjectV401.Device.UserAuth.CUserInfo, ByVal objEditState As CUserEditState)
            ' For each selected row, calls Move on every field state with the edited value and the
            ' user's value, applies the icon, and then validates the user and sets its edit flag.
            ' The fields moved here are the same fields GetList compares, so a field added to one
            ' method must be added to the other.
            Dim intListIndex As Integer
            Dim intIndex As Integer
            Dim objItem As DataObjectV401.Device.UserAuth.CUserInfo
            Dim strMessage As String = ""

            For intIndex = 0 To lstUser.SelectedItems.Count - 1
                ' SelectedObjectIndex turns the n-th selected row into its collection index
                ' through the row's Tag.
                intListIndex = Me.SelectedObjectIndex(intIndex)
                objItem = Me(intListIndex)

                With objEditState
                    .PasswordText.Move(objEdit.AuthUserSetting.Password, objItem.AuthUserSetting.Password)
                    .MailAddressText.Move(objEdit.AuthUserSetting.Address, objItem.AuthUserSetting.Address)
                    .TrackCombo.Move(objEdit.AuthUserSetting.TrackName, objItem.AuthUserSetting.TrackName)
                    .ColorEnabledCheck.Move(objEdit.AuthUserSetting.ColorPrint.IsPrint, objItem.AuthUserSetting.ColorPrint.IsPrint)
                    .BwEnabledCheck.Move(objEdit.AuthUserSetting.BwPrint.IsPrint, objItem.AuthUserSetting.BwPrint.IsPrint)
                    .CopyEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableCopy, objItem.AuthUserSetting.FunctionLimit.IsEnableCopy)
                    .ScanEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableScan, objItem.AuthUserSetting.FunctionLimit.IsEnableScan)
                    .FaxEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableFaxSend, objItem.AuthUserSetting.FunctionLimit.IsEnableFaxSend)
                    .BoxEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableBox, objItem.AuthUserSetting.FunctionLimit.IsEnableBox)
                    .PrintEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnablePrint, objItem.AuthUserSetting.FunctionLimit.IsEnablePrint)
                    .PrintSendEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnablePrintSend, objItem.AuthUserSetting.FunctionLimit.IsEnablePrintSend)
                    .ColorSendEnabledCheck.Move(objEdit.AuthUserSetting.ColorSend.IsSend, objItem.AuthUserSetting.ColorSend.IsSend)
                    .ScanToUSBEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableScanToUsb, objItem.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)
                    .AddressManualInputEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput, objItem.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput)

                    ' The limit setting also receives the counter-clear request of the edited
                    ' record and of the user.
                    .LimitSetting.Move(objEdit.AuthUserSetting, objItem.AuthUserSetting, objEdit.IsExecuteCounterClear, objItem.IsExecuteCounterClear)
                    .BoxLimitSetting.Move(objEdit.AuthUserSetting, objItem.AuthUserSetting)
                    .ReferSetting.Move(objEdit.AuthUserSetting.ReferLicence, objItem.AuthUserSetting.ReferLicence)

                End With

                ' アイコンIDを設定
                If objEdit.AuthUserSetting.IconID.Length > 0 Then
                    ' An empty icon ID, which GetList produces when the selected users had
                    ' different icons, leaves each user's own icon. Icons "3", "3", "5" merge to
                    ' "" and stay as they are, while "3", "3" merge to "3" and are written back.
                    objItem.AuthUserSetting.IconID = objEdit.AuthUserSetting.IconID
                End If

                ' The user is checked against the whole collection at its own index. A failure
                ' flags the user OnError instead of rejecting the edit.
                If (Utility.CUser.Validator(objItem, m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, m_DeviceInfo.DeviceData.Authentication.AuthSetting, intListIndex, m_DeviceInfo.DeviceData.Authentication.UserCollection, m_DeviceInfo.DeviceData.Authentication.TrackCollection, Utility.CUser.IsVisibleTrackSetting(m_DeviceInfo), strMessage, m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting) = False) Then
                    objItem.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError

                Else

                    ' Indices past the end of the baseline are users added in this session. For
                    ' example, with 10 baseline users, index 10 is Appended. A user equal to its
                    ' baseline returns to Original, so an edit that is undone clears the flag.
                    If (intListIndex + 1) > GetOriginalCollection().Count Then
                        objItem.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                    ElseIf objItem.Equals(GetOriginalInfo(intListIndex)) Then
                        ' Equality with the baseline record sets Registered, and any difference
                        ' sets Modified.
                        objItem.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                    Else
                        objItem.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                    End If
                End If
            Next
        End Sub

        '-------------------------------------------------------------------
        '   機能：複数選択時の編集データ作成メソッド
        '   引数：objEditState : CUserEditStateクラス
        '   戻値：Editクラス
        '-------------------------------------------------------------------
        Private Function GetList(ByVal objEditState As CUserEditState) As DataObjectV401.Device.UserAuth.CUserInfo
            ' Builds the record shown in the multi-edit form. It is a copy of the first selected
            ' user, compared field by field with each other selected user through the per-field
            ' state objects of objEditState. The copy is stored nowhere, so the form may change it
            ' freely.
            Dim intIndex As Integer
            Dim objEdit As DataObjectV401.Device.UserAuth.CUserInfo
            Dim strIconID As String
            Dim objTemp As DataObjectV401.Device.UserAuth.CUserInfo

            ' The icon ID survives only if every selected user shares it; once a difference clears
            ' it, it stays empty for the rest of the loop.
            strIconID = Me(SelectedObjectIndex(0)).AuthUserSetting.IconID
            objEdit = Me(SelectedObjectIndex(0)).Copy()
            ' The first user's name is replaced by a fixed value. SetList moves no user name, so
            ' this value is never written to any user.
            objEdit.AuthUserSetting.UserName = "U"

            ' The loop starts at 1 because the first selected user is the source of the copy.
            For intIndex = 1 To lstUser.SelectedItems.Count - 1
                objTemp = Me(SelectedObjectIndex(intIndex))

                If strIconID <> objTemp.AuthUserSetting.IconID Then strIconID = ""

                With objEditState
                    .PasswordText.Compare(objEdit.AuthUserSetting.Password, objTemp.AuthUserSetting.Password)
                    .MailAddressText.Compare(objEdit.AuthUserSetting.Address, objTemp.AuthUserSetting.Address)
                    .TrackCombo.Compare(objEdit.AuthUserSetting.TrackName, objTemp.AuthUserSetting.TrackName)
                    .ColorEnabledCheck.Compare(objEdit.AuthUserSetting.ColorPrint.IsPrint, objTemp.AuthUserSetting.ColorPrint.IsPrint)
                    .BwEnabledCheck.Compare(objEdit.AuthUserSetting.BwPrint.IsPrint, objTemp.AuthUserSetting.BwPrint.IsPrint)
                    .CopyEnabledCheck.Compare(objEdit.AuthUserSetting.FunctionLimit.IsEnableCopy, objTemp.AuthUserSetting.FunctionLimit.IsEnableCopy)
                    .ScanEnabledCheck.Compare(objEdit.AuthUserSetting.FunctionLimit.IsEnableScan, objTemp.AuthUserSetting.FunctionLimit.IsEnableScan)
                    .FaxEnabledCheck.Compare(objEdit.AuthUserSetting.FunctionLimit.IsEnableFaxSend, objTemp.AuthUserSetting.FunctionLimit.IsEnableFaxSend)
                    .BoxEnabledCheck.Compare(objEdit.AuthUserSetting.FunctionLimit.IsEnableBox, objTemp.AuthUserSetting.FunctionLimit.IsEnableBox)
                    .PrintEnabledCheck.Compare(objEdit.AuthUserSetting.FunctionLimit.IsEnablePrint, objTemp.AuthUserSetting.FunctionLimit.IsEnablePrint)
                    .PrintSendEnabledCheck.Compare(objEdit.AuthUserSetting.FunctionLimit.IsEnablePrintSend, objTemp.AuthUserSetting.FunctionLimit.IsEnablePrintSend)
                    .ColorSendEnabledCheck.Compare(objEdit.AuthUserSetting.ColorSend.IsSend, objTemp.AuthUserSetting.ColorSend.IsSend)
                    .ScanToUSBEnabledCheck.Compare(objEdit.AuthUserSetting.FunctionLimit.IsEnableScanToUsb, objTemp.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)

                    .LimitSetting.Compare(objEdit.AuthUserSetting, objTemp.AuthUserSetting, objEdit.IsExecuteCounterClear, objTemp.IsExecuteCounterClear)
                    .BoxLimitSetting.Compare(objEdit.AuthUserSetting, objTemp.AuthUserSetting)
                    .ReferSetting.Compare(objEdit.AuthUserSetting.ReferLicence, objTemp.AuthUserSetting.ReferLicence)
                    .AddressManualInputEnabledCheck.Compare(objEdit.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput, objTemp.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput)
                End With
            Next
            objEdit.AuthUserSetting.IconID = strIconID
            Return objEdit
        End Function

        '-------------------------------------------------------------------
        '   機能：オリジナルコレクション取得メソッド
        '   引数：なし
        '   戻値：CUserInfoデータコレクション
        '-------------------------------------------------------------------
        Private Function GetOriginalCollection() As DataObjectV401.Device.UserAuth.CUserInfoCollection
            ' The baseline is the user collection of DeviceDataB02. Collection indices at or past
            ' its count belong to users flagged Appended.
            Return m_DeviceInfo.DeviceDataB02.Authentication.UserCollection
        End Function

        '-------------------------------------------------------------------
        '   機能：オリジナルデータ取得メソッド
        '   引数：index : オリジナルデータデータコレクションのインデックス
        '   戻値：CUserInfoデータ
        '-------------------------------------------------------------------
        Private Function GetOriginalInfo(ByVal intIndex As Integer) As DataObjectV401.Device.UserAuth.CUserInfo

            ' Returns Nothing for an index past the baseline's last element, such as index 10 when
            ' the baseline holds 10 users. Callers treat Nothing as a user inserted in this
            ' session.
            If (intIndex > GetOriginalCollection.Count - 1) Then
                Return Nothing

            Else
                Return GetOriginalCollection.Item(intIndex)
            End If
        End Function


        '-------------------------------------------------------------------
        '   機能：単数選択時の編集処理メソッド
        '   引数：なし
        '   戻値：なし
        '-------------------------------------------------------------------
        Private Sub SingleEdit()
            ' Opens the edit form on a copy of the selected user. On OK it flags the user, stores
            ' it back at its collection index and reruns the collection-wide validation. Buttons,
            ' focus and tree are refreshed even when the form is cancelled.
            Dim fUserEdit As New BizUser.FEdit(m_ParameterInfo, m_DeviceInfo, True)
            Dim intObjectIndex As Integer = SelectedObjectIndex(0)
            Dim objOriginal As DataObjectV401.Device.UserAuth.CUserInfo

            With fUserEdit
                .TrackInfoCollection = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Copy

                .ListIndex = intObjectIndex
                .EditUserInfo = Me(intObjectIndex).Copy
                ' A user in error or appended in this session gets a default record as its
                ' original. Any other user gets a copy of its baseline record.
                If Me(intObjectIndex).IsError() Then
                    objOriginal = New DataObjectV401.Device.UserAuth.CUserInfo
                    objOriginal.SetDefault()
                ElseIf Me(intObjectIndex).EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended Then
                    objOriginal = New DataObjectV401.Device.UserAuth.CUserInfo
                    objOriginal.SetDefault()
                Else
                    objOriginal = GetOriginalInfo(intObjectIndex).Copy
                End If

                .OriginalUserInfo = objOriginal
                ' The box count is looked up in the baseline box list by the original's user and
                ' server name; for a default original this is the default record's name.
                .UserBoxCount = CUser.GetUserBoxCount(objOriginal.AuthUserSetting.UserName,
                                                      objOriginal.AuthUserSetting.ServerName,
                                                      m_DeviceInfo.DeviceDataB02.DeviceBox.UserBoxList,
                                                      m_ParameterInfo.IsAuthTypeServer(m_DeviceInfo))

                If .ShowDialog() = DialogResult.OK Then

                    ' The same flag rule as in SetList: beyond the baseline count it is Appended,
                    ' equal to the baseline it is Original, otherwise Updated.
                    If (intObjectIndex + 1) > GetOriginalCollection().Count Then
                        .EditUserInfo.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                    ElseIf .EditUserInfo.Equals(GetOriginalInfo(intObjectIndex)) Then
                        .EditUserInfo.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                    Else
                        .EditUserInfo.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                    End If

                    ' The form's EditUserInfo object itself replaces the collection element.
                    Me(intObjectIndex) = .EditUserInfo
                    With m_DeviceInfo.DeviceData
                        ' 所有ボックスのエラーチェック
                        CUser.AllValidator(.Authentication.AuthSetting,
                                           .DeviceAdminSetting.PermanentSetting.Security,
                                           .Authentication.TrackCollection,
                                           CUser.IsVisibleTrackSetting(m_DeviceInfo),
                                           .Authentication.UserCollection,
                                           m_DeviceInfo.DeviceDataB02.Authentication.UserCollection,
                                           .DeviceAdminSetting.PermanentSetting.AuthDeviceSetting)
                    End With

                    ' AllValidator receives the whole collection, so counts are retaken and every
                    ' row is redrawn, not only the edited one.
                    GetDataCount()
                    UpDateListView()
                End If
            End With

            ' メニュー、ボタンの有効/無効を切り替える
            SetButtonsEnabled()
            fUserEdit.Dispose()
            fUserEdit = Nothing
            lstUser.Focus()
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End Sub

        '-------------------------------------------------------------------
        '   機能：データ数取得メソッド
        '   引数：なし
        '   戻値：Integer データ数
        '-------------------------------------------------------------------
        Private Function GetDataCount() As Integer
            ' DataCount fills the maximum, entry, empty and lock counts. Entry and empty go into
            ' fields that IsDataFull and the label read, and the lock count is discarded. The
            ' return value is the entry count.
            Dim MaxCount As Integer
            Dim LockCount As Integer

            CUser.DataCount(m_DeviceInfo.DeviceData.Authentication, MaxCount, myEntryCount, myEmptyCount, LockCount)
            DispEntryCount(myEntryCount, MaxCount)
            Return (myEntryCount)
        End Function

        '-------------------------------------------------------------------
        '   機能：データ数表示メソッド
        '   引数：intEntryCount : 有効データ数
        '         intMaxCount   : 最大データ数
        '   戻値：なし
        '-------------------------------------------------------------------
        Private Sub DispEntryCount(ByVal intEntryCount As Integer, ByVal intMaxCount As Integer)
            ' For example, 12 entries out of a maximum of 100 give "12 / 100" followed by the
            ' captured unit.
            Me.lblUserItemCount.Text = intEntryCount.ToString & mySpltUnit & intMaxCount.ToString & myItemUnit
        End Sub

        '-------------------------------------------------------------------
        '   機能：削除ボタンのクリック時にハンドルするメソッド
        '   引数：sender : イベント発生元
        '         e      : イベント発生時の引数
        '   戻値：なし
        '-------------------------------------------------------------------
        Private Sub btnDelete_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete_Acs.Click
            ' Confirms once, then walks the selection from last to first. Working backward matters
            ' because an inserted user is removed from both the collection and the list: the rows
            ' after it shift down, but the rows still to be processed lie before it, so their Tags
            ' and selection positions stay valid.
            Dim intIndex As Integer
            Dim intRecord As Integer
            Dim objSDevice As DataObjectV401.Device.UserAuth.CUserInfo
            Dim strAuthNo As String
            Dim AuthData As DataObjectV401.Device.UserAuth.CUserInfo
            Dim hasDeleteFlgUsers As Hashtable = New Hashtable
            Dim errMessage, userName As String
            Dim usr As String
            If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then

                For intIndex = (lstUser.SelectedItems.Count - 1) To 0 Step -1

                    objSDevice = SelectedObject(intIndex)
                    ' A user whose AuthNo is non-empty and not "0" and who owns more than 150
                    ' boxes is not deleted. The name is recorded under its AuthNo, so a repeated
                    ' AuthNo appears only once in the message.
                    If objSDevice.AuthUserSetting.AuthNo IsNot Nothing AndAlso objSDevice.AuthUserSetting.AuthNo.Length > 0 AndAlso Not objSDevice.AuthUserSetting.AuthNo.Equals("0") AndAlso CountOwnerBox(objSDevice.AuthUserSetting.UserName) > 150 Then
                        hasDeleteFlgUsers(objSDevice.AuthUserSetting.AuthNo) = objSDevice.AuthUserSetting.UserName
                    Else
                        ' Looks up the baseline by collection index. No baseline means the user
                        ' was inserted in this session and is removed outright; otherwise the user
                        ' stays in the list, flagged Deleted.
                        AuthData = GetOriginalInfo(SelectedObjectIndex(intIndex))

                        strAuthNo = objSDevice.AuthUserSetting.AuthNo
                        With objSDevice
                            If AuthData Is Nothing Then
                                ' 挿入データの場合は、実体を削除する
                                m_DeviceInfo.DeviceData.Authentication.UserCollection.Remove(objSDevice)
                                ' 選択行INDEX取得
                                intRecord = lstUser.SelectedIndices(intIndex)
                                lstUser.Items(intRecord).Selected = False
                                lstUser.Items(intRecord).Remove()

                            Else
                                ' その他の場合は、削除フラグを付加
                                .EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                                .AuthUserSetting.AuthNo = strAuthNo
                            End If
                        End With
                    End If
                Next
                '150件を超えるボックスを所有しているユーザを消そうとしたらメッセージを表示
                If hasDeleteFlgUsers.Count > 0 Then
                    errMessage = ""

                    ' Several blocked users get one line each from a resource format, then a
                    ' summary line carrying the limit 150. A single blocked user gets one message
                    ' with the name and 150.
                    If hasDeleteFlgUsers.Count > 1 Then
                        For Each userName In hasDeleteFlgUsers.Values
                            errMessage = errMessage + String.Format(CResource.GetResource("Message_Error_Users", "", ""), userName) + vbCrLf
                        Next
                        myMessageBox.ShowErrorMsgJapanese(errMessage + String.Format(CResource.GetResource("Message_Error_TooMachUserslist", "", ""), 150), "")
                    Else
                        ' The table holds one value here, so the loop only reads that name.
                        For Each usr In hasDeleteFlgUsers.Values
                            errMessage = usr
                        Next
                        myMessageBox.ShowErrorMsgJapanese(String.Format(CResource.GetResource("Message_Error_TooMachUserBox", "", ""), errMessage, 150), "")
                    End If
                End If

                With m_DeviceInfo.DeviceData.Authentication

                    ' After removals, rows are re-tagged with their positions so that Tags match
                    ' collection indices again. With rows 0 to 4 and row 2 removed, the former
                    ' rows 3 and 4 get "2" and "3". This relies on the list holding exactly one
                    ' row per collection element.
                    If .UserCollection.Count > 0 Then
                        For intRecord = 0 To .UserCollection.Count - 1
                            lstUser.Items(intRecord).Tag = intRecord.ToString
                        Next
                    End If

                End With
                ' 所有ボックスのエラーチェック
                With m_DeviceInfo.DeviceData
                    ' The whole collection is validated against the baseline after the deletions,
                    ' and then counts, rows, buttons and tree are refreshed.
                    CUser.AllValidator(.Authentication.AuthSetting,
                                       .DeviceAdminSetting.PermanentSetting.Security,
                                       .Authentication.TrackCollection,
                                       CUser.IsVisibleTrackSetting(m_DeviceInfo),
                                       .Authentication.UserCollection,
                                       m_DeviceInfo.DeviceDataB02.Authentication.UserCollection,
                                       .DeviceAdminSetting.PermanentSetting.AuthDeviceSetting)
                End With

                GetDataCount()
                UpDateListView()

                ' メニュー、ボタンの有効/無効を切り替える
                SetButtonsEnabled()
                lstUser.Focus()
                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
            End If
        End Sub

#Region " AbstractMfpView(Button) "
        ''' <summary>
        ''' A default property, so Me(i) reads or replaces the i-th element of the working user
        ''' collection. The index is a collection index, which equals the row index only while rows
        ''' mirror the collection.
        ''' </summary>
        Default Friend Property GetObject(ByVal intObjectIndex As Integer) As DataObjectV401.Device.UserAuth.CUserInfo
            Get
                Return m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(intObjectIndex)
            End Get
            Set(ByVal Value As DataObjectV401.Device.UserAuth.CUserInfo)
                m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(intObjectIndex) = Value
            End Set
        End Property

        ''' <summary>
        ''' Tag is an Integer after DispListView and a string after delete re-tagging; CInt reads
        ''' both.
        ''' </summary>
        Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
            Return CInt(intListViewItem.Tag)
        End Function

        ''' <summary>
        ''' Returns Nothing when the list has no rows or nothing is selected.
        ''' </summary>
        Private Function SelectedObject(ByVal intSelectedIndex As Integer) As DataObjectV401.Device.UserAuth.CUserInfo
            Dim intObjectIndex As Integer

            intObjectIndex = SelectedObjectIndex(intSelectedIndex)

            If intObjectIndex < 0 Then
                Return Nothing
            Else
                Return Me(intObjectIndex)
            End If
        End Function

        ''' <summary>
        ''' The argument counts within the selection, not within the list: with rows 2 and 5
        ''' selected, 1 gives the Tag of row 5.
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
        ''' Judges the edit, delete, add, copy, paste and column-setting actions from the selection
        ''' and the stored counts. In all three cases, add is enabled only under device
        ''' authentication with at least one free slot. Paste also needs clipboard users, and copy
        ''' is disabled at the end if any selected user is in error.
        ''' </summary>
        Public Sub SetButtonsEnabled()
            Dim blnAllEditStatus, blnDeleteStatus As Boolean
            Dim enumEmpty As CParameterInfo.DataEmptyStatus

            ' データの状態取得
            enumEmpty = GetEmptyUnder()


            Dim objDataExist As CParameterInfo.DataExistStatus

            ' 選択行数によってメニュー、ボタンの有効/無効を切り替える
            Select Case lstUser.SelectedItems.Count
                Case 0
                    SetEnabledEditButton(False)
                    SetEnabledDeleteButton(False)
                    SetEnabledAddButton(Me.IsAuthTypeDevice() And IsDataFull())
                    SetEnabledCopyButton(False)

                Case 1
                    ' The single selected user's status drives the buttons. If it exists, edit,
                    ' delete and copy are enabled unless it is deleted; a user that does not exist
                    ' allows none of them.
                    Me.GetSelectedRowStatus(objDataExist, blnAllEditStatus, blnDeleteStatus)
                    With Me.SelectedObject(0)
                        If .IsExist() Then
                            SetEnabledEditButton(blnDeleteStatus = False)
                            SetEnabledDeleteButton(blnDeleteStatus = False)
                            SetEnabledAddButton(Me.IsAuthTypeDevice() And IsDataFull)
                            SetEnabledCopyButton(blnDeleteStatus = False)
                        Else
                            SetEnabledEditButton(False)
                            SetEnabledDeleteButton(False)
                            SetEnabledAddButton(Me.IsAuthTypeDevice() And IsDataFull())
                            SetEnabledCopyButton(False)
                        End If
                    End With

                Case Else
                    Me.GetSelectedRowStatus(objDataExist, blnAllEditStatus, blnDeleteStatus)
                    ' Multi-select edit needs every selected user to be an entry and none deleted.
                    ' Three selected users with one flagged Deleted disable edit, delete and copy.
                    SetEnabledEditButton(blnAllEditStatus And (blnDeleteStatus = False))
                    SetEnabledDeleteButton(blnDeleteStatus = False)
                    SetEnabledAddButton(Me.IsAuthTypeDevice() And IsDataFull())
                    SetEnabledCopyButton(blnDeleteStatus = False)

            End Select
            ' Paste depends on the clipboard user count and free slots, not on the selection.
            SetEnabledPasteButton(Me.IsAuthTypeDevice() And IsExistCopyData(enumEmpty))
            SetEnabledSetDispItemButton(True)

            ' This runs after the cases, so an error anywhere in the selection overrides the copy
            ' state set above.
            If Me.isSelectedErrorData() Then
                SetEnabledCopyButton(False)
            End If

        End Sub

        ''' <summary>
        ''' No free slot gives LimitOver, and at least one gives Normal.
        ''' </summary>
        Private Function GetEmptyUnder() As CParameterInfo.DataEmptyStatus
            If Not IsDataFull() Then
                Return CParameterInfo.DataEmptyStatus.LimitOver
            Else
                Return CParameterInfo.DataEmptyStatus.Normal
            End If
        End Function

        ''' <summary>
        ''' Stops at the first selected user flagged as an error.
        ''' </summary>
        Private Function isSelectedErrorData() As Boolean
            Dim li As ListViewItem

            For Each li In lstUser.SelectedItems
                ' True if any selected user is flagged OnError or OnErrorDuplicate.
                Select Case Me.GetObject(GetObjectIndex(li)).EditFlag
                    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError, _
                        DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                        Return True
                    Case Else
                        Continue For
                End Select
            Next
            Return False
        End Function


        ''' <summary>
        ''' False when the clipboard holds no users. Otherwise True only for Normal, so a device
        ''' with no free slot blocks paste.
        ''' </summary>
        Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
            Dim ExistCopyData As Boolean


            If m_ParameterInfo.FDeviceView.ClipBoardCountUser() = 0 Then
                Return False
            End If

            Select Case objDataEmpty
                Case CParameterInfo.DataEmptyStatus.LimitOver

                    ExistCopyData = False

                Case CParameterInfo.DataEmptyStatus.Normal

                    ExistCopyData = True

            End Select

            Return ExistCopyData

        End Function

        Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
            Dim FastedData As Boolean

            Select Case objDataEmpty
                Case CParameterInfo.DataEmptyStatus.LimitOver

                    FastedData = False

                Case CParameterInfo.DataEmptyStatus.Normal

                    FastedData = True

            End Select

            Return FastedData

        End Function

        Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean
            Dim FastedData As Boolean

            Select Case objDataExist
                Case CParameterInfo.DataExistStatus.NoEntryData

                    FastedData = False

                Case CParameterInfo.DataExistStatus.ExistEntryData

                    FastedData = True

            End Select

            Return FastedData

        End Function


        ''' <summary>
        ''' True when the last GetDataCount found at least one empty slot and False when none
        ''' remain; the result is only as current as that call.
        ''' </summary>
        Private Function IsDataFull() As Boolean
            Dim UserCount As Integer
            UserCount = myEmptyCount

            If UserCount = 0 Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Counts entries, existing users and deleted users in the selection and needs at least one
        ''' selected row. bolAllEdited is True only when every selected user is an entry, and
        ''' bolDeleted when any is deleted. objDataExist is NoEntryData when none exists. Three
        ''' selected users with 2 entries and 1 deleted give False and True.
        ''' </summary>
        Private Sub GetSelectedRowStatus(ByRef objDataExist As CParameterInfo.DataExistStatus, ByRef bolAllEdited As Boolean, ByRef bolDeleted As Boolean)
            Dim intIndex, intCount, intDelCount, intEntryCount As Integer
            Dim objSDevice As DataObjectV401.Device.UserAuth.CUserInfo

            intEntryCount = 0
            intCount = 0
            intDelCount = 0

            For intIndex = 0 To lstUser.SelectedItems.Count - 1
                objSDevice = Me.SelectedObject(intIndex)

                If objSDevice.IsEntry Then
                    intEntryCount += 1

                End If

                If objSDevice.IsExist Then
                    intCount += 1
                End If

                If objSDevice.IsDeleted Then
                    intDelCount += 1
                End If
            Next


            If intCount = 0 Then
                objDataExist = CParameterInfo.DataExistStatus.NoEntryData
            Else
                objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
            End If

            If intEntryCount = lstUser.SelectedItems.Count Then
                bolAllEdited = True
            Else
                bolAllEdited = False
            End If

            If intDelCount > 0 Then
                bolDeleted = True
            Else
                bolDeleted = False
            End If
        End Sub


        ''' <summary>
        ''' Each setter keeps the view's button, its context-menu item and the device view's
        ''' main-menu item in the same state, so all routes to an action open or close together.
        ''' </summary>
        Private Sub SetEnabledEditButton(ByVal blnEnabled As Boolean)
            Me.btnEdit_AcsD.Enabled = blnEnabled
            Me.ctmEdit.Enabled = blnEnabled
            m_ParameterInfo.FDeviceView.mnuEditModify.Enabled = blnEnabled
        End Sub

        Private Sub SetEnabledDeleteButton(ByVal blnEnabled As Boolean)
            Me.btnDelete_Acs.Enabled = blnEnabled
            Me.ctmRemove.Enabled = blnEnabled
            m_ParameterInfo.FDeviceView.mnuEditRemove.Enabled = blnEnabled
        End Sub

        Private Sub SetEnabledAddButton(ByVal blnEnabled As Boolean)
            Me.btnAdd_AcsD.Enabled = blnEnabled
            Me.ctmAppend.Enabled = blnEnabled
            m_ParameterInfo.FDeviceView.mnuEditAdd.Enabled = blnEnabled
        End Sub

        Private Sub SetEnabledSetDispItemButton(ByVal blnEnabled As Boolean)
            Me.btnListColumnSetting_AcsD.Enabled = blnEnabled
            Me.ctmListColumnSetting.Enabled = blnEnabled
            m_ParameterInfo.FDeviceView.mnuListColumnSetting.Enabled = blnEnabled
        End Sub

        ''' <summary>
        ''' Copy and paste have no button on this view, only the two menu items.
        ''' </summary>
        Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)

            Me.ctmCopy.Enabled = bEnabled
            m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled

        End Sub

        Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)

            Me.ctmPaste.Enabled = bEnabled
            m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled

        End Sub
#End Region

        Private Sub lstUser_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
            SetButtonsEnabled()
        End Sub

        Private Sub lstUser_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            SetButtonsEnabled()
        End Sub

        Private Sub lstUser_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
            ' PerformClick raises Click only when the edit button can be selected, so the disabled
            ' state set by SetButtonsEnabled also blocks editing by double-click.
            btnEdit_AcsD.PerformClick()
        End Sub

        ''' <summary>
        ''' Shows an error and returns when the collection is empty. Otherwise it targets the
        ''' selected users if any are selected and every user if not, counts their limit settings
        ''' and shows the counter-clear dialog on the shared result object. On OK each targeted user
        ''' is updated and its row redrawn.
        ''' </summary>
        Public Sub ClearCounterProcess()
            '' データの存在チェック
            If m_DeviceInfo.DeviceData.Authentication.UserCollection.Count = 0 Then
                '' 「表示できるデータが存在しません。」
                myMessageBox.ShowErrorMsg("Error_NoData", "")
                Exit Sub
            End If

            Dim intListIndex As Integer
            Dim objFormCouterClear As BizUser.FCounterClear

            ' This is the field itself, not a new object, so the counts and target set here are
            ' what the dialog and the update loop read.
            Dim objCounterClearSetting = myResultCounterLimitSetting
            objCounterClearSetting.SelectedItemCount = lstUser.SelectedItems.Count

            If objCounterClearSetting.SelectedItemCount > 0 Then
                objCounterClearSetting.Target = CResultCounterLimitSetting.TargetType.SelectedItem
            Else
                objCounterClearSetting.Target = CResultCounterLimitSetting.TargetType.AllItem
            End If

            GetCountType(objCounterClearSetting.Target, objCounterClearSetting.TotalSettingItemCount,
                         objCounterClearSetting.ColorSettingItemCount, objCounterClearSetting.BwSettingItemCount,
                         objCounterClearSetting.DataCount)

            objFormCouterClear = New BizUser.FCounterClear(m_ParameterInfo, m_DeviceInfo, myResultCounterLimitSetting)
            With objFormCouterClear
                If .ShowDialog = DialogResult.OK Then
                    Select Case myResultCounterLimitSetting.Target
                        Case CResultCounterLimitSetting.TargetType.AllItem
                            ' The all-users loop uses row positions as collection indices, which
                            ' holds while rows mirror the collection.
                            For intListIndex = 0 To lstUser.Items.Count - 1
                                myResultCounterLimitSetting.UpdateCounterClearSettingUser(Me(intListIndex))

                                DispListViewItem(lstUser.Items(intListIndex))
                            Next intListIndex

                        Case CResultCounterLimitSetting.TargetType.SelectedItem
                            For intListIndex = 0 To lstUser.SelectedItems.Count - 1

                                myResultCounterLimitSetting.UpdateCounterClearSettingUser(SelectedObject(intListIndex))
                                DispListViewItem(lstUser.SelectedItems(intListIndex))

                            Next intListIndex

                    End Select
                End If
            End With

            ' メニュー、ボタンの有効/無効を切り替える
            Me.SetButtonsEnabled()
            ' Buttons, disposal, focus and tree refresh run after Cancel as well as OK.
            objFormCouterClear.Dispose()
            objFormCouterClear = Nothing
            lstUser.Focus()
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End Sub

        ''' <summary>
        ''' Follows the same flow as ClearCounterProcess with the counter-limit dialog; each user's
        ''' update also receives the UserAndTrack setting.
        ''' </summary>
        Public Sub CounterLimitSettingProcess()
            '' データの存在チェック
            If m_DeviceInfo.DeviceData.Authentication.UserCollection.Count = 0 Then
                '' 「表示できるデータが存在しません。」
                myMessageBox.ShowErrorMsg("Error_NoData", "")
                Exit Sub
            End If

            Dim intListIndex As Integer
            Dim objFormCouterLimt As BizUser.FCounterLimit

            Dim objCounterLimitSetting = myResultCounterLimitSetting
            objCounterLimitSetting.SelectedItemCount = lstUser.SelectedItems.Count

            If objCounterLimitSetting.SelectedItemCount > 0 Then
                objCounterLimitSetting.Target = CResultCounterLimitSetting.TargetType.SelectedItem
            Else
                objCounterLimitSetting.Target = CResultCounterLimitSetting.TargetType.AllItem
            End If

            GetCountType(objCounterLimitSetting.Target, objCounterLimitSetting.TotalSettingItemCount,
                         objCounterLimitSetting.ColorSettingItemCount, objCounterLimitSetting.BwSettingItemCount,
                         objCounterLimitSetting.DataCount)

            objFormCouterLimt = New BizUser.FCounterLimit(m_ParameterInfo, m_DeviceInfo, myResultCounterLimitSetting)
            With objFormCouterLimt
                If .ShowDialog = DialogResult.OK Then

                    Select Case myResultCounterLimitSetting.Target
                        Case CResultCounterLimitSetting.TargetType.AllItem
                            For intListIndex = 0 To lstUser.Items.Count - 1
                                myResultCounterLimitSetting.UpdateLimitSettingUser(Me(intListIndex), m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack)
                                DispListViewItem(lstUser.Items(intListIndex))
                            Next intListIndex

                        Case CResultCounterLimitSetting.TargetType.SelectedItem
                            For intListIndex = 0 To lstUser.SelectedItems.Count - 1
                                myResultCounterLimitSetting.UpdateLimitSettingUser(SelectedObject(intListIndex), m_DeviceInfo.DeviceData.Authentication.AuthSetting.UserAndTrack)
                                DispListViewItem(lstUser.SelectedItems(intListIndex))
                            Next intListIndex

                    End Select
                End If

            End With
            ' メニュー、ボタンの有効/無効を切り替える
            Me.SetButtonsEnabled()
            objFormCouterLimt.Dispose()
            objFormCouterLimt = Nothing
            lstUser.Focus()
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End Sub

        ''' <summary>
        ''' Counts the target users whose total, colour and black-and-white limits are on, and
        ''' returns how many users were examined. Three selected users, two with a total limit and
        ''' one with a colour limit, give 2, 1, 0 and a data count of 3.
        ''' </summary>
        Private Sub GetCountType(ByVal objTargetType As CResultCounterLimitSetting.TargetType, ByRef intTotalLimitOnCount As Integer, ByRef intColorLimitOnCount As Integer, ByRef intBwLimitOnCount As Integer, ByRef intDataCount As Integer)
            Dim intIndex As Integer
            Dim objCounter As DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting

            intTotalLimitOnCount = 0
            intColorLimitOnCount = 0
            intBwLimitOnCount = 0

            Select Case objTargetType
                Case CResultCounterLimitSetting.TargetType.AllItem
                    intDataCount = lstUser.Items.Count
                    For intIndex = 0 To lstUser.Items.Count - 1
                        objCounter = Me(intIndex).AuthUserSetting
                        If objCounter.TotalPrint.IsLimitOn Then intTotalLimitOnCount += 1
                        If objCounter.ColorPrint.IsLimitOn Then intColorLimitOnCount += 1
                        If objCounter.BwPrint.IsLimitOn Then intBwLimitOnCount += 1
                    Next

                Case CResultCounterLimitSetting.TargetType.SelectedItem
                    intDataCount = lstUser.SelectedItems.Count
                    For intIndex = 0 To lstUser.SelectedItems.Count - 1
                        objCounter = Me.SelectedObject(intIndex).AuthUserSetting
                        If objCounter.TotalPrint.IsLimitOn Then intTotalLimitOnCount += 1
                        If objCounter.ColorPrint.IsLimitOn Then intColorLimitOnCount += 1
                        If objCounter.BwPrint.IsLimitOn Then intBwLimitOnCount += 1
                    Next
            End Select
        End Sub

#Region " AbstractMfpView(Menu) "
        '-------------------------------------------------------------------
        '   機能：ユーザ編集メニュー　編集クリック時にハンドルするメソッド
        '   引数：sender : イベント発生元
        '         e      : イベント発生時の引数
        '   戻値：なし
        '-------------------------------------------------------------------
        Private Sub ctmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
            ' The menu item presses the matching button, so menu and button share one handler and
            ' its enabled state.
            btnEdit_AcsD.PerformClick()
        End Sub

        '-------------------------------------------------------------------
        '   機能：ユーザ編集メニュー　削除クリック時にハンドルするメソッド
        '   引数：sender : イベント発生元
        '         e      : イベント発生時の引数
        '   戻値：なし
        '-------------------------------------------------------------------
        Private Sub ctmRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmRemove.Click
            ' Routed through the delete button, so the confirmation and the box-count check apply
            ' here too.
            btnDelete_Acs.PerformClick()
        End Sub

        '-------------------------------------------------------------------
        '   機能：ユーザ編集メニュー　表示項目設定クリック時にハンドルするメソッド
        '   引数：sender : イベント発生元
        '         e      : イベント発生時の引数
        '   戻値：なし
        '-------------------------------------------------------------------
        Private Sub ctmListColumnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmListColumnSetting.Click
            ' Routed through the column-setting button and its handler.
            btnListColumnSetting_AcsD.PerformClick()
        End Sub

        '-------------------------------------------------------------------
        '   機能：ユーザ編集メニュー　追加クリック時にハンドルするメソッド
        '   引数：sender : イベント発生元
        '         e      : イベント発生時の引数
        '   戻値：なし
        '-------------------------------------------------------------------
        Private Sub ctmAppend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmAppend.Click
            ' Routed through the add button, so the template and edit-form flow is the same.
            btnAdd_AcsD.PerformClick()
        End Sub

        '-------------------------------------------------------------------
        '   機能：ユーザ編集メニュー　貼り付け処理メソッド
        '   引数：なし
        '   戻値：なし
        '-------------------------------------------------------------------
        Public Sub PasteProcess()
            ' Pastes clipboard users into the empty slots from the paste point onward and appends
            ' the rest while the device has room. A pasted user keeps the slot's AuthNo on
            ' overwrite or gets the new collection count on append. It is flagged Modified or
            ' Appended, has its counter-clear request reset and is validated, and a failure flags
            ' it OnError. Afterwards the list is rebuilt and the earlier selection restored.
            Dim objEditFlag As DataObjectV401.Device.Common.CEnumDefine.EEditFlag
            Dim intIndex, intIndex2 As Integer
            Dim intBaseIndex, intBaseCount As Integer
            Dim intCopyCount As Integer
            Dim intCollectIndex, intEntryCount As Integer
            Dim intEmptyCount, intLockCount As Integer
            Dim strAuthNo As String

            ' 貼り付け可能データの取得
            Dim objUsers = Utility.CUser.GetPasteEnableData(m_ParameterInfo.FDeviceView.ClipBoardDeviceManagementInfo(), m_ParameterInfo.FDeviceView.ClipBoardPasteUser(), m_DeviceInfo, m_DeviceManagementInfo)
            ' The device may accept fewer users than the clipboard holds. Answering No stops here;
            ' Yes continues with only the accepted users.
            If objUsers.Count <> m_ParameterInfo.FDeviceView.ClipBoardCountUser Then
                If myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = DialogResult.No Then Exit Sub
            End If
            'コピーできる項目がなければコピーしない
            If objUsers.Count = 0 Then
                Exit Sub
            End If
            '貼り付けポイントを決定
            If lstUser.SelectedItems.Count = 0 Then
                ' With no selection the search starts past the last row and finds no empty slot,
                ' so users are appended while room remains. With a selection it starts at the
                ' first selected row.
                intBaseIndex = lstUser.Items.Count
            Else
                intBaseIndex = lstUser.SelectedIndices.Item(0)
            End If

            Dim strMessage As String = ""
            ' The upper bound equals the selection count, so slot 0 stays unused and slots 1 to n
            ' hold the selected row indices: rows 3 and 5 selected give {0, 3, 5}.
            Dim intSearchBaseIndexByCollect(lstUser.SelectedItems.Count) As Integer

            If lstUser.SelectedItems.Count > 0 Then
                For intIndex = 0 To lstUser.SelectedItems.Count - 1
                    intSearchBaseIndexByCollect(intIndex + 1) = CInt(lstUser.SelectedIndices.Item(intIndex))
                Next
            End If

            ' The maximum and the current entry count set the append limit; intEntryCount rises
            ' with each append, so the limit holds within this loop.
            Utility.CUser.DataCount(m_DeviceInfo.DeviceData.Authentication, intBaseCount, intEntryCount, intEmptyCount, intLockCount)


            For intIndex = 0 To objUsers.Count - 1

                ' Only rows of the list as built before the paste are searched. Appended users get
                ' no row until DispListView, so later clipboard users never overwrite them.
                intCollectIndex = SearchPasteItemByList(intBaseIndex)

                ' データの入れ込み可否判定
                If intCollectIndex < 0 Then
                    ' 新規データ追加
                    '   上限チェック時
                    If intEntryCount >= intBaseCount Then Exit For
                    ' Reached only below the maximum. At the maximum the line above has already
                    ' ended the loop, and the remaining clipboard users are dropped without a
                    ' message.
                    m_DeviceInfo.DeviceData.Authentication.UserCollection.Add(objUsers.Item(intIndex).Copy)
                    intEntryCount += 1

                    intCopyCount = m_DeviceInfo.DeviceData.Authentication.UserCollection.Count - 1
                    ' The AuthNo is the new collection count as text: a collection of 10 users
                    ' grows to 11, and the user gets "11".
                    strAuthNo = m_DeviceInfo.DeviceData.Authentication.UserCollection.Count.ToString
                    objEditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                Else
                    ' 既存データを上書き
                    intCopyCount = intCollectIndex
                    ' The overwritten slot keeps its own AuthNo, which is read before the element
                    ' is replaced by the copy.
                    strAuthNo = m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(intCopyCount).AuthUserSetting.AuthNo
                    objEditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                    m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(intCopyCount) = objUsers.Item(intIndex).Copy
                End If

                ' 上書きデータの更新
                With m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(intCopyCount)
                    .AuthUserSetting.AuthNo = strAuthNo
                    .EditFlag = objEditFlag
                    .IsExecuteCounterClear = False

                End With

                ' エラーチェック
                With m_DeviceInfo.DeviceData.Authentication.UserCollection
                    ' The user is validated at its collection index against the whole collection;
                    ' strMessage is reused across iterations.
                    If Utility.CUser.Validator(.Item(intCopyCount), m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, m_DeviceInfo.DeviceData.Authentication.AuthSetting, intCopyCount, m_DeviceInfo.DeviceData.Authentication.UserCollection, m_DeviceInfo.DeviceData.Authentication.TrackCollection, Utility.CUser.IsVisibleTrackSetting(m_DeviceInfo), strMessage, m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting) = False Then
                        m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(intCopyCount).EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
                    End If

                End With

                ' The next search starts after the slot just used. After an append the
                ' start is kept, since no empty row remains from there on.
                If intCollectIndex >= 0 Then intBaseIndex = intCollectIndex + 1
            Next intIndex

            'コピーしたオブジェクトを選択状態にする
            DispListView()
            ' The first-row selection made by DispListView is removed first. The saved row numbers
            ' are still valid because overwrites keep positions and appends only add rows at the
            ' end.
            lstUser.SelectedItems.Clear()
            If UBound(intSearchBaseIndexByCollect) > 0 Then
                For intIndex2 = 1 To UBound(intSearchBaseIndexByCollect)
                    lstUser.Items(intSearchBaseIndexByCollect(intIndex2)).Selected = True
                Next
            End If

            ' Counts and buttons are taken again because DispListView judged the buttons with the
            ' pre-paste counts and before the selection was restored.
            Me.GetDataCount()
            Me.SetButtonsEnabled()
            lstUser.Focus()
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End Sub

        ''' <summary>
        ''' Returns the first row index from intFirstListIndex onward whose user does not exist, or
        ''' -1 when the start is past the last row or no such row follows. The result is a row
        ''' index, which callers use as a collection index because rows mirror the collection.
        ''' </summary>
        Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
            Dim intListIndex As Integer
            Dim intCollectIndex As Integer = -1

            If intFirstListIndex <= lstUser.Items.Count - 1 Then
                For intListIndex = intFirstListIndex To lstUser.Items.Count - 1
                    If Me.GetObject(GetObjectIndex(lstUser.Items(intListIndex))).IsExist = False Then
                        intCollectIndex = intListIndex
                        Exit For
                    End If
                Next
            End If
            Return intCollectIndex

        End Function

        '-------------------------------------------------------------------
        '   機能：ユーザ編集メニュー　コピー処理メソッド
        '   引数：なし
        '   戻値：なし
        '-------------------------------------------------------------------
        Public Sub CopyProcess()
            ' Collects copies of the selected entry users and passes them to the device view's
            ' clipboard. Selected users that are not entries are skipped, and the collection is
            ' passed even when it is empty.
            Dim intIndex As Integer
            Dim objSDevice As DataObjectV401.Device.UserAuth.CUserInfo
            Dim objUserCollection As DataObjectV401.Device.UserAuth.CUserInfoCollection

            objUserCollection = New DataObjectV401.Device.UserAuth.CUserInfoCollection

            For intIndex = 0 To lstUser.SelectedItems.Count - 1
                ' A copy is taken so that clearing the track fields below leaves the working user
                ' unchanged.
                objSDevice = SelectedObject(intIndex).Copy()

                If objSDevice.IsEntry Then
                    '' トラック設定非表示設定がされている場合は、トラック等を初期化しコピーする
                    If Not Utility.CUser.IsVisibleTrackSetting(Me.m_DeviceInfo) Then
                        ' When track settings are hidden, the copy's track ID and name are
                        ' cleared.
                        objSDevice.AuthUserSetting.TrackID = ""
                        objSDevice.AuthUserSetting.TrackName = ""
                    End If

                    objUserCollection.Add(objSDevice)
                    ' updateForReffer runs over the whole clipboard collection after each add,
                    ' using the device's refer-licence setting.
                    Utility.CUser.updateForReffer(objUserCollection, m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting)
                End If

            Next intIndex

            ' Buttons are re-judged because paste availability depends on the clipboard count.
            m_ParameterInfo.FDeviceView.ClipBoardCopyUser(objUserCollection)
            Me.SetButtonsEnabled()

        End Sub

        '-------------------------------------------------------------------
        '   機能：ユーザ編集メニュー　コピークリック時にハンドルするメソッド
        '   引数：sender : イベント発生元
        '         e      : イベント発生時の引数
        '   戻値：なし
        '-------------------------------------------------------------------
        Private Sub ctmCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmCopy.Click
            Me.CopyProcess()
        End Sub

        '-------------------------------------------------------------------
        '   機能：ユーザ編集メニュー　貼り付けクリック時にハンドルするメソッド
        '   引数：sender : イベント発生元
        '         e      : イベント発生時の引数
        '   戻値：なし
        '-------------------------------------------------------------------
        Private Sub ctmPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmPaste.Click
            Me.PasteProcess()
        End Sub

        ''' <summary>
        ''' True unless the device uses server authentication; add and paste both depend on it.
        ''' </summary>
        Private Function IsAuthTypeDevice() As Boolean
            Return Not m_ParameterInfo.IsAuthTypeServer(m_DeviceInfo)
        End Function
#End Region
        Private Sub btnICCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnICCard.Click
            Me.CardIdSerialRead()
        End Sub

        ''' <summary>
        ''' Does nothing unless the baseline device settings enable card authentication and the
        ''' card-reading form reports IsInstalled. It gives the form three lists built in row order
        ''' (AuthNo, user name, card ID). On OK it reads the card-ID list back by row index and
        ''' writes each user that has no baseline or whose new card ID differs from its baseline,
        ''' together with the device's auth method and card type.
        ''' </summary>
        Public Sub CardIdSerialRead()
            '認証方式不正のため処理終了
            If Not Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCardAuth Then
                Return
            End If

            Dim frm As DRADEVIO.bt.Library.UserAuth.GUI.FICCardSerialRead

            frm = New DRADEVIO.bt.Library.UserAuth.GUI.FICCardSerialRead
            frm.SetHelpProvider(m_ParameterInfo.HelpFolderPath)

            'フォーム生成に失敗した場合終了
            If Not frm.IsInstalled Then
                frm.Dispose()
                Return
            End If

            Dim myAuthNo As System.Collections.Specialized.StringCollection
            Dim objItem As DataObjectV401.Device.UserAuth.CUserInfo
            Dim myUserCardIDs As System.Collections.Specialized.StringCollection
            Dim objSrc As DataObjectV401.Device.UserAuth.CUserInfo
            Dim myUserNames As System.Collections.Specialized.StringCollection
            Dim strUziUserName As String
            Dim li As ListViewItem

            '認証装置種別設定
            Select Case Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                ' The configured card type string is mapped to the form's card type code; any
                ' other value leaves the form's own setting.
                Case "Felica"
                    frm.CardType = "TypeC"
                Case "Mifare"
                    frm.CardType = "TypeA"
            End Select

            myAuthNo = New System.Collections.Specialized.StringCollection
            myUserNames = New System.Collections.Specialized.StringCollection
            myUserCardIDs = New System.Collections.Specialized.StringCollection

            ' All three lists are filled in the same row order, so position n of each list belongs
            ' to row n.
            For Each li In Me.lstUser.Items
                objItem = Me(Me.GetObjectIndex(li))
                myAuthNo.Add(objItem.AuthUserSetting.AuthNo)
                myUserNames.Add(objItem.AuthUserSetting.UserName)
                myUserCardIDs.Add(objItem.UserAuthData.AuthData)
            Next

            frm.AuthNoList = myAuthNo
            frm.UserNameList = myUserNames
            frm.CardIDList = myUserCardIDs

            If frm.ShowDialog(Me) = DialogResult.OK Then
                '結果反映処理
                For Each li In Me.lstUser.Items
                    objItem = Me(Me.GetObjectIndex(li))
                    objSrc = Me.GetOriginalInfo(Me.GetObjectIndex(li))
                    ' The card ID is taken by row, the order in which the lists were built.
                    strUziUserName = myUserCardIDs.Item(li.Index)
                    ' A card ID equal to the baseline's leaves the user untouched, even when the
                    ' working user's card ID differed from it.
                    If objSrc Is Nothing OrElse Not strUziUserName.Equals(objSrc.UserAuthData.AuthData) Then
                        objItem.UserAuthData.AuthData = strUziUserName
                        objItem.UserAuthData.DeviceAuthMethod = Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
                        objItem.UserAuthData.CardType = Me.m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                        ' Only a user with a baseline is flagged Updated. An inserted user keeps
                        ' its Appended flag.
                        If objSrc IsNot Nothing AndAlso Not Me.GetOriginalInfo(Me.GetObjectIndex(li)).Equals(objItem) Then
                            ' Modified is set only when the rewritten user no longer equals its
                            ' baseline record.
                            objItem.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                        End If

                        ' バッファ保存 & 表示更新
                        Me(Me.GetObjectIndex(li)) = objItem
                    End If
                Next
                ' An in-place redraw is enough because no row or count changes.
                Me.UpDateListView()
                Me.SetButtonsEnabled()
                ' ツリー部署名更新
                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
            End If
            ' The form is disposed after OK or Cancel; the early returns above dispose it or never
            ' create it.
            frm.Dispose()
        End Sub

        ''' <summary>
        ''' Counts the boxes in the working box list (DeviceData, not the baseline) whose owner
        ''' matches the name. An empty or missing name, or no matching list, gives 0. Delete uses
        ''' this to keep users who own more than 150 boxes.
        ''' </summary>
        Private Function CountOwnerBox(ByVal sUserName As String) As Integer
            Dim userBoxList As DataObjectV401.Device.Box.CUserBoxList = Nothing

            If sUserName Is Nothing OrElse sUserName.Length = 0 Then
                Return 0
            End If
            userBoxList = m_DeviceInfo.DeviceData.DeviceBox.UserBoxList.ItemByOwner(sUserName)

            If userBoxList Is Nothing Then
                Return 0
            End If
            Return userBoxList.Count
        End Function

    End Class
End Namespace
