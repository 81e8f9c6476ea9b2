' Shows the authentication users of one device as a list view and lets the operator add, edit,
' delete, copy, paste, clear counters, set counter limits and read IC card IDs for them. Each
' row's Tag holds the position of its user in
' m_DeviceInfo.DeviceData.Authentication.UserCollection, which is the working collection that
' every action changes. DeviceDataB02 holds the original users, which are compared by position to
' set each user's edit flag (Appended, Registered, Modified, Deleted, OnError). Every action
' follows the same order. It changes the collection, revalidates, refreshes the counts with
' GetDataCount, redraws with DispListView or UpDateListView, resets the buttons with
' SetButtonsEnabled and calls UpdateTree on the parent view. The empty-slot count kept by
' GetDataCount decides whether add and paste are enabled, so it must be current before
' SetButtonsEnabled runs.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.Setting.Authentication
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.Setting.Authentication.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.Setting.Authentication.User
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.Setting.Authentication.User.Template
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.Setting.Authentication.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.Common
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Utility
Imports DRADEVIO.bt.Library.UserAuth.GUI

Namespace GUI.MdiChild.AuthSetting
    Partial Public Class MfpUserSetting
        Inherits AbstractMfpView

#Region " Windows フォーム デザイナで生成されたコード "

        Public Sub New(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                       ByVal _DeviceInfo As DataObjectV34.CDevice, ByVal _ParameterInfo As CParameterInfo)
            ' The base view receives the management, device and parameter objects first.
            ' InitializeComponent must then run before myInit, because myInit reads
            ' lblUserItemCount's designer text and attaches handlers to lstUser.
            MyBase.New(_DeviceManagementInfo _
                       , _DeviceInfo _
                       , _ParameterInfo)

            '  ' この呼び出しは、Windows フォーム デザイナで必要です。
            InitializeComponent()

            '  ' InitializeComponent() 呼び出しの後で初期化を追加します。
            myInit()

        End Sub

#End Region

        '-------------------------------------------------------------------------------
        '	定数
        '-------------------------------------------------------------------------------
        Private myMessageBox As CMessageBox             'メッセージボックス表示オブジェクト
        '--------------------------------------------------------------
        '表示項目数設定定数
        '--------------------------------------------------------------
        ''<summary>項目文字列</summary>                                                                        
        Private myItemUnit As String
        ''' <summary>
        ''' Separator placed between the entry count and the maximum count in the count label: a
        ''' slash with one space on each side.
        ''' </summary>
        Private mySpltUnit As String

        ''' <summary>
        ''' Empty-slot count from the last CUser.DataCount call in GetDataCount. Zero turns off
        ''' adding through IsDataFull and pasting through GetEmptyUnder.
        ''' </summary>
        Private myEmptyCount As Integer
        ''' <summary>
        ''' Entry count from the same GetDataCount call. It is shown in the count label and returned
        ''' by GetDataCount.
        ''' </summary>
        Private myEntryCount As Integer
        ''' <summary>
        ''' 抽象リスト（カウンタクリア、カウンタ制限対象）
        ''' </summary>
        Private myResultCounterLimitSetting As CResultCounterLimitSetting

        '-------------------------------------------------------------------------------
        '	メソッド
        '-------------------------------------------------------------------------------
#Region "初期化"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     初期化処理 </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private Sub myInit()
            ' Message box titled from the parameter info. Every error and confirmation this view
            ' shows goes through it.
            myMessageBox = New CMessageBox(m_ParameterInfo.MessageBoxTitle)
            ' One settings object is shared by the counter clear and the counter limit dialogs.
            ' Each run overwrites its target and counts before its dialog opens, so nothing from
            ' the previous run decides the new one.
            myResultCounterLimitSetting = New CResultCounterLimitSetting '抽象リスト（カウンタクリア、カウンタ制限対象）

            ' ちらつき防止
            CFormUtility.SetControlStyle(Me, ToolTip1)
            CFormUtility.SetResourceContext(Me, EditContextMenuUser)

            '--------------------------------------------------------------
            'リストビュー設定
            '--------------------------------------------------------------
            InitListView()

            '--------------------------------------------------------------
            '件数.
            '--------------------------------------------------------------
            myItemUnit = Space(1) + lblUserItemCount.Text
            ' The unit is captured from the label's designer text before DispEntryCount first
            ' rewrites the label, so the count never becomes part of the unit. The label then
            ' reads, for example, "12 / 100" followed by a space and that unit.
            mySpltUnit = Space(1) + "/" + Space(1)

            '--------------------------------------------------------------
            '上下キーで移動できるように修正対応 2007/01/09
            '--------------------------------------------------------------
            AddHandler lstUser.MouseUp, AddressOf lstUser_MouseUp
            ' Button states are recomputed after each key or mouse release, because arrow keys and
            ' clicks change the selection. These handlers are attached only here, so a second
            ' myInit call would run each of them twice.
            AddHandler lstUser.KeyUp, AddressOf lstUser_KeyUp
            ' A double-click takes the same path as the edit button, including its check of how
            ' many rows are selected.
            AddHandler lstUser.DoubleClick, AddressOf lstUser_DoubleClick

            btnICCard.Text = "ICカード情報連続読込み"

        End Sub
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     一覧の初期化処理 </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private Sub InitListView()
            CFormUtility.SetListViewStyle( _
                                         lstUser, _
                                         EditContextMenuUser, _
                                         ctlIconList.Items, _
                                         True)
            ' The columns are built from the saved column settings. DispListView and
            ' DispListViewItem later walk the same settings to fill the sub-items, so the column
            ' headers and the cell values stay in the same order.
            CUser.ResetListColumns( _
                m_ParameterInfo.UserListColumn, _
                lstUser _
                )

        End Sub
#End Region 'End of 初期化"

#Region "表示関連処理"


#Region "データ内容取得処理"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     一覧に表示すべきアイテムかどうかを返す。 </summary>
        ''' <param name="objUserInfo">ユーザー情報</param>
        ''' <returns>True:表示すべきアイテム。False:表示すべきではないアイテム。</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private Function IsView(ByVal objUserInfo As CUserInfo) As Boolean
            ' Every user is listed. Because of this, the Tag counter in DispListView equals the
            ' collection position, and the row position also equals it. Code elsewhere relies on
            ' that, for example where it pairs lstUser.Items(i) with GetObject(i).
            Return True
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     ユーザー情報を置換する </summary>
        ''' <param name="objUserInfo">ユーザー情報</param>
        ''' <param name="intItemNo">項目番号</param>
        ''' <returns>置換列</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private Function GetItemData(ByVal objUserInfo As CUserInfo, ByVal intItemNo As Integer) As String
            With objUserInfo
                ' Maps a column's ItemNo to display text. Numbers 0 to 18 are known; any other
                ' number returns an empty string, so an unknown column shows blank instead of
                ' failing.
                Select Case intItemNo
                    ' The status text comes from the edit flag, so reflagging a user changes this
                    ' column at the next redraw.
                    Case 0
                        ' 状態
                        Return m_ParameterInfo.GetStatusMessage(.EditFlag)
                    Case 1
                        ' 認証ユーザー名
                        If IsAuthTypeDevice() = True Then
                            Return .AuthUserSetting.UserName
                        Else
                            '--------------------------------------------------------------
                            'ServerModeの時サーバー名を取得する
                            '--------------------------------------------------------------
                            If .AuthUserSetting.ServerName <> "" Then
                                Return .AuthUserSetting.UserName + " - " + .AuthUserSetting.ServerName
                            Else
                                Return .AuthUserSetting.UserName
                            End If
                        End If
                    Case 2
                        ' メールアドレス
                        Return .AuthUserSetting.Address
                    Case 3
                        ' 出力可能文字列
                        Return m_ParameterInfo.GetUserPrintEnabled(.AuthUserSetting)
                    ' Numbers 4 to 12, 17 and 18 are on/off permissions. GetFunctionEnabled turns
                    ' each one into display text.
                    Case 4
                        ' カラー印刷可能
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
                        ' Limit columns combine three values into one text through
                        ' GetCounterLimit: the on flag, the configured limit and the user's
                        ' current counter from AuthCounter.
                        Return m_ParameterInfo.GetCounterLimit(.AuthUserSetting.TotalPrint.IsLimitOn, .AuthUserSetting.TotalPrint.Limit, .AuthCounter.TotalCounter)
                    Case 14
                        Return m_ParameterInfo.GetCounterLimit(.AuthUserSetting.ColorPrint.IsLimitOn, .AuthUserSetting.ColorPrint.Limit, .AuthCounter.ColorCounter)
                    Case 15
                        Return m_ParameterInfo.GetCounterLimit(.AuthUserSetting.BwPrint.IsLimitOn, .AuthUserSetting.BwPrint.Limit, .AuthCounter.BwCounter)
                    Case 16
                        ' The box limit has no counter, so only its flag and its limit are passed.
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
#End Region

#End Region

#Region "一覧表示処理"

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     リスト表示 </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Sub DispListView()
            Dim lvw As ListViewItem
            Dim intIndex As Integer = 0
            Dim obj As CUserInfo
            Dim intCount As Integer

            ' The wait cursor covers the whole rebuild and is set back to the default at the end.
            Me.Cursor = Cursors.WaitCursor

            With lstUser

                '一覧描画停止
                .BeginUpdate()

                '一覧初期化
                .Items.Clear()
                ' Removing the sorter keeps the rows in collection order, which keeps each row
                ' position equal to its collection position.
                .ListViewItemSorter = Nothing

                ' intIndex counts only the users that IsView lists, so each Tag is that user's
                ' position in UserCollection. GetObjectIndex reads this position back.
                For Each obj In m_DeviceInfo.DeviceData.Authentication.UserCollection
                    If IsView(obj) = True Then

                        '表示項目数だけ追加
                        lvw = .Items.Add(GetItemData(obj, 0), ctlIconList.GetImageIndex(obj))
                        With lvw
                            ' Sub-items are added only for visible columns, from column 1 on,
                            ' using each column's ItemNo. DispListViewItem walks the same columns
                            ' in the same order and must stay in step with this loop.
                            For intCount = 1 To m_ParameterInfo.UserListColumn.Count - 1
                                If m_ParameterInfo.UserListColumn(intCount).ColumnVisible = True Then
                                    .SubItems.Add(GetItemData(obj, m_ParameterInfo.UserListColumn(intCount).ItemNo))
                                End If
                            Next
                            .Tag = intIndex 'データ保持
                        End With
                        intIndex = intIndex + 1
                    End If
                Next

                '一覧描画再開
                .EndUpdate()

                ' The list was just cleared, so nothing is selected at this point. Row 0 is
                ' therefore always selected whenever rows exist.
                If .Items.Count > 0 Then
                    If .SelectedItems.Count = 0 Then
                        .Items(0).Selected = True
                    End If
                End If

            End With

            ' Buttons are set before GetDataCount runs, so the empty-slot count they use comes
            ' from the previous GetDataCount call. The Load handler calls GetDataCount first for
            ' that reason.
            Call SetButtonsEnabled()

            ' 一覧件数設定
            GetDataCount()

            Me.Cursor = System.Windows.Forms.Cursors.Default

        End Sub

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     リスト更新表示 </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private Sub UpDateListView()

            Dim lvi As ListViewItem
            With lstUser
                ' Every existing row is rewritten in place without clearing the list, so the
                ' selection and the scroll position stay. No rows are added or removed, so this
                ' fits only changes that keep both the row count and the column layout.
                For Each lvi In lstUser.Items
                    '更新対象データ取得
                    DispListViewItem(lvi)
                Next
            End With
        End Sub

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     リストアイテムを1件描画 </summary>
        ''' <param name="objListViewItem">＜入力＞リストアイテム</param>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private Sub DispListViewItem(ByVal objListViewItem As ListViewItem)
            Dim intColumnIndex As Integer
            ' The user is looked up through the row's Tag, not through the row's position.
            Dim objUserInfo As CUserInfo = Me.GetObject(GetObjectIndex(objListViewItem))

            With objListViewItem '対象アイテム取得
                .ImageIndex = ctlIconList.GetImageIndex(objUserInfo)
                With .SubItems
                    Dim i As Integer = 0
                    '1列目
                    .Item(i).Text = GetItemData(objUserInfo, 0)
                    '2列目以降
                    For intColumnIndex = 1 To m_ParameterInfo.UserListColumn.Count - 1
                        If m_ParameterInfo.UserListColumn.Item(intColumnIndex).ColumnVisible = True Then
                            ' i advances only for visible columns, which matches the sub-items
                            ' DispListView created. Changing column visibility without a rebuild
                            ' would therefore index past the row's sub-items.
                            i += 1
                            .Item(i).Text = GetItemData(objUserInfo, m_ParameterInfo.UserListColumn.Item(intColumnIndex).ItemNo)
                        End If
                    Next
                End With
            End With

        End Sub
#End Region 'End of 一覧表示処理

#Region "イベント実装"
        Private Sub MfpUserSetting_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

        End Sub

#Region "フォーム関連イベント"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Loadイベント処理、フォーム表示時の処理を記述 </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private Sub MfpUserSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

            '一覧の描画
            GetDataCount()
            ' GetDataCount runs first, so that myEmptyCount is set before DispListView calls
            ' SetButtonsEnabled.
            DispListView()

        End Sub
#End Region

#Region "リストビュー関連イベント"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     リスト表示項目設定の表示項目変更ボタンClick</summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private Sub btnListColumnSetting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnListColumnSetting_AcsD.Click

            ' The dialog edits the list column collection. Using disposes it even when applying
            ' the result throws.
            Using frm As New FListColumnSetting( _
                        m_ParameterInfo.UserListColumn, _
                        m_ParameterInfo.HelpFolderPath _
                        )

                Try

                    With frm
                        If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                            '設定反映
                            m_ParameterInfo.UserListColumn = .ListColumnCollection
                            CUser.ResetListColumns( _
                                m_ParameterInfo.UserListColumn, _
                                lstUser _
                                )
                            CParameterInfo.ChangeListViewSize( _
                                m_ParameterInfo.UserListColumn, _
                                lstUser _
                                )
                            '一覧の描画
                            DispListView()
                            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
                        End If
                    End With

                Catch Exp As Exception
                    ' A failure while applying is shown as a message and does not propagate out of
                    ' the click handler.
                    myMessageBox.ShowErrorMsgJapanese(Exp.Message, "")
                End Try

            End Using

        End Sub
#End Region

#Region "削除関連"
#Region "追加処理"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     追加ボタンClick </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private Sub btnAdd_AcsD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd_AcsD.Click
            Dim objTemplateFListForm As FList
            Dim objEditForm As FEdit
            Dim objNewUser As CUserInfo = Nothing
            Dim intObjectIndex As Integer
            Dim objTemplate As v2.Plugin.InterfaceDefine.Template.CTemplate = m_ParameterInfo.FDeviceView.GetTemplate()
            ' When a default user template is set to apply automatically, it becomes the new user
            ' and no template list is shown. Otherwise the operator picks a template in FList, and
            ' Cancel leaves objNewUser as Nothing, so nothing is added.
            If objTemplate.UserTemplateAutoApply() Then
                ' デフォルトテンプレートが登録されていた場合は自動適用する
                objNewUser = DataConvertV34.UnityToUnity.V20toV34.UserAuth.CUser.ConvertItem(objTemplate.UserTemplateList(objTemplate.UserTemplateList.DefaultIndex).Template, Nothing)

            Else

                objTemplateFListForm = New FList(m_ParameterInfo _
                                             , m_DeviceInfo _
                                             , True) 'マルチモード
                With objTemplateFListForm
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then

                        objNewUser = DataConvertV34.UnityToUnity.V20toV34.UserAuth.CUser.ConvertItem(.SelectedTemplate.Template, Nothing)
                    End If
                    .Dispose()
                End With
                objTemplateFListForm = Nothing
            End If

            ' Nothing here means the template list was cancelled.
            If Not objNewUser Is Nothing Then

                Call CUser.InitReferGroupList(objNewUser)

                '新規追加用のFormを表示する
                objEditForm = New FEdit(m_ParameterInfo _
                                        , m_DeviceInfo _
                                        , True) 'マルチモード

                'ページ参照権限は常に使用可能に設定する
                objNewUser.IsDisplayValue = False

                With objEditForm
                    ' The new user will become the next row, so ListIndex is the current row
                    ' count; with rows 0 to 6 it is 7.
                    .ListIndex = lstUser.Items.Count '最終行に追加する
                    .TrackInfoCollection = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Copy()
                    ' The edit object and the baseline are separate copies. The dialog's changes
                    ' therefore reach neither objNewUser nor the object it compares against.
                    .EditUserInfo = objNewUser.Copy
                    .OriginalUserInfo = objNewUser.Copy
                    ' A new user has no boxes yet.
                    .UserBoxCount = 0
                    Select Case .ShowDialog()
                        Case DialogResult.OK
                            '追加
                            .EditUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended
                            ' IsDisplayValue stays False while the user is edited and is set to
                            ' True only once the user is accepted.
                            .EditUserInfo.IsDisplayValue = True
                            ' The user is added at the end, so its collection position matches the
                            ' ListIndex given to the dialog.
                            m_DeviceInfo.DeviceData.Authentication.UserCollection.Add(.EditUserInfo)
                            '一覧再作成
                            DispListView()
                            ' After the rebuild, the new user is the last row, at index count
                            ' minus one.
                            intObjectIndex = lstUser.Items.Count
                            'ユーザーグループの選択を外して、配列の一番最後を選択する
                            ClearSelectedRow()
                            ' DispListView has just selected row 0, so the selection is cleared
                            ' first and only the new row ends up selected: the last row, the one
                            ' just added.
                            lstUser.Items(intObjectIndex - 1).Selected = True
                            ' Buttons are set again because the selection changed after
                            ' DispListView had already set them.
                            Call SetButtonsEnabled()
                            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)

                    End Select
                End With
                objEditForm.Dispose()
                objEditForm = Nothing

            End If
            lstUser.Focus()

        End Sub

#End Region

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     選択を解除する。</summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private Sub ClearSelectedRow()
            For Each lvi As ListViewItem In lstUser.SelectedItems
                lvi.Selected = False
            Next
        End Sub

#Region "編集関連"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     編集ボタンClick </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private Sub btnEdit_AcsD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit_AcsD.Click
            ' With no row selected an error is shown. With one row, SingleEdit edits that user
            ' against its own original. With more, MultiEdit edits a merged user built from the
            ' whole selection.
            Select Case lstUser.SelectedItems.Count
                Case 0
                    myMessageBox.ShowErrorMsg("Error_NoSelectItem", "")
                Case 1
                    SingleEdit()
                Case Else
                    MultiEdit()
            End Select
        End Sub

        ''' <summary>
        ''' 複数編集処理
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub MultiEdit()
            Dim objEditForm As FEdit
            Dim objUser As CUserInfo
            Dim objUserOriginal As CUserInfo

            ' GetList fills this object with how the selected users compare field by field. It is
            ' then passed to the dialog and used again by SetList.
            Dim objUserEditState As CUserEditState = New CUserEditState

            objUser = GetList(objUserEditState)

            ' A default user serves as the baseline, because several users have no single
            ' original.
            objUserOriginal = New CUserInfo
            objUserOriginal.SetDefault()

            objEditForm = New FEdit(m_ParameterInfo _
                                        , m_DeviceInfo _
                                        , False)

            With objEditForm
                .TrackInfoCollection = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Copy()
                ' -1 marks that no single row is being edited.
                .ListIndex = -1
                .EditState = objUserEditState
                .EditUserInfo = objUser
                .OriginalUserInfo = objUserOriginal
                .UserBoxCount = 0
                Select Case .ShowDialog()
                    Case DialogResult.OK
                        ' SetList moves the edited fields into each selected user and reflags it.
                        ' UpDateListView then redraws in place, because the row count does not
                        ' change.
                        SetList(.EditUserInfo, objUserEditState)
                        UpDateListView()
                        lstUser.Focus()
                        m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
                End Select

            End With
            objEditForm.Dispose()
            objEditForm = Nothing
        End Sub

        ''' <summary>
        ''' セットリスト
        ''' </summary>
        ''' <param name="objEdit"></param>
        ''' <param name="objEditState"></param>
        ''' <remarks></remarks>
        Private Sub SetList(ByVal objEdit As CUserInfo, ByVal objEditState As CUserEditState)
            Dim intIndex As Integer
            Dim i As Integer
            Dim objUserInfo As CUserInfo

            Dim strErrorCode As String = ""

            ' Walks the selection in the same order GetList used, so SelectedObjectIndex(i)
            ' reaches the same users.
            For i = 0 To lstUser.SelectedItems.Count - 1
                intIndex = Me.SelectedObjectIndex(i)
                objUserInfo = Me.GetObject(intIndex)

                With objEditState
                    ' For each field, the state object that GetList filled receives the merged
                    ' edit value and this user's value. The state object decides what ends up in
                    ' the user.
                    .PasswordText.Move(objEdit.AuthUserSetting.Password, objUserInfo.AuthUserSetting.Password)
                    .MailAddressText.Move(objEdit.AuthUserSetting.Address, objUserInfo.AuthUserSetting.Address)
                    .TrackCombo.Move(objEdit.AuthUserSetting.TrackName, objUserInfo.AuthUserSetting.TrackName)
                    .ColorEnabledCheck.Move(objEdit.AuthUserSetting.ColorPrint.IsPrint, objUserInfo.AuthUserSetting.ColorPrint.IsPrint)
                    .BwEnabledCheck.Move(objEdit.AuthUserSetting.BwPrint.IsPrint, objUserInfo.AuthUserSetting.BwPrint.IsPrint)
                    .CopyEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableCopy, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableCopy)
                    .ScanEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableScan, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableScan)
                    .FaxEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableFaxSend, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableFaxSend)
                    .BoxEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableBox, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableBox)
                    .PrintEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnablePrint, objUserInfo.AuthUserSetting.FunctionLimit.IsEnablePrint)
                    .PrintSendEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnablePrintSend, objUserInfo.AuthUserSetting.FunctionLimit.IsEnablePrintSend)
                    .ColorSendEnabledCheck.Move(objEdit.AuthUserSetting.ColorSend.IsSend, objUserInfo.AuthUserSetting.ColorSend.IsSend)
                    .ScanToUSBEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableScanToUsb, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)
                    .AddressManualInputEnabledCheck.Move(objEdit.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput, objUserInfo.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput)
                    ' Counter limits also carry the counter clear flags of the edited user and the
                    ' target user.
                    .LimitSetting.Move(objEdit.AuthUserSetting, objUserInfo.AuthUserSetting, objEdit.IsExecuteCounterClear, objUserInfo.IsExecuteCounterClear)
                    .BoxLimitSetting.Move(objEdit.AuthUserSetting, objUserInfo.AuthUserSetting)
                    .ReferSetting.Move(objEdit.AuthUserSetting.ReferLicence, objUserInfo.AuthUserSetting.ReferLicence)
                End With
                ' An empty icon ID means the selected users had different icons. Each user then
                ' keeps its own icon unless the dialog set one.
                If objEdit.AuthUserSetting.IconID.Length > 0 Then
                    objUserInfo.AuthUserSetting.IconID = objEdit.AuthUserSetting.IconID
                End If

                With m_DeviceInfo.DeviceData
                    ' Each user is checked against the device security and authentication
                    ' settings, its own position, the other users and the tracks. This check uses
                    ' the same arguments as the paste path.
                    If CUser.Validator(objUserInfo _
                                       , .DeviceAdminSetting.PermanentSetting.Security _
                                       , .Authentication.AuthSetting _
                                       , intIndex _
                                       , .Authentication.UserCollection _
                                       , .Authentication.TrackCollection _
                                       , CUser.IsVisibleTrackSetting(m_DeviceInfo) _
                                       , strErrorCode _
                                       , .DeviceAdminSetting.PermanentSetting.AuthDeviceSetting) = False Then
                        objUserInfo.EditFlag = CEnumDefine.EEditFlag.OnError
                    ElseIf intIndex + 1 > GetOriginalCollection.Count Then
                        objUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended
                    ElseIf objUserInfo.Equals(GetOriginalInfo(intIndex)) Then
                        objUserInfo.EditFlag = CEnumDefine.EEditFlag.Registered
                    Else
                        objUserInfo.EditFlag = CEnumDefine.EEditFlag.Modified
                    End If
                End With

            Next

        End Sub

        ''' <summary>
        ''' リスト情報の取得
        ''' </summary>
        ''' <param name="objEditState"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function GetList(ByVal objEditState As CUserEditState) As CUserInfo
            Dim intIndex As Integer
            Dim objNewUser, i As CUserInfo
            Dim usericonID As String

            ' The first selected user is copied as the starting merged value, and its icon ID is
            ' the candidate common icon.
            usericonID = Me.GetObject(Me.SelectedObjectIndex(0)).AuthUserSetting.IconID
            objNewUser = Me.GetObject(Me.SelectedObjectIndex(0)).Copy()
            ' The copy's user name is replaced by the literal U before the dialog sees it. SetList
            ' never moves UserName back, so the selected users keep their own names.
            objNewUser.AuthUserSetting.UserName = "U"
            ' Each further selected user is compared with the merged copy field by field, and the
            ' state objects record the outcome. With a single selected user, the loop does not
            ' run.
            For intIndex = 1 To lstUser.SelectedItems.Count - 1
                i = Me.GetObject(Me.SelectedObjectIndex(intIndex))

                ' A single differing icon clears the common icon for good, because later matches
                ' never restore it.
                If usericonID <> i.AuthUserSetting.IconID Then
                    usericonID = ""
                End If

                With objEditState

                    .PasswordText.Compare(objNewUser.AuthUserSetting.Password, i.AuthUserSetting.Password)
                    .MailAddressText.Compare(objNewUser.AuthUserSetting.Address, i.AuthUserSetting.Address)
                    .TrackCombo.Compare(objNewUser.AuthUserSetting.TrackName, i.AuthUserSetting.TrackName)
                    .ColorEnabledCheck.Compare(objNewUser.AuthUserSetting.ColorPrint.IsPrint, i.AuthUserSetting.ColorPrint.IsPrint)
                    .BwEnabledCheck.Compare(objNewUser.AuthUserSetting.BwPrint.IsPrint, i.AuthUserSetting.BwPrint.IsPrint)
                    .CopyEnabledCheck.Compare(objNewUser.AuthUserSetting.FunctionLimit.IsEnableCopy, i.AuthUserSetting.FunctionLimit.IsEnableCopy)
                    .ScanEnabledCheck.Compare(objNewUser.AuthUserSetting.FunctionLimit.IsEnableScan, i.AuthUserSetting.FunctionLimit.IsEnableScan)
                    .FaxEnabledCheck.Compare(objNewUser.AuthUserSetting.FunctionLimit.IsEnableFaxSend, i.AuthUserSetting.FunctionLimit.IsEnableFaxSend)
                    .BoxEnabledCheck.Compare(objNewUser.AuthUserSetting.FunctionLimit.IsEnableBox, i.AuthUserSetting.FunctionLimit.IsEnableBox)
                    .PrintEnabledCheck.Compare(objNewUser.AuthUserSetting.FunctionLimit.IsEnablePrint, i.AuthUserSetting.FunctionLimit.IsEnablePrint)
                    .PrintSendEnabledCheck.Compare(objNewUser.AuthUserSetting.FunctionLimit.IsEnablePrintSend, i.AuthUserSetting.FunctionLimit.IsEnablePrintSend)
                    .ColorSendEnabledCheck.Compare(objNewUser.AuthUserSetting.ColorSend.IsSend, i.AuthUserSetting.ColorSend.IsSend)
                    .ScanToUSBEnabledCheck.Compare(objNewUser.AuthUserSetting.FunctionLimit.IsEnableScanToUsb, i.AuthUserSetting.FunctionLimit.IsEnableScanToUsb)
                    .LimitSetting.Compare(objNewUser.AuthUserSetting, i.AuthUserSetting, objNewUser.IsExecuteCounterClear, i.IsExecuteCounterClear)
                    .BoxLimitSetting.Compare(objNewUser.AuthUserSetting, i.AuthUserSetting)
                    .ReferSetting.Compare(objNewUser.AuthUserSetting.ReferLicence, i.AuthUserSetting.ReferLicence)
                    .AddressManualInputEnabledCheck.Compare(objNewUser.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput, i.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput)

                End With
            Next

            objNewUser.AuthUserSetting.IconID = usericonID
            Return objNewUser

        End Function

#Region "オリジナル情報"

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     オリジナルコレクションを取得する。</summary>
        ''' <returns>オリジナルコレクション</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private Function GetOriginalCollection() As CUserInfoCollection
            ' DeviceDataB02 holds the users as they were before this session's edits. For users
            ' that existed then, their positions match the working collection.
            Return m_DeviceInfo.DeviceDataB02.Authentication.UserCollection
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     オリジナルコレクションのオリジナル情報を取り出します。 </summary>
        ''' <param name="intIndex">＜入力＞インデックス</param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private Function GetOriginalInfo(ByVal intIndex As Integer) As CUserInfo
            ' Positions past the original end, which belong to users added in this session, return
            ' Nothing. The delete handler and the card reader use this to tell new users from
            ' existing ones.
            If intIndex > GetOriginalCollection.Count - 1 Then
                Return Nothing
            Else
                Return GetOriginalCollection.Item(intIndex)
            End If
        End Function
#End Region 'End of オリジナル情報

        ''' <summary>
        ''' 単一編集処理
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub SingleEdit()
            Dim objEditForm As New FEdit(m_ParameterInfo _
                                            , m_DeviceInfo _
                                            , True) 'マルチモード

            ' Collection position of the first selected row's user.
            Dim intIndex As Integer = Me.SelectedObjectIndex(0)
            Dim objOriginalUserInfo As CUserInfo '編集されていない場合のObject

            With objEditForm
                '--------------------------------------------------------------
                .TrackInfoCollection = m_DeviceInfo.DeviceData.Authentication.TrackCollection.Copy()
                .ListIndex = intIndex
                ' The dialog works on a copy, which replaces the stored user only after OK.
                .EditUserInfo = Me.GetObject(intIndex).Copy()

                ' A user in error, or one added in this session, is compared against a default
                ' user. Any other user is compared against a copy of its original at the same
                ' position.
                If Me.GetObject(intIndex).IsError() = True Then
                    objOriginalUserInfo = New CUserInfo
                    objOriginalUserInfo.SetDefault()
                ElseIf Me.GetObject(intIndex).EditFlag = CEnumDefine.EEditFlag.Appended Then
                    objOriginalUserInfo = New CUserInfo
                    objOriginalUserInfo.SetDefault()
                Else
                    objOriginalUserInfo = GetOriginalInfo(intIndex).Copy
                End If

                .OriginalUserInfo = objOriginalUserInfo
                ' The box count is looked up in the original box list, using the original user
                ' name and server name. Renaming the user in the dialog therefore does not change
                ' it.
                .UserBoxCount = CUser.GetUserBoxCount( _
                    objOriginalUserInfo.AuthUserSetting.UserName, _
                    objOriginalUserInfo.AuthUserSetting.ServerName, _
                    m_DeviceInfo.DeviceDataB02.DeviceBox.UserBoxList, _
                    m_ParameterInfo.IsAuthTypeServer(m_DeviceInfo) _
                    )
                Select Case .ShowDialog()
                    Case DialogResult.OK
                        '--------------------------------------------------------------

                        '====================================================
                        'EditFlagをコピーする。
                        '====================================================
                        If intIndex + 1 > GetOriginalCollection.Count Then
                            .EditUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended
                        ElseIf .EditUserInfo.Equals(GetOriginalInfo(intIndex)) Then
                            .EditUserInfo.EditFlag = CEnumDefine.EEditFlag.Registered
                        Else
                            .EditUserInfo.EditFlag = CEnumDefine.EEditFlag.Modified
                        End If
                        ' The property setter replaces the user at that position in the working
                        ' collection.
                        Me.GetObject(intIndex) = .EditUserInfo

                        ' After the change, the whole working collection is revalidated against
                        ' the settings, the tracks and the original users.
                        CUser.AllValidator( _
                                                m_DeviceInfo.DeviceData.Authentication.AuthSetting, _
                                                m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                                                m_DeviceInfo.DeviceData.Authentication.TrackCollection, _
                                                CUser.IsVisibleTrackSetting(m_DeviceInfo), _
                                                m_DeviceInfo.DeviceData.Authentication.UserCollection, _
                                                m_DeviceInfo.DeviceDataB02.Authentication.UserCollection, _
                                                m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting)

                        ' Counts are refreshed before the redraw and before SetButtonsEnabled
                        ' below.
                        GetDataCount()

                        '一覧再作成
                        UpDateListView()

                End Select
            End With
            Call SetButtonsEnabled()
            objEditForm.Dispose()
            objEditForm = Nothing
            lstUser.Focus()
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End Sub
#End Region


        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     件数取得. </summary>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private Function GetDataCount() As Integer
            Dim intMaxCount As Integer
            Dim intErrorCount As Integer
            ' CUser.DataCount fills the maximum, entry, empty and error counts from the
            ' authentication data. The entry and empty counts are kept in fields, while the
            ' maximum and error counts are used only here.
            CUser.DataCount(m_DeviceInfo.DeviceData.Authentication, _
                            intMaxCount, _
                            myEntryCount, _
                            myEmptyCount, _
                            intErrorCount)

            DispEntryCount(myEntryCount, intMaxCount)

            Return myEntryCount

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     件数表示. </summary>
        ''' <param name="intEntryCount">    ＜入力＞登録件数  </param>
        ''' <param name="intMaxCount">      ＜入力＞MAX件数   </param>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private Sub DispEntryCount(ByVal intEntryCount As Integer, ByVal intMaxCount As Integer)
            '件数表示
            lblUserItemCount.Text = CStr(intEntryCount) & mySpltUnit & CStr(intMaxCount) & myItemUnit

        End Sub


#Region "削除処理"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     削除ボタンClick </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private Sub btnDelete_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete_Acs.Click

            ' Nothing changes unless the operator confirms.
            If myMessageBox.ShowYesNoMsg("Message_DeleteAddressItem") = DialogResult.Yes Then

                Dim intIndex As Integer
                Dim i As Integer
                Dim objDeviceCounter As CUserInfo
                Dim objSelectedData As CUserInfo
                Dim strAuthNo As String

                ' 削除処理
                For i = lstUser.SelectedItems.Count - 1 To 0 Step -1

                    objSelectedData = Me.SelectedObject(i)
                    ' Nothing here means the user lies past the original collection, that is, it
                    ' was added in this session.
                    objDeviceCounter = GetOriginalInfo(Me.SelectedObjectIndex(i))

                    With objSelectedData
                        strAuthNo = .AuthUserSetting.AuthNo

                        ' A user added in this session is removed at once from both the collection
                        ' and the list. An existing user stays in place and is flagged Deleted, so
                        ' its row remains.
                        If objDeviceCounter Is Nothing Then
                            '追加したデータは即削除
                            m_DeviceInfo.DeviceData.Authentication.UserCollection.Remove(objSelectedData)
                            ' The row position is read before the row is deselected, because
                            ' deselecting changes SelectedIndices.
                            intIndex = lstUser.SelectedIndices(i)
                            lstUser.Items(intIndex).Selected = False
                            lstUser.Items(intIndex).Remove()
                        Else
                            .EditFlag = CEnumDefine.EEditFlag.Deleted
                            .AuthUserSetting.AuthNo = strAuthNo
                        End If
                    End With
                Next

                ' IndexID更新
                With m_DeviceInfo.DeviceData.Authentication

                    ' Removals shift later users down, so each row's Tag is rewritten to its new
                    ' position. With rows 0 to 4 and row 3 removed, the old row 4 becomes row 3
                    ' with Tag 3. Row i is paired with collection item i, so this relies on one
                    ' row per user.
                    If .UserCollection.Count > 0 Then
                        For intIndex = 0 To .UserCollection.Count - 1
                            lstUser.Items(intIndex).Tag = intIndex.ToString()
                        Next
                    End If
                End With

                ' The remaining users are revalidated after the removals.
                CUser.AllValidator( _
                            m_DeviceInfo.DeviceData.Authentication.AuthSetting, _
                            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                            m_DeviceInfo.DeviceData.Authentication.TrackCollection, _
                            CUser.IsVisibleTrackSetting(m_DeviceInfo), _
                            m_DeviceInfo.DeviceData.Authentication.UserCollection, _
                            m_DeviceInfo.DeviceDataB02.Authentication.UserCollection, _
                            m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting)

                GetDataCount()

                '一覧再作成
                UpDateListView()

                Call SetButtonsEnabled()
                lstUser.Focus()

                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
            End If

        End Sub
#End Region

        ''' <summary>
        ''' Indexed by collection position, which is the value GetObjectIndex reads from a row's
        ''' Tag. The setter replaces the user at that position.
        ''' </summary>
        Private Property GetObject(ByVal intObjectIndex As Integer) As CUserInfo
            Get
                Return m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(intObjectIndex)
            End Get
            Set(ByVal Value As CUserInfo)
                m_DeviceInfo.DeviceData.Authentication.UserCollection.Item(intObjectIndex) = Value
            End Set
        End Property
        Private Function GetObjectIndex(ByVal intListViewItem As ListViewItem) As Integer
            ' DispListView stores Integer tags and the delete handler stores String tags; CType
            ' converts both.
            Return CType(intListViewItem.Tag, Integer)
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     選択された選択肢を返します。 </summary>
        ''' <param name="intSelectedIndex">＜入力＞intSelectedIndex</param>
        ''' <returns>
        ''' オブジェクト。
        ''' </returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private Function SelectedObject(ByVal intSelectedIndex As Integer) As CUserInfo
            Dim intIndex As Integer

            intIndex = SelectedObjectIndex(intSelectedIndex)
            ' SelectedObjectIndex returns -1 when the list is empty or nothing is selected, and
            ' this function turns that into Nothing.
            If intIndex < 0 Then
                Return Nothing
            Else
                Return GetObject(intIndex)
            End If
        End Function
        Private Function SelectedObjectIndex(ByVal intSelectedIndex As Integer) As Integer
            If lstUser.Items.Count = 0 Then
                Return -1
            End If
            If lstUser.SelectedItems.Count = 0 Then
                Return -1
            End If
            ' intSelectedIndex counts within the selection, not within the whole list.
            Return GetObjectIndex(lstUser.SelectedItems(intSelectedIndex))
        End Function
#End Region
#End Region

#Region "ボタン制御処理"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     ボタンの制御を行う。 </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Sub SetButtonsEnabled()
            Dim eUnder As CParameterInfo.DataEmptyStatus
            Dim bolAllEdited As Boolean
            Dim bolDeleted As Boolean
            Dim eExist As CParameterInfo.DataExistStatus
            Dim objUserInfo As CUserInfo
            ' Computed once up front; only the paste state uses it.
            eUnder = GetEmptyUnder()

            ' With nothing selected, only add, paste and the column setting can be enabled.
            Select Case lstUser.SelectedItems.Count
                Case 0
                    SetEnabledEditButton(False)
                    SetEnabledDeleteButton(False)
                    ' Add is enabled only in device authentication mode and only while IsDataFull
                    ' reports an empty slot.
                    SetEnabledAddButton(IsAuthTypeDevice() And IsDataFull()) 'データがいっぱいならばFalse
                    SetEnabledCopyButton(False)

                Case 1
                    Call GetSelectedRowStatus(eExist, bolAllEdited, bolDeleted)

                    objUserInfo = SelectedObject(0)
                    ' A selected row whose user does not exist is an empty slot, and it allows no
                    ' edit, delete or copy.
                    If objUserInfo.IsExist() = True Then

                        ' An existing user can be edited, deleted and copied unless it is flagged
                        ' deleted.
                        SetEnabledEditButton(Not bolDeleted)
                        SetEnabledDeleteButton(Not bolDeleted)
                        SetEnabledAddButton(IsAuthTypeDevice() And IsDataFull()) 'データがいっぱいならばFalse
                        SetEnabledCopyButton(Not bolDeleted)
                    Else
                        ' 未入力行
                        SetEnabledEditButton(False)
                        SetEnabledDeleteButton(False)
                        SetEnabledAddButton(IsAuthTypeDevice() And IsDataFull()) 'データがいっぱいならばFalse
                        SetEnabledCopyButton(False)
                    End If

                Case Else
                    Call GetSelectedRowStatus(eExist, bolAllEdited, bolDeleted)
                    ' Several rows can be edited together only when all of them are entries and
                    ' none is deleted. Delete and copy need only that no selected row is deleted.
                    SetEnabledEditButton(bolAllEdited And Not bolDeleted)
                    SetEnabledDeleteButton(Not bolDeleted)
                    SetEnabledAddButton(IsAuthTypeDevice() And IsDataFull()) 'データがいっぱいならばFalse
                    SetEnabledCopyButton(Not bolDeleted)
            End Select

            ' Paste needs device authentication mode, user data on the clipboard and at least one
            ' empty slot.
            SetEnabledPasteButton(IsAuthTypeDevice And IsExistCopyData(eUnder))
            SetEnabledSetDispItemButton(True)
            ' A selected user in error always disables copy, overriding every case above.
            If (isSelectedErrorData()) Then
                SetEnabledCopyButton(False)
            End If
        End Sub

#End Region

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     空データ有りに対する対応 </summary>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private Function GetEmptyUnder() As CParameterInfo.DataEmptyStatus
            '------------------------------
            'データがいっぱいならばFalse
            '------------------------------
            If IsDataFull() = False Then Return CParameterInfo.DataEmptyStatus.LimitOver

            ' Reached only while an empty slot remains; the line above gives LimitOver when none
            ' is left. IsExistCopyData turns LimitOver into a disabled paste.
            Return CParameterInfo.DataEmptyStatus.Normal
        End Function
        ''' <summary>
        ''' True when any selected user is flagged OnError. SetButtonsEnabled uses this to block
        ''' copy.
        ''' </summary>
        Private Function isSelectedErrorData() As Boolean
            For Each lvi As ListViewItem In lstUser.SelectedItems
                With GetObject(GetObjectIndex(lvi))
                    Select Case .EditFlag
                        Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnError
                            Return True
                    End Select
                End With
            Next
            Return False
        End Function
        Private Function IsExistCopyData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
            ' An empty clipboard disables paste, whatever the slot status.
            If m_ParameterInfo.FDeviceView.ClipBoardCountUser() = 0 Then Return False
            Select Case objDataEmpty
                Case CParameterInfo.DataEmptyStatus.LimitOver
                    Return False
                Case CParameterInfo.DataEmptyStatus.Normal
                    Return True
            End Select
        End Function
        ''' <summary>
        ''' The same mapping as IsExistCopyData, but without the clipboard check: LimitOver gives
        ''' False and Normal gives True.
        ''' </summary>
        Private Function IsEmptyPastedData(ByVal objDataEmpty As CParameterInfo.DataEmptyStatus) As Boolean
            Select Case objDataEmpty
                Case CParameterInfo.DataEmptyStatus.LimitOver
                    Return False
                Case CParameterInfo.DataEmptyStatus.Normal
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' NoEntryData gives False and ExistEntryData gives True.
        ''' </summary>
        Private Function IsExistRegistedData(ByVal objDataExist As CParameterInfo.DataExistStatus) As Boolean
            Select Case objDataExist
                Case CParameterInfo.DataExistStatus.NoEntryData
                    Return False
                Case CParameterInfo.DataExistStatus.ExistEntryData
                    Return True
            End Select
        End Function


        ''' <summary>
        '''     空データの確認 </summary>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Private Function IsDataFull() As Boolean

            ' Returns True while CUser.DataCount reports at least one empty slot, and False at
            ' zero. SetButtonsEnabled and GetEmptyUnder use it to allow adding and pasting.
            If myEmptyCount = 0 Then
                Return False
            End If
            Return True

        End Function

#Region "ステータス取得・制御"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     選択されている行のステータスを返す </summary>
        ''' <param name="objDataExist">＜出力＞存在するかどうか   </param>
        ''' <param name="bolAllEdited">＜出力＞すべて編集済みか   </param>
        ''' <param name="bolDeleted">  ＜出力＞すべて削除済み:true </param>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private Sub GetSelectedRowStatus( _
             ByRef objDataExist As CParameterInfo.DataExistStatus, _
             ByRef bolAllEdited As Boolean, _
             ByRef bolDeleted As Boolean _
             )
            Dim intCount As Integer
            Dim intEditedCount As Integer
            Dim intExistCount As Integer
            Dim intDeletedCount As Integer
            Dim objUserInfo As CUserInfo

            intEditedCount = 0
            intExistCount = 0
            intDeletedCount = 0
            ' Counts the entries, the existing users and the deleted users in the selection. With
            ' three selected users of which one is deleted, bolDeleted becomes True, and
            ' bolAllEdited is True only if all three are entries.
            For intCount = 0 To lstUser.SelectedItems.Count - 1
                objUserInfo = SelectedObject(intCount)
                With objUserInfo
                    If .IsEntry() = True Then intEditedCount = intEditedCount + 1
                    If .IsExist() = True Then intExistCount = intExistCount + 1
                    If .IsDeleted() = True Then intDeletedCount = intDeletedCount + 1
                End With
            Next

            '--------------------------------------------------------------
            'データの有無
            '--------------------------------------------------------------
            If intExistCount = 0 Then
                objDataExist = CParameterInfo.DataExistStatus.NoEntryData
            Else
                objDataExist = CParameterInfo.DataExistStatus.ExistEntryData
            End If

            '--------------------------------------------------------------
            'すべて編集済みかどうかを返す。
            '--------------------------------------------------------------
            If intEditedCount = lstUser.SelectedItems.Count Then
                bolAllEdited = True
            Else
                bolAllEdited = False
            End If

            '--------------------------------------------------------------
            'すべて削除済みかどうかを返す（Template用）
            '--------------------------------------------------------------
            If intDeletedCount > 0 Then
                bolDeleted = True
            Else
                bolDeleted = False
            End If
        End Sub
#End Region

#Region "ボタン制御（Formボタン）"
        ''' <summary>
        ''' Each setter in this group keeps three controls in step: the form's button, the list
        ''' context menu item and the matching menu of the parent device view.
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
        ''' <summary>
        ''' Copy has no button on this form, only the context menu item and the parent menu; paste
        ''' is the same.
        ''' </summary>
        Private Sub SetEnabledCopyButton(ByVal bEnabled As Boolean)
            ctmCopy.Enabled = bEnabled
            m_ParameterInfo.FDeviceView.mnuEditCopy.Enabled = bEnabled
        End Sub
        Private Sub SetEnabledPasteButton(ByVal bEnabled As Boolean)

            ctmPaste.Enabled = bEnabled
            m_ParameterInfo.FDeviceView.mnuEditPaste.Enabled = bEnabled
        End Sub
#End Region

#Region "List操作イベント"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     キーアップイベント </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private Sub lstUser_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
            SetButtonsEnabled()
        End Sub
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     マウスアップ時イベント </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private Sub lstUser_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            SetButtonsEnabled()
        End Sub
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     リストWクリックで編集処理 </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private Sub lstUser_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
            btnEdit_AcsD.PerformClick()

        End Sub
#End Region

#Region "ツールボタン独自処理"
        ''' -----------------------------------------------------------------------------
        '''     カウンタクリア 
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Sub ClearCounterProcess()
            ''--------------------------------
            ''データが存在しない場合はエラー
            ''--------------------------------
            If m_DeviceInfo.DeviceData.Authentication.UserCollection.Count = 0 Then
                ' With no users at all, neither counter dialog has anything to act on. An error is
                ' shown and no dialog opens.
                myMessageBox.ShowErrorMsg("Error_NoData", "")
                Exit Sub
            End If

            Dim FClear As FCounterClear
            Dim intIndex As Integer

            With myResultCounterLimitSetting
                ' Any selection limits the clear to the selected users; with no selection, all
                ' users are targets.
                .SelectedItemCount = lstUser.SelectedItems.Count
                If .SelectedItemCount > 0 Then
                    .Target = CResultCounterLimitSetting.TargetType.SelectedItem
                Else
                    .Target = CResultCounterLimitSetting.TargetType.AllItem
                End If

                ' Counts how many targets have each limit turned on, so the dialog can show these
                ' counts.
                GetCountType(.Target, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)

            End With

            ' The dialog receives the shared settings object, which holds the choices applied
            ' after OK.
            FClear = New FCounterClear(m_ParameterInfo _
                                       , m_DeviceInfo _
                                       , myResultCounterLimitSetting)



            With FClear
                Select Case .ShowDialog()

                    Case DialogResult.OK
                        Select Case myResultCounterLimitSetting.Target
                            Case CResultCounterLimitSetting.TargetType.AllItem
                                ' For all users, row i is paired with collection item i, which
                                ' relies on row order matching collection order. Each row is
                                ' redrawn in place right after its update.
                                For intIndex = 0 To lstUser.Items.Count - 1
                                    myResultCounterLimitSetting.UpdateCounterClearSettingUser(Me.GetObject(intIndex))
                                    DispListViewItem(lstUser.Items(intIndex))
                                Next
                            Case CResultCounterLimitSetting.TargetType.SelectedItem
                                ' For selected users, each user is reached through its row's Tag,
                                ' and its row is redrawn.
                                For intIndex = 0 To lstUser.SelectedItems.Count - 1
                                    myResultCounterLimitSetting.UpdateCounterClearSettingUser(Me.SelectedObject(intIndex))
                                    DispListViewItem(lstUser.SelectedItems(intIndex))
                                Next

                        End Select
                End Select
            End With

            ' Buttons, focus and the tree are refreshed after the dialog closes, whether or not it
            ' was confirmed.
            Call SetButtonsEnabled()

            '削除
            FClear.Dispose()
            FClear = Nothing
            lstUser.Focus()

            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End Sub


        ''' <summary>
        ''' カウンタ制限設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub CounterLimitSettingProcess()
            ''--------------------------------
            ''データが存在しない場合はエラー
            ''--------------------------------
            If m_DeviceInfo.DeviceData.Authentication.UserCollection.Count = 0 Then
                myMessageBox.ShowErrorMsg("Error_NoData", "")
                Exit Sub
            End If

            Dim FClear As FCounterLimit
            Dim intIndex As Integer

            ' Follows the same flow as ClearCounterProcess, but UpdateLimitSettingUser applies the
            ' new limits in place of a counter clear.
            With myResultCounterLimitSetting
                .SelectedItemCount = lstUser.SelectedItems.Count
                If .SelectedItemCount > 0 Then
                    .Target = CResultCounterLimitSetting.TargetType.SelectedItem
                Else
                    .Target = CResultCounterLimitSetting.TargetType.AllItem
                End If

                GetCountType(.Target, .TotalSettingItemCount, .ColorSettingItemCount, .BwSettingItemCount, .DataCount)

            End With

            FClear = New FCounterLimit(m_ParameterInfo _
                                       , m_DeviceInfo _
                                       , myResultCounterLimitSetting)
            With FClear

                Select Case .ShowDialog()

                    Case DialogResult.OK
                        Select Case myResultCounterLimitSetting.Target
                            Case CResultCounterLimitSetting.TargetType.AllItem
                                ' All rows are paired with collection items by position, as in the
                                ' counter clear.
                                For intIndex = 0 To lstUser.Items.Count - 1
                                    myResultCounterLimitSetting.UpdateLimitSettingUser(Me.GetObject(intIndex))
                                    '個別表示
                                    DispListViewItem(lstUser.Items(intIndex))
                                Next
                            Case CResultCounterLimitSetting.TargetType.SelectedItem
                                For intIndex = 0 To lstUser.SelectedItems.Count - 1
                                    myResultCounterLimitSetting.UpdateLimitSettingUser(Me.SelectedObject(intIndex))
                                    '各選択部分を表示
                                    DispListViewItem(lstUser.SelectedItems(intIndex))
                                Next
                        End Select
                End Select

            End With

            Call SetButtonsEnabled()

            '削除
            FClear.Dispose()
            FClear = Nothing

            lstUser.Focus()

            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End Sub

        ''' <summary>
        ''' True の項目数を取得する。
        ''' </summary>
        ''' <param name="objTargetType">カウンタ種類</param>
        ''' <param name="intTotalLimitOnCount">Total True数</param>
        ''' <param name="intColorLimitOnCount">Color True数</param>
        ''' <param name="intBwLimitOnCount">Bw True数</param>
        ''' <param name="intDataCount">データ数</param>
        ''' <remarks></remarks>
        Private Sub GetCountType(ByVal objTargetType As CResultCounterLimitSetting.TargetType, _
                                  ByRef intTotalLimitOnCount As Integer, _
                                  ByRef intColorLimitOnCount As Integer, _
                                  ByRef intBwLimitOnCount As Integer, _
                                  ByRef intDataCount As Integer)
            Dim intIndex As Integer
            ' The three limit counts start at zero, and intDataCount is set in each branch to the
            ' number of targets.
            intTotalLimitOnCount = 0
            intColorLimitOnCount = 0
            intBwLimitOnCount = 0
            Dim objUserAuthSetting As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting

            Select Case objTargetType
                Case CResultCounterLimitSetting.TargetType.AllItem
                    ' Example: 4 targets, with the total limit on for 2, the colour limit on for 1
                    ' and the black-and-white limit on for none, give 2, 1, 0 and 4.
                    intDataCount = lstUser.Items.Count
                    For intIndex = 0 To lstUser.Items.Count - 1
                        objUserAuthSetting = Me.GetObject(intIndex).AuthUserSetting

                        If objUserAuthSetting.TotalPrint.IsLimitOn Then
                            intTotalLimitOnCount += 1
                        End If
                        If objUserAuthSetting.ColorPrint.IsLimitOn Then
                            intColorLimitOnCount += 1
                        End If
                        If objUserAuthSetting.BwPrint.IsLimitOn Then
                            intBwLimitOnCount += 1
                        End If
                        objUserAuthSetting = Nothing
                    Next

                Case CResultCounterLimitSetting.TargetType.SelectedItem

                    intDataCount = lstUser.SelectedItems.Count
                    For intIndex = 0 To lstUser.SelectedItems.Count - 1
                        objUserAuthSetting = Me.SelectedObject(intIndex).AuthUserSetting

                        If objUserAuthSetting.TotalPrint.IsLimitOn Then
                            intTotalLimitOnCount += 1
                        End If
                        If objUserAuthSetting.ColorPrint.IsLimitOn Then
                            intColorLimitOnCount += 1
                        End If
                        If objUserAuthSetting.BwPrint.IsLimitOn Then
                            intBwLimitOnCount = intBwLimitOnCount + 1
                        End If
                        objUserAuthSetting = Nothing
                    Next
            End Select

        End Sub

#End Region

#Region "コンテキストメニュー（List操作メニュー)"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     編集クリックで編集処理 </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private Sub ctmEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmEdit.Click
            ' Context menu entries run the matching button handlers, so they share the same checks
            ' and refresh steps.
            btnEdit_AcsD.PerformClick()
        End Sub

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     削除クリックで削除処理 </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private Sub ctmRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmRemove.Click
            btnDelete_Acs.PerformClick()
        End Sub

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     列項目設定クリックで列項目設定処理 </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private Sub ctmListColumnSetting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmListColumnSetting.Click
            '同等のボタンがあるので、キック
            btnListColumnSetting_AcsD.PerformClick()

        End Sub

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     追加クリックで追加処理 </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private Sub ctmAppend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmAppend.Click
            btnAdd_AcsD.PerformClick()
        End Sub

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     貼り付けクリックで貼り付け </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Sub PasteProcess()
            Dim eNewFlag As CEnumDefine.EEditFlag
            Dim i As Integer
            Dim intEntryCount As Integer
            Dim intEmptyCount As Integer
            Dim intReturnListIndex As Integer
            Dim intNewListIndex As Integer
            Dim intNewObjectIndex As Integer
            Dim intMaxCount As Integer
            Dim intErrorCount As Integer
            Dim intSelectedIndex() As Integer
            Dim strErrorCode As String = ""

            'DeviceManagement間のバージョン確認をする。
            Dim objClipBoardData As CUserInfoCollection = CUser.GetPasteEnableData _
                            (m_ParameterInfo.FDeviceView.ClipBoardDeviceManagementInfo, _
                             m_ParameterInfo.FDeviceView.ClipBoardPasteUser, _
                             m_DeviceInfo, _
                             m_DeviceManagementInfo _
                             )

            'clipBoardとDeviceManagement間でバージョンが異なっていた場合
            If objClipBoardData.Count <> m_ParameterInfo.FDeviceView.ClipBoardCountUser AndAlso _
                        (myMessageBox.ShowYesNoMsg("Error_NothingCopyData") = Windows.Forms.DialogResult.No) Then
                ' Only the clipboard users that are compatible between the source and this
                ' device's management info are kept. When some were dropped, the operator decides
                ' whether to paste the rest, and No stops here.
                Exit Sub
            End If
            ' Either nothing compatible remains or the clipboard was empty.
            If objClipBoardData.Count = 0 Then
                Exit Sub
            End If

            '選択されていた場合、その行から
            '選択されていない場合、最終行から
            If lstUser.SelectedItems.Count = 0 Then
                '最後から開始
                intNewListIndex = lstUser.Items.Count
            Else
                '選択されていた行から開始
                intNewListIndex = lstUser.SelectedIndices.Item(0)
            End If

            Dim strAuthNo As String = ""
            ' The array is one longer than the selection, and slot 0 is unused. With rows 3 and 5
            ' selected it holds 3 and 5 in slots 1 and 2, so UBound is 2, and those rows are
            ' reselected after the rebuild.
            ReDim intSelectedIndex(lstUser.SelectedItems.Count)
            If lstUser.SelectedItems.Count > 0 Then
                For i = 0 To lstUser.SelectedItems.Count - 1
                    intSelectedIndex(i + 1) = lstUser.SelectedIndices(i)
                Next
            End If

            '追加可能件数
            CUser.DataCount(m_DeviceInfo.DeviceData.Authentication, intMaxCount, intEntryCount, intEmptyCount, intErrorCount)

            ' Each clipboard user goes into the first empty slot at or after intNewListIndex, or
            ' is appended when no such slot is found.
            For i = 0 To objClipBoardData.Count - 1
                '貼り付け先を検索する
                intNewObjectIndex = SearchPasteItemByList(intNewListIndex)
                With m_DeviceInfo.DeviceData.Authentication.UserCollection
                    If intNewObjectIndex < 0 Then

                        ' Appending stops the whole paste once the entries reach the device
                        ' maximum. With a maximum of 100 and 99 entries, one user is appended and
                        ' the next one ends the loop.
                        If intEntryCount >= intMaxCount Then
                            '空きデータがない
                            Exit For
                        Else
                            '追加
                            .Add(objClipBoardData.Item(i).Copy())
                            intEntryCount += 1
                            ' The appended user's AuthNo becomes the new collection count, which
                            ' is its one-based position; with 10 users before the add, it is 11.
                            intReturnListIndex = .Count - 1
                            'AuthNo設定
                            strAuthNo = m_DeviceInfo.DeviceData.Authentication.UserCollection.Count.ToString
                            eNewFlag = CEnumDefine.EEditFlag.Appended
                        End If
                    Else
                        intReturnListIndex = intNewObjectIndex
                        ' Filling an empty slot also adds an entry, so the count rises here too.
                        intEntryCount += 1
                        '上書きする場合はAuthNoを残す。
                        strAuthNo = .Item(intReturnListIndex).AuthUserSetting.AuthNo

                        eNewFlag = CEnumDefine.EEditFlag.Modified
                        ' The empty slot keeps its position and its AuthNo, but its user is
                        ' replaced by a copy of the clipboard user, flagged Modified.
                        .Item(intReturnListIndex) = objClipBoardData.Item(i).Copy
                    End If

                    ' AuthNo and the flag are set once the copy is stored. A pending counter clear
                    ' is never carried over from the source user.
                    With .Item(intReturnListIndex)
                        .AuthUserSetting.AuthNo = strAuthNo
                        .EditFlag = eNewFlag
                        .IsExecuteCounterClear = False
                    End With

                    '検証
                    If CUser.Validator(.Item(intReturnListIndex) _
                                            , m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.Security _
                                            , m_DeviceInfo.DeviceData.Authentication.AuthSetting _
                                            , intReturnListIndex _
                                            , m_DeviceInfo.DeviceData.Authentication.UserCollection _
                                            , m_DeviceInfo.DeviceData.Authentication.TrackCollection _
                                            , CUser.IsVisibleTrackSetting(m_DeviceInfo) _
                                            , strErrorCode _
                                            , m_DeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting) = False Then
                        ' A user that fails validation at its target position is flagged OnError.
                        .Item(intReturnListIndex).EditFlag = CEnumDefine.EEditFlag.OnError
                    End If

                End With
                ' After an overwrite of row 4, the next search starts at row 5. After an append the
                ' start is kept, since no empty row remains from there on.
                If intNewObjectIndex >= 0 Then
                    intNewListIndex = intNewObjectIndex + 1
                End If
            Next

            '一覧再作成
            DispListView()
            ' DispListView selected row 0. That selection is cleared, so only the rows selected
            ' before the paste are restored, by their positions.
            lstUser.SelectedItems.Clear() '選択をクリア
            If UBound(intSelectedIndex) > 0 Then
                For i = 1 To UBound(intSelectedIndex)
                    lstUser.Items(intSelectedIndex(i)).Selected = True
                Next
            End If

            ' Counts are refreshed before the buttons are set, because the paste used up slots.
            GetDataCount()
            SetButtonsEnabled()
            lstUser.Focus()
            m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
        End Sub
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     貼り付け先の場所（List上）を検索する。
        ''' </summary>
        ''' <param name="intFirstListIndex"></param>
        ''' <returns>貼り付け場所のリストインデックス(-1は、場所がどこにもない。)</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private Function SearchPasteItemByList(ByVal intFirstListIndex As Integer) As Integer
            Dim i As Integer
            Dim intIndex As Integer = -1

            ' A start at or past the end, as when pasting with nothing selected, finds nothing and
            ' returns -1.
            If intFirstListIndex <= lstUser.Items.Count - 1 Then
                For i = intFirstListIndex To lstUser.Items.Count - 1
                    ' The target is the first row whose user does not exist, that is, an empty
                    ' slot. Rows are read through their Tag.
                    If GetObject(GetObjectIndex(lstUser.Items(i))).IsExist() = False Then
                        intIndex = i
                        Exit For
                    End If
                Next
            End If

            Return intIndex

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     コピークリックでコピー処理 </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Sub CopyProcess()
            Dim i As Integer
            Dim objUserInfo As CUserInfo
            Dim objClipBoardData As New CUserInfoCollection

            For i = 0 To lstUser.SelectedItems.Count - 1
                ' Each selected user is copied, so later edits in the list do not change the
                ' clipboard. Only entries are kept, so empty slots are never copied.
                objUserInfo = SelectedObject(i).Copy
                If objUserInfo.IsEntry() = True Then
                    'カード使用していない場合、TrackIDとトラック名を消す
                    If CUser.IsVisibleTrackSetting(m_DeviceInfo) = False Then
                        objUserInfo.AuthUserSetting.TrackID = ""
                        objUserInfo.AuthUserSetting.TrackName = ""
                    End If

                    objClipBoardData.Add(objUserInfo)
                End If
            Next

            ' The collection is handed to the parent device view, which holds the clipboard.
            ' PasteProcess reads it back together with its source management info, and
            ' SetButtonsEnabled then updates the paste state.
            m_ParameterInfo.FDeviceView.ClipBoardCopyUser(objClipBoardData)
            Call SetButtonsEnabled()

        End Sub

        Private Sub ctmCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmCopy.Click
            CopyProcess()
        End Sub

        Private Sub ctmPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmPaste.Click
            PasteProcess()
        End Sub
#End Region


        Private Function IsAuthTypeDevice() As Boolean
            ' Device authentication is any mode that the parameter info does not report as server
            ' authentication.
            Return Not m_ParameterInfo.IsAuthTypeServer(m_DeviceInfo)
        End Function

        ''' <summary>
        ''' ICカード情報連続読込み
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub btnICCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnICCard.Click
            CardIdSerialRead()
        End Sub

        ''' <summary>
        ''' カードIDシリアル読込処理
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub CardIdSerialRead()

            ' Runs only when the original device settings have card authentication turned on.
            If m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCardAuth() = False Then
                Exit Sub
            End If

            Dim objCardSerial As FICCardSerialRead = New FICCardSerialRead
            objCardSerial.SetHelpProvider(m_ParameterInfo.HelpFolderPath)

            'ICカードライブラリのインストールチェック
            If objCardSerial.IsInstalled = False Then
                objCardSerial.Dispose()
                Exit Sub
            End If

            ' Felica maps to TypeC and Mifare to TypeA. Any other card type leaves the reader's
            ' CardType as it is.
            Select Case m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                Case "Felica"
                    objCardSerial.CardType = "TypeC"
                Case "Mifare"
                    objCardSerial.CardType = "TypeA"
            End Select

            Dim AuthNoList As Specialized.StringCollection = New Specialized.StringCollection
            Dim NameList As Specialized.StringCollection = New Specialized.StringCollection
            Dim DataList As Specialized.StringCollection = New Specialized.StringCollection
            Dim objUser As CUserInfo
            Dim objUserB02 As CUserInfo
            Dim strCardData As String

            ' Three parallel lists in row order give the dialog each row's AuthNo, user name and
            ' current card data.
            For Each lvi As ListViewItem In lstUser.Items
                objUser = GetObject(GetObjectIndex(lvi))
                AuthNoList.Add(objUser.AuthUserSetting.AuthNo)
                NameList.Add(objUser.AuthUserSetting.UserName)
                DataList.Add(objUser.UserAuthData.AuthData)
            Next

            objCardSerial.AuthNoList = AuthNoList
            objCardSerial.UserNameList = NameList
            objCardSerial.CardIDList = DataList

            If objCardSerial.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then


                For Each lvi As ListViewItem In lstUser.Items

                    objUser = GetObject(GetObjectIndex(lvi))
                    objUserB02 = GetOriginalInfo(GetObjectIndex(lvi))

                    ' Card data is matched back by row position, the same order in which the
                    ' lists were filled.
                    strCardData = DataList(lvi.Index)
                    ' A row is updated only when it has no original, or when its card data differs
                    ' from the original's. A row whose data equals the original value is left
                    ' untouched.
                    If objUserB02 Is Nothing OrElse strCardData.Equals(objUserB02.UserAuthData.AuthData) = False Then
                        objUser.UserAuthData.AuthData = strCardData

                        ' The auth method and the card type come from the original device
                        ' settings.
                        objUser.UserAuthData.DeviceAuthMethod = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
                        objUser.UserAuthData.CardType = m_DeviceInfo.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType

                        ' Only users that have an original are reflagged Modified; users without
                        ' one keep their current flag.
                        If objUserB02 IsNot Nothing AndAlso objUserB02.Equals(objUser) = False Then
                            objUser.EditFlag = CEnumDefine.EEditFlag.Modified
                        End If

                        ' The same object is written back to its position through the property
                        ' setter.
                        GetObject(GetObjectIndex(lvi)) = objUser
                    End If
                Next
                ' Card data is redrawn in place, because no rows are added or removed.
                UpDateListView()
                Call SetButtonsEnabled()
                m_ParameterInfo.UpdateTree(m_DeviceInfo, False, False)
            End If
            objCardSerial.Dispose()
        End Sub

    End Class
End Namespace
